' Keeps two watch lists, one of single files and one of folders, and gives each entry a
' FileSystemWatcher at the same index as its rows in the parallel list boxes. fileload rebuilds
' this state from three save files in the hovament folder. It reads the settings first, and those
' settings may make kapcsolodas open a TCP connection. It then reads one filter line and finally
' the watch lists, creating the watchers through addfilewatcher and addmappawatcher. filedel
' removes file entries in step across every parallel list, so the index pairing between lists and
' watchers must hold after every change.
Imports System.IO
Imports System.Threading
Imports System.Net.NetworkInformation
Imports System.Drawing.Drawing2D
Imports System.Net.Sockets
Imports System.Collections.ObjectModel
Imports Jscape.Ssh

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form
    Public pendingdownloads As String
    ''' <summary>
    ''' Stays Nothing until kapcsolodas manages to connect.
    ''' </summary>
    Public ClientSocket As Socket = Nothing
    Public AnimationState As Byte
    Dim ChangedPaths As New Collection(Of String)
    Dim ChangedPathsDone As New Collection(Of String)
    Dim IsLocked As Boolean
    Dim RetryCount As Integer
    Dim closeornot As Boolean = True
    Dim checkend As Boolean
    Public LastStatus As String
    ''' <summary>
    ''' Set to True only after a successful connect and login send, and kapcsolodas uses it as the
    ''' guard against opening a second socket.
    ''' </summary>
    Public server As Boolean
    Public stpos As Point
    Dim delf As Boolean
    Dim threadsworking As Integer
    Dim pendingsendings As New Collection(Of String)
    Dim docs As New Collection(Of String)
    Dim downloadbegin As Boolean
    Dim autocount As UInteger
    Dim files As Collection
    Dim senders As Collection
    Dim times As Collection
    Dim forras As Collection
    Dim msg As Collection
    Dim compress As Collection
    Dim alistbox1 As ListBox
    Dim label7 As Label
    Dim masolastiltva As Boolean
    Public sshlicense As String
    ''' <summary>
    ''' Item i is the watcher for row i of ListBox1, ListBox3 and _fileEntries, and filedel removes
    ''' by one shared index on that assumption.
    ''' </summary>
    Dim filefswatchers As New Collection(Of IO.FileSystemWatcher)
    Public hovament As String
    Public mappafswatchers As New Collection(Of IO.FileSystemWatcher)
    ''' <summary>
    ''' Added per folder in the same order as mappafswatchers, ListBox2 and _folderEntries, so index
    ''' i of each describes the same folder.
    ''' </summary>
    Public watcherextensions As New Collection(Of Collection(Of String))
    Public csoport As String
    Public Const MYVERSION As Double = 1.4
    Dim cantcompress As Boolean
    Public ListBox1 As New ListBox
    ''' <summary>
    ''' With As New, each of the two variables gets its own separate ListBox instance.
    ''' </summary>
    Public _fileEntries, _folderEntries As New ListBox

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents Timer4 As System.Windows.Forms.Timer
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents LinkLabel23 As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LinkLabel16 As System.Windows.Forms.Button
    Friend WithEvents LinkLabel17 As System.Windows.Forms.Button
    Friend WithEvents LinkLabel18 As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LinkLabel19 As System.Windows.Forms.Button
    Friend WithEvents LinkLabel20 As System.Windows.Forms.Button
    Friend WithEvents LinkLabel21 As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel7 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LinkLabel22 As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LinkLabel24 As System.Windows.Forms.Button
    Friend WithEvents LinkLabel25 As System.Windows.Forms.Button
    Friend WithEvents LinkLabel26 As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel9 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Timer5 As System.Windows.Forms.Timer
    Friend WithEvents TableLayoutPanel8 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents ListBox2 As System.Windows.Forms.ListBox
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LinkLabel7 As System.Windows.Forms.Button
    Friend WithEvents LinkLabel10 As System.Windows.Forms.Button
    Friend WithEvents LinkLabel12 As System.Windows.Forms.Button
    Friend WithEvents LinkLabel4 As System.Windows.Forms.Button
    Friend WithEvents LinkLabel6 As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents ListBox3 As System.Windows.Forms.ListBox
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LinkLabel1 As System.Windows.Forms.Button
    Friend WithEvents LinkLabel9 As System.Windows.Forms.Button
    Friend WithEvents LinkLabel11 As System.Windows.Forms.Button
    Friend WithEvents LinkLabel3 As System.Windows.Forms.Button
    Friend WithEvents LinkLabel2 As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents LinkLabel15 As System.Windows.Forms.Button
    Friend WithEvents LinkLabel5 As System.Windows.Forms.Button
    Friend WithEvents LinkLabel13 As System.Windows.Forms.Button
    Friend WithEvents LinkLabel8 As System.Windows.Forms.Button
    Friend WithEvents LinkLabel14 As System.Windows.Forms.Button
    Friend WithEvents sendworker As System.ComponentModel.BackgroundWorker
    Friend WithEvents checkworker As System.ComponentModel.BackgroundWorker
    Friend WithEvents checktimer As System.Windows.Forms.Timer
    Friend WithEvents FájlokÉsMappákFigyelésénekSzüneteltetéseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FájlokÉsMappákFigyelésénekSzüneteltetéseToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Removes the selected watched files from ListBox3, ListBox1, _fileEntries and their watcher,
    ''' as mappadel does for folders.
    ''' </summary>
    Private Sub filedel()
        ' With nothing selected the lists are left untouched.
        If ListBox3.SelectedIndex = -1 Then
            MsgBox("Ki kell választani, hogy melyik fájlt szeretné törölni.", MsgBoxStyle.Critical, "Hiba")
            Exit Sub
        End If
        ' Backwards, so the indexes still to be removed do not shift.
        For i As Integer = ListBox3.SelectedIndices.Count - 1 To 0 Step -1
            ' Example: with rows 1 and 3 selected, row 3 is removed first and row 1 keeps its
            ' index. Row n is the same entry in all four lists, and events are switched off before
            ' the watcher is dropped from the collection.
            Dim n As Integer = ListBox3.SelectedIndices(i)
            filefswatchers(n).EnableRaisingEvents = False
            filefswatchers.RemoveAt(n)
            _fileEntries.Items.RemoveAt(n)
            ListBox1.Items.RemoveAt(n)
            ListBox3.Items.RemoveAt(n)
        Next
        ' Leaves the selection at -1 when the list is now empty, otherwise selects the first row
        ' so a following delete has a target.
        If ListBox3.Items.Count > 0 And ListBox3.SelectedIndex = -1 Then ListBox3.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Watches one file. SynchronizingObject brings its events to the UI thread.
    ''' </summary>
    Private Sub addfilewatcher(ByVal path As String)
        ' The file name becomes the filter, so only that file in its directory raises events. The
        ' directory part must name an existing folder, or the constructor throws.
        Dim watcher As New IO.FileSystemWatcher(IO.Path.GetDirectoryName(path), IO.Path.GetFileName(path))
        watcher.SynchronizingObject = Me
        AddHandler watcher.Changed, AddressOf fileFSWatcher_Changed
        ' Enabled only after the handler is attached, so no change goes unhandled.
        watcher.EnableRaisingEvents = True
        ' Appended at the end, so the caller must add the matching list rows in the same order, as
        ' fileload does.
        filefswatchers.Add(watcher)
    End Sub

    Private Sub addmappawatcher(ByVal path As String, ByVal includeSubdirectories As Boolean)
        Dim watcher As New IO.FileSystemWatcher(path)
        ' Taken from the flag saved for each folder in figyeles.sav.
        watcher.IncludeSubdirectories = includeSubdirectories
        watcher.SynchronizingObject = Me
        AddHandler watcher.Changed, AddressOf mappaFSWatcher_Changed
        watcher.EnableRaisingEvents = True
        mappafswatchers.Add(watcher)
    End Sub

    ''' <summary>
    ''' Reads back what Form2.ment saved and rebuilds the lists and watchers. With
    ''' csakbeallitasok True only the settings and the computer name are read.
    ''' </summary>
    Private Sub fileload(ByVal csakbeallitasok As Boolean)
        Dim f As Short
        ' Six lines are read in fixed order and must match the writer's order. The Boolean targets
        ' are converted from text such as "True", and other text throws.
        If My.Computer.FileSystem.FileExists(hovament & "beallitasok.sav") Then
            f = FreeFile()
            FileOpen(f, hovament & "beallitasok.sav", OpenMode.Input)
            Form2.CheckBox1.Checked = LineInput(f)
            Form2.CheckBox4.Checked = LineInput(f)
            csoport = LineInput(f)
            Form2.TextBox2.Text = LineInput(f)
            username = LineInput(f)
            uname.loggedin = LineInput(f)
            FileClose(f)
            ' Called after the server address, username and uname.loggedin are loaded, because
            ' kapcsolodas checks exactly those.
            kapcsolodas()
        End If
        If csakbeallitasok Then Exit Sub
        If My.Computer.FileSystem.FileExists(hovament & "kit.sav") Then
            f = FreeFile()
            FileOpen(f, hovament & "kit.sav", OpenMode.Input)
            ' Only the first line is used, and an empty file is skipped through the EOF check.
            If Not EOF(f) Then FileFilterForm.loadch(LineInput(f))
            FileClose(f)
        End If
        ' Entries are appended to whatever the lists already hold, and a missing file leaves them
        ' as they are.
        If Not My.Computer.FileSystem.FileExists(hovament & "figyeles.sav") Then Exit Sub
        f = FreeFile()
        FileOpen(f, hovament & "figyeles.sav", OpenMode.Input)
        ' Layout is a count followed by three lines per file: the path, the ListBox3 text and the
        ' _fileEntries text. A count of "2" therefore consumes six lines.
        For i As Integer = 1 To CInt(LineInput(f))
            Dim fajl As String = LineInput(f)
            ListBox1.Items.Add(fajl)
            ListBox3.Items.Add(LineInput(f))
            _fileEntries.Items.Add(LineInput(f))
            addfilewatcher(fajl)
        Next
        ' A second count follows, then four lines per folder: the path, the _folderEntries text,
        ' the subdirectory flag and the extensions joined by "|".
        For i As Integer = 1 To CInt(LineInput(f))
            Dim mappa As String = LineInput(f)
            ListBox2.Items.Add(mappa)
            _folderEntries.Items.Add(LineInput(f))
            Dim almappak As Boolean = LineInput(f)
            Dim kiterjesztesek As New Collection(Of String)
            ' Example: "txt|doc|" splits into "txt", "doc" and "", and the empty piece is dropped,
            ' leaving two extensions. An empty line gives an empty collection.
            For Each kiterjesztes As String In LineInput(f).Split("|"c)
                If kiterjesztes <> "" Then kiterjesztesek.Add(kiterjesztes)
            Next
            ' Added before the watcher so watcherextensions and mappafswatchers grow together.
            watcherextensions.Add(kiterjesztesek)
            addmappawatcher(mappa, almappak)
        Next
        FileClose(f)
    End Sub

    ''' <summary>
    ''' Server mode: once a computer name is set and Form2 names a server (host:port), connects to
    ''' it, makes this computer known by its name and receives in BackgroundWorker1.
    ''' </summary>
    Public Sub kapcsolodas()
        ' Or evaluates all three tests. The method returns when already connected, when not logged
        ' in, or when no server address is set.
        If server Or Not uname.loggedin Or Form2.TextBox2.Text = "" Then Exit Sub
        Try
            ClientSocket = New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
            ' The "host:port" text is split on ':', so "host:5000" connects to host on port 5000.
            ' A missing colon or a non-numeric port throws, and the Catch below handles it.
            ClientSocket.Connect(Form2.TextBox2.Text.Split(":"c)(0), CInt(Form2.TextBox2.Text.Split(":"c)(1)))
            ' Example: username "PC1" is sent as the UTF-8 bytes of "loginPC1|".
            ClientSocket.Send(System.Text.Encoding.UTF8.GetBytes("login" & username & "|"))
            server = True
            BackgroundWorker1.RunWorkerAsync()
        Catch ex As Exception
            ' Any failure leaves server False, so a later call tries again. The username is
            ' replaced with this fixed text.
            username = "Nem lehet csatlakozni"
        End Try
    End Sub
End Class

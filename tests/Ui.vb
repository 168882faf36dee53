Imports System.Reflection
Imports Backup_Maker

''' <summary>
''' Drives the program as a person would: runs the test thread's messages, answers the modal
''' windows that open, and starts the program's main window as My.Application does.
''' </summary>
Friend Module Ui
    Private ReadOnly steps As New Queue(Of Tuple(Of Func(Of Form, Boolean), Action(Of Form)))
    Private lastTarget As Form
    Private lastHidden As Boolean
    ' A WinForms timer ticks only on the thread that made it, and tests may run on other threads.
    <ThreadStatic> Private stepTimer As Timer

    Public ReadOnly Property Forms As Global.Backup_Maker.My.MyProject.MyForms
        Get
            Return Global.Backup_Maker.My.MyProject.Forms
        End Get
    End Property

    ''' <summary>Runs this thread's messages until done() holds or the time is up.</summary>
    Public Function Until(ByVal done As Func(Of Boolean), Optional ByVal seconds As Integer = 30) As Boolean
        UseWindowContext()
        Dim watch = Stopwatch.StartNew()
        While watch.Elapsed.TotalSeconds < seconds
            Application.DoEvents()
            If done() Then Return True
            Threading.Thread.Sleep(20)
        End While
        Return done()
    End Function

    ''' <summary>
    ''' Puts the window's context on this thread, as the program runs under it. xunit puts its own
    ''' back at each test's start and waits at the end for every worker started under it, through
    ''' this thread's queue, which nobody runs then: the runner would stall.
    ''' </summary>
    Private Sub UseWindowContext()
        If Not TypeOf Threading.SynchronizationContext.Current Is WindowsFormsSynchronizationContext Then
            Threading.SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
        End If
    End Sub

    ''' <summary>Queues an answer for the next modal window of type T.</summary>
    Public Sub Answer(Of T As Form)(ByVal act As Action(Of T))
        Answer(Function(f) TypeOf f Is T, Sub(f) act(CType(f, T)))
    End Sub

    Public Sub Answer(ByVal matches As Func(Of Form, Boolean), ByVal act As Action(Of Form))
        UseWindowContext()
        If lastTarget IsNot Nothing AndAlso Not lastTarget.Visible Then lastHidden = True
        steps.Enqueue(Tuple.Create(matches, act))
        If stepTimer Is Nothing Then
            stepTimer = New Timer With {.Interval = 100}
            AddHandler stepTimer.Tick, AddressOf stepTimer_Tick
        End If
        stepTimer.Start()
    End Sub

    ''' <summary>True when every queued answer has been given.</summary>
    Public ReadOnly Property Answered As Boolean
        Get
            Return steps.Count = 0
        End Get
    End Property

    Private Sub stepTimer_Tick(ByVal sender As Object, ByVal e As EventArgs)
        If lastTarget IsNot Nothing AndAlso Not lastTarget.Visible Then lastHidden = True
        If steps.Count = 0 Then stepTimer.Stop() : Exit Sub
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.Modal AndAlso f.Visible AndAlso steps.Peek().Item1(f) AndAlso (f IsNot lastTarget OrElse lastHidden) Then
                Dim st = steps.Dequeue()
                lastTarget = f
                lastHidden = False
                ' A dialog shown again within one click (a loop of ShowDialog) is hidden between two ticks.
                AddHandler f.VisibleChanged, AddressOf TargetVisibleChanged
                ' Run from the message loop, not inside Tick: a step may open a nested modal
                ' window, and the timer does not tick again while Tick runs.
                f.BeginInvoke(st.Item2, f)
                Exit Sub
            End If
        Next
    End Sub

    Private Sub TargetVisibleChanged(ByVal sender As Object, ByVal e As EventArgs)
        If sender Is lastTarget AndAlso Not lastTarget.Visible Then lastHidden = True
    End Sub

    ''' <summary>The file dialog: types the path and opens it.</summary>
    Public Sub ChooseFile(ByVal path As String)
        Answer(AddressOf IsFileDialog,
               Sub(f)
                   All(f).OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
                   CType(f.AcceptButton, Button).PerformClick()
               End Sub)
    End Sub

    ''' <summary>The file dialog: cancels it.</summary>
    Public Sub CancelFile()
        Answer(AddressOf IsFileDialog, Sub(f) CType(f.CancelButton, Button).PerformClick())
    End Sub

    Private Function IsFileDialog(ByVal f As Form) As Boolean
        Return All(f).OfType(Of ComboBox)().Any(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown) AndAlso All(f).Any(Function(c) c.GetType().Name = "MWFFileView")
    End Function

    ''' <summary>The folder dialog: picks the folder and presses OK.</summary>
    Public Sub ChooseFolder(ByVal dialog As FolderBrowserDialog, ByVal path As String)
        Answer(Function(f) All(f).Any(Function(c) c.GetType().Name = "FolderBrowserTreeView"),
               Sub(f)
                   dialog.SelectedPath = path
                   CType(f.AcceptButton, Button).PerformClick()
               End Sub)
    End Sub

    ''' <summary>A message box: presses the button with this caption ("Yes", "No", "OK").</summary>
    Public Sub Press(ByVal caption As String)
        Answer(Function(f) f.GetType().Name = "MessageBoxForm",
               Sub(f) All(f).OfType(Of Button)().First(Function(b) b.Text = caption).PerformClick())
    End Sub

    Private Function All(ByVal c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control)().SelectMany(Function(k) {k}.Concat(All(k)))
    End Function

    ''' <summary>The program's folder, where the program keeps its files (Form1.hovament).</summary>
    Public ReadOnly Property ProgramFolder As String
        Get
            Return AppDomain.CurrentDomain.BaseDirectory
        End Get
    End Property

    ''' <summary>
    ''' Shows a fresh main window as the program's start does (Form1_Load runs), with no saved
    ''' state left from an earlier test.
    ''' </summary>
    Public Function StartProgram(Optional ByVal keepSaved As Boolean = False) As Form1
        UseWindowContext()
        For Each saved In {"beallitasok.sav", "figyeles.sav", "kit.sav", "accept.sav", "acceptsettings.sav"}
            If Not keepSaved Then IO.File.Delete(IO.Path.Combine(ProgramFolder, saved))
        Next
        Forms.Form1 = Nothing
        For Each p As PropertyInfo In GetType(Global.Backup_Maker.My.MyProject.MyForms).GetProperties()
            If p.CanWrite AndAlso p.Name <> "Form1" Then p.SetValue(Forms, Nothing)
        Next
        lastTarget = Nothing
        Dim main = Forms.Form1
        main.Show()
        Until(Function() main.hovament IsNot Nothing)
        Return main
    End Function

    ''' <summary>Stops the watchers of the main window, so nothing of a test outlives it.</summary>
    Public Sub StopProgram(ByVal main As Form1)
        steps.Clear()
        For Each w In Watchers(main, "filefswatchers").Concat(main.mappafswatchers)
            w.EnableRaisingEvents = False
        Next
        main.talca.Visible = False
        main.Hide()
    End Sub

    Public Function Watchers(ByVal main As Form1, ByVal name As String) As IEnumerable(Of IO.FileSystemWatcher)
        Return CType(GetType(Form1).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Public).GetValue(main), IEnumerable(Of IO.FileSystemWatcher))
    End Function

    ''' <summary>A fresh folder for a test's files.</summary>
    Public Function NewFolder() As String
        Dim folder = IO.Path.Combine(IO.Path.GetTempPath(), "bm-" & Guid.NewGuid().ToString("N").Substring(0, 8))
        IO.Directory.CreateDirectory(folder)
        Return folder
    End Function
    ''' <summary>Adds a watched file through the file group's add button and figyel.</summary>
    Public Sub AddFile(ByVal main As Form1, ByVal watched As String, ByVal options As Action(Of figyel))
        ChooseFile(watched)
        Answer(Of figyel)(Sub(f)
                              options(f)
                              f.OK_Button.PerformClick()
                          End Sub)
        main.LinkLabel1.PerformClick()
    End Sub

    ''' <summary>Adds a watched folder through the folder group's add button and figyel.</summary>
    Public Sub AddFolder(ByVal main As Form1, ByVal folder As String, ByVal options As Action(Of figyel))
        ChooseFolder(main.FolderBrowserDialog1, folder)
        Answer(Of figyel)(Sub(f)
                              options(f)
                              f.OK_Button.PerformClick()
                          End Sub)
        main.LinkLabel7.PerformClick()
    End Sub

    ''' <summary>The extension filter that ticking figyel's CheckBox4 opens: lets only this extension through.</summary>
    Public Sub FilterTo(ByVal extension As String)
        Answer(Of FileFilterForm)(Sub(k)
                                      k.TextBox1.Text = extension
                                      k.Button1.PerformClick()
                                      k.OK_Button.PerformClick()
                                  End Sub)
    End Sub

    ''' <summary>Fogadás of accept's first file into a file chosen in the dialog, saving the rule.</summary>
    Public Sub AcceptFirstInto(ByVal accept As accept, ByVal target As String)
        accept.ListBox1.SelectedIndex = 0
        accept.CheckBox1.Checked = False
        accept.CheckBox2.Checked = True
        ChooseFile(target)
        accept.Button1.PerformClick()
    End Sub

    ''' <summary>Sets the group location in the settings.</summary>
    Public Sub SetGroup(ByVal main As Form1, ByVal location As String)
        Answer(Of Form2)(Sub(f)
                             f.TextBox1.Text = location
                             f.OK_Button.PerformClick()
                         End Sub)
        main.LinkLabel5.PerformClick()
    End Sub

    ''' <summary>Sets this computer's name.</summary>
    Public Sub BeComputer(ByVal main As Form1, ByVal name As String)
        Answer(Of uname)(Sub(u)
                             u.TextBox1.Text = name
                             u.OK_Button.PerformClick()
                         End Sub)
        main.LinkLabel15.PerformClick()
    End Sub

    ''' <summary>The "Mentés" menu item: reads this computer's list, as the timer does.</summary>
    Public Sub CheckNow(ByVal main As Form1)
        Until(Function() Not main.checkworker.IsBusy)
        main.MentésToolStripMenuItem1.PerformClick()
        Until(Function() Not main.checkworker.IsBusy)
        Until(Function() False, 2)
    End Sub

    ''' <summary>A file's text; "" while it is missing, or still being written by the program (Mono refuses to share it then).</summary>
    Public Function Text(ByVal path As String) As String
        Try
            Return If(IO.File.Exists(path), IO.File.ReadAllText(path), "")
        Catch ex As IO.IOException
            Return ""
        End Try
    End Function

    ''' <summary>The FTP server tests/run starts (anonymous, on 127.0.0.1:2121) and its folder.</summary>
    Public Const Ftp As String = "ftp://127.0.0.1:2121/"
    Public ReadOnly Property FtpRoot As String
        Get
            Return Environment.GetEnvironmentVariable("BM_FTP_ROOT")
        End Get
    End Property

    ''' <summary>A new folder on the SFTP server tests/run starts (user bmtest), as a location.</summary>
    Public Const Sftp As String = "bmtest:bmpass@127.0.0.1/"
    Public Function NewSftpFolder(ByVal name As String) As String
        Dim folder = "/home/bmtest/" & name
        IO.Directory.CreateDirectory(folder)
        Process.Start("chown", "bmtest " & folder).WaitForExit()
        Return folder
    End Function
End Module

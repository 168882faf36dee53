' Runs the backup, mirror and upload actions set for each watched file or folder whenever a change
' is reported. The folder-watcher handler filters events by extension and by a half-second quiet
' time per path. docment does the same for single watched files but ignores the first report for
' each path. Both hand a three-string array (folder flag, list index, path) to a new
' BackgroundWorker whose changedworker waits five seconds, then calls mappachanged or filechanged.
' Those parse the entry's pipe-separated settings, copy files, compress with 7-Zip into a Temp
' folder and call send, while a shared counter of running workers drives the tray icon and the
' Temp cleanup.
Imports System.ComponentModel

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The first call for a path only records it in docs; every later call starts a worker for it
    ''' in file mode. Before that, the loop finds the newest file with the same extension anywhere
    ''' under the file's folder, leaving its path in current2 and its ticks in current. For
    ''' C:\a\b.docx, InStrRev gives 5 for the last backslash and 7 for the last dot, so the folder
    ''' is C:\a and the pattern is *.docx.
    ''' </summary>
    Private Sub docment(ByVal f As String)
        If docs.Contains(f) Then 'legutol
            Dim current As Long
            Dim current2 As String = f.Substring(0, InStrRev(f, "\") - 1)
            For Each order_file As String In My.Computer.FileSystem.GetFiles(current2, Microsoft.VisualBasic.FileIO.SearchOption.SearchAllSubDirectories, "*." & f.Substring(InStrRev(f, ".")))
                If order_file.StartsWith("~$") = False Then
                    ' current starts at 0 ticks, so the first file found always becomes the newest
                    ' so far.
                    Dim ido As Date = FileDateTime(order_file)
                    Dim dated As Long = ido.Ticks
                    If dated > current Then
                        current = dated
                        current2 = order_file
                    End If
                End If
            Next
            Dim args(2) As String
            args(0) = "False"
            ' args(1) is the file's ListBox1 position as text; filechanged uses it to index
            ' _fileEntries, ListBox1 and ListBox3 alike, so those lists must stay in the same
            ' order.
            args(1) = ListBox1.Items.IndexOf(f)
            args(2) = f
            Dim changed As New System.ComponentModel.BackgroundWorker
            AddHandler changed.DoWork, AddressOf changedworker
            changed.RunWorkerAsync(args)
        Else
            docs.Add(f)
        End If
    End Sub
    ''' <summary>
    ''' sender's path is read late-bound and must match, after trimming, an entry of ListBox2, whose
    ''' index also selects the extension filter and the folder settings.
    ''' </summary>
    Private Sub mappaFSWatcher_Changed(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs)
        If masolastiltva = False Then
            If My.Computer.FileSystem.DirectoryExists(e.FullPath) Then Exit Sub
            Dim ext As String = e.FullPath
            ' Cuts at each dot until none is left, so ext ends as the text after the last dot,
            ' without the dot: C:\w\a.tar.gz gives gz.
            While InStr(ext, ".") <> 0
                ext = ext.Substring(InStr(ext, "."))
            End While
            Dim z As String = sender.path
            ' Drops a trailing backslash so the text matches ListBox2, but keeps it on a drive
            ' root such as C:\, where the character before it is a colon.
            If z.Substring(Len(z) - 1) = "\" Then
                If Not z.Substring(Len(z) - 2, 1) = ":" Then
                    z = z.Substring(0, Len(z) - 1)
                End If
            End If
            ' watcherextensions is indexed in step with ListBox2; an empty list for the folder
            ' accepts every extension.
            If watcherextensions(ListBox2.Items.IndexOf(z)).Count > 0 Then
                If Not watcherextensions(ListBox2.Items.IndexOf(z)).Contains(ext) Then
                    Exit Sub
                End If
            End If
            If IsBackupFile(e.FullPath) Then Exit Sub
            ' ChangedPaths and ChangedPathsDone are parallel lists of each path and the ticks of
            ' its last event. 5000000 ticks is half a second, as a tick is 100 ns. The first event
            ' of a burst starts a worker, and later ones only refresh the time until a gap longer
            ' than half a second follows.
            If ChangedPaths.Contains(e.FullPath) Then
                If ChangedPathsDone.Item(ChangedPaths.IndexOf(e.FullPath)) >= DateTime.Now.Ticks - 5000000 Then
                    ChangedPathsDone.Item(ChangedPaths.IndexOf(e.FullPath)) = DateTime.Now.Ticks
                Else
                    ChangedPathsDone.Item(ChangedPaths.IndexOf(e.FullPath)) = DateTime.Now.Ticks
                    Dim args(2) As String
                    args(0) = "True"
                    args(1) = ListBox2.Items.IndexOf(z)
                    args(2) = e.FullPath
                    Dim changed As New System.ComponentModel.BackgroundWorker
                    AddHandler changed.DoWork, AddressOf changedworker
                    changed.RunWorkerAsync(args)
                End If
            Else
                ' A path seen for the first time is recorded and processed at once.
                ChangedPaths.Add(e.FullPath)
                ChangedPathsDone.Add(DateTime.Now.Ticks)
                Dim args(2) As String
                args(0) = "True"
                args(1) = ListBox2.Items.IndexOf(z)
                args(2) = e.FullPath
                Dim changed As New System.ComponentModel.BackgroundWorker
                AddHandler changed.DoWork, AddressOf changedworker
                changed.RunWorkerAsync(args)
            End If
        End If
    End Sub
    Private Sub filechanged(ByVal i As Integer, ByVal f As String)
        ' Any failing statement is skipped and the next one runs, so a failed backup copy does not
        ' stop the mirror copy or the upload.
        On Error Resume Next
        'a mentesek elkuldese
        Dim currentitem As String = _fileEntries.Items(i)
        ' The entry is pipe-separated: 0 backup flag, 1 backup folder, 2 mirror flag, 3 mirror
        ' folder, 4 upload flag, 5 skipped, 6 upload location, 7 compress flag, 8 archive type,
        ' 9 recipients, 10 message. Every field, the last included, is read up to a following "|".
        If CBool(currentitem.Substring(0, InStr(currentitem, "|") - 1)) Then
            currentitem = currentitem.Substring(InStr(currentitem, "|"))
            ' When field 1 holds this literal, the backup goes next to the original file instead
            ' of into a set folder.
            If currentitem.Substring(0, InStr(currentitem, "|") - 1) = "Nincs meghatározott hely" Then
                Dim q As String = f
                Dim dir As String = ""
                ' dir collects every path segment with its separator and q ends as the bare name.
                ' For C:\d\rep.v2.txt, dir is C:\d\ and q is rep.v2.txt, cut at its first dot into
                ' rep and .v2.txt, so the backup becomes C:\d\rep_b0.v2.txt or the next free
                ' number. A name without a dot makes Substring fail, and the copy is skipped.
                While InStr(q, IO.Path.DirectorySeparatorChar) <> 0
                    dir = dir & q.Substring(0, InStr(q, IO.Path.DirectorySeparatorChar))
                    q = q.Substring(InStr(q, IO.Path.DirectorySeparatorChar))
                End While
                FileSystem.FileCopy(f, hanyadikmentesjon(q.Substring(0, InStr(q, ".") - 1), q.Substring(InStr(q, ".") - 1), dir))
            Else
                Dim q As String = f
                Dim dir As String = ""
                While InStr(q, IO.Path.DirectorySeparatorChar) <> 0
                    q = q.Substring(InStr(q, IO.Path.DirectorySeparatorChar))
                End While
                ' Same naming, but placed in the field-1 folder with a backslash added.
                FileSystem.FileCopy(f, hanyadikmentesjon(q.Substring(0, InStr(q, ".") - 1), q.Substring(InStr(q, ".") - 1), currentitem.Substring(0, InStr(currentitem, "|") - 1) & "\"))
            End If
        End If
        'a masolatok elkuldese
        currentitem = _fileEntries.Items(i)
        currentitem = currentitem.Substring(InStr(currentitem, "|"))
        currentitem = currentitem.Substring(InStr(currentitem, "|"))
        ' After two cuts currentitem starts at field 2; the mirror copy keeps the bare file name
        ' inside the field-3 folder.
        If CBool(currentitem.Substring(0, InStr(currentitem, "|") - 1)) Then 'ha klikken van egy ilyen masolat
            currentitem = currentitem.Substring(InStr(currentitem, "|"))
            Dim filename As String = f
            While InStr(filename, IO.Path.DirectorySeparatorChar) <> 0
                filename = filename.Substring(InStr(filename, IO.Path.DirectorySeparatorChar))
            End While
            FileSystem.FileCopy(f, currentitem.Substring(0, InStr(currentitem, "|") - 1) & "\" & filename)
        End If
        'tomoritesek
        currentitem = _fileEntries.Items(i)
        currentitem = currentitem.Substring(InStr(currentitem, "|"))
        currentitem = currentitem.Substring(InStr(currentitem, "|"))
        currentitem = currentitem.Substring(InStr(currentitem, "|"))
        currentitem = currentitem.Substring(InStr(currentitem, "|"))
        ' Four cuts reach field 4; the two cuts below skip field 5 to land on field 6, the upload
        ' location.
        If CBool(currentitem.Substring(0, InStr(currentitem, "|") - 1)) Then 'ha klikken van egy ilyen tomoritett masolat
            currentitem = currentitem.Substring(InStr(currentitem, "|"))
            currentitem = currentitem.Substring(InStr(currentitem, "|"))
            Dim filename As String = f
            While InStr(filename, IO.Path.DirectorySeparatorChar) <> 0
                filename = filename.Substring(InStr(filename, IO.Path.DirectorySeparatorChar))
            End While
            Dim hely As String = currentitem.Substring(0, InStr(currentitem, "|") - 1)
            currentitem = currentitem.Substring(InStr(currentitem, "|"))
            Dim archivetype As String
            ' If compression is off or cantcompress is set, archivetype stays empty and the original
            ' file is sent as is.
            If CBool(currentitem.Substring(0, InStr(currentitem, "|") - 1)) And cantcompress = False Then
                currentitem = currentitem.Substring(InStr(currentitem, "|"))
                archivetype = currentitem.Substring(0, InStr(currentitem, "|") - 1)
                ' Field 8 serves both as the 7-Zip -t type and as the archive extension. The
                ' window stays hidden, and Wait=True blocks until 7-Zip exits, so the archive exists
                ' before send runs.
                Shell(Chr(34) & hovament & "7za" & Chr(34) & " a -t" & archivetype & " " & Chr(34) & hovament & "Temp\" & ListBox3.Items(i) & "." & currentitem.Substring(0, InStr(currentitem, "|") - 1) & Chr(34) & " " & Chr(34) & ListBox1.Items(i) & Chr(34), AppWinStyle.Hide, True)
                currentitem = currentitem.Substring(InStr(currentitem, "|"))
            Else
                currentitem = currentitem.Substring(InStr(currentitem, "|"))
                archivetype = ""
                currentitem = currentitem.Substring(InStr(currentitem, "|"))
            End If
            ' Both branches above leave currentitem at field 9, so recipients and message are read
            ' from the same place whether or not compression ran.
            Dim recipients As String = currentitem.Substring(0, InStr(currentitem, "|") - 1)
            currentitem = currentitem.Substring(InStr(currentitem, "|"))
            Dim message As String = currentitem.Substring(0, InStr(currentitem, "|") - 1)
            currentitem = currentitem.Substring(InStr(currentitem, "|"))
            If archivetype = "" Then
                send(f, hely, recipients, message, "")
            Else
                Dim filename2 As String = f
                While InStr(filename2, IO.Path.DirectorySeparatorChar) <> 0
                    filename2 = filename2.Substring(InStr(filename2, IO.Path.DirectorySeparatorChar))
                End While
                ' The path passed here is built from f's file name under Temp, and the last
                ' argument is f with the archive extension appended.
                send(hovament & "Temp\" & filename2 & "." & archivetype, hely, recipients, message, f & "." & archivetype)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same three actions as filechanged, read from folder entry i of _folderEntries, with mappa,
    ''' the folder's ListBox2 text, as root. The mirror copy differs: it keeps f's path relative to
    ''' mappa.
    ''' </summary>
    Private Sub mappachanged(ByVal i As Integer, ByVal f As String)
        On Error Resume Next
        Dim mappa As String = ListBox2.Items(i)
        'a mentesek elkuldese
        Dim currentitem As String = _folderEntries.Items(i)
        If CBool(currentitem.Substring(0, InStr(currentitem, "|") - 1)) Then
            currentitem = currentitem.Substring(InStr(currentitem, "|"))
            If currentitem.Substring(0, InStr(currentitem, "|") - 1) = "Nincs meghatározott hely" Then
                Dim q As String = f
                Dim dir As String = ""
                While InStr(q, IO.Path.DirectorySeparatorChar) <> 0
                    dir = dir & q.Substring(0, InStr(q, IO.Path.DirectorySeparatorChar))
                    q = q.Substring(InStr(q, IO.Path.DirectorySeparatorChar))
                End While
                FileSystem.FileCopy(f, hanyadikmentesjon(q.Substring(0, InStr(q, ".") - 1), q.Substring(InStr(q, ".") - 1), dir))
            Else
                Dim q As String = f
                Dim dir As String = ""
                While InStr(q, IO.Path.DirectorySeparatorChar) <> 0
                    q = q.Substring(InStr(q, IO.Path.DirectorySeparatorChar))
                End While
                FileSystem.FileCopy(f, hanyadikmentesjon(q.Substring(0, InStr(q, ".") - 1), q.Substring(InStr(q, ".") - 1), currentitem.Substring(0, InStr(currentitem, "|") - 1) & "\"))
            End If
        End If
        'a masolatok elkuldese
        currentitem = _folderEntries.Items(i)
        currentitem = currentitem.Substring(InStr(currentitem, "|"))
        currentitem = currentitem.Substring(InStr(currentitem, "|"))
        If CBool(currentitem.Substring(0, InStr(currentitem, "|") - 1)) Then 'ha klikken van egy ilyen masolat
            currentitem = currentitem.Substring(InStr(currentitem, "|"))
            If f.ToString.Substring(Len(mappa)).StartsWith(IO.Path.DirectorySeparatorChar) Then
                If My.Computer.FileSystem.DirectoryExists(dir_(currentitem.Substring(0, InStr(currentitem, "|") - 1) & f.ToString.Substring(Len(mappa)))) = False Then FileSystem.MkDir(dir_(currentitem.Substring(0, InStr(currentitem, "|") - 1) & f.ToString.Substring(Len(mappa))))
                FileSystem.FileCopy(f, currentitem.Substring(0, InStr(currentitem, "|") - 1) & f.ToString.Substring(Len(mappa)))
            Else
                If My.Computer.FileSystem.DirectoryExists(dir_(currentitem.Substring(0, InStr(currentitem, "|") - 1) & "\" & f.ToString.Substring(Len(mappa)))) = False Then MkDir(dir_(currentitem.Substring(0, InStr(currentitem, "|") - 1) & "\" & f.ToString.Substring(Len(mappa))))
                FileSystem.FileCopy(f, currentitem.Substring(0, InStr(currentitem, "|") - 1) & "\" & f.ToString.Substring(Len(mappa)))
            End If
        End If
        'tomoritesek
        currentitem = _folderEntries.Items(i)
        currentitem = currentitem.Substring(InStr(currentitem, "|"))
        currentitem = currentitem.Substring(InStr(currentitem, "|"))
        currentitem = currentitem.Substring(InStr(currentitem, "|"))
        currentitem = currentitem.Substring(InStr(currentitem, "|"))
        If CBool(currentitem.Substring(0, InStr(currentitem, "|") - 1)) Then 'ha klikken van egy ilyen tomoritett masolat
            currentitem = currentitem.Substring(InStr(currentitem, "|"))
            currentitem = currentitem.Substring(InStr(currentitem, "|"))
            Dim hely As String = currentitem.Substring(0, InStr(currentitem, "|") - 1)
            currentitem = currentitem.Substring(InStr(currentitem, "|"))
            Dim filename As String = f
            While InStr(filename, IO.Path.DirectorySeparatorChar) <> 0
                filename = filename.Substring(InStr(filename, IO.Path.DirectorySeparatorChar))
            End While
            Dim archivetype As String
            ' Same compression step as in filechanged, except that the archive takes both its name
            ' and its source from f.
            If CBool(currentitem.Substring(0, InStr(currentitem, "|") - 1)) And cantcompress = False Then 'ha kell tomoriteni
                currentitem = currentitem.Substring(InStr(currentitem, "|"))
                archivetype = currentitem.Substring(0, InStr(currentitem, "|") - 1)
                Shell(Chr(34) & hovament & "7za" & Chr(34) & " a -t" & archivetype & " " & Chr(34) & hovament & "Temp\" & filename & "." & currentitem.Substring(0, InStr(currentitem, "|") - 1) & Chr(34) & " " & Chr(34) & f & Chr(34), AppWinStyle.Hide, True)
                currentitem = currentitem.Substring(InStr(currentitem, "|"))
            Else
                currentitem = currentitem.Substring(InStr(currentitem, "|"))
                archivetype = ""
                currentitem = currentitem.Substring(InStr(currentitem, "|"))
            End If
            Dim recipients As String = currentitem.Substring(0, InStr(currentitem, "|") - 1)
            currentitem = currentitem.Substring(InStr(currentitem, "|"))
            Dim message As String = currentitem.Substring(0, InStr(currentitem, "|") - 1)
            currentitem = currentitem.Substring(InStr(currentitem, "|"))
            If archivetype = "" Then
                send(f, hely, recipients, message, "")
            Else
                send(hovament & "Temp\" & filename & "." & archivetype, hely, recipients, message, f & "." & archivetype)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Counts n up from 0 and returns the first path p &amp; f &amp; _b &amp; n &amp; k that does
    ''' not exist yet; p must end with a separator and k carries the dot. If rep_b0.txt and
    ''' rep_b1.txt exist in p, it returns p &amp; rep_b2.txt.
    ''' </summary>
    Private Function hanyadikmentesjon(ByVal f As String, ByVal k As String, ByVal p As String) As String
        Dim i As Integer
        While My.Computer.FileSystem.FileExists(p & f & "_b" & i & k)
            i += 1
        End While
        Return p & f & "_b" & i & k
    End Function
    Private Sub GroupBox3_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox3.Resize
        ' Leaves 20 units below TableLayoutPanel2, and ListBox2 follows ListBox3 so both lists
        ' keep one height.
        ListBox3.Height = GroupBox3.Height - TableLayoutPanel2.Height - 20
        ListBox2.Height = ListBox3.Height
    End Sub
    Private Sub LinkLabel15_LinkClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles LinkLabel15.Click
        chuname()
    End Sub
    ''' <summary>
    ''' Runs on a pool thread for each queued change, and pauses five seconds before counting itself
    ''' in threadsworking. The tray icon is changed only through Invoke, which runs the change on
    ''' the form's thread.
    ''' </summary>
    Private Sub changedworker(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        System.Threading.Thread.Sleep(5000)
        Threading.Interlocked.Increment(threadsworking)
        If threadsworking > 0 Then
            Invoke(Sub() talca.Icon = My.Resources.process)
        End If
        ' "True" converts to Boolean True and takes the folder branch, with args(1) the ListBox2
        ' index as text; "False" takes the file branch, with the ListBox1 index.
        If e.Argument(0) Then
            mappachanged(e.Argument(1), e.Argument(2))
        Else
            filechanged(e.Argument(1), e.Argument(2))
        End If
        ' Only the worker that brings the count back to zero deletes the Temp folder with its
        ' archives and restores the icon, so Temp is not removed while another counted worker is
        ' still using it.
        If Threading.Interlocked.Decrement(threadsworking) = 0 Then
            If My.Computer.FileSystem.DirectoryExists(hovament & "Temp") Then My.Computer.FileSystem.DeleteDirectory(hovament & "Temp", FileIO.DeleteDirectoryOption.DeleteAllContents)
            Invoke(Sub() talca.Icon = My.Resources.copy)
        End If
    End Sub
    Private Sub letölttimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles letölttimer.Tick
        ' IsBusy is checked because RunWorkerAsync throws on a worker that is still running; a
        ' tick that arrives meanwhile is dropped.
        If checkworker.IsBusy = False Then checkworker.RunWorkerAsync(uname.loggedin)
    End Sub
    Private Sub TableLayoutPanel1_Paint_1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs)

    End Sub
    Private Sub LinkLabel13_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LinkLabel13.Click
        ' Starts the same job as the timer tick, on demand, under the same busy check.
        If checkworker.IsBusy = False Then checkworker.RunWorkerAsync(uname.loggedin)
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        help.Show()
    End Sub
End Class

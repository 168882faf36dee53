Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Starts checkworker only when it is idle, because RunWorkerAsync throws on a busy worker.
    ''' </summary>
    Private Sub MentésToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MentésToolStripMenuItem1.Click
        If Not checkworker.IsBusy Then checkworker.RunWorkerAsync(uname.loggedin)
    End Sub

    Private Sub FTPHelyMegnyitásaToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FTPHelyMegnyitásaToolStripMenuItem.Click
        ftpopen()
    End Sub

    Private Sub FájlKüldéseToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FájlKüldéseToolStripMenuItem.Click
        automata.upd()
        automata.ShowDialog()
    End Sub

    Private Sub FelhasználóváltásToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FelhasználóváltásToolStripMenuItem.Click
        chuname()
    End Sub

    Private Sub BeállításokToolStripMenuItem2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BeállításokToolStripMenuItem2.Click
        Form2.ShowDialog()
    End Sub

    Private Sub LinkLabel5_LinkClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles LinkLabel5.Click
        Form2.ShowDialog()
    End Sub

    Private Sub SzinkronizálásIndításaToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SzinkronizálásIndításaToolStripMenuItem.Click
        ' Shell throws when the program file is missing, which jumps to errorhandle; Exit Sub
        ' keeps the success path out of the handler.
        On Error GoTo errorhandle
        Shell("C:\program files\zenmevex\szinkronizalas\szinkronizalas.exe")
        Exit Sub
errorhandle:
        MsgBox("A Szinkronizálás program nem található a C:\Program Files\zenmevex\Szinkronizalas\Szinkronizalas.exe helyen.", MsgBoxStyle.Critical, "Hiba")
    End Sub
    Private Sub SúgóToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        help.Show()
    End Sub

    ''' <summary>
    ''' All three help entries show the same help form non-modally.
    ''' </summary>
    Private Sub SúgóToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SúgóToolStripMenuItem1.Click
        help.Show()
    End Sub

    Private Sub SúgóToolStripMenuItem_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles SúgóToolStripMenuItem.Click
        help.Show()
    End Sub

    Private Sub NévjegyToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NévjegyToolStripMenuItem.Click
        nevjegy.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens its own connection for each call, with LicenseKey set from sshlicense before Connect,
    ''' and disconnects after the transfer. Nothing is caught here, so a failed connect or transfer
    ''' throws to the caller.
    ''' </summary>
    Public Sub sftpdownload(ByVal hostname As String, ByVal username As String, ByVal password As String, ByVal path As String, ByVal hova As String)
        Dim p As Jscape.Ssh.SshParameters
        p = New Jscape.Ssh.SshParameters(hostname, username, password)
        Dim sftp As Jscape.Sftp.Sftp
        sftp = New Jscape.Sftp.Sftp(p)
        sftp.LicenseKey = sshlicense
        sftp.Connect()
        sftp.Download(hova, path)
        sftp.Disconnect()
    End Sub
    ''' <summary>
    ''' Upload counterpart of sftpdownload, with the same per-call connection and error behaviour.
    ''' </summary>
    Public Sub sftpupload(ByVal hostname As String, ByVal username As String, ByVal password As String, ByVal path As String, ByVal honnan As String)
        Dim p As Jscape.Ssh.SshParameters
        p = New Jscape.Ssh.SshParameters(hostname, username, password)
        Dim sftp As Jscape.Sftp.Sftp
        sftp = New Jscape.Sftp.Sftp(p)
        sftp.LicenseKey = sshlicense
        sftp.Connect()
        sftp.Upload(honnan, path)
        sftp.Disconnect()
    End Sub
    ''' <summary>
    ''' Polls hovament for a shutdown.txt marker as an external stop request. Settings are saved,
    ''' the tray icon is hidden, and the marker is deleted before End, so the next start is not
    ''' stopped by the same file.
    ''' </summary>
    Private Sub Timer3_Tick_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer3.Tick
        If My.Computer.FileSystem.FileExists(hovament + "shutdown.txt") = True Then
            Form2.ment(False)
            talca.Visible = False
            Kill(hovament + "shutdown.txt")
            End
        End If
    End Sub
    ''' <summary>
    ''' Runs the receive loop for ClientSocket. Status messages are handed to Timer4_Tick through
    ''' LastStatus. A "send" header starts a file transfer whose destination and compression flag
    ''' come from the head record of pendingdownloads. After each file, the next pending record is
    ''' requested, so files arrive one at a time in queue order. A SocketException ends the loop and
    ''' the worker.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Dim basename As String
        Dim forrasout As String
        While True
            Try
                Dim darabrec As Integer
                Dim egybuf(32767) As Byte
                ' 2,000,000,000 ms is about 23 days, so Receive in practice waits without timing
                ' out.
                ClientSocket.ReceiveTimeout = 2000000000
                ' The header is read with at most 512 bytes, while the file data later uses the
                ' whole 32768-byte buffer.
                darabrec = ClientSocket.Receive(egybuf, 512, System.Net.Sockets.SocketFlags.None)
                ' 0 bytes: the server closed the connection.
                If darabrec = 0 Then Exit Sub
                ' A file's header is handled here; the other messages are left for Timer4_Tick.
                Dim uzenet As String = System.Text.Encoding.UTF8.GetString(egybuf, 0, darabrec)
                If Not uzenet.StartsWith("send") Then LastStatus = uzenet
                If uzenet.StartsWith("send") Then
                    Dim destination As String
                    Dim position As Integer
                    Dim compressed As Boolean
                    ' accept.letolt2 adds records at the end at the same time.
                    SyncLock ClientSocket
                    ' Each pendingdownloads record is "position|destination|compressed|". The
                    ' three leading fields are cut off here, leaving the following records for the
                    ' next transfer.
                    position = pendingdownloads.Substring(0, InStr(pendingdownloads, "|") - 1)
                    pendingdownloads = pendingdownloads.Substring(InStr(pendingdownloads, "|"))
                    destination = pendingdownloads.Substring(0, InStr(pendingdownloads, "|") - 1)
                    pendingdownloads = pendingdownloads.Substring(InStr(pendingdownloads, "|"))
                    compressed = pendingdownloads.Substring(0, InStr(pendingdownloads, "|") - 1)
                    pendingdownloads = pendingdownloads.Substring(InStr(pendingdownloads, "|"))
                    End SyncLock
                    forrasout = ""
                    Dim forras As String
                    forras = destination
                    ' Splits destination into its directory with the trailing separator
                    ' (forrasout) and its file name (forras): "C:\Data\r.zip" gives "C:\Data\" and
                    ' "r.zip".
                    While InStr(forras, IO.Path.DirectorySeparatorChar) <> 0
                        forrasout = forrasout + forras.Substring(0, InStr(forras, IO.Path.DirectorySeparatorChar))
                        forras = forras.Substring(InStr(forras, IO.Path.DirectorySeparatorChar))
                    End While

                    Dim nevresz As String
                    nevresz = forras
                    While InStr(nevresz, ".") <> 0
                        basename = basename + nevresz.Substring(0, InStr(nevresz, "."))
                        nevresz = nevresz.Substring(InStr(nevresz, "."))
                    End While
                    If basename <> "" Then basename = basename.Substring(0, Len(basename) - 1)

                    ' The transfer is first written to hovament's Temp folder under the
                    ' destination's file name; FileMode.Create replaces any leftover file of that
                    ' name.
                    If Not My.Computer.FileSystem.DirectoryExists(hovament + "Temp") Then My.Computer.FileSystem.CreateDirectory(hovament + "Temp")
                    Dim fs As IO.FileStream
                    fs = New IO.FileStream(hovament + "Temp\" + forras, IO.FileMode.Create)
                    While True
                        ' Reads until a chunk ends with the 11-byte "EndTransfer" marker, and
                        ' writes only the bytes before the marker. A 0-byte read means the server
                        ' closed the connection, which closes the file and ends DoWork.
                        darabrec = ClientSocket.Receive(egybuf, egybuf.Length, System.Net.Sockets.SocketFlags.None)
                        If darabrec = 0 Then fs.Close() : Exit Sub
                        If darabrec >= 11 Then
                            If System.Text.Encoding.UTF8.GetString(egybuf, darabrec - 11, 11) = "EndTransfer" Then
                                If darabrec > 11 Then fs.Write(egybuf, 0, darabrec - 11)
                                Exit While
                            End If
                        End If
                        fs.Write(egybuf, 0, darabrec)
                    End While
                    fs.Flush()
                    fs.Close()
                    ' Compressed transfers are unpacked by 7za from hovament into the
                    ' destination's directory, with -y to overwrite without asking. Shell waits
                    ' for 7za to finish, so the Temp folder is not deleted while the archive is
                    ' still being read.
                    If compressed = True Then
                        delifinside(destination, 200000000)
                        Shell(Chr(34) + hovament + "7za" + Chr(34) + " x " + Chr(34) + hovament + "Temp\" + forras + Chr(34) + " -o" + Chr(34) + forrasout + Chr(34) + " -y", AppWinStyle.Hide, True)
                    Else
                        delifinside(destination, 50000000)
                        FileCopy(hovament + "Temp\" + forras, destination)
                    End If
                    ' The whole Temp folder is removed, so it must hold nothing but this transfer.
                    My.Computer.FileSystem.DeleteDirectory(hovament + "Temp", FileIO.DeleteDirectoryOption.DeleteAllContents)
                    ' If records remain, asks the server for the next one by its position:
                    ' "3|C:\a.txt|False|" sends "receive3|".
                    If pendingdownloads <> "" Then ClientSocket.Send(System.Text.Encoding.UTF8.GetBytes("receive" + pendingdownloads.Substring(0, InStr(pendingdownloads, "|") - 1) + "|"))
                End If
            Catch ex As System.Net.Sockets.SocketException
                Exit While
            End Try
        End While
    End Sub

    ''' <summary>
    ''' Handles the status messages that BackgroundWorker1 leaves, on the UI thread. "NewVersion"
    ''' offers an update and, on Yes, asks the server for the program. "Files" lists the offered
    ''' files, downloads those matched by rules in accept.sav automatically, and shows accept for
    ''' the rest.
    ''' </summary>
    Private Sub Timer4_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer4.Tick
        ' BackgroundWorker1 sets the field whenever a message arrives: the tick takes it and empties it at once.
        Dim LastStatus As String = Threading.Interlocked.Exchange(Me.LastStatus, "")
        If LastStatus = "" Then Exit Sub
        Dim forrasout As String, filestr As Boolean
        If LastStatus.StartsWith("NewVersion") Then If MsgBox("A Biztonsági Másolónak megjelent az új, " & LastStatus.Substring(0, InStr(LastStatus, "|") - 1) & "-s verziója." & vbNewLine & "Kívánja frissíteni a programot?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.SystemModal, "Frissítés") = MsgBoxResult.Yes Then ClientSocket.Send(System.Text.Encoding.UTF8.GetBytes("GetProgram"))
        If LastStatus.StartsWith("Files") Then
            Dim sorszam As Integer, filesod As Integer
            Dim spath As String
            ' The payload is a series of five-field records "message|time|sender|compress|source
            ' path|". The loop stops when no "|" is left, and each file is shown by its name after
            ' the last separator.
            LastStatus = LastStatus.Substring(Len("Files"))
            accept.ListBox1.Items.Clear()
            accept.senders.Clear()
            accept.times.Clear()
            accept.files.Clear()
            accept.forras.Clear()
            accept.msg.Clear()
            accept.compress.Clear()
            While LastStatus <> ""
                If InStr(LastStatus, "|") = 0 Then Exit While
                accept.msg.Add(LastStatus.Substring(0, InStr(LastStatus, "|") - 1))
                LastStatus = LastStatus.Substring(InStr(LastStatus, "|"))
                accept.times.Add(LastStatus.Substring(0, InStr(LastStatus, "|") - 1))
                LastStatus = LastStatus.Substring(InStr(LastStatus, "|"))
                accept.senders.Add(LastStatus.Substring(0, InStr(LastStatus, "|") - 1))
                LastStatus = LastStatus.Substring(InStr(LastStatus, "|"))
                accept.compress.Add(LastStatus.Substring(0, InStr(LastStatus, "|") - 1))
                LastStatus = LastStatus.Substring(InStr(LastStatus, "|"))
                spath = LastStatus.Substring(0, InStr(LastStatus, "|") - 1)
                accept.forras.Add(spath)
                LastStatus = LastStatus.Substring(InStr(LastStatus, "|"))
                While InStr(spath, IO.Path.DirectorySeparatorChar) <> 0
                    spath = spath.Substring(InStr(spath, IO.Path.DirectorySeparatorChar))
                End While
                accept.files.Add(spath)
                accept.ListBox1.Items.Add(spath)
            End While
            ' The first line of accept.sav holds the rules as "source|sender|target|" triples. An
            ' exact file rule wins; otherwise a folder rule applies whose source, with its
            ' trailing separator, is a directory prefix of the file's path.
            If accept.ListBox1.Items.Count > 0 Then
                If My.Computer.FileSystem.FileExists(hovament + "accept.sav") Then
                    Dim sfn As Int16
                    sfn = FreeFile()
                    FileOpen(sfn, hovament + "accept.sav", OpenMode.Input)
                    If Not EOF(sfn) Then LastStatus = LineInput(sfn)
                    FileClose(sfn)
                    Dim rules As String = LastStatus
                    sorszam = 0
                    ' Walks the files from last to first, so removing a handled item does not
                    ' shift the indexes still to be visited; filesod indexes the accept lists, and
                    ' filesod - 1 indexes the list box.
                    For filesod = accept.forras.Count To 1 Step -1
                        LastStatus = rules
                        If InStr(LastStatus, accept.forras(filesod) & "|" & accept.senders(filesod) & "|") > 0 Then
                            filestr = True
                            ' InStr gives the 1-based start p of "source|sender|". Adding the key
                            ' length without its final "|" yields the 0-based index right after
                            ' that "|", so LastStatus then begins with the target field.
                            LastStatus = LastStatus.Substring(InStr(LastStatus, accept.forras(filesod) & "|" & accept.senders(filesod) & "|") + Len(accept.forras(filesod) & "|" & accept.senders(filesod)))
                            accept.ListBox1.SelectedIndex = filesod - 1
                            ' An empty target means the default destination in accept.Label7.Text.
                            If LastStatus.Substring(0, InStr(LastStatus, "|") - 1) = "" Then
                                ' If the destination exists and was modified later than the sent
                                ' time (Compare returns 1), the user is asked. No jumps past the
                                ' download, but the item is still removed from the list below.
                                If My.Computer.FileSystem.FileExists(accept.Label7.Text) Then If DateTime.Compare(FileDateTime(accept.Label7.Text), Convert.ToDateTime(accept.times(filesod))) = 1 Then If MsgBox("A letöltés célján már létezik egy olyan fájl, ami később lett módosítva, mint amit most le szeretne tölteni. Mindenképpen felül szeretné írni a fájlt?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Fájlküldés") = MsgBoxResult.No Then GoTo Dsz
                                accept.letolt2(filesod, accept.Label7.Text, accept.compress(filesod))
                                sorszam += 1
Dsz:
                            Else
                                If My.Computer.FileSystem.FileExists(LastStatus.Substring(0, InStr(LastStatus, "|") - 1)) Then If DateTime.Compare(FileDateTime(LastStatus.Substring(0, InStr(LastStatus, "|") - 1)), Convert.ToDateTime(accept.times(filesod))) = 1 Then If MsgBox("A letöltés célján már létezik egy olyan fájl, ami később lett módosítva, mint amit most le szeretne tölteni. Mindenképpen felül szeretné írni a fájlt?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Fájlküldés") = MsgBoxResult.No Then GoTo Dsz2
                                accept.letolt2(filesod, LastStatus.Substring(0, InStr(LastStatus, "|") - 1), accept.compress(filesod))
                                sorszam += 1
Dsz2:
                            End If
                            accept.ListBox1.Items.RemoveAt(filesod - 1)
                            accept.files.Remove(filesod)
                            accept.senders.Remove(filesod)
                            accept.times.Remove(filesod)
                            accept.forras.Remove(filesod)
                            accept.msg.Remove(filesod)
                            accept.compress.Remove(filesod)
                            GoTo Dsz3
                        Else
                            forrasout = ""
                            Dim forras As String
                            forras = accept.forras(filesod)
                            ' Tries the path's directory prefixes from the shortest up: for
                            ' "C:\Docs\sub\a.txt" it checks "C:\" and then "C:\Docs\", and the
                            ' first prefix with a rule for this sender is used.
                            While InStr(forras, IO.Path.DirectorySeparatorChar) <> 0
                                forrasout = forrasout + forras.Substring(0, InStr(forras, IO.Path.DirectorySeparatorChar))
                                forras = forras.Substring(InStr(forras, IO.Path.DirectorySeparatorChar))
                                ' The leading "|" on both sides makes the prefix match only at the
                                ' start of a rule field.
                                If InStr("|" & LastStatus, "|" & forrasout + "|" & accept.senders(filesod) & "|") > 0 Then
                                    LastStatus = LastStatus.Substring(InStr(LastStatus, forrasout + "|" & accept.senders(filesod) & "|") + Len(forrasout + "|" & accept.senders(filesod)))
                                    Dim combined As String
                                    Dim mappedbase As String
                                    mappedbase = LastStatus.Substring(0, InStr(LastStatus, "|") - 1)
                                    ' The part of the source path below the matched prefix is
                                    ' appended to the rule's target: rule "C:\Docs\|s1|D:\In|"
                                    ' gives "D:\In\sub\a.txt".
                                    combined = mappedbase & IO.Path.DirectorySeparatorChar & accept.forras(filesod).ToString.Substring(Len(forrasout))
                                    ' IsInsideFolder must confirm that combined lies within
                                    ' mappedbase; otherwise the file is not downloaded, but it is
                                    ' still removed from the list.
                                    If Not IsInsideFolder(mappedbase, combined) Then GoTo Dsz4
                                    If My.Computer.FileSystem.FileExists(combined) Then
                                        If DateTime.Compare(FileDateTime(combined), Convert.ToDateTime(accept.times(filesod))) = 1 Then If MsgBox("A letöltés célján már létezik egy olyan fájl, ami később lett módosítva, mint amit most le szeretne tölteni. Mindenképpen felül szeretné írni a fájlt?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Fájlküldés") = MsgBoxResult.No Then GoTo Dsz4
                                    End If
                                    accept.letolt(accept.files(filesod), combined, accept.compress(filesod), filesod)
                                    sorszam += 1
Dsz4:
                                    accept.ListBox1.Items.RemoveAt(filesod - 1)
                                    accept.files.Remove(filesod)
                                    accept.senders.Remove(filesod)
                                    accept.times.Remove(filesod)
                                    accept.forras.Remove(filesod)
                                    accept.msg.Remove(filesod)
                                    accept.compress.Remove(filesod)
                                    GoTo Dsz3
                                End If
                            End While
                        End If

Dsz3:
                    Next
                    ' sorszam counts the downloads started by rules, and the balloon shows for
                    ' 5000 ms.
                    If sorszam > 0 Then talca.ShowBalloonTip(5000, Me.Text, sorszam & " fájl automatikusan le lett töltve.", ToolTipIcon.Info)
                End If
            End If
            ' Files left without a rule stay in accept for the user.
            If accept.ListBox1.Items.Count > 0 Then accept.Show()
        End If
    End Sub

    ''' <summary>
    ''' Debounces change events per path. ChangedPaths and ChangedPathsDone are parallel lists of
    ''' each path and the ticks of its last event. 5,000,000 ticks of 100 ns are 0.5 s, so an event
    ''' within 0.5 s of the previous one only refreshes the time. Because every event refreshes it,
    ''' a steady burst starts no worker until 0.5 s pass between events. Nothing runs while
    ''' masolastiltva is True.
    ''' </summary>
    Private Sub fileFSWatcher_Changed(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs)
        If masolastiltva = True Then Exit Sub
        If ChangedPaths.Contains(e.FullPath) Then
            If CDbl(ChangedPathsDone(ChangedPaths.IndexOf(e.FullPath))) >= DateTime.Now.Ticks() - 5000000 Then
                ChangedPathsDone(ChangedPaths.IndexOf(e.FullPath)) = DateTime.Now.Ticks
            Else
                ChangedPathsDone(ChangedPaths.IndexOf(e.FullPath)) = DateTime.Now.Ticks
                ' Each accepted event runs changedworker on a new BackgroundWorker with three
                ' arguments: "False", the path's index in ListBox1 as text (-1 if not listed), and
                ' the full path.
                Dim argumentum(2) As String
                argumentum(0) = "False"
                argumentum(1) = ListBox1.Items.IndexOf(e.FullPath)
                argumentum(2) = e.FullPath
                Dim chw As System.ComponentModel.BackgroundWorker
                chw = New ComponentModel.BackgroundWorker
                AddHandler chw.DoWork, AddressOf changedworker
                chw.RunWorkerAsync(argumentum)
            End If
        Else
            ' The first event for a path always starts a worker. .doc and .docx files, compared
            ' case-sensitively by the text after the last dot, go through docment first.
            ChangedPaths.Add(e.FullPath)
            ChangedPathsDone.Add(DateTime.Now.Ticks)
            If e.Name.Substring(InStrRev(e.Name, ".")) = "doc" Or e.Name.Substring(InStrRev(e.Name, ".")) = "docx" Then docment(e.FullPath)

            Dim argumentum(2) As String
            argumentum(0) = "False"
            argumentum(1) = ListBox1.Items.IndexOf(e.FullPath)
            argumentum(2) = e.FullPath
            Dim chw As System.ComponentModel.BackgroundWorker
            chw = New ComponentModel.BackgroundWorker
            AddHandler chw.DoWork, AddressOf changedworker
            chw.RunWorkerAsync(argumentum)
        End If
    End Sub


End Class

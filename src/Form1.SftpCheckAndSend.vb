Imports System.Net.Sockets
Imports System.Text

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub check2()
        ' Any runtime error jumps to hiba. Only error 5 is handled there, which is the number VB
        ' reports for an ArgumentException such as a Substring on a record with missing "|"
        ' fields.
        On Error GoTo hiba
        ' The collections are rebuilt on every call, including each recursive pass. The ListBox
        ' and Label are never shown; they serve as scratch holders for the entry list and the
        ' current target path.
        files = New Collection
        senders = New Collection
        times = New Collection
        forras = New Collection
        msg = New Collection
        compress = New Collection
        alistbox1 = New ListBox
        label7 = New Label
        Dim temp As String = csoport.Substring(Len("sftp://"))
        Dim user As String = temp.Substring(0, InStr(temp, ":") - 1)
        temp = temp.Substring(InStr(temp, ":"))
        Dim password As String = temp.Substring(0, InStr(temp, "@") - 1)
        temp = temp.Substring(InStr(temp, "@"))
        Dim host As String = temp.Substring(0, InStr(temp, "/") - 1)
        temp = temp.Substring(InStr(temp, "/"))
        ' The queue file on the server is the folder plus this computer's username plus
        ' "computer.txt".
        sftpdownload(host, user, password, temp & Me.username & "computer.txt", hovament + "check.txt")
        Dim a As Short = FreeFile()
        FileOpen(a, hovament + "check.txt", OpenMode.Input)
        Dim snd As String
        ' LineInput drops line breaks, so the whole file is joined into one string and a record
        ' may span lines.
        Do Until EOF(a)
            snd = snd + LineInput(a)
        Loop
        FileClose(a)
        alistbox1.Items.Clear()
        senders.Clear()
        times.Clear()
        files.Clear()
        forras.Clear()
        msg.Clear()
        compress.Clear()
        ' Each record is six "|"-terminated fields: message, remote file, time, sender, source
        ' path and compress flag. For "m|f|t|s|C:\a\b.txt|True|", the list shows "b.txt". Parsing
        ' stops when no "|" is left.
        While Not snd = ""
            If snd.Contains("|") = False Then Exit While
            msg.Add(snd.Substring(0, InStr(snd, "|") - 1))
            snd = snd.Substring(InStr(snd, "|"))
            files.Add(snd.Substring(0, InStr(snd, "|") - 1))
            snd = snd.Substring(InStr(snd, "|"))
            times.Add(snd.Substring(0, InStr(snd, "|") - 1))
            snd = snd.Substring(InStr(snd, "|"))
            senders.Add(snd.Substring(0, InStr(snd, "|") - 1))
            snd = snd.Substring(InStr(snd, "|"))
            Dim sourcename As String = snd.Substring(0, InStr(snd, "|") - 1)
            forras.Add(sourcename)
            snd = snd.Substring(InStr(snd, "|"))
            ' Each pass cuts up to the next separator, so only the part after the last one (the
            ' bare file name) reaches the list.
            While sourcename.Contains(IO.Path.DirectorySeparatorChar)
                sourcename = sourcename.Substring(InStr(sourcename, IO.Path.DirectorySeparatorChar))
            End While
            alistbox1.Items.Add(sourcename)
            compress.Add(snd.Substring(0, InStr(snd, "|") - 1))
            snd = snd.Substring(InStr(snd, "|"))
        End While
        If alistbox1.Items.Count > 0 Then
            ' Only the first line of accept.sav is read. It holds rules written as
            ' "source|sender|target|" one after another.
            If My.Computer.FileSystem.FileExists(hovament + "accept.sav") Then
                a = FreeFile()
                FileOpen(a, hovament + "accept.sav", OpenMode.Input)
                If EOF(a) = False Then
                    snd = LineInput(a)
                End If
                FileClose(a)
                Dim rules As String
                Dim done As Boolean
                Dim downloadbegin As Boolean
                Dim count As UInteger
                rules = snd
                Dim vmi As Integer = 0
                ' vmi is used instead of i because a matched entry is removed and vmi steps back.
                ' Each original entry is therefore visited once, while the upper bound stays fixed
                ' at the starting count.
                For i As Integer = 1 To forras.Count
                    snd = rules
                    vmi = vmi + 1
                    If snd.Contains(forras(vmi) & "|" & senders(vmi) & "|") Then
                        done = True
                        ' InStr returns the 1-based start p of "source|sender|". Substring(p +
                        ' Len("source|sender")) begins just past the final "|", so snd now starts
                        ' with the rule's target field.
                        snd = snd.Substring(InStr(snd, forras(vmi) & "|" & senders(vmi) & "|") + Len(forras(vmi) & "|" & senders(vmi)))
                        alistbox1.SelectedIndex = vmi - 1
                        label7.Text = forras(vmi)
                        ' An empty target field means the file goes back to its original source
                        ' path, held in label7.Text.
                        If snd.Substring(0, InStr(snd, "|") - 1) = "" Then
                            ' The empty branch skips the download only when the target exists, is
                            ' newer than the sender's time, and the user answers No. AndAlso means
                            ' the question is asked only in that case.
                            If My.Computer.FileSystem.FileExists(label7.Text) AndAlso FileDateTime(label7.Text) > Convert.ToDateTime(times(vmi)) AndAlso MsgBox("A letöltés célján már létezik egy olyan fájl, ami később lett módosítva, mint amit most le szeretne tölteni. A fájl elérési útja: " + Me.label7.Text & vbCrLf & "Mindenképpen felül szeretné írni a fájlt?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Fájlküldés") = MsgBoxResult.No Then
                            Else
                                ' The local flag makes sure the form-level downloadbegin is set
                                ' once per pass, before the first letolt call.
                                If downloadbegin = False Then
                                    downloadbegin = True
                                    Me.downloadbegin = True
                                End If
                                ' letolt gets the remote file, the local target, the compress flag
                                ' and the entry's current 1-based index.
                                accept.letolt(files(vmi), Me.label7.Text, compress(vmi), vmi)
                                count = count + 1
                            End If
                        Else
                            If My.Computer.FileSystem.FileExists(snd.Substring(0, InStr(snd, "|") - 1)) AndAlso FileDateTime(snd.Substring(0, InStr(snd, "|") - 1)) > Convert.ToDateTime(times(vmi)) AndAlso MsgBox("A letöltés célján már létezik egy olyan fájl, ami később lett módosítva, mint amit most le szeretne tölteni. A fájl elérési útja: " + snd.Substring(0, InStr(snd, "|") - 1) & vbCrLf & "Mindenképpen felül szeretné írni a fájlt?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Fájlküldés") = MsgBoxResult.No Then
                            Else
                                If downloadbegin = False Then
                                    downloadbegin = True
                                    Me.downloadbegin = True
                                End If
                                accept.letolt(files(vmi), snd.Substring(0, InStr(snd, "|") - 1), compress(vmi), vmi)
                                count = count + 1
                            End If
                        End If
                        ' The entry is dropped whether it was downloaded or declined, so a
                        ' declined file is not offered again.
                        files.Remove(vmi)
                        senders.Remove(vmi)
                        times.Remove(vmi)
                        forras.Remove(vmi)
                        msg.Remove(vmi)
                        compress.Remove(vmi)
                        alistbox1.Items.RemoveAt(vmi - 1)
                        vmi = vmi - 1
                    Else
                        ' With no exact rule, folder prefixes of the source are tried from the
                        ' shortest. For "C:\a\b\c.txt" these are "C:\", "C:\a\" and "C:\a\b\". A
                        ' rule "C:\a\|bob|D:\in|" then gives "D:\in\b\c.txt".
                        Dim sourcename As String = forras(vmi)
                        Dim prefix As String = ""
                        While sourcename.Contains(IO.Path.DirectorySeparatorChar)
                            prefix = prefix + sourcename.Substring(0, InStr(sourcename, IO.Path.DirectorySeparatorChar))
                            sourcename = sourcename.Substring(InStr(sourcename, IO.Path.DirectorySeparatorChar))
                            ' The leading "|" makes the prefix match only at the start of a rule
                            ' field, not inside another path.
                            If ("|" & snd).Contains("|" & prefix & "|" & senders(vmi) & "|") Then
                                snd = snd.Substring(InStr(snd, prefix & "|" & senders(vmi) & "|") + Len(prefix & "|" & senders(vmi)))
                                Dim celmappa As String = snd.Substring(0, InStr(snd, "|") - 1)
                                Dim cel As String = celmappa + IO.Path.DirectorySeparatorChar + forras(vmi).ToString.Substring(Len(prefix))
                                ' If the rebuilt path resolves outside the rule's folder (for
                                ' example through ".." parts), the entry stays queued and done is
                                ' not set.
                                If Not mappanbelul(celmappa, cel) Then Exit While
                                done = True
                                If My.Computer.FileSystem.FileExists(cel) AndAlso FileDateTime(cel) > Convert.ToDateTime(times(vmi)) AndAlso MsgBox("A letöltés célján már létezik egy olyan fájl, ami később lett módosítva, mint amit most le szeretne tölteni. " + cel & vbCrLf & "Mindenképpen felül szeretné írni a fájlt?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Fájlküldés") = MsgBoxResult.No Then
                                Else
                                    If downloadbegin = False Then
                                        downloadbegin = True
                                        Me.downloadbegin = True
                                    End If
                                    accept.letolt(files(vmi), cel, compress(vmi), vmi)
                                    count = count + 1
                                End If
                                files.Remove(vmi)
                                senders.Remove(vmi)
                                times.Remove(vmi)
                                forras.Remove(vmi)
                                msg.Remove(vmi)
                                compress.Remove(vmi)
                                alistbox1.Items.RemoveAt(vmi - 1)
                                vmi = vmi - 1
                                Exit While
                            End If
                        End While
                    End If
                Next
                ' Downloads started in this pass add to those of the pass that called this one.
                autocount += count
                ' done is set by any matched rule, including declined downloads. The remaining
                ' records are written in the same six-field order and replace the server's queue.
                If done = True Then
                    snd = ""
                    If files.Count > 0 Then
                        For i As Integer = 0 To files.Count - 1
                            snd = snd & msg(i + 1) & "|"
                            snd = snd & files(i + 1) & "|"
                            snd = snd & times(i + 1) & "|"
                            snd = snd & senders(i + 1) & "|"
                            snd = snd & forras(i + 1) & "|"
                            snd = snd & compress(i + 1) & "|"
                        Next
                    End If
                    a = FreeFile()
                    FileOpen(a, hovament + "send.txt", OpenMode.Output)
                    PrintLine(a, snd)
                    FileClose(a)
                    sftpupload(host, user, password, temp & Me.username & "computer.txt", hovament + "send.txt")
                    ' The recursive call downloads the shortened queue again. Recursion ends on a
                    ' pass where no rule matches.
                    check2()
                    Exit Sub
                End If
            End If
        End If
        Exit Sub
hiba:
        ' The server queue is replaced with an empty line so the same malformed content does not
        ' fail every check.
        If Err.Number = 5 Then
            a = FreeFile()
            FileOpen(a, hovament + "check.txt", OpenMode.Output)
            PrintLine(a, "")
            FileClose(a)
            sftpupload(host, user, password, temp & Me.username & "computer.txt", hovament + "check.txt")
        End If
    End Sub

    ''' <summary>
    ''' Returns True when utvonal resolves inside mappa, compared without case. For mappa "D:\in"
    ''' and utvonal "D:\in\..\x.txt", the resolved "D:\x.txt" does not start with "D:\in\", so the
    ''' result is False.
    ''' </summary>
    Private Shared Function mappanbelul(ByVal mappa As String, ByVal utvonal As String) As Boolean
        Try
            ' The trailing separator stops D:\in from matching D:\inbox\x. An empty folder is resolved
            ' as "\", the root of the current drive. Any path GetFullPath rejects counts as
            ' outside.
            Dim alap As String = System.IO.Path.GetFullPath(If(mappa = "", "\", mappa)).TrimEnd(IO.Path.DirectorySeparatorChar) & IO.Path.DirectorySeparatorChar
            Return System.IO.Path.GetFullPath(utvonal).StartsWith(alap, StringComparison.OrdinalIgnoreCase)
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sends a UTF-8 header, the raw file bytes and then the "EndTransfer" marker over the shared
    ''' ClientSocket. The header holds "send" plus the recipients, then message, compress flag and
    ''' source path, each followed by "×" and ending in "|".
    ''' </summary>
    Private Sub sendserver(ByVal forras As String, ByVal com As String, ByVal msg As String, ByVal aliascompress As String)
        Dim temp As String = forras
        While temp.Contains("\")
            temp = temp.Substring(InStr(temp, "\"))
        End While
        ' Any non-empty value becomes "True" and only an empty one becomes "False", so the text
        ' "False" is also sent as "True".
        If aliascompress = "" Then
            aliascompress = "False"
        Else
            aliascompress = "True"
        End If
        ' Holding the lock keeps the three Send calls together, so another thread using the same
        ' socket cannot interleave its data between header, body and marker.
        SyncLock ClientSocket
        ClientSocket.Send(Encoding.UTF8.GetBytes("send" & com & "×" & msg & "×" & aliascompress & "×" & forras & "×|"), SocketFlags.None)
        ClientSocket.Send(IO.File.ReadAllBytes(forras))
        ClientSocket.Send(System.Text.Encoding.UTF8.GetBytes("EndTransfer"), System.Net.Sockets.SocketFlags.None)
        End SyncLock
    End Sub

    Public Sub send(ByVal forras As String, ByVal cel As String, ByVal com As String, ByVal msg As String, ByVal aliascompress As String)
        If My.Computer.Network.IsAvailable = False Then Exit Sub
        ' From here each failing statement is skipped, so a failed upload still leads to the
        ' report and the addsend call.
        On Error Resume Next
        ' The recipients come as "PC1;PC2;" from a watch entry and as "PC1;PC2" from automata; either
        ' way each name ends in one ";".
        com = com.TrimEnd(";"c) & ";"
        If server = True Then
            sendserver(forras, com, msg, aliascompress)
            Exit Sub
        End If
        ' A target not starting with "ftp" is treated as an SFTP address without the scheme.
        ' Otherwise the file goes through FTP.
        If cel.StartsWith("ftp") = False Then
            ' An empty source asks the user for the file, target and recipients. Cancelling the
            ' file dialog leaves FileName empty and ends the send.
            If forras = "" Then
                OpenFileDialog1.FileName = ""
                OpenFileDialog1.ShowDialog()
                If OpenFileDialog1.FileName = "" Then Exit Sub
                forras = OpenFileDialog1.FileName
                cel = InputBox("Fájl feltöltési célja (távoli mappa neve):")
                com = InputBox("Távoli számítógép neve:").TrimEnd(";"c) & ";"
                msg = InputBox("Üzenete a távoli számítógépnek:")
            End If
            ' Both "\" and the platform separator are cut away, leaving only the file name to
            ' append to the remote folder.
            Dim fileneve As String = forras
            While fileneve.Contains("\")
                fileneve = fileneve.Substring(InStr(fileneve, "\"))
            End While
            While fileneve.Contains(IO.Path.DirectorySeparatorChar)
                fileneve = fileneve.Substring(InStr(fileneve, IO.Path.DirectorySeparatorChar))
            End While
            ' The full target string is kept for addsend2, because cel is cut down to the folder
            ' below.
            Dim cel2 As String = cel
            ' cel is user:password@host/folder/. The folder must end in "/" because the file name
            ' is appended directly.
            Dim user As String = cel.Substring(0, InStr(cel, ":") - 1)
            cel = cel.Substring(InStr(cel, ":"))
            Dim password As String = cel.Substring(0, InStr(cel, "@") - 1)
            cel = cel.Substring(InStr(cel, "@"))
            Dim host As String = cel.Substring(0, InStr(cel, "/") - 1)
            cel = cel.Substring(InStr(cel, "/"))
            sftpupload(host, user, password, cel + fileneve, forras)
            ' "PC1;PC2;" splits into three parts, giving a count of 2. That count is written to a
            ' side file named after the upload with ".hanyembernekkuldi" added.
            If com.Split(";").Length - 1 > 0 Then
                My.Computer.FileSystem.WriteAllText(hovament + "hanyembernekkuldi.txt", com.Split(";").Length - 1, False)
                sftpupload(host, user, password, cel + fileneve + ".hanyembernekkuldi", hovament + "hanyembernekkuldi.txt")
            End If
            Dim tartalom As String = ""
            ' Only the first line of the fixed-path report file is read. The recipients are
            ' appended to it and the result is written to report.txt in hovament.
            If My.Computer.FileSystem.FileExists("C:\Program Files\Zenmevex\Backup Maker\report.txt") Then
                Dim a As Short = FreeFile()
                FileOpen(a, "C:\Program Files\Zenmevex\Backup Maker\report.txt", OpenMode.Input)
                tartalom = LineInput(a)
                FileClose(a)
            End If
            tartalom = tartalom + com
            Dim b As Short = FreeFile()
            FileOpen(b, hovament + "report.txt", OpenMode.Output)
            PrintLine(b, tartalom)
            FileClose(b)
            addsend2(forras, cel2, com, msg, aliascompress, fileneve)
        Else
            If forras = "" Then
                OpenFileDialog1.FileName = ""
                OpenFileDialog1.ShowDialog()
                If OpenFileDialog1.FileName = "" Then Exit Sub
                forras = OpenFileDialog1.FileName
                cel = InputBox("Fájl feltöltési célja (távoli mappa neve):")
                com = InputBox("Távoli számítógép neve:").TrimEnd(";"c) & ";"
                msg = InputBox("Üzenete a távoli számítógépnek:")
            End If
            Dim fileneve As String = forras
            While fileneve.Contains("\")
                fileneve = fileneve.Substring(InStr(fileneve, "\"))
            End While
            While fileneve.Contains(IO.Path.DirectorySeparatorChar)
                fileneve = fileneve.Substring(InStr(fileneve, IO.Path.DirectorySeparatorChar))
            End While
            ' The upload goes to cel plus the file name with empty credentials, no progress UI,
            ' and a 2000000000 ms connection timeout.
            My.Computer.Network.UploadFile(forras, cel + fileneve, "", "", False, 2000000000)
            Dim tartalom As String = ""
            If My.Computer.FileSystem.FileExists("C:\Program Files\Zenmevex\Backup Maker\report.txt") Then
                Dim a As Short = FreeFile()
                FileOpen(a, "C:\Program Files\Zenmevex\Backup Maker\report.txt", OpenMode.Input)
                tartalom = LineInput(a)
                FileClose(a)
            End If
            tartalom = tartalom + com
            Dim b As Short = FreeFile()
            FileOpen(b, hovament + "report.txt", OpenMode.Output)
            PrintLine(b, tartalom)
            FileClose(b)
            ' Unlike the SFTP path, addsend gets cel unchanged, since nothing here parses it.
            addsend(forras, cel, com, msg, aliascompress, fileneve)
        End If
    End Sub
End Class

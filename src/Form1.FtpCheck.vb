' Downloads this user's list of pending incoming files from the csoport location, matches each
' entry against the saved rules in accept.sav, and passes matched entries to accept.letolt with a
' computed target path. Entries are held in six parallel 1-based Collections plus a display
' ListBox, all kept in step by index. Matched entries are dropped, the remaining list is written
' back over the remote file, and check then calls itself to process the freshly downloaded list.
' IsInsideFolder keeps targets from folder rules inside the rule's folder.
Imports System.Net.Dns
Imports System.Net.Sockets
Imports System.Net.Mail


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub check(ByVal loggedin As Boolean)
        Dim startedcount As UInt32
        Dim started As Boolean
        ' Nothing happens when the network is down, the user is not logged in or server is True;
        ' csoport values starting with "s" go to check2 instead.
        If My.Computer.Network.IsAvailable = False Or loggedin = False Then
            Exit Sub
        End If
        If server = True Then Exit Sub
        If csoport.StartsWith("s") Then
            check2()
            Exit Sub
        End If
        ' The collections, list and label are recreated on every call, including each recursive
        ' call, so no state carries over from an earlier pass.
        files = New Collection
        senders = New Collection
        times = New Collection
        forras = New Collection
        msg = New Collection
        compress = New Collection
        alistbox1 = New ListBox
        label7 = New Label
        ' Any runtime error from here on, such as a failed download or a record with too few
        ' fields, jumps to errors.
        On Error GoTo errors
        My.Computer.Network.DownloadFile(csoport & username & "computer.txt", hovament & "check.txt", "", "", False, 10000, True)
        Dim filenumber As Short
        filenumber = FreeFile()
        FileOpen(filenumber, hovament & "check.txt", OpenMode.Input)
        Dim asd As String = ""
        ' Lines are joined without separators, so records are delimited only by pipe characters,
        ' never by line breaks.
        Do While Not EOF(filenumber)
            asd += LineInput(filenumber)
        Loop
        FileClose(filenumber)
        alistbox1.Items.Clear()
        senders.Clear()
        times.Clear()
        files.Clear()
        forras.Clear()
        msg.Clear()
        compress.Clear()
        ' Each record has six fields, each closed by "|": message, file, time, sender, source path
        ' and compress value. For example, "m|f1|t|bob|C:\a\x.txt|0|" adds one entry to every
        ' collection and "x.txt" to the list. Parsing stops when no "|" is left.
        While asd <> ""
            If InStr(asd, "|") = 0 Then Exit While
            msg.Add(asd.Substring(0, InStr(asd, "|") - 1))
            asd = asd.Substring(InStr(asd, "|"))
            files.Add(asd.Substring(0, InStr(asd, "|") - 1))
            asd = asd.Substring(InStr(asd, "|"))
            times.Add(asd.Substring(0, InStr(asd, "|") - 1))
            asd = asd.Substring(InStr(asd, "|"))
            senders.Add(asd.Substring(0, InStr(asd, "|") - 1))
            asd = asd.Substring(InStr(asd, "|"))
            Dim sourcename As String = asd.Substring(0, InStr(asd, "|") - 1)
            forras.Add(sourcename)
            asd = asd.Substring(InStr(asd, "|"))
            ' The loop keeps cutting through each separator, so only the part after the last one
            ' is listed.
            While InStr(sourcename, IO.Path.DirectorySeparatorChar) <> 0
                sourcename = sourcename.Substring(InStr(sourcename, IO.Path.DirectorySeparatorChar))
            End While
            alistbox1.Items.Add(sourcename)
            compress.Add(asd.Substring(0, InStr(asd, "|") - 1))
            asd = asd.Substring(InStr(asd, "|"))
        End While
        If alistbox1.Items.Count > 0 Then
            ' Only the first line of accept.sav is read; it holds rules of the form
            ' "source|sender|target|".
            If My.Computer.FileSystem.FileExists(hovament & "accept.sav") Then
                filenumber = FreeFile()
                FileOpen(filenumber, hovament & "accept.sav", OpenMode.Input)
                If Not EOF(filenumber) Then asd = LineInput(filenumber)
                FileClose(filenumber)
                Dim rules As String = asd
                Dim asi As Integer = 0
                Dim fut As Boolean = False
                ' The For bound is fixed at the starting count, while asi tracks the live
                ' position. After a removal, asi steps back so the entry that shifted into the
                ' slot is checked next. With three entries and the first one matched, the second
                ' iteration looks at the former second entry at asi 1, so each original entry is
                ' visited once.
                For i As Integer = 1 To forras.Count
                    asd = rules
                    asi += 1
                    ' An exact rule matches the whole source path plus the sender. The Substring
                    ' skips the "|" after the sender, so for the rules "C:\a.txt|bob|D:\x.txt|",
                    ' asd becomes "D:\x.txt|" and its first field is the target.
                    If InStr(asd, forras(asi) & "|" & senders(asi) & "|") > 0 Then
                        fut = True
                        asd = asd.Substring(InStr(asd, forras(asi) & "|" & senders(asi) & "|") + Len(forras(asi) & "|" & senders(asi)))
                        alistbox1.SelectedIndex = asi - 1
                        ' An empty target means the sender's own path, as accept shows it.
                        label7.Text = forras(asi)
                        If asd.Substring(0, InStr(asd, "|") - 1) <> "" Then
                            ' AndAlso short-circuits, so the Yes/No box appears only when the
                            ' target exists and was modified later than the entry's time. The
                            ' download goes ahead unless the user answers No.
                            If Not (My.Computer.FileSystem.FileExists(asd.Substring(0, InStr(asd, "|") - 1)) AndAlso
                                    FileDateTime(asd.Substring(0, InStr(asd, "|") - 1)) > Convert.ToDateTime(times(asi)) AndAlso
                                    MsgBox("A letöltés célján már létezik egy olyan fájl, ami később lett módosítva, mint amit most le szeretne tölteni. A fájl elérési útja: " & asd.Substring(0, InStr(asd, "|") - 1) & vbCrLf & "Mindenképpen felül szeretné írni a fájlt?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Fájlküldés") = MsgBoxResult.No) Then
                                ' downloadbegin is set once, on the first download started in this
                                ' pass; startedcount is added to autocount after the loop.
                                If started = False Then
                                    started = True
                                    downloadbegin = True
                                End If
                                accept.letolt(files(asi), asd.Substring(0, InStr(asd, "|") - 1), compress(asi), asi)
                                startedcount += 1
                            End If
                        Else
                            If Not (My.Computer.FileSystem.FileExists(label7.Text) AndAlso
                                    FileDateTime(label7.Text) > Convert.ToDateTime(times(asi)) AndAlso
                                    MsgBox("A letöltés célján már létezik egy olyan fájl, ami később lett módosítva, mint amit most le szeretne tölteni. A fájl elérési útja: " & label7.Text & vbCrLf & "Mindenképpen felül szeretné írni a fájlt?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Fájlküldés") = MsgBoxResult.No) Then
                                If started = False Then
                                    started = True
                                    downloadbegin = True
                                End If
                                accept.letolt(files(asi), label7.Text, compress(asi), asi)
                                startedcount += 1
                            End If
                        End If
                        ' The entry is removed whether or not its download was started, so a
                        ' declined overwrite also leaves the pending list.
                        files.Remove(asi)
                        senders.Remove(asi)
                        times.Remove(asi)
                        forras.Remove(asi)
                        msg.Remove(asi)
                        compress.Remove(asi)
                        alistbox1.Items.RemoveAt(asi - 1)
                        asi -= 1
                    Else
                        Dim sourcename As String = forras(asi)
                        Dim prefix As String = ""
                        ' For a folder rule, prefixes are built one directory at a time, shortest
                        ' first. The first one with a rule for this sender wins, so a rule for
                        ' "C:\" takes precedence over one for "C:\docs\". Prepending "|" makes the
                        ' prefix match only at the start of a rule field.
                        While InStr(sourcename, IO.Path.DirectorySeparatorChar) <> 0
                            prefix += sourcename.Substring(0, InStr(sourcename, IO.Path.DirectorySeparatorChar))
                            sourcename = sourcename.Substring(InStr(sourcename, IO.Path.DirectorySeparatorChar))
                            If InStr("|" & asd, "|" & prefix & "|" & senders(asi) & "|") > 0 Then
                                fut = True
                                asd = asd.Substring(InStr(asd, prefix & "|" & senders(asi) & "|") + Len(prefix & "|" & senders(asi)))
                                Dim celmappa As String = asd.Substring(0, InStr(asd, "|") - 1)
                                ' The part of the source below the prefix is placed under the
                                ' rule's folder. For example, source "C:\docs\sub\f.txt" with the
                                ' rule "C:\docs\|bob|E:\in|" gives "E:\in\sub\f.txt".
                                Dim cel As String = celmappa + IO.Path.DirectorySeparatorChar + forras(asi).ToString.Substring(Len(prefix))
                                ' A target that resolves outside celmappa is not downloaded, yet
                                ' the entry is still removed below.
                                If IsInsideFolder(celmappa, cel) AndAlso Not (My.Computer.FileSystem.FileExists(cel) AndAlso
                                        FileDateTime(cel) > Convert.ToDateTime(times(asi)) AndAlso
                                        MsgBox("A letöltés célján már létezik egy olyan fájl, ami később lett módosítva, mint amit most le szeretne tölteni. " & cel & vbCrLf & "Mindenképpen felül szeretné írni a fájlt?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Fájlküldés") = MsgBoxResult.No) Then
                                    If started = False Then
                                        started = True
                                        downloadbegin = True
                                    End If
                                    accept.letolt(files(asi), cel, compress(asi), asi)
                                    startedcount += 1
                                End If
                                files.Remove(asi)
                                senders.Remove(asi)
                                times.Remove(asi)
                                forras.Remove(asi)
                                msg.Remove(asi)
                                compress.Remove(asi)
                                alistbox1.Items.RemoveAt(asi - 1)
                                asi -= 1
                                ' Only the first matching prefix is used for an entry.
                                Exit While
                            End If
                        End While
                    End If
                Next
                autocount += startedcount
                ' When any rule matched, the remaining entries are written back in the same
                ' six-field format and uploaded over the remote list. The recursive call then
                ' downloads the list again and starts over; a pass with no match ends the
                ' recursion.
                If fut Then
                    asd = ""
                    If files.Count > 0 Then
                        For i As Integer = 0 To files.Count - 1
                            asd &= msg(i + 1) & "|"
                            asd &= files(i + 1) & "|"
                            asd &= times(i + 1) & "|"
                            asd &= senders(i + 1) & "|"
                            asd &= forras(i + 1) & "|"
                            asd &= compress(i + 1) & "|"
                        Next
                    End If
                    filenumber = FreeFile()
                    FileOpen(filenumber, hovament & "send.txt", OpenMode.Output)
                    PrintLine(filenumber, asd)
                    FileClose(filenumber)
                    My.Computer.Network.UploadFile(hovament & "send.txt", csoport & username & "computer.txt")
                    check(loggedin)
                End If
            End If
        End If
        Exit Sub
errors:
        ' For error number 5, an empty line is uploaded over the remote list, clearing every
        ' pending entry. Any other error just ends the sub.
        If Err.Number = 5 Then
            filenumber = FreeFile()
            FileOpen(filenumber, hovament & "check.txt", OpenMode.Output)
            PrintLine(filenumber, "")
            FileClose(filenumber)
            My.Computer.Network.UploadFile(hovament & "check.txt", csoport & username & "computer.txt")
        End If
    End Sub

    ''' <summary>
    ''' Returns True when target's full path lies under folder. Appending "\", trimming trailing
    ''' separators and adding exactly one turns both "E:\in" and "E:\in\" into "E:\in\", so
    ''' "E:\inbox\f" does not count as inside. The comparison ignores case, and any exception during
    ''' path resolution gives False.
    ''' </summary>
    Private Function IsInsideFolder(ByVal folder As String, ByVal target As String) As Boolean
        Try
            Dim root As String = System.IO.Path.GetFullPath(folder & "\").TrimEnd(System.IO.Path.DirectorySeparatorChar, System.IO.Path.AltDirectorySeparatorChar) & System.IO.Path.DirectorySeparatorChar
            Dim full As String = System.IO.Path.GetFullPath(target)
            Return full.StartsWith(root, StringComparison.OrdinalIgnoreCase)
        Catch ex As Exception
            Return False
        End Try
    End Function

End Class

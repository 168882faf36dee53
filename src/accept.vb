Imports System.IO
Imports System.Text
Public Class accept
    ''' <summary>
    ''' Six parallel 1-based Collections hold one entry per offered transfer. Entry k of each
    ''' belongs to ListBox1 item k-1, so every add or remove has to touch all six and the list item
    ''' at the same position, or later lookups by SelectedIndex + 1 read another transfer's data.
    ''' </summary>
    Public files As New Collection
    Public senders As New Collection
    Public times As New Collection
    Public forras As New Collection
    Public msg As New Collection
    Public compress As New Collection

    ''' <summary>
    ''' Shows the full text as a tooltip, since a long location may be cut off in the label.
    ''' </summary>
    Private Sub Label4_Textchanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label4.TextChanged
        ToolTip1.SetToolTip(Label4, Label4.Text)
    End Sub

    ''' <summary>
    ''' When nothing is selected, item 0 is selected if the list has items, and this call then goes
    ''' on with index 0. An empty list instead clears the labels and hides the form. The labels are
    ''' filled from entry SelectedIndex + 1 of the parallel collections.
    ''' </summary>
    Private Sub ListBox1_SelectedIndexchanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        If ListBox1.SelectedIndex = -1 Then
            If ListBox1.Items.Count > 0 Then
                ListBox1.SelectedIndex = 0
            Else
                Label4.Text = ""
                Label5.Text = ""
                Label6.Text = ""
                Label7.Text = ""
                Label9.Text = ""
                Me.Hide()
                Exit Sub
            End If
        End If
        If files(ListBox1.SelectedIndex + 1).ToString.StartsWith("ftp://") Then
            Dim akt As String = files(ListBox1.SelectedIndex + 1).ToString.Substring(Len("ftp://"))
            If InStr(akt, ":") > 0 And InStr(akt, "@") > 0 Then
                akt = "ftp://" + akt.Substring(0, InStr(akt, ":") - 1) + akt.Substring(InStr(akt, "@") - 1)
            End If
            Label4.Text = akt
        Else
            ' Any other entry has the form user:jelszo@host/path with no scheme. It gets the same
            ' cut and an "SFTP: " prefix, so "u:p@h/f" is shown as "SFTP: u@h/f".
            Dim akt As String = files(ListBox1.SelectedIndex + 1)
            If InStr(akt, ":") > 0 And InStr(akt, "@") > 0 Then
                akt = "SFTP: " + akt.Substring(0, InStr(akt, ":") - 1) + akt.Substring(InStr(akt, "@") - 1)
            End If
            Label4.Text = akt
        End If
        Label5.Text = senders(ListBox1.SelectedIndex + 1)
        Label6.Text = times(ListBox1.SelectedIndex + 1)
        Label7.Text = forras(ListBox1.SelectedIndex + 1)
        Label9.Text = msg(ListBox1.SelectedIndex + 1)
    End Sub

    ''' <summary>
    ''' Accepts the selected transfers. With On Error Resume Next, a failing statement is skipped
    ''' and the loop goes on. When CheckBox2 is checked, rules starts from the first line of
    ''' accept.sav, gets a source|sender|target| triple per accepted item, and the whole line is
    ''' written back.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        On Error Resume Next
        If ListBox1.SelectedIndex = -1 Then
            MsgBox("Ki kell választani, hogy melyik fájlt szeretné fogadni.", MsgBoxStyle.Critical, "Hiba")
            Exit Sub
        End If
        Dim rules As String
        If CheckBox2.Checked Then
            If My.Computer.FileSystem.FileExists(Form1.hovament + "accept.sav") Then
                Dim file1 As Int16 = FreeFile()
                FileOpen(file1, Form1.hovament + "accept.sav", OpenMode.Input)
                If Not EOF(file1) Then
                    rules = LineInput(file1)
                End If
                FileClose(file1)
            End If
        End If
        ' Walks the selection from its end. Removing item i therefore leaves the SelectedItems
        ' positions of the items still to be handled unchanged, and each index is looked up again
        ' with IndexOf.
        For i = ListBox1.SelectedItems.Count - 1 To 0 Step -1
            ' Label7 and Label5 act as holders for the current item's source path and sender. The
            ' code below reads the target path from Label7.Text.
            Label7.Text = forras(ListBox1.Items.IndexOf(ListBox1.SelectedItems(i)) + 1)
            Label5.Text = senders(ListBox1.Items.IndexOf(ListBox1.SelectedItems(i)) + 1)
            If CheckBox2.Checked Then
                rules = rules + Label7.Text + "|" + Label5.Text + "|"
            End If
            ' With CheckBox1 checked, the file goes straight back to its recorded source path.
            ' Otherwise a save dialog asks for the target.
            If CheckBox1.Checked Then
                rules = rules + "|"
                If My.Computer.FileSystem.FileExists(Label7.Text) Then
                    ' Compare returns 1 when the existing local file was modified later than the
                    ' recorded send time, and only then is the user asked. Answering No jumps past
                    ' the download, but the entry is still dropped from the offered list below.
                    If DateTime.Compare(FileDateTime(Label7.Text), Convert.ToDateTime(times(ListBox1.Items.IndexOf(ListBox1.SelectedItems(i)) + 1))) = 1 Then
                        If MsgBox("A letöltés célján már létezik egy olyan fájl, ami később lett módosítva, mint amit most le szeretne tölteni. " + Label7.Text + vbCrLf + "Mindenképpen felül szeretné írni a fájlt?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Fájlküldés") = MsgBoxResult.No Then
                            GoTo kov
                        End If
                    End If
                End If
                ' A file that did not arrive stays offered.
                If Not letolt(files(ListBox1.Items.IndexOf(ListBox1.SelectedItems(i)) + 1), Label7.Text, CBool(compress(ListBox1.Items.IndexOf(ListBox1.SelectedItems(i)) + 1)), ListBox1.Items.IndexOf(ListBox1.SelectedItems(i)) + 1) Then GoTo kov3
                Dim ext As String = Label7.Text
                Dim dots As Byte = 0
                While InStr(ext, ".") <> 0
                    ext = ext.Substring(InStr(ext, "."))
                    dots = dots + 1
                End While
                ext = Label7.Text
                If dots > 1 Then
                    ext = ext.Substring(0, Len(ext) - dots - 2)
                End If
kov:
            Else
                ' Keeps only the text after the last '/', used as the suggested file name. For
                ' example, "u:p@h/dir/a.txt" gives "a.txt".
                Dim tmpfile As String = files(ListBox1.Items.IndexOf(ListBox1.SelectedItems(i)) + 1)
                While InStr(tmpfile, "/") <> 0
                    tmpfile = tmpfile.Substring(InStr(tmpfile, "/"))
                End While
                SaveFileDialog1.FileName = tmpfile
                SaveFileDialog1.ShowDialog()
                ' Cancelled: this file and the rest stay, without the rule begun for this one.
                If SaveFileDialog1.FileName = tmpfile Then
                    If CheckBox2.Checked Then rules = rules.Substring(0, Len(rules) - Len(Label7.Text + "|" + Label5.Text + "|"))
                    Exit For
                End If
                ' The chosen path completes the triple begun for this item.
                rules = rules + SaveFileDialog1.FileName + "|"
                If My.Computer.FileSystem.FileExists(SaveFileDialog1.FileName) Then
                    ' Same newer-file check as in the other branch. Declining skips the download,
                    ' and the entry is still removed.
                    If DateTime.Compare(FileDateTime(SaveFileDialog1.FileName), Convert.ToDateTime(times(ListBox1.Items.IndexOf(ListBox1.SelectedItems(i)) + 1))) = 1 Then
                        If MsgBox("A letöltés célján már létezik egy olyan fájl, ami később lett módosítva, mint amit most le szeretne tölteni. " + SaveFileDialog1.FileName + vbCrLf + "Mindenképpen felül szeretné írni a fájlt?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Fájlküldés") = MsgBoxResult.No Then
                            GoTo kov2
                        End If
                    End If
                End If
                If Not letolt(files(ListBox1.Items.IndexOf(ListBox1.SelectedItems(i)) + 1), SaveFileDialog1.FileName, CBool(compress(ListBox1.Items.IndexOf(ListBox1.SelectedItems(i)) + 1)), ListBox1.Items.IndexOf(ListBox1.SelectedItems(i)) + 1) Then GoTo kov3
kov2:
            End If
            ' Each of the six collections and the list loses the entry at the same position,
            ' keeping them aligned.
            files.Remove(ListBox1.Items.IndexOf(ListBox1.SelectedItems(i)) + 1)
            senders.Remove(ListBox1.Items.IndexOf(ListBox1.SelectedItems(i)) + 1)
            times.Remove(ListBox1.Items.IndexOf(ListBox1.SelectedItems(i)) + 1)
            forras.Remove(ListBox1.Items.IndexOf(ListBox1.SelectedItems(i)) + 1)
            msg.Remove(ListBox1.Items.IndexOf(ListBox1.SelectedItems(i)) + 1)
            compress.Remove(ListBox1.Items.IndexOf(ListBox1.SelectedItems(i)) + 1)
            ListBox1.Items.Remove(ListBox1.SelectedItems(i))
kov3:
        Next
        ' Output mode replaces accept.sav. The old rules and the new triples end up together on
        ' one line.
        If CheckBox2.Checked Then
            Dim file1 As Int16 = FreeFile()
            FileOpen(file1, Form1.hovament + "accept.sav", OpenMode.Output)
            PrintLine(file1, rules)
            FileClose(file1)
        End If
        ' The transfers still offered are written as six '|'-terminated fields each, in the order
        ' msg, files, times, senders, forras, compress. The result goes to send.txt, which is then
        ' uploaded as username + "computer.txt" to the group location.
        Dim remaining As String
        For i = 0 To ListBox1.Items.Count - 1
            remaining = remaining & msg(i + 1) & "|"
            remaining = remaining & files(i + 1) & "|"
            remaining = remaining & times(i + 1) & "|"
            remaining = remaining & senders(i + 1) & "|"
            remaining = remaining & forras(i + 1) & "|"
            remaining = remaining & compress(i + 1) & "|"
        Next
        Dim file2 As Int16 = FreeFile()
        FileOpen(file2, Form1.hovament + "send.txt", OpenMode.Output)
        PrintLine(file2, remaining)
        FileClose(file2)
        If Form1.csoport.StartsWith("s") Then
            Dim tmpnev As String = Form1.csoport.Substring(Len("sftp://"))
            Dim user As String = tmpnev.Substring(0, InStr(tmpnev, ":") - 1)
            tmpnev = tmpnev.Substring(InStr(tmpnev, ":"))
            Dim jelszo As String = tmpnev.Substring(0, InStr(tmpnev, "@") - 1)
            tmpnev = tmpnev.Substring(InStr(tmpnev, "@"))
            Dim host As String = tmpnev.Substring(0, InStr(tmpnev, "/") - 1)
            tmpnev = tmpnev.Substring(InStr(tmpnev, "/"))
            Form1.sftpupload(host, user, jelszo, tmpnev & Form1.username & "computer.txt", Form1.hovament + "send.txt")
        Else
            ' Any other csoport is used as a URL prefix for a plain network upload.
            My.Computer.Network.UploadFile(Form1.hovament + "send.txt", Form1.csoport & Form1.username & "computer.txt")
        End If
    End Sub

    ''' <summary>
    ''' Rejects the selected transfers after a confirmation. Entries that do not start with "ftp"
    ''' also count down a counter file kept on the server beside the transferred file. Every
    ''' rejected entry is then removed locally, and the remaining list is uploaded the same way as
    ''' in Button1_Click.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        On Error Resume Next
        If ListBox1.SelectedIndex = -1 Then
            MsgBox("Ki kell választani, hogy melyik fájlt szeretné elutasítani.", MsgBoxStyle.Critical, "Hiba")
            Exit Sub
        End If
        If MsgBox("Biztosan el szeretné utasítani ez(eke)t a fájlküldés(eke)t?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Biztosan?") = MsgBoxResult.No Then
            Exit Sub
        End If
        For i = ListBox1.SelectedItems.Count - 1 To 0 Step -1
            If Not files(ListBox1.Items.IndexOf(ListBox1.SelectedItems(i)) + 1).ToString.StartsWith("ftp") Then
                ' The entry is split as user:jelszo@host/path. For example, "u:p@h/in/a.zip" gives
                ' host "h" and the remote path "in/a.zip".
                Dim tmpnev As String = files(ListBox1.Items.IndexOf(ListBox1.SelectedItems(i)) + 1).ToString
                Dim user As String = tmpnev.Substring(0, InStr(tmpnev, ":") - 1)
                tmpnev = tmpnev.Substring(InStr(tmpnev, ":"))
                Dim jelszo As String = tmpnev.Substring(0, InStr(tmpnev, "@") - 1)
                tmpnev = tmpnev.Substring(InStr(tmpnev, "@"))
                Dim host As String = tmpnev.Substring(0, InStr(tmpnev, "/") - 1)
                tmpnev = tmpnev.Substring(InStr(tmpnev, "/"))
                Dim connectdetails As New Jscape.Ssh.SshParameters(host, user, jelszo)
                Dim sshclient As New Jscape.Sftp.Sftp(connectdetails)
                sshclient.LicenseKey = Form1.sshlicense
                Dim szam As String
                ' Clearing Err here means the check below sees only failures from connecting,
                ' downloading the counter or reading it.
                Err.Clear()
                sshclient.Connect()
                sshclient.Download(Form1.hovament + "hanyembernekkuldi.txt", tmpnev + ".hanyembernekkuldi")
                szam = My.Computer.FileSystem.ReadAllText(Form1.hovament + "hanyembernekkuldi.txt")
                ' Without the count from the server nothing is counted down or deleted.
                If Err.Number <> 0 Then
                ElseIf szam <= 1 Then
                    sshclient.DeleteFile(tmpnev)
                    sshclient.DeleteFile(tmpnev + ".hanyembernekkuldi")
                Else
                    szam = szam - 1
                    My.Computer.FileSystem.WriteAllText(Form1.hovament + "hanyembernekkuldi.txt", szam, False)
                    sshclient.Upload(Form1.hovament + "hanyembernekkuldi.txt", tmpnev + ".hanyembernekkuldi")
                End If
                sshclient.Disconnect()
            End If
            files.Remove(ListBox1.Items.IndexOf(ListBox1.SelectedItems(i)) + 1)
            senders.Remove(ListBox1.Items.IndexOf(ListBox1.SelectedItems(i)) + 1)
            times.Remove(ListBox1.Items.IndexOf(ListBox1.SelectedItems(i)) + 1)
            forras.Remove(ListBox1.Items.IndexOf(ListBox1.SelectedItems(i)) + 1)
            msg.Remove(ListBox1.Items.IndexOf(ListBox1.SelectedItems(i)) + 1)
            compress.Remove(ListBox1.Items.IndexOf(ListBox1.SelectedItems(i)) + 1)
            ListBox1.Items.Remove(ListBox1.SelectedItems(i))
        Next
        Dim remaining As String
        For i = 0 To ListBox1.Items.Count - 1
            remaining = remaining & msg(i + 1) & "|"
            remaining = remaining & files(i + 1) & "|"
            remaining = remaining & times(i + 1) & "|"
            remaining = remaining & senders(i + 1) & "|"
            remaining = remaining & forras(i + 1) & "|"
            remaining = remaining & compress(i + 1) & "|"
        Next
        Dim file2 As Int16 = FreeFile()
        FileOpen(file2, Form1.hovament + "send.txt", OpenMode.Output)
        PrintLine(file2, remaining)
        FileClose(file2)
        If Form1.csoport.StartsWith("s") Then
            Dim tmpnev As String = Form1.csoport.Substring(Len("sftp://"))
            Dim user As String = tmpnev.Substring(0, InStr(tmpnev, ":") - 1)
            tmpnev = tmpnev.Substring(InStr(tmpnev, ":"))
            Dim jelszo As String = tmpnev.Substring(0, InStr(tmpnev, "@") - 1)
            tmpnev = tmpnev.Substring(InStr(tmpnev, "@"))
            Dim host As String = tmpnev.Substring(0, InStr(tmpnev, "/") - 1)
            tmpnev = tmpnev.Substring(InStr(tmpnev, "/"))
            Form1.sftpupload(host, user, jelszo, tmpnev & Form1.username & "computer.txt", Form1.hovament + "send.txt")
        Else
            My.Computer.Network.UploadFile(Form1.hovament + "send.txt", Form1.csoport & Form1.username & "computer.txt")
        End If
    End Sub

    Private Sub Label7_Textchanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label7.TextChanged
        ToolTip2.SetToolTip(Label7, Label7.Text)
    End Sub

    Private Sub Label4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label4.Click

    End Sub

    ''' <summary>
    ''' Closing is cancelled and the form is only hidden, so the collections keep their entries for
    ''' the next showing. The two checkbox states are saved on one line, such as "True|False".
    ''' </summary>
    Private Sub accept_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        e.Cancel = True
        On Error Resume Next
        Dim file2 As Int16 = FreeFile()
        FileOpen(file2, Form1.hovament + "acceptsettings.sav", OpenMode.Output)
        PrintLine(file2, CheckBox1.Checked & "|" & CheckBox2.Checked)
        FileClose(file2)
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Reads that line back, splitting at the first '|'. Each half is converted from "True" or
    ''' "False" to Boolean when assigned.
    ''' </summary>
    Private Sub accept_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If My.Computer.FileSystem.FileExists(Form1.hovament + "acceptsettings.sav") Then
            Dim file1 As Int16 = FreeFile()
            FileOpen(file1, Form1.hovament + "acceptsettings.sav", OpenMode.Input)
            Dim bete As String = LineInput(file1)
            CheckBox1.Checked = bete.Substring(0, InStr(bete, "|") - 1)
            CheckBox2.Checked = bete.Substring(InStr(bete, "|"))
            FileClose(file1)
        End If
    End Sub
    ''' <summary>True once the file is in place (in server mode, once it is asked for).</summary>
    Public Function letolt(ByVal honnan As String, ByVal hova As String, ByVal compress As Boolean, ByVal i As Integer) As Boolean
        ' In server mode the work is handed to letolt2, and True comes back at once, before any
        ' data has arrived.
        If Form1.server Then
            letolt2(i, hova, compress)
            Return True
        End If
        ' Any error jumps to hiba, which shows a message. The function then returns the default
        ' False, so the caller keeps the entry offered.
        On Error GoTo hiba
        ' Splits hova into a folder with its trailing separator and a bare file name. For example,
        ' "C:\a\b.txt.7z" gives folder "C:\a\" and filename "b.txt.7z".
        Dim filename As String = hova
        Dim folder As String
        While InStr(filename, IO.Path.DirectorySeparatorChar) <> 0
            folder = folder + filename.Substring(0, InStr(filename, IO.Path.DirectorySeparatorChar))
            filename = filename.Substring(InStr(filename, IO.Path.DirectorySeparatorChar))
        End While
        Dim basename As String
        Dim nevresz As String = filename
        While InStr(nevresz, ".") <> 0
            basename = basename + nevresz.Substring(0, InStr(nevresz, "."))
            nevresz = nevresz.Substring(InStr(nevresz, "."))
        End While
        If basename <> "" Then basename = basename.Substring(0, Len(basename) - 1)
        ' Creates the parent directory of hova (the text before its last separator) if it does not
        ' exist yet.
        If Not My.Computer.FileSystem.DirectoryExists(hova.Substring(0, InStrRev(hova, IO.Path.DirectorySeparatorChar) - 1)) Then
            My.Computer.FileSystem.CreateDirectory(hova.Substring(0, InStrRev(hova, IO.Path.DirectorySeparatorChar) - 1))
        End If
        ' Temp under hovament is the staging place for the download and is deleted as a whole at
        ' the end.
        If Not My.Computer.FileSystem.DirectoryExists(Form1.hovament + "Temp") Then
            My.Computer.FileSystem.CreateDirectory(Form1.hovament + "Temp")
        End If
        ' Entries without an ftp prefix are fetched over SFTP into Temp. The server counter is
        ' then handled as in Button2_Click, except that a failure here jumps to hiba.
        If honnan.StartsWith("ftp") = False Then
            Dim nev As String = honnan
            Dim user As String = nev.Substring(0, InStr(nev, ":") - 1)
            nev = nev.Substring(InStr(nev, ":"))
            Dim jelszo As String = nev.Substring(0, InStr(nev, "@") - 1)
            nev = nev.Substring(InStr(nev, "@"))
            Dim host As String = nev.Substring(0, InStr(nev, "/") - 1)
            nev = nev.Substring(InStr(nev, "/"))
            Dim aktszam As String
            Dim connectdetails As New Jscape.Ssh.SshParameters(host, user, jelszo)
            Dim sshclient As New Jscape.Sftp.Sftp(connectdetails)
            sshclient.LicenseKey = Form1.sshlicense
            sshclient.Connect()
            sshclient.Download(Form1.hovament + "Temp\" + filename, nev)
            sshclient.Download(Form1.hovament + "hanyembernekkuldi.txt", nev + ".hanyembernekkuldi")
            aktszam = My.Computer.FileSystem.ReadAllText(Form1.hovament + "hanyembernekkuldi.txt")
            If aktszam <= 1 Then
                sshclient.DeleteFile(nev)
                sshclient.DeleteFile(nev + ".hanyembernekkuldi")
            Else
                aktszam = aktszam - 1
                My.Computer.FileSystem.WriteAllText(Form1.hovament + "hanyembernekkuldi.txt", aktszam, False)
                sshclient.Upload(Form1.hovament + "hanyembernekkuldi.txt", nev + ".hanyembernekkuldi")
            End If
            sshclient.Disconnect()
        Else
            ' Downloads the ftp URL into Temp with empty credentials and no progress UI. The
            ' timeout is 2000000000 ms, and any existing file is overwritten.
            My.Computer.Network.DownloadFile(honnan, Form1.hovament + "Temp\" + filename, "", "", False, 2000000000, True)
        End If
        ' Compressed entries are extracted with 7za into the target folder. -y answers every
        ' prompt, and Shell waits until extraction ends. The delifinside call before it gets hova
        ' without its last extension, so "C:\a\b.txt.7z" is passed as "C:\a\b.txt".
        If compress = True Then
            Form1.delifinside(hova.Substring(0, InStrRev(hova, ".") - 1), 920000000000000L)
            Shell(Chr(34) + Form1.hovament + "7za" + Chr(34) + " x " + Chr(34) + Form1.hovament + "Temp\" + filename + Chr(34) + " -o" + Chr(34) + folder + Chr(34) + " -y", AppWinStyle.Hide, True)
            Form1.delifinside(hova, 50000000L)
        Else
            ' Uncompressed entries are copied from Temp to hova, with delifinside called before
            ' and after the copy.
            Form1.delifinside(hova, 920000000000000L)
            FileCopy(Form1.hovament + "Temp\" + filename, hova)
            Form1.delifinside(hova, 50000000L)
        End If
        My.Computer.FileSystem.DeleteDirectory(Form1.hovament + "Temp", FileIO.DeleteDirectoryOption.DeleteAllContents)
        Return True
hiba:
        MsgBox("A letöltés megszakadt.", MsgBoxStyle.Critical, "Letöltés")
    End Function
    ''' <summary>
    ''' Appends an i|hova|compress| record to Form1.pendingdownloads. Here i is the entry's 1-based
    ''' collection position at call time.
    ''' </summary>
    Public Sub letolt2(ByVal i As Integer, ByVal hova As String, ByVal compress As Boolean)
        On Error GoTo hiba
        ' Recorded before asking: BackgroundWorker1 reads the record as soon as the file arrives.
        Dim elso As Boolean = Form1.pendingdownloads = ""
        ' BackgroundWorker1 takes records off the front at the same time.
        SyncLock Form1.ClientSocket
            Form1.pendingdownloads = Form1.pendingdownloads & i & "|" & hova & "|" & compress & "|"
        End SyncLock
        ' Only a call that found no pending records sends a request, such as "receive3|" for entry
        ' 3. Later calls only add their record.
        If elso Then
            Form1.ClientSocket.Send(Encoding.UTF8.GetBytes("receive" & i & "|"))
        End If
        Exit Sub
hiba:
        MsgBox("A letöltés megszakadt.", MsgBoxStyle.Critical, "Letöltés")
    End Sub
End Class

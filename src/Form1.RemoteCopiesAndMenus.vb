Imports System.IO
Imports System.IO.Compression
Imports System.Net.Sockets
Imports System.Security.Cryptography
Imports System.ComponentModel
Imports Microsoft.Win32
Imports Jscape.Sftp
Imports Jscape.Ssh

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Deletes remote backup copies over SFTP. When delf is True it works on the items selected in
    ''' ListBox3; otherwise it works on every file under the folders selected in ListBox2.
    ''' filedelcopy and mappadelcopy set delf before showing del. Each entry record is a run of
    ''' "|"-terminated fields in the order that filechange and mappamod write them. Each
    ''' Substring(InStr(s, "|")) call drops one field including its delimiter, because InStr is
    ''' 1-based and Substring is 0-based.
    ''' </summary>
    Public Sub DeleteRemoteBackups()
        ' With On Error Resume Next, a failing parse, connection or delete skips only that
        ' statement, and execution goes on with the next line, so one bad record or missing remote
        ' file does not stop the remaining selections.
        On Error Resume Next
        Dim i As Integer
        Dim fileentry As String
        Dim hely As String
        Dim archivetype As String
        Dim folderentry As String
        Dim password As String
        Dim host As String
        Dim fname As String
        Dim remotename As String
        Dim myParameters As SshParameters
        Dim user As String
        Dim client As Sftp
        If delf = True Then
            For i = 0 To ListBox3.SelectedItems.Count - 1
                ' _fileEntries is parallel to ListBox3 by index, so the selected item's position
                ' in ListBox3 picks its record.
                fileentry = _fileEntries.Items(ListBox3.Items.IndexOf(ListBox3.SelectedItems.Item(i)))
                fileentry = fileentry.Substring(InStr(fileentry, "|"))
                fileentry = fileentry.Substring(InStr(fileentry, "|"))
                fileentry = fileentry.Substring(InStr(fileentry, "|"))
                fileentry = fileentry.Substring(InStr(fileentry, "|"))
                ' After four fields are dropped, the fifth field (the CheckBox3 value written by
                ' filechange) is converted from "True" or "False" to Boolean, and only records
                ' where it is True are processed.
                If fileentry.Substring(0, InStr(fileentry, "|") - 1) Then
                    fileentry = fileentry.Substring(InStr(fileentry, "|"))
                    fileentry = fileentry.Substring(InStr(fileentry, "|"))
                    ' The seventh field (TextBox1) is the remote location, in the form
                    ' user:password@host/path.
                    hely = fileentry.Substring(0, InStr(fileentry, "|") - 1)
                    fileentry = fileentry.Substring(InStr(fileentry, "|"))
                    ' The location is split at the first ':' and then at the first '@' and '/'
                    ' after it. For "u1:pw@host1/backup/" this gives user "u1", password "pw" and
                    ' host "host1", and leaves hely as "backup/", which prefixes every remote name
                    ' below.
                    user = hely.Substring(0, InStr(hely, ":") - 1)
                    hely = hely.Substring(InStr(hely, ":"))
                    password = hely.Substring(0, InStr(hely, "@") - 1)
                    hely = hely.Substring(InStr(hely, "@"))
                    host = hely.Substring(0, InStr(hely, "/") - 1)
                    hely = hely.Substring(InStr(hely, "/"))
                    myParameters = New SshParameters(host, user, password)
                    ' A new client is built and connected for each record, with the license key
                    ' from sshlicense (filled by updatelicense), and it is disconnected after its
                    ' delete.
                    client = New Sftp(myParameters)
                    client.LicenseKey = sshlicense
                    client.Connect()
                    fname = ListBox3.SelectedItems.Item(i)
                    ' The eighth field (CheckBox7) tells whether copies were stored archived; if
                    ' so, the ninth field (ComboBox1) is the archive extension.
                    If fileentry.Substring(0, InStr(fileentry, "|") - 1) Then
                        fileentry = fileentry.Substring(InStr(fileentry, "|"))
                        archivetype = fileentry.Substring(0, InStr(fileentry, "|") - 1)
                        fileentry = fileentry.Substring(InStr(fileentry, "|"))
                        ' Prefixing and then stripping through the last '\' leaves only the item's
                        ' file name plus the extension: for "C:\Docs\a.txt" and "zip", remotename
                        ' becomes "a.txt.zip".
                        remotename = hovament & "Temp\" & fname & "." & archivetype
                        Do Until InStr(remotename, "\") = 0
                            remotename = remotename.Substring(InStr(remotename, "\"))
                        Loop
                    Else
                        ' The two archive fields are still dropped so the record stays aligned,
                        ' and the list item text is used unchanged as the remote name.
                        fileentry = fileentry.Substring(InStr(fileentry, "|"))
                        archivetype = ""
                        fileentry = fileentry.Substring(InStr(fileentry, "|"))
                        remotename = fname
                    End If
                    client.DeleteFile(hely & remotename)
                    client.Disconnect()
                End If
            Next
        Else
            For i = 0 To ListBox2.SelectedItems.Count - 1
                ' Uses the same record layout as the file branch, read from _folderEntries, which
                ' is parallel to ListBox2.
                folderentry = _folderEntries.Items(ListBox2.Items.IndexOf(ListBox2.SelectedItems.Item(i)))
                folderentry = folderentry.Substring(InStr(folderentry, "|"))
                folderentry = folderentry.Substring(InStr(folderentry, "|"))
                folderentry = folderentry.Substring(InStr(folderentry, "|"))
                folderentry = folderentry.Substring(InStr(folderentry, "|"))
                If folderentry.Substring(0, InStr(folderentry, "|") - 1) Then
                    folderentry = folderentry.Substring(InStr(folderentry, "|"))
                    folderentry = folderentry.Substring(InStr(folderentry, "|"))
                    hely = folderentry.Substring(0, InStr(folderentry, "|") - 1)
                    folderentry = folderentry.Substring(InStr(folderentry, "|"))
                    user = hely.Substring(0, InStr(hely, ":") - 1)
                    hely = hely.Substring(InStr(hely, ":"))
                    password = hely.Substring(0, InStr(hely, "@") - 1)
                    hely = hely.Substring(InStr(hely, "@"))
                    host = hely.Substring(0, InStr(hely, "/") - 1)
                    hely = hely.Substring(InStr(hely, "/"))
                    myParameters = New SshParameters(host, user, password)
                    client = New Sftp(myParameters)
                    client.LicenseKey = sshlicense
                    client.Connect()
                    Dim myDirectoryFiles As System.Collections.ObjectModel.ReadOnlyCollection(Of String)
                    ' Lists every local file under the selected folder, subfolders included; each
                    ' copy is deleted by its bare file name directly under hely.
                    myDirectoryFiles = My.Computer.FileSystem.GetFiles(ListBox2.SelectedItems.Item(i), FileIO.SearchOption.SearchAllSubDirectories)
                    Dim j As Integer
                    ' The archive fields are consumed once per file, so the record position after
                    ' the location field is saved here and restored at the start of each
                    ' iteration.
                    Dim savedentry As String = folderentry
                    For j = 0 To myDirectoryFiles.Count - 1
                        folderentry = savedentry
                        remotename = myDirectoryFiles.Item(j)
                        ' Strips everything through the last separator to keep only the file name.
                        Do Until InStr(remotename, IO.Path.DirectorySeparatorChar) = 0
                            remotename = remotename.Substring(InStr(remotename, IO.Path.DirectorySeparatorChar))
                        Loop
                        If folderentry.Substring(0, InStr(folderentry, "|") - 1) Then
                            folderentry = folderentry.Substring(InStr(folderentry, "|"))
                            archivetype = folderentry.Substring(0, InStr(folderentry, "|") - 1)
                            folderentry = folderentry.Substring(InStr(folderentry, "|"))
                            ' As in the file branch, the result is the file name plus "." and the
                            ' archive extension, e.g. "b.doc.zip".
                            remotename = hovament & "Temp\" & remotename & "." & archivetype
                            Do Until InStr(remotename, "\") = 0
                                remotename = remotename.Substring(InStr(remotename, "\"))
                            Loop
                        Else
                            folderentry = folderentry.Substring(InStr(folderentry, "|"))
                            archivetype = ""
                            folderentry = folderentry.Substring(InStr(folderentry, "|"))
                            ' Not archived: the two archive fields are dropped and the bare file
                            ' name is computed again from the full path.
                            remotename = myDirectoryFiles.Item(j)
                            Do Until InStr(remotename, IO.Path.DirectorySeparatorChar) = 0
                                remotename = remotename.Substring(InStr(remotename, IO.Path.DirectorySeparatorChar))
                            Loop

                        End If
                        client.DeleteFile(hely & remotename)
                    Next
                    ' One connection serves all files of a folder and is closed only after the
                    ' last of them.
                    client.Disconnect()
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Writes FileFilterForm's filter list to kit.sav in hovament as one line of alternating text
    ''' and check state, each followed by "|". For example, items "jpg" checked and "tmp" unchecked
    ''' give "jpg|True|tmp|False|". chtexts and CheckStates are read by the same index, so
    ''' CheckStates needs at least as many items. OpenMode.Output replaces the previous file, and
    ''' with no items an empty line is written.
    ''' </summary>
    Public Sub SaveKit()
        On Error Resume Next
        Dim g As Integer
        Dim tempkit As String
        Dim dfile As Short
        For g = 1 To FileFilterForm.chtexts.Items.Count
            tempkit = tempkit & FileFilterForm.chtexts.Items.Item(g - 1) & "|" & FileFilterForm.CheckStates.Items.Item(g - 1) & "|"
        Next
        dfile = FreeFile()
        FileOpen(dfile, hovament & "kit.sav", OpenMode.Output)
        PrintLine(dfile, tempkit)
        FileClose(dfile)
        tempkit = ""
    End Sub

    ''' <summary>
    ''' Hovering over a link label clears IsLocked, and leaving it calls control_leave; the other
    ''' MouseEnter and MouseLeave pairs below follow the same pattern.
    ''' </summary>
    Private Sub LinkLabel8_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        IsLocked = False
    End Sub

    Private Sub LinkLabel8_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        control_leave()
    End Sub

    Private Sub LinkLabel9_LinkClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles LinkLabel9.Click
        filedelcopy()
    End Sub

    ''' <summary>
    ''' Needs at least one file selected in ListBox3 and otherwise shows an error; delf = True
    ''' selects the file branch of DeleteRemoteBackups.
    ''' </summary>
    Private Sub filedelcopy()
        If ListBox3.SelectedIndex = -1 Then
            MsgBox("Ki kell választani, hogy melyik fájl biztonsági mentéseit szeretné törölni.", MsgBoxStyle.Critical, "Hiba")
        Else
            delf = True
            del.ShowDialog()
        End If
    End Sub

    Private Sub LinkLabel3_MouseEnter1(ByVal sender As Object, ByVal e As System.EventArgs)

        IsLocked = False
    End Sub

    Private Sub LinkLabel3_MouseLeave1(ByVal sender As Object, ByVal e As System.EventArgs)
        control_leave()
    End Sub

    Private Sub LinkLabel9_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        IsLocked = False
    End Sub

    Private Sub LinkLabel9_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        control_leave()
    End Sub

    Private Sub LinkLabel4_MouseEnter1(ByVal sender As Object, ByVal e As System.EventArgs)
        IsLocked = False
    End Sub

    Private Sub LinkLabel4_MouseLeave1(ByVal sender As Object, ByVal e As System.EventArgs)
        control_leave()
    End Sub

    Private Sub LinkLabel10_LinkClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles LinkLabel10.Click
        mappadelcopy()
    End Sub
    ''' <summary>
    ''' Folder counterpart of filedelcopy: delf = False selects the folder branch of
    ''' DeleteRemoteBackups.
    ''' </summary>
    Private Sub mappadelcopy()
        If ListBox2.SelectedIndex = -1 Then
            MsgBox("Ki kell választani, hogy melyik mappa biztonsági mentéseit szeretné törölni.", MsgBoxStyle.Critical, "Hiba")
        Else
            delf = False
            del.ShowDialog()
        End If
    End Sub

    Private Sub LinkLabel10_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        IsLocked = False
    End Sub

    Private Sub LinkLabel10_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        control_leave()
    End Sub

    Private Sub LinkLabel7_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        IsLocked = False
    End Sub

    Private Sub LinkLabel7_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        control_leave()
    End Sub

    Private Sub LinkLabel11_LinkClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles LinkLabel11.Click
        filechange()
    End Sub

    ''' <summary>
    ''' Edits the watch settings of exactly one file; zero or several selections only show an error.
    ''' </summary>
    Private Sub filechange()
        If ListBox3.SelectedItems.Count = 0 Then
            MsgBox("Ki kell választani, hogy melyik fájl figyelési beállításait szeretné módosítani.", MsgBoxStyle.Critical, "Hiba")
        ElseIf ListBox3.SelectedItems.Count > 1 Then
            MsgBox("Egyszerre csak egy fájl figyelési beállításait lehet módosítani.", MsgBoxStyle.Critical, "Hiba")
        Else
            ' LoadSettingsFromFirstList fills figyel from the selected record. CheckBox6 and
            ' CheckBox4 are disabled because mappamod applies them only to folders, as
            ' subdirectory watching and the extension filter.
            LoadSettingsFromFirstList()
            figyel.CheckBox6.Enabled = False
            figyel.CheckBox4.Enabled = False
            figyel.ShowDialog()
            ' On Cancel the record is left as it was.
            If figyel.DialogResult = Windows.Forms.DialogResult.Cancel Then Exit Sub
            ' Rebuilds the record in place with eleven "|"-terminated fields. DeleteRemoteBackups
            ' reads fields 5, 7, 8 and 9 of this layout (CheckBox3, TextBox1, CheckBox7,
            ' ComboBox1), so the order must stay the same.
            _fileEntries.Items.Item(ListBox3.SelectedIndex) = figyel.CheckBox1.Checked & "|" & figyel.Label2.Text & "|" & figyel.CheckBox2.Checked & "|" & figyel.Label3.Text & "|" & figyel.CheckBox3.Checked & "|" & figyel.CheckBox5.Checked & "|" & figyel.TextBox1.Text & "|" & figyel.CheckBox7.Checked & "|" & figyel.ComboBox1.SelectedItem & "|" & figyel.TextBox6.Text & "|" & figyel.TextBox5.Text & "|"
        End If
    End Sub

    Private Sub LinkLabel11_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        IsLocked = False
    End Sub

    Private Sub LinkLabel11_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        control_leave()
    End Sub

    Private Sub LinkLabel12_LinkClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles LinkLabel12.Click
        mappamod()
    End Sub
    ''' <summary>
    ''' Works like filechange for one selected folder, and afterwards updates that folder's watcher,
    ''' which shares ListBox2's index with _folderEntries and watcherextensions.
    ''' </summary>
    Private Sub mappamod()
        If ListBox2.SelectedIndex = -1 Then
            MsgBox("Ki kell választani, hogy melyik mappa figyelési beállításait szeretné módosítani.", MsgBoxStyle.Critical, "Hiba")
        ElseIf ListBox2.SelectedItems.Count > 1 Then
            MsgBox("Egyszerre csak egy mappa figyelési beállításait lehet módosítani.", MsgBoxStyle.Critical, "Hiba")
        Else
            LoadSettingsFromSecondList()
            figyel.CheckBox6.Enabled = True
            figyel.CheckBox4.Enabled = True
            figyel.ShowDialog()
            If figyel.DialogResult = Windows.Forms.DialogResult.Cancel Then Exit Sub
            ' When CheckBox4 is checked, fext collects every extension checked in FileFilterForm;
            ' otherwise the folder gets an empty collection.
            Dim fext As Collections.ObjectModel.Collection(Of String) = New System.Collections.ObjectModel.Collection(Of String)
            If figyel.CheckBox4.Checked = True Then
                Dim i As Integer
                For i = 1 To FileFilterForm.chtexts.Items.Count
                    If FileFilterForm.CheckStates.Items.Item(i - 1) = True Then
                        fext.Add(FileFilterForm.chtexts.Items.Item(i - 1))
                    End If
                Next
            End If
            _folderEntries.Items.Item(ListBox2.SelectedIndex) = figyel.CheckBox1.Checked & "|" & figyel.Label2.Text & "|" & figyel.CheckBox2.Checked & "|" & figyel.Label3.Text & "|" & figyel.CheckBox3.Checked & "|" & figyel.CheckBox5.Checked & "|" & figyel.TextBox1.Text & "|" & figyel.CheckBox7.Checked & "|" & figyel.ComboBox1.SelectedItem & "|" & figyel.TextBox6.Text & "|" & figyel.TextBox5.Text & "|"
            watcherextensions.Item(ListBox2.SelectedIndex) = fext
            ' The existing watcher is updated directly, so the subfolder setting takes effect
            ' without rebuilding it.
            mappafswatchers.Item(ListBox2.SelectedIndex).IncludeSubdirectories = figyel.CheckBox6.Checked
            ' Reselects the first folder if the list has items but no selection.
            If ListBox2.Items.Count > 0 And ListBox2.SelectedIndex = -1 Then
                ListBox2.SelectedIndex = 0
            End If
        End If
    End Sub

    Private Sub LinkLabel12_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        IsLocked = False
    End Sub

    Private Sub LinkLabel12_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        control_leave()
    End Sub

    Private Sub Label5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label5.Click
    End Sub

    ''' <summary>
    ''' Downloads a one-line version file into hovament, overwriting any old copy, and compares it
    ''' with MYVERSION. If the file is empty, latestver keeps MYVERSION and nothing is offered. Any
    ''' value that differs, not only a higher one, triggers the prompt.
    ''' </summary>
    Private Sub checkforupdates()
        On Error Resume Next

        If My.Computer.Network.IsAvailable = True Then


            My.Computer.Network.DownloadFile("http://bmupdates.example/backup_maker/latestversion.txt", hovament & "latestversion.txt", "", "", False, 10000, True)
            Dim latestver As String = MYVERSION
            Dim f1 As Short = FreeFile()
            FileOpen(f1, hovament & "latestversion.txt", OpenMode.Input)
            If Not EOF(f1) Then
                latestver = LineInput(f1)
            End If
            FileClose(f1)
            If (Convert.ToDouble(latestver) = MYVERSION) Then
            Else
                Dim latestver2 As String = latestver.Substring(0, InStr(latestver, ",") - 1) & "." & latestver.Substring(InStr(latestver, ","))
                Select Case MsgBox("A Biztonsági Másolónak megjelent az új, " & latestver2 & "-s verziója." & vbCrLf & "Kívánja frissíteni a programot?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.SystemModal, "Frissítés")
                    Case MsgBoxResult.Yes
                        If My.Computer.Network.IsAvailable = True Then
                            ' Fetches the updater into hovament, starts it, and ends this process
                            ' at once with End, which skips the form closing events.
                            My.Computer.Network.DownloadFile("https://bmupdates.example/backup_maker/Backup Maker updater.exe", hovament & "updater.exe", "", "", False, 60000, True)
                            Shell(hovament & "updater.exe", AppWinStyle.NormalFocus)
                            End
                        Else
                            MsgBox("Hiba történt a szerverrel való kommunikáció során.", MsgBoxStyle.Critical, "Hiba")

                        End If

                    Case MsgBoxResult.No
                End Select
            End If
        End If

    End Sub

    ''' <summary>
    ''' The license text is refreshed from the network when one is available, but it is read from
    ''' hovament's license.txt either way, so an earlier saved copy is used offline. Every Sftp
    ''' client here takes its LicenseKey from sshlicense. Under On Error Resume Next, a missing file
    ''' leaves sshlicense unchanged.
    ''' </summary>
    Private Sub updatelicense()
        On Error Resume Next

        If My.Computer.Network.IsAvailable = True Then
            My.Computer.Network.DownloadFile("http://www.jscape.com/sshfactorydotnet/license.txt", hovament & "license.txt", "", "", False, 20000, True)
        End If
        sshlicense = My.Computer.FileSystem.ReadAllText(hovament & "license.txt")
    End Sub
    Private Sub LinkLabel13_LinkClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles LinkLabel13.Click
        ' RunWorkerAsync throws when the worker is busy, so the IsBusy check is needed;
        ' uname.loggedin is passed as the worker argument. The accept window is shown whether or
        ' not a new run started.
        If checkworker.IsBusy <> True Then
            ' Start the asynchronous operation.
            checkworker.RunWorkerAsync(uname.loggedin)
        End If
        accept.Show()
        accept.Activate()
    End Sub

    Private Sub LinkLabel13_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        IsLocked = False
    End Sub

    Private Sub LinkLabel13_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        control_leave()
    End Sub

    Private Sub LinkLabel14_LinkClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles LinkLabel14.Click
        automata.upd()
        automata.ShowDialog()
    End Sub

    Private Sub LinkLabel14_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        IsLocked = False
    End Sub

    Private Sub LinkLabel14_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        control_leave()
    End Sub

    Private Sub Label2_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        chuname()
    End Sub

    Private Sub Label1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        chuname()
    End Sub

    Private Sub LinkLabel6_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        IsLocked = False
    End Sub

    Private Sub LinkLabel6_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        control_leave()
    End Sub

    ''' <summary>
    ''' Toggles the main window from the tray icon. Form2.CheckBox4 mirrors the hidden state and
    ''' must be cleared before Show, because Form1_VisibleChanged hides the form again whenever it
    ''' becomes visible while CheckBox4 is checked.
    ''' </summary>
    Private Sub talca_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles talca.MouseDoubleClick
        If Me.Visible = False Then
            Form2.CheckBox4.Checked = False
            Me.Show()
            Me.Activate()
        Else
            Form2.CheckBox4.Checked = True
            Me.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Saves through Form2.ment(False), then hides the tray icon before End. End stops the process
    ''' without disposing the icon, so it could otherwise stay in the notification area.
    ''' </summary>
    Private Sub KilépésToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KilépésToolStripMenuItem.Click
        Form2.ment(False)
        talca.Visible = False
        End
    End Sub

    ''' <summary>
    ''' Unlike the toggle handlers, this leaves Form2.CheckBox4 untouched, so while it is checked
    ''' Form1_VisibleChanged hides the form right after Show.
    ''' </summary>
    Private Sub AProgramMegnyitásaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AProgramMegnyitásaToolStripMenuItem.Click
        Me.Show()
        Me.Activate()
    End Sub

    Private Sub BeállításokToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BeállításokToolStripMenuItem.Click
        Form2.ShowDialog()
    End Sub

    Private Sub ContextMenuStrip1_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening

    End Sub

    Private Sub KilépésToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KilépésToolStripMenuItem1.Click
        Form2.ment(False)
        talca.Visible = False
        End
    End Sub

    Private Sub BeállításokToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BeállításokToolStripMenuItem1.Click
        Form2.ShowDialog()
    End Sub

    Private Sub AProgramMegnyitásaToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AProgramMegnyitásaToolStripMenuItem1.Click
        If Me.Visible = False Then
            Form2.CheckBox4.Checked = False
            Me.Show()
            Me.Activate()
        Else
            Form2.CheckBox4.Checked = True
            Me.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Starts checkworker with the same guard as LinkLabel13, without opening the accept window.
    ''' </summary>
    Private Sub MentésToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MentésToolStripMenuItem.Click
        If checkworker.IsBusy <> True Then
            ' Start the asynchronous operation.
            checkworker.RunWorkerAsync(uname.loggedin)
        End If
    End Sub

    ''' <summary>
    ''' Keeps the form hidden while Form2.CheckBox4 is checked, whatever made it visible.
    ''' </summary>
    Private Sub Form1_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible = True And Form2.CheckBox4.Checked = True Then Me.Hide()

    End Sub

    ''' <summary>
    ''' The context menu items below call the same helpers as the link labels, so selection checks
    ''' and dialogs stay in one place.
    ''' </summary>
    Private Sub HozzáadásToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HozzáadásToolStripMenuItem.Click
        fileadd()
    End Sub

    Private Sub MódosításToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MódosításToolStripMenuItem.Click
        filechange()
    End Sub

    Private Sub ElemTörléseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ElemTörléseToolStripMenuItem.Click
        filedel()
    End Sub

    Private Sub MegynyitásToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MegynyitásToolStripMenuItem.Click
        filetallóz()
    End Sub

    Private Sub MásolatokTörléseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MásolatokTörléseToolStripMenuItem.Click
        filedelcopy()
    End Sub

    Private Sub HozzáadásToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HozzáadásToolStripMenuItem1.Click
        mappaadd()
    End Sub

    Private Sub MódosításToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MódosításToolStripMenuItem1.Click
        mappamod()
    End Sub

    Private Sub ElemTörléseToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ElemTörléseToolStripMenuItem1.Click
        mappadel()
    End Sub

    Private Sub MegnyitásToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MegnyitásToolStripMenuItem.Click
        mappatallóz()
    End Sub

    Private Sub MásolatokTörléseToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MásolatokTörléseToolStripMenuItem1.Click
        mappadelcopy()
    End Sub


End Class

' Sends notice records to per-computer text files on a shared location (through
' My.Computer.Network, or through SFTP when the location is an sftp address) and drives the form's
' fade, collapse and close animation from Timer2 according to AnimationState and the IsLocked flag
' that mouse enter and leave handlers switch. It also moves backup entries between their
' pipe-delimited stored form and the figyel dialog. _fileEntries, ListBox1 and ListBox3 are
' parallel lists that share one index. _folderEntries, ListBox2, watcherextensions and
' mappafswatchers are also used together by one index. fileadd appends to the first group, and the
' two Load methods read an entry back by the selected index.
Imports System.IO
Imports System.Collections.ObjectModel
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' com is a semicolon-terminated list of computer names, handled one per call by recursion. For
    ''' "PC1;PC2;", InStr gives 4, so the file for "PC1" is updated first and the call repeats with
    ''' "PC2;", whose remainder is "" and ends the chain. If a download, parse or upload fails, the
    ''' error handler still moves on to the next name. A name with no trailing ";" makes
    ''' Substring(0, -1) throw, and the handler then stops because InStr returns 0.
    ''' </summary>
    Private Sub trysend(forras As String, cel As String, com As String, msg As String, aliascompress As String, fn As String)
        On Error GoTo lab
        ' The remote "<NAME>computer.txt" overwrites the local send.txt, with a 10000 ms timeout
        ' and no progress UI, so the local copy always starts from the remote contents.
        My.Computer.Network.DownloadFile(csoport & com.Substring(0, InStr(com, ";") - 1).ToUpper & "computer.txt", hovament & "send.txt", "", "", False, 10000, True)
        Dim bf As Short
        bf = FreeFile()
        Dim sf As String

        FileOpen(bf, hovament & "send.txt", OpenMode.Input)
        ' Only the first line is read, so each remote file holds every record on a single line. On
        ' an empty file sf stays Nothing, InStr treats it as empty, and the record is appended to
        ' nothing.
        If Not EOF(bf) Then
            sf = LineInput(bf)
        End If
        FileClose(bf)
        ' The key "|" & cel & fn & "|" keeps the same target from being posted twice to one
        ' computer. Duplicates are skipped without uploading, but the recursion still continues.
        If InStr(sf, "|" & cel & fn & "|") = 0 Then
            ' A record has six pipe-terminated fields: message, target, time (UTC plus a fixed 2
            ' hours), user, and then either the source with "False" or the alias with "True".
            If aliascompress = "" Then
                sf = sf & msg & "|" & cel & fn & "|" & Date.UtcNow.AddHours(2) & "|" & username & "|" & forras & "|" & "False|"
            Else
                sf = sf & msg & "|" & cel & fn & "|" & Date.UtcNow.AddHours(2) & "|" & username & "|" & aliascompress & "|" & "True|"
            End If
            bf = FreeFile()
            FileOpen(bf, hovament & "send.txt", OpenMode.Output)
            PrintLine(bf, sf)
            FileClose(bf)
            My.Computer.Network.UploadFile(hovament & "send.txt", csoport & com.Substring(0, InStr(com, ";") - 1).ToUpper & "computer.txt")
        End If
        If Not com.Substring(InStr(com, ";")) = "" Then
            trysend(forras, cel, com.Substring(InStr(com, ";")), msg, aliascompress, fn)
        End If
        Exit Sub
lab:
        If (InStr(com, ";")) > 0 Then
            trysend(forras, cel, com.Substring(InStr(com, ";")), msg, aliascompress, fn)
        End If
    End Sub
    Private Sub trysend2(forras As String, cel As String, com As String, msg As String, aliascompress As String, fn As String)
        On Error GoTo lab
        Dim csopsftp As String = csoport.Substring(Len("sftp://"))
        Dim password, user As String
        user = csopsftp.Substring(0, InStr(csopsftp, ":") - 1)
        csopsftp = csopsftp.Substring(InStr(csopsftp, ":"))
        password = csopsftp.Substring(0, InStr(csopsftp, "@") - 1)
        csopsftp = csopsftp.Substring(InStr(csopsftp, "@"))
        Dim host As String
        host = csopsftp.Substring(0, InStr(csopsftp, "/") - 1)
        csopsftp = csopsftp.Substring(InStr(csopsftp, "/"))
        sftpdownload(host, user, password, csopsftp & com.Substring(0, InStr(com, ";") - 1).ToUpper & "computer.txt", hovament & "send.txt")
        Dim bf As Short
        bf = FreeFile()
        Dim sf As String

        FileOpen(bf, hovament & "send.txt", OpenMode.Input)
        If Not EOF(bf) Then
            sf = LineInput(bf)
        End If
        FileClose(bf)
        If InStr(sf, "|" & cel & fn & "|") = 0 Then

            If aliascompress = "" Then
                sf = sf & msg & "|" & cel & fn & "|" & Date.UtcNow.AddHours(2) & "|" & username & "|" & forras & "|" & "False|"
            Else
                sf = sf & msg & "|" & cel & fn & "|" & Date.UtcNow.AddHours(2) & "|" & username & "|" & aliascompress & "|" & "True|"
            End If
            bf = FreeFile()
            FileOpen(bf, hovament & "send.txt", OpenMode.Output)
            PrintLine(bf, sf)
            FileClose(bf)
            sftpupload(host, user, password, csopsftp & com.Substring(0, InStr(com, ";") - 1).ToUpper & "computer.txt", hovament & "send.txt")
        End If
        If Not com.Substring(InStr(com, ";")) = "" Then
            trysend2(forras, cel, com.Substring(InStr(com, ";")), msg, aliascompress, fn)
        End If
        Exit Sub
lab:
        If (InStr(com, ";")) > 0 Then
            trysend2(forras, cel, com.Substring(InStr(com, ";")), msg, aliascompress, fn)
        End If
    End Sub
    ''' <summary>
    ''' Each tick moves Opacity by 0.2. States 1 and 4 fade out and end the program. State 0 fades
    ''' in. States 2 and 5 fade out into a 9-pixel-wide, nearly transparent strip. State 3 waits 10
    ''' ticks and then hands over to 2.
    ''' </summary>
    Private Sub Timer2_Tick(sender As Object, e As System.EventArgs) Handles Timer2.Tick
        Select Case AnimationState
            Case 1
                If Me.Opacity = 0 Then End
                Me.Opacity = Me.Opacity - 0.2
            Case 0
                ' Reaching full opacity is the only way state 0 stops the timer. It also re-arms
                ' IsLocked so that a later mouse leave can collapse the form again.
                If Me.Opacity = 1 Then Timer2.Enabled = False : Exit Select
                Me.Opacity = Me.Opacity + 0.2
                IsLocked = True
            Case 2
                ' After collapsing, the state returns to 0, so enabling the timer again fades the
                ' form back in. Opacity is kept at 1/100 rather than 0, which leaves the strip on
                ' screen.
                If Me.Opacity = 0 Then
                    Me.Width = 9
                    Me.Opacity = 1 / 100
                    For Each con As Control In Me.Controls
                        con.Hide()
                    Next
                    Timer2.Enabled = False
                    AnimationState = 0
                Else
                    ' Entering a control clears IsLocked, which cancels a collapse in progress and
                    ' restores full opacity. Showing the form in the taskbar does the same.
                    If IsLocked And (Me.ShowInTaskbar = False) Then
                        Me.Opacity = Me.Opacity - 0.2
                    Else
                        Me.Opacity = 1
                        Timer2.Enabled = False
                    End If
                End If
            Case 3
                ' RetryCount acts as a delay. The collapse starts only if the form stays locked
                ' for 10 consecutive ticks, and RetryCount is reset to 0 for the next wait.
                If IsLocked And (Me.ShowInTaskbar = False) Then
                    RetryCount = RetryCount + 1
                    If RetryCount = 10 Then RetryCount = 0 : AnimationState = 2
                Else
                    Me.Opacity = 1
                    Timer2.Enabled = False
                End If
            Case 4
                ' closeornot stays True during closing, so the leave handlers cannot switch to
                ' state 3 and interrupt the fade.
                closeornot = True
                If Me.Opacity = 0 Then End
                Me.Opacity = Me.Opacity - 0.2
            Case 5
                ' Like state 2, but it collapses whatever the value of IsLocked, blocks the leave
                ' handlers while it runs, and clears closeornot only once the collapse has
                ' finished.
                closeornot = True
                If Me.Opacity = 0 Then
                    Me.Width = 9
                    Me.Opacity = 1 / 100
                    For Each con As Control In Me.Controls
                        con.Hide()
                    Next
                    Timer2.Enabled = False
                    AnimationState = 0
                    closeornot = False
                Else
                    Me.Opacity = Me.Opacity - 0.2
                End If
        End Select


    End Sub

    Private Sub Form1_MouseEnter(sender As Object, e As System.EventArgs) Handles Me.MouseEnter

    End Sub

    ''' <summary>
    ''' The delayed collapse starts only when the pointer leaves while IsLocked is already True and
    ''' no close or forced collapse is running.
    ''' </summary>
    Private Sub Form1_MouseLeave(sender As Object, e As System.EventArgs) Handles Me.MouseLeave
        If closeornot = False Then
            If IsLocked Then
                AnimationState = 3
                RetryCount = 0
                Timer2.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Unlike Form1_MouseLeave, this sets IsLocked itself, because entering a child control clears
    ''' it.
    ''' </summary>
    Private Sub control_leave()
        If closeornot = False Then
            IsLocked = True
            AnimationState = 3
            RetryCount = 0
            Timer2.Enabled = True
        End If
    End Sub

    Private Sub GroupBox1_MouseEnter(sender As Object, e As System.EventArgs)
        IsLocked = False
    End Sub

    Private Sub GroupBox2_MouseEnter(sender As Object, e As System.EventArgs)
        IsLocked = False
    End Sub

    Private Sub GroupBox1_MouseLeave(sender As Object, e As System.EventArgs)
        control_leave()
    End Sub

    Private Sub GroupBox2_MouseLeave(sender As Object, e As System.EventArgs)
        control_leave()
    End Sub

    ''' <summary>
    ''' Form2.CheckBox4 decides whether the form is hidden or shown. The call only switches
    ''' visibility and leaves the animation state unchanged.
    ''' </summary>
    Public Sub ToggleVisibilityByOption()
        If Form2.CheckBox4.Checked Then
            Me.Hide()
        Else
            Me.Show()

        End If
    End Sub
    Private Sub PictureBox2_Click(sender As System.Object, e As System.EventArgs) Handles PictureBox2.Click

    End Sub

    Private Sub Form1_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove

    End Sub

    Private Sub Form1_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp

    End Sub

    Private Sub ListBox3_MouseEnter(sender As Object, e As System.EventArgs)
        IsLocked = False
    End Sub

    Private Sub ListBox3_MouseLeave(sender As Object, e As System.EventArgs)
        control_leave()
    End Sub
    Private Sub ListBox3_SelectedIndexchanged(sender As Object, e As System.EventArgs) Handles ListBox3.SelectedIndexChanged
        ' Malformed stored entries are ignored here, and the tooltip is still updated. The tooltip
        ' shows the full path from ListBox1, because ListBox3 shows only file names.
        On Error Resume Next
        LoadSettingsFromFirstList()
        If ListBox3.SelectedIndex = -1 Then
            ToolTip2.RemoveAll()
        Else
            ToolTip2.SetToolTip(ListBox3, ListBox1.Items(ListBox3.SelectedIndex))
        End If
    End Sub
    ''' <summary>
    ''' Fills figyel from the _fileEntries record at ListBox3's index. The 11 fields are read in the
    ''' order fileadd writes them, and every field must end with "|". "True" and "False" text is
    ''' converted implicitly into the Checked values.
    ''' </summary>
    Private Sub LoadSettingsFromFirstList()
        If ListBox3.SelectedIndex = -1 And Not ListBox3.Items.Count = 0 Then
            ' Setting SelectedIndex raises SelectedIndexChanged, which calls this method again
            ' before the code below runs. The dialog is therefore filled twice with the same
            ' entry.
            ListBox3.SelectedIndex = 0
        End If
        If ListBox3.SelectedIndex = -1 Then
            Exit Sub
        End If
        ' md stays False until every field is set and updtbox has run.
        figyel.md = False
        Dim ss As String
        ss = _fileEntries.Items(ListBox3.SelectedIndex)
        figyel.CheckBox1.Checked = ss.Substring(0, InStr(ss, "|") - 1)
        ss = ss.Substring(InStr(ss, "|"))
        figyel.Label2.Text = ss.Substring(0, InStr(ss, "|") - 1)
        ss = ss.Substring(InStr(ss, "|"))
        figyel.CheckBox2.Checked = ss.Substring(0, InStr(ss, "|") - 1)
        ss = ss.Substring(InStr(ss, "|"))
        figyel.Label3.Text = ss.Substring(0, InStr(ss, "|") - 1)
        ss = ss.Substring(InStr(ss, "|"))
        figyel.CheckBox3.Checked = ss.Substring(0, InStr(ss, "|") - 1)

        ss = ss.Substring(InStr(ss, "|"))
        figyel.CheckBox5.Checked = ss.Substring(0, InStr(ss, "|") - 1)
        ss = ss.Substring(InStr(ss, "|"))
        figyel.TextBox1.Text = ss.Substring(0, InStr(ss, "|") - 1)
        ss = ss.Substring(InStr(ss, "|"))
        figyel.CheckBox7.Checked = ss.Substring(0, InStr(ss, "|") - 1)
        ss = ss.Substring(InStr(ss, "|"))
        figyel.ComboBox1.SelectedItem = ss.Substring(0, InStr(ss, "|") - 1)
        ss = ss.Substring(InStr(ss, "|"))
        figyel.TextBox6.Text = ss.Substring(0, InStr(ss, "|") - 1)
        ss = ss.Substring(InStr(ss, "|"))
        figyel.TextBox5.Text = ss.Substring(0, InStr(ss, "|") - 1)
        ss = ss.Substring(InStr(ss, "|"))

        figyel.updtbox()
        figyel.md = True


    End Sub
    ''' <summary>
    ''' Reads the same 11-field layout from _folderEntries. It then adds the folder-only settings
    ''' kept in parallel lists at the same index: whether an extension filter exists, the filter
    ''' list itself, and IncludeSubdirectories from the watcher.
    ''' </summary>
    Private Sub LoadSettingsFromSecondList()
        If ListBox2.SelectedIndex = -1 And Not ListBox2.Items.Count = 0 Then
            ListBox2.SelectedIndex = 0
        End If
        If ListBox2.SelectedIndex = -1 Then
            Exit Sub
        End If
        Dim ss As String
        ss = _folderEntries.Items(ListBox2.SelectedIndex)
        figyel.md = False
        figyel.CheckBox1.Checked = ss.Substring(0, InStr(ss, "|") - 1)
        ss = ss.Substring(InStr(ss, "|"))
        figyel.Label2.Text = ss.Substring(0, InStr(ss, "|") - 1)
        ss = ss.Substring(InStr(ss, "|"))
        figyel.CheckBox2.Checked = ss.Substring(0, InStr(ss, "|") - 1)
        ss = ss.Substring(InStr(ss, "|"))
        figyel.Label3.Text = ss.Substring(0, InStr(ss, "|") - 1)
        ss = ss.Substring(InStr(ss, "|"))
        figyel.CheckBox3.Checked = ss.Substring(0, InStr(ss, "|") - 1)
        ss = ss.Substring(InStr(ss, "|"))
        figyel.CheckBox5.Checked = ss.Substring(0, InStr(ss, "|") - 1)
        ss = ss.Substring(InStr(ss, "|"))
        figyel.TextBox1.Text = ss.Substring(0, InStr(ss, "|") - 1)
        ss = ss.Substring(InStr(ss, "|"))
        figyel.CheckBox7.Checked = ss.Substring(0, InStr(ss, "|") - 1)
        ss = ss.Substring(InStr(ss, "|"))
        figyel.ComboBox1.SelectedItem = ss.Substring(0, InStr(ss, "|") - 1)
        ss = ss.Substring(InStr(ss, "|"))
        figyel.TextBox6.Text = ss.Substring(0, InStr(ss, "|") - 1)
        ss = ss.Substring(InStr(ss, "|"))
        figyel.TextBox5.Text = ss.Substring(0, InStr(ss, "|") - 1)
        ss = ss.Substring(InStr(ss, "|"))


        figyel.CheckBox4.Checked = watcherextensions(ListBox2.SelectedIndex).Count > 0
        FileFilterForm.loadch2(watcherextensions(ListBox2.SelectedIndex))
        figyel.CheckBox6.Checked = mappafswatchers(ListBox2.SelectedIndex).IncludeSubdirectories

        figyel.updtbox()
        figyel.md = True


    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As System.Object, e As System.EventArgs) Handles LinkLabel1.Click
        fileadd()
    End Sub
    Private Sub LinkLabel2_LinkClicked(sender As System.Object, e As System.EventArgs) Handles LinkLabel2.Click
        filedel()
    End Sub
    ''' <summary>
    ''' A single figyel dialog result becomes the settings record for every file chosen in one pick.
    ''' The file is then added at the same position in _fileEntries, ListBox1 and ListBox3, and a
    ''' watcher is started for it.
    ''' </summary>
    Private Sub fileadd()
        OpenFileDialog1.Title = "Válassza ki az(oka)t a fájl(oka)t, amelyről biztonsági mentéseket szeretne létrehozni!"
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.ShowDialog()

        ' An empty FileName means the dialog was closed without a selection, so nothing is added.
        If OpenFileDialog1.FileName = "" Then

        Else
            ' The subdirectory and extension-filter options are loaded only for folder entries, so
            ' they are disabled for files.
            figyel.CheckBox6.Enabled = False
            figyel.CheckBox4.Enabled = False
            figyel.ShowDialog()
            If figyel.DialogResult = Windows.Forms.DialogResult.Cancel Then Exit Sub
            Dim c As Integer
            For c = 0 To OpenFileDialog1.FileNames.Length - 1

                _fileEntries.Items.Add(figyel.CheckBox1.Checked & "|" & figyel.Label2.Text & "|" & figyel.CheckBox2.Checked & "|" & figyel.Label3.Text & _
                              "|" & figyel.CheckBox3.Checked & "|" & figyel.CheckBox5.Checked & "|" & figyel.TextBox1.Text & "|" & figyel.CheckBox7.Checked & "|" & _
                              figyel.ComboBox1.SelectedItem & "|" & figyel.TextBox6.Text & "|" & figyel.TextBox5.Text & "|")
                Me.addfilewatcher(OpenFileDialog1.FileNames.GetValue(c))
                ListBox1.Items.Add(OpenFileDialog1.FileNames.GetValue(c))
                Dim ks As String = OpenFileDialog1.FileNames.GetValue(c)
                ' Removes everything up to the last separator, so "C:\a\b.txt" becomes "a\b.txt"
                ' and then "b.txt".
                While Not InStr(ks, IO.Path.DirectorySeparatorChar) = 0
                    ks = ks.Substring(InStr(ks, IO.Path.DirectorySeparatorChar))
                End While
                ListBox3.Items.Add(ks)
            Next
            ' Selecting the first item raises SelectedIndexChanged, which loads that entry's
            ' settings and tooltip.
            If ListBox3.Items.Count > 0 And ListBox3.SelectedIndex = -1 Then

                ListBox3.SelectedIndex = 0
            End If

        End If
    End Sub
End Class

''' <summary>
''' The settings. Form1 reads CheckBox1 (keep running in the tray when the window is closed) and
''' CheckBox4 (the main window stays hidden) directly; TextBox1 edits Form1.csoport, the group
''' location, and TextBox2 is the server address (host:port) for server mode.
''' </summary>
Public Class Form2
    Private regi1, regi4 As Boolean
    Private regiszerver As String

    Private Sub Form2_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        regi1 = CheckBox1.Checked
        regi4 = CheckBox4.Checked
        regiszerver = TextBox2.Text
        TextBox1.Text = Form1.csoport
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Form1.csoport = TextBox1.Text
        ment(True)
        Form1.kapcsolodas()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        CheckBox1.Checked = regi1
        CheckBox4.Checked = regi4
        TextBox2.Text = regiszerver
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Saves what Form1.fileload reads back at start into hovament: beallitasok.sav holds these
    ''' settings and the computer name, figyeles.sav the watched files and folders, kit.sav the
    ''' extension list. With csakbeallitasok True only beallitasok.sav is written.
    ''' </summary>
    Public Sub ment(ByVal csakbeallitasok As Boolean)
        Dim f As Short = FreeFile()
        FileOpen(f, Form1.hovament & "beallitasok.sav", OpenMode.Output)
        PrintLine(f, CheckBox1.Checked)
        PrintLine(f, CheckBox4.Checked)
        PrintLine(f, Form1.csoport)
        PrintLine(f, TextBox2.Text)
        PrintLine(f, Form1.username)
        PrintLine(f, uname.loggedin)
        FileClose(f)
        If csakbeallitasok Then Exit Sub
        Form1.SaveKit()
        f = FreeFile()
        FileOpen(f, Form1.hovament & "figyeles.sav", OpenMode.Output)
        ' Files: path, list name and options record; folders: path, options record,
        ' subfolders flag and the extension filter as "txt|doc".
        PrintLine(f, Form1.ListBox1.Items.Count)
        For i As Integer = 0 To Form1.ListBox1.Items.Count - 1
            PrintLine(f, Form1.ListBox1.Items(i))
            PrintLine(f, Form1.ListBox3.Items(i))
            PrintLine(f, Form1._fileEntries.Items(i))
        Next
        PrintLine(f, Form1.ListBox2.Items.Count)
        For i As Integer = 0 To Form1.ListBox2.Items.Count - 1
            PrintLine(f, Form1.ListBox2.Items(i))
            PrintLine(f, Form1._folderEntries.Items(i))
            PrintLine(f, Form1.mappafswatchers(i).IncludeSubdirectories)
            PrintLine(f, String.Join("|", Form1.watcherextensions(i)))
        Next
        FileClose(f)
    End Sub
End Class

Imports Backup_Maker

''' <summary>del, automata, help and the about box.</summary>
Public Class FormsTests
    Implements IDisposable
    ''' <summary>
    ''' xUnit makes a new instance for each test, so every test gets its own running program and its
    ''' own empty folder, and Dispose stops that program afterwards.
    ''' </summary>
    Private ReadOnly main As Form1 = StartProgram()
    Private ReadOnly dir As String = NewFolder()

    Public Sub Dispose() Implements IDisposable.Dispose
        StopProgram(main)
    End Sub

    ''' <summary>
    ''' Sets up a handler for the next del dialog and then clicks the list's delete button to raise
    ''' it. Answered fails the test if no del dialog appeared.
    ''' </summary>
    Private Sub DeleteCopies(ByVal button As Button, ByVal choice As Func(Of del, CheckBox))
        Answer(Of del)(Sub(d)
                           ' All three boxes are cleared first so that exactly one kind of copy is
                           ' chosen: CheckBox1 for backups, CheckBox2 for mirror copies, CheckBox3
                           ' for uploads.
                           d.CheckBox1.Checked = False
                           d.CheckBox2.Checked = False
                           d.CheckBox3.Checked = False
                           choice(d).Checked = True
                           ' The Yes answer is arranged before the click that asks the
                           ' confirmation question, because a No would leave del open without
                           ' deleting anything.
                           Press("Yes")
                           d.OK_Button.PerformClick()
                       End Sub)
        button.PerformClick()
        Assert.True(Answered)
    End Sub

    ''' <summary>
    ''' Turns on all three copy kinds for the entry being added. The backup's place is left at the
    ''' label's no-location text, and the test then expects lista_b0.txt next to the watched file.
    ''' </summary>
    Private Sub EveryKindOfCopy(ByVal f As figyel, ByVal mirror As String, ByVal remote As String)
        f.CheckBox1.Checked = True
        f.Label2.Text = "Nincs meghatározott hely"
        f.CheckBox2.Checked = True
        f.Label3.Text = mirror
        f.CheckBox3.Checked = True
        ' The upload target is an SFTP folder named after the remote folder, with a trailing
        ' slash.
        f.TextBox1.Text = Sftp & IO.Path.GetFileName(remote) & "/"
    End Sub

    ''' <summary>Backup, mirror and upload exist; each choice in del removes only its own copy.</summary>
    Private Sub EachChoiceRemovesJustItsCopies(ByVal button As Button, ByVal backup As String, ByVal mirrored As String, ByVal uploaded As String)
        Assert.True(Until(Function() File.Exists(backup) AndAlso File.Exists(mirrored) AndAlso File.Exists(uploaded)))
        ' Until is given a condition that never holds, so it runs out its limit of 1 and only
        ' pauses before the deletions start.
        Until(Function() False, 1)
        ' Each step checks that its choice removed only its own kind of copy and left the later
        ' kinds in place.
        DeleteCopies(button, Function(d) d.CheckBox1)
        Assert.Equal({False, True, True}, {File.Exists(backup), File.Exists(mirrored), File.Exists(uploaded)})
        DeleteCopies(button, Function(d) d.CheckBox2)
        Assert.Equal({False, False, True}, {File.Exists(backup), File.Exists(mirrored), File.Exists(uploaded)})
        DeleteCopies(button, Function(d) d.CheckBox3)
        Assert.Equal({False, False, False}, {File.Exists(backup), File.Exists(mirrored), File.Exists(uploaded)})
    End Sub

    <Fact>
    Public Sub DeleteCopiesOfAWatchedFile()
        Dim mirror = NewFolder(), remote = NewSftpFolder("del" & IO.Path.GetFileName(dir)), watched = Path.Combine(dir, "lista.txt")
        ' This file has a backup-style name but belongs to another file, and it must survive the
        ' deletion of lista's backups.
        Dim otherBackup = Path.Combine(dir, "masik_b0.txt")
        File.WriteAllText(otherBackup, "masik")
        File.WriteAllText(watched, "v1")
        AddFile(main, watched, Sub(f) EveryKindOfCopy(f, mirror, remote))
        ' The watched file is written again after it is added, so the change produces the copies.
        File.WriteAllText(watched, "v2")
        ' del acts on the selected entry, so the only file entry is selected.
        main.ListBox3.SelectedIndex = 0
        EachChoiceRemovesJustItsCopies(main.LinkLabel9, Path.Combine(dir, "lista_b0.txt"), Path.Combine(mirror, "lista.txt"), Path.Combine(remote, "lista.txt"))
        Assert.True(File.Exists(otherBackup))
    End Sub

    <Fact>
    Public Sub DeleteCopiesOfAWatchedFolder()
        Dim mirror = NewFolder(), remote = NewSftpFolder("del" & IO.Path.GetFileName(dir))
        AddFolder(main, dir, Sub(f) EveryKindOfCopy(f, mirror, remote))
        File.WriteAllText(Path.Combine(dir, "lista.txt"), "v1")
        ' Each upload is awaited before the next file is written, so both files have remote
        ' copies.
        Assert.True(Until(Function() File.Exists(Path.Combine(remote, "lista.txt"))))
        File.WriteAllText(Path.Combine(dir, "masik.txt"), "v1")
        Assert.True(Until(Function() File.Exists(Path.Combine(remote, "masik.txt"))))
        main.ListBox2.SelectedIndex = 0
        EachChoiceRemovesJustItsCopies(main.LinkLabel10, Path.Combine(dir, "lista_b0.txt"), Path.Combine(mirror, "lista.txt"), Path.Combine(remote, "lista.txt"))
        Assert.False(File.Exists(Path.Combine(remote, "masik.txt")))
        Assert.True(File.Exists(Path.Combine(dir, "lista.txt")))
    End Sub

    ''' <summary>With the file field left empty, send asks for the file, then for the location, the recipient and the message.</summary>
    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub AutomataSendsAFileAndTheRecipientsListGainsItsRecord(ByVal asked As Boolean)
        Dim group = Path.Combine(FtpRoot, "a" & IO.Path.GetFileName(dir)), uploads = Path.Combine(FtpRoot, "u" & IO.Path.GetFileName(dir))
        Directory.CreateDirectory(group)
        Directory.CreateDirectory(uploads)
        ' This empty file lists GEPB as a computer of the group, so it can be named as a
        ' recipient.
        File.WriteAllText(Path.Combine(group, "GEPBcomputer.txt"), "")
        SetGroup(main, Ftp & IO.Path.GetFileName(group) & "/")
        BeComputer(main, "gepa")
        Dim sent = Path.Combine(dir, "level.txt")
        File.WriteAllText(sent, "tartalom")
        Answer(Of automata)(Sub(a)
                                ChooseFile(sent)
                                a.TextBox2.Text = Ftp & IO.Path.GetFileName(uploads) & "/"
                                ' In the asked case, TextBox3 and TextBox4 stay empty and send
                                ' prompts for them. Each prompt is a plain Form with one TextBox
                                ' and an OK button, answered with the location, the recipient and
                                ' the message in that order.
                                If asked Then
                                    For Each reply In {a.TextBox2.Text, "gepb", "Nézd meg"}
                                        Answer(Function(f) f.GetType() Is GetType(Form),
                                               Sub(f)
                                                   f.Controls.OfType(Of TextBox)().Single().Text = reply
                                                   f.Controls.OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
                                               End Sub)
                                    Next
                                Else
                                    a.Button1.PerformClick()
                                    a.TextBox3.Text = "gepb"
                                    a.TextBox4.Text = "Nézd meg"
                                End If
                                a.OK_Button.PerformClick()
                            End Sub)
        main.LinkLabel14.PerformClick()
        Assert.Equal("tartalom", Text(Path.Combine(uploads, "level.txt")))
        Assert.True(Until(Function() Text(Path.Combine(group, "GEPBcomputer.txt")).Contains("level.txt|")))
        ' The recipient's record starts with the message and the uploaded path. It also holds the
        ' upper-cased sender GEPA, the source path and False.
        Assert.StartsWith("Nézd meg|" & Ftp & IO.Path.GetFileName(uploads) & "/level.txt|", Text(Path.Combine(group, "GEPBcomputer.txt")))
        Assert.Contains("|GEPA|" & sent & "|False|", Text(Path.Combine(group, "GEPBcomputer.txt")))
    End Sub

    <Fact>
    Public Sub HelpAndAboutOpenAndClose()
        main.Button1.PerformClick()
        Dim help = Forms.help
        Assert.True(help.Visible)
        Assert.Contains("Másolatok törlése", help.TextBox1.Text)
        help.OK_Button.PerformClick()
        Assert.True(Until(Function() Not help.Visible))
        Dim version As String = Nothing
        Answer(Of nevjegy)(Sub(n)
                               version = n.Label2.Text
                               n.OK_Button.PerformClick()
                           End Sub)
        main.NévjegyToolStripMenuItem.PerformClick()
        ' The label shows Verzió: followed by Form1.MYVERSION.
        Assert.Equal("Verzió: 1,4", version)
    End Sub
End Class

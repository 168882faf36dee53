Imports Backup_Maker

''' <summary>What runs on this host through stand-ins: the update check, Explorer and 7za.</summary>
Public Class HostTests
    Implements IDisposable
    ''' <summary>
    ''' Covers what the program does on the host itself: offering an update, showing folders and
    ''' packing an upload. Each test starts its own Form1 into main, which is why Dispose checks for
    ''' Nothing, and the update test starts it twice.
    ''' </summary>
    Private main As Form1
    Private ReadOnly dir As String = NewFolder()

    Public Sub Dispose() Implements IDisposable.Dispose
        If main IsNot Nothing Then StopProgram(main)
    End Sub

    ''' <summary>The version the update server tests/run starts (bmupdates.example) offers.</summary>
    Private Sub OfferVersion(ByVal version As String)
        File.WriteAllText(Path.Combine(Environment.GetEnvironmentVariable("BM_UPDATE_ROOT"), "backup_maker", "latestversion.txt"), version & vbCrLf)
    End Sub

    <Fact>
    Public Sub UpdateCheckAsksOnlyForAHigherVersion()
        OfferVersion("1,5")
        Dim question As String = Nothing
        ' Records the question's title and control texts before clicking No, so they can be
        ' checked after the dialog is gone.
        Answer(Function(f) f.GetType().Name = "MessageBoxForm",
               Sub(f)
                   question = f.Text & ": " & String.Join(" ", f.Controls.Cast(Of Control)().Select(Function(c) c.Text))
                   f.Controls.OfType(Of Button)().First(Function(b) b.Text = "No").PerformClick()
               End Sub)
        main = StartProgram()
        Assert.True(Answered)
        Assert.StartsWith("Frissítés", question)
        StopProgram(main)

        OfferVersion("1,4")
        ' No is queued again, so a question that did appear would still be answered and show up in
        ' Answered.
        Press("No")
        main = StartProgram()
        ' The condition is never true, so this just waits out the timeout to give a question time
        ' to appear.
        Until(Function() False, 2)
        Assert.False(Answered)
    End Sub

    Private Function ShownFolders() As String
        ' xwininfo lists every window on the X display with its name in quotes; an opened folder
        ' window shows its path there.
        Dim info As New ProcessStartInfo("xwininfo", "-root -tree") With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using p = Process.Start(info)
            Return p.StandardOutput.ReadToEnd()
        End Using
    End Function

    <Fact>
    Public Sub OpenShowsTheFolderOfAWatchedFileAndAWatchedFolder()
        main = StartProgram()
        Dim folder = NewFolder(), watched = Path.Combine(dir, "a.txt")
        File.WriteAllText(watched, "x")
        AddFile(main, watched, Sub(f) f.CheckBox1.Checked = False)
        AddFolder(main, folder, Sub(f) f.CheckBox1.Checked = False)
        main.ListBox3.SelectedIndex = 0
        main.LinkLabel3.PerformClick()
        ' A watched file's folder shows with a trailing slash, and a watched folder without one.
        Assert.True(Until(Function() ShownFolders().Contains("""" & dir & "/""")))
        main.ListBox2.SelectedIndex = 0
        main.LinkLabel4.PerformClick()
        Assert.True(Until(Function() ShownFolders().Contains("""" & folder & """")))
    End Sub

    <Fact>
    Public Sub CompressedUploadIsAnArchiveThatTheRecipientUnpacks()
        main = StartProgram()
        Dim group = "z" & IO.Path.GetFileName(dir), uploads = Path.Combine(FtpRoot, group & "up")
        Directory.CreateDirectory(Path.Combine(FtpRoot, group))
        Directory.CreateDirectory(uploads)
        ' GEPB's list is made empty by hand here, instead of by GEPB checking in.
        File.WriteAllText(Path.Combine(FtpRoot, group, "GEPBcomputer.txt"), "")
        SetGroup(main, Ftp & group & "/")
        BeComputer(main, "gepa")
        Dim watched = Path.Combine(dir, "tabla.txt")
        File.WriteAllText(watched, "v1")
        AddFile(main, watched, Sub(f)
                                   f.CheckBox1.Checked = False
                                   f.CheckBox3.Checked = True
                                   f.TextBox1.Text = Ftp & group & "up/"
                                   ' CheckBox7 with zip uploads tabla.txt.zip, and the record's
                                   ' sender path gets .zip and a True flag.
                                   f.CheckBox7.Checked = True
                                   f.ComboBox1.SelectedItem = "zip"
                                   f.TextBox6.Text = "gepb;"
                               End Sub)
        File.WriteAllText(watched, "v2")
        Assert.True(Until(Function() Text(Path.Combine(FtpRoot, group, "GEPBcomputer.txt")).Contains("tabla.txt.zip|")))
        Assert.True(File.Exists(Path.Combine(uploads, "tabla.txt.zip")))
        Assert.Contains("|" & watched & ".zip|True|", Text(Path.Combine(FtpRoot, group, "GEPBcomputer.txt")))

        BeComputer(main, "gepb")
        CheckNow(main)
        Dim accept = Forms.accept
        Assert.Equal({"tabla.txt.zip"}, accept.ListBox1.Items.Cast(Of String)())
        Dim target = NewFolder()
        accept.ListBox1.SelectedIndex = 0
        accept.CheckBox1.Checked = False
        ChooseFile(Path.Combine(target, "tabla.txt.zip"))
        accept.Button1.PerformClick()
        ' Saving as tabla.txt.zip ends with the unpacked tabla.txt beside it, holding v2.
        Assert.True(Until(Function() Text(Path.Combine(target, "tabla.txt")) = "v2"))
    End Sub
End Class

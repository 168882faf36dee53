Imports Backup_Maker

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Watched files and folders: numbered backups, mirror copies, the filter, removal.</summary>
Public Class WatchTests
    Implements IDisposable
    ''' <summary>
    ''' Each test gets a new main window from StartProgram and its own temporary folder through
    ''' these fields, because xunit makes a new instance of the class for every test. Tests add
    ''' watched files or folders through the Ui helpers, which queue answers to the dialogs before
    ''' clicking the add link. They then write files and poll with Until for the copies the program
    ''' makes. Dispose stops the watchers after each test, and the assembly attribute keeps tests
    ''' from running side by side, since the Ui module's queue of answers is shared.
    ''' </summary>
    Private ReadOnly main As Form1 = StartProgram()
    Private ReadOnly dir As String = NewFolder()

    Public Sub Dispose() Implements IDisposable.Dispose
        StopProgram(main)
    End Sub

    ''' <summary>
    ''' Path.Combine joins all parts, so Appears(dir, "sub", "b.txt") waits for dir/sub/b.txt,
    ''' giving False after Until's default 30 seconds.
    ''' </summary>
    Private Function Appears(ByVal ParamArray parts As String()) As Boolean
        Return Until(Function() File.Exists(Path.Combine(parts)))
    End Function

    <Fact>
    Public Sub NumberedBackupsBesideAFile_StopWhenTheEntryIsRemoved()
        Dim watched = Path.Combine(dir, "report.txt")
        IO.File.WriteAllText(watched, "v1")
        ' The answers are queued before LinkLabel1 is clicked, so the timer can answer the modal
        ' dialogs the click opens; CheckBox1 asks for numbered backups.
        AddFile(main, watched, Sub(f) f.CheckBox1.Checked = True)
        Assert.Equal("report.txt", main.ListBox3.Items(0))

        IO.File.WriteAllText(watched, "v2")
        ' Each write after adding gives the next number: v2 lands in report_b0, v3 in report_b1.
        Assert.True(Appears(dir, "report_b0.txt"))
        Assert.Equal("v2", IO.File.ReadAllText(Path.Combine(dir, "report_b0.txt")))
        IO.File.WriteAllText(watched, "v3")
        Assert.True(Appears(dir, "report_b1.txt"))
        Assert.Equal("v3", IO.File.ReadAllText(Path.Combine(dir, "report_b1.txt")))

        main.ListBox3.SelectedIndex = 0
        main.LinkLabel2.PerformClick()
        Assert.Empty(main.ListBox3.Items)
        Assert.Empty(main._fileEntries.Items)
        IO.File.WriteAllText(watched, "v4")
        ' With the entry removed, Until runs out its 8 seconds and gives False if no report_b2
        ' appears, showing the watcher stopped.
        Assert.False(Until(Function() File.Exists(Path.Combine(dir, "report_b2.txt")), 8))
    End Sub

    ''' <summary>The folder's own name has the backup marker, which marks no file in it.</summary>
    <Fact>
    Public Sub NumberedBackupsOfAFileInAWatchedFolder()
        ' This local shadows the field, so the field is reached through Me.dir; the folder's name
        ' holds the _b marker.
        Dim dir = Directory.CreateDirectory(Path.Combine(Me.dir, "regi_b2")).FullName
        AddFolder(main, dir, Sub(f) f.CheckBox1.Checked = True)
        Assert.Equal(dir, main.ListBox2.Items(0))
        IO.File.WriteAllText(Path.Combine(dir, "notes.txt"), "v1")
        Assert.True(Appears(dir, "notes_b0.txt"))
        IO.File.WriteAllText(Path.Combine(dir, "notes.txt"), "v2")
        Assert.True(Appears(dir, "notes_b1.txt"))

        ' Files written all at once, round after round: their workers end together, and each gets its backup.
        Dim names = Enumerable.Range(1, 20).Select(Function(n) "f" & n).ToArray()
        For round = 0 To 5
            For Each name In names
                IO.File.WriteAllText(Path.Combine(dir, name & ".txt"), "r" & round)
            Next
            ' Each file gets one backup per round, so round r's backups are named with _b and r.
            Assert.True(Until(Function() names.All(Function(n) File.Exists(Path.Combine(dir, n & "_b" & round & ".txt")))))
        Next
    End Sub

    <Fact>
    Public Sub BackupFolderAndMirrorFolder()
        Dim backups = NewFolder(), mirror = NewFolder(), watched = Path.Combine(dir, "plan.txt")
        IO.File.WriteAllText(watched, "v1")
        AddFile(main, watched, Sub(f)
                          f.CheckBox1.Checked = True
                          ' The folder dialog's answer is queued inside figyel's answer, before
                          ' Button1 opens that dialog; answers are given in queue order.
                          ChooseFolder(f.FolderBrowserDialog1, backups)
                          f.Button1.PerformClick()
                          f.CheckBox2.Checked = True
                          ChooseFolder(f.FolderBrowserDialog1, mirror)
                          f.Button2.PerformClick()
                      End Sub)
        IO.File.WriteAllText(watched, "v2")
        Assert.True(Appears(backups, "plan_b0.txt"))
        Assert.True(Appears(mirror, "plan.txt"))
        Assert.Equal("v2", IO.File.ReadAllText(Path.Combine(mirror, "plan.txt")))
        ' With a backup folder chosen, the numbered copy goes there and not beside the watched
        ' file.
        Assert.False(IO.File.Exists(Path.Combine(dir, "plan_b0.txt")))
    End Sub

    ''' <summary>A file in a subfolder lands in the same subfolder of the mirror, which is created for it.</summary>
    <Fact>
    Public Sub FolderFilterCopiesOnlyTheChosenExtension()
        Dim mirror = NewFolder()
        Directory.CreateDirectory(Path.Combine(dir, "sub"))
        AddFolder(main, dir, Sub(f)
                           f.CheckBox2.Checked = True
                           ' The mirror path is written straight into Label3 instead of through
                           ' the folder dialog.
                           f.Label3.Text = mirror
                           f.CheckBox6.Checked = True
                           ' The filter's answer must be queued first, because ticking CheckBox4
                           ' opens FileFilterForm modally.
                           FilterTo("txt")
                           f.CheckBox4.Checked = True
                       End Sub)
        IO.File.WriteAllText(Path.Combine(dir, "keep.txt"), "txt")
        Assert.True(Appears(mirror, "keep.txt"))
        IO.File.WriteAllText(Path.Combine(dir, "skip.log"), "log")
        Assert.False(Until(Function() File.Exists(Path.Combine(mirror, "skip.log")), 8))
        IO.File.WriteAllText(Path.Combine(dir, "sub", "b.txt"), "sub")
        Assert.True(Appears(mirror, "sub", "b.txt"))
    End Sub

    <Fact>
    Public Sub ModifyShowsTheSavedOptionsAndCancelKeepsThem()
        Dim watched = Path.Combine(dir, "a.txt")
        IO.File.WriteAllText(watched, "v1")
        AddFile(main, watched, Sub(f)
                          f.CheckBox3.Checked = True
                          f.TextBox1.Text = "ftp://127.0.0.1/x/"
                          f.TextBox6.Text = "GEP2;"
                      End Sub)
        ' The saved entry is kept to compare with after Cancel.
        Dim saved = main._fileEntries.Items(0)
        Dim shown As String = Nothing
        Answer(Of figyel)(Sub(f)
                              shown = f.TextBox1.Text & "|" & f.TextBox6.Text & "|" & f.CheckBox3.Checked
                              f.TextBox1.Text = "changed"
                              f.Cancel_Button.PerformClick()
                          End Sub)
        ' LinkLabel11 opens figyel for the entry; the queued answer records the shown fields,
        ' edits one, then cancels.
        main.LinkLabel11.PerformClick()
        Assert.Equal("ftp://127.0.0.1/x/|GEP2;|True", shown)
        Assert.Equal(saved, main._fileEntries.Items(0))
    End Sub
End Class

Imports Backup_Maker

''' <summary>Form2, the computer name, and what is saved at exit and read back at start.</summary>
Public Class SettingsTests
    Implements IDisposable
    ''' <summary>
    ''' Checks the settings dialog, the computer name, and what is saved and then read back at
    ''' start. Tests change settings through queued Form2 answers. They then either restart
    ''' in-process with SaveAndStartAgain, which replaces main and is why it is not ReadOnly, or run
    ''' a separate copy of the program.
    ''' </summary>
    Private main As Form1 = StartProgram()
    Private ReadOnly dir As String = NewFolder()

    Public Sub Dispose() Implements IDisposable.Dispose
        StopProgram(main)
    End Sub

    ''' <summary>
    ''' The answer is queued before LinkLabel5 opens Form2, and it always ends with OK.
    ''' </summary>
    Private Sub Settings(ByVal act As Action(Of Form2))
        Answer(Of Form2)(Sub(f)
                             act(f)
                             f.OK_Button.PerformClick()
                         End Sub)
        main.LinkLabel5.PerformClick()
    End Sub

    ''' <summary>What every exit (tray menu, shutdown.txt, closing) runs before it ends the process.</summary>
    Private Sub SaveAndStartAgain()
        Forms.Form2.ment(False)
        StopProgram(main)
        ' keepSaved:=True restarts from what ment just wrote, so the asserts below test reading it
        ' back.
        main = StartProgram(keepSaved:=True)
    End Sub

    <Fact>
    Public Sub EverythingSetComesBackAtStartAndIsWatched()
        Dim watched = Path.Combine(dir, "a.txt"), folder = NewFolder()
        IO.File.WriteAllText(watched, "v1")
        AddFile(main, watched, Sub(f)
                                   f.CheckBox1.Checked = True
                                   f.TextBox6.Text = "GEP2;"
                               End Sub)
        AddFolder(main, folder, Sub(f)
                                    f.CheckBox1.Checked = False
                                    f.CheckBox6.Checked = True
                                    ' FilterTo picks doc in the filter dialog; after the restart,
                                    ' doc is the folder's only extension and is still listed in
                                    ' chtexts.
                                    FilterTo("doc")
                                    f.CheckBox4.Checked = True
                                End Sub)
        Settings(Sub(f)
                     f.TextBox1.Text = "ftp://127.0.0.1:2121/csoport/"
                     f.CheckBox1.Checked = True
                 End Sub)
        BeComputer(main, "gep1")
        Assert.True(Answered)
        ' The entries are taken before the restart, so equality shows each was rebuilt with the
        ' same values.
        Dim fileEntry = main._fileEntries.Items(0), folderEntry = main._folderEntries.Items(0)

        SaveAndStartAgain()

        Assert.Equal({watched}, main.ListBox1.Items.Cast(Of String)())
        Assert.Equal({"a.txt"}, main.ListBox3.Items.Cast(Of String)())
        Assert.Equal(fileEntry, main._fileEntries.Items(0))
        Assert.Equal({folder}, main.ListBox2.Items.Cast(Of String)())
        Assert.Equal(folderEntry, main._folderEntries.Items(0))
        Assert.Equal({"doc"}, main.watcherextensions(0))
        Assert.True(main.mappafswatchers(0).IncludeSubdirectories)
        Assert.Equal("ftp://127.0.0.1:2121/csoport/", main.csoport)
        ' The name was set as gep1 and comes back uppercase.
        Assert.Equal("GEP1", main.username)
        Assert.True(Forms.uname.loggedin)
        Assert.True(Forms.Form2.CheckBox1.Checked)
        Assert.Contains("doc", Forms.FileFilterForm.chtexts.Items.Cast(Of String)())
        IO.File.WriteAllText(watched, "v2")
        ' The file was added with CheckBox1 on; a change after the restart that produces a_b0.txt
        ' beside it shows watching resumed, not just the lists.
        Assert.True(Until(Function() File.Exists(Path.Combine(dir, "a_b0.txt"))))
    End Sub

    <Fact>
    Public Sub HiddenStartsInTheTray()
        Settings(Sub(f) f.CheckBox4.Checked = True)
        SaveAndStartAgain()
        ' With Form2's CheckBox4 on, the restarted window stays hidden and only the tray icon
        ' shows.
        Assert.False(main.Visible)
        Assert.True(main.talca.Visible)
    End Sub

    <Fact>
    Public Sub KeepRunningHidesTheWindowOnClose()
        Settings(Sub(f) f.CheckBox1.Checked = True)
        ' With CheckBox1 on, Close leaves the form undisposed and hidden, and CheckBox4 ends up
        ' checked as well.
        main.Close()
        Application.DoEvents()
        Assert.False(main.IsDisposed)
        Assert.False(main.Visible)
        Assert.True(Forms.Form2.CheckBox4.Checked)
    End Sub

    <Fact>
    Public Sub CancelLeavesTheSettingsAsTheyWere()
        Answer(Of Form2)(Sub(f)
                             f.CheckBox1.Checked = True
                             f.TextBox1.Text = "ftp://elsewhere/"
                             f.Cancel_Button.PerformClick()
                         End Sub)
        main.LinkLabel5.PerformClick()
        ' Cancel discards both edits, so the checkbox and csoport keep their start values, with
        ' csoport still Nothing.
        Assert.False(Forms.Form2.CheckBox1.Checked)
        Assert.Null(main.csoport)
    End Sub

    <Fact>
    Public Sub ShutdownFileSavesAndEndsTheProgram()
        Dim copy = NewFolder()
        ' Unlike StartComputerA, this copies the .sav files too.
        For Each f In Directory.GetFiles(ProgramFolder)
            IO.File.Copy(f, Path.Combine(copy, Path.GetFileName(f)))
        Next
        Dim program = Process.Start(New ProcessStartInfo("mono", "BackupMaker.exe") With {.WorkingDirectory = copy, .UseShellExecute = False})
        ' Eight seconds gives the copy time to start before its shutdown.txt is written.
        Threading.Thread.Sleep(8000)
        Assert.False(program.HasExited)
        IO.File.WriteAllText(Path.Combine(copy, "shutdown.txt"), "")
        ' The copy must exit within twenty seconds, leave both .sav files and delete the trigger
        ' file.
        Assert.True(program.WaitForExit(20000))
        Assert.True(IO.File.Exists(Path.Combine(copy, "beallitasok.sav")))
        Assert.True(IO.File.Exists(Path.Combine(copy, "figyeles.sav")))
        Assert.False(IO.File.Exists(Path.Combine(copy, "shutdown.txt")))
    End Sub
End Class

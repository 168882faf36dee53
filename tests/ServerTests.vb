Imports Backup_Maker

''' <summary>
''' Server mode against the stand-in server (stubs/server) on 127.0.0.1:8100. Computer A is a
''' second copy of the program in its own folder; computer B is the program under test.
''' </summary>
Public Class ServerTests
    Implements IDisposable
    Private Const Address As String = "127.0.0.1:8100"
    Private ReadOnly served As New System.Text.StringBuilder()
    Private ReadOnly server As Process = StartServer()
    Private ReadOnly main As Form1 = StartProgram()
    Private computerA As Process

    ''' <summary>Closing B's connection ends its receiving worker, so it outlives neither the test nor the runner.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If computerA IsNot Nothing AndAlso Not computerA.HasExited Then computerA.Kill()
        If main.ClientSocket IsNot Nothing Then main.ClientSocket.Close()
        Until(Function() Not main.BackgroundWorker1.IsBusy, 10)
        If Not server.HasExited Then server.Kill()
        StopProgram(main)
    End Sub

    ''' <summary>The stand-in server; what it prints (a "send" line for each file it has whole) is kept in served.</summary>
    Private Function StartServer() As Process
        Dim p = Process.Start(New ProcessStartInfo("mono", Environment.GetEnvironmentVariable("BM_SERVER_EXE") & " 8100") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        AddHandler p.OutputDataReceived, Sub(s, e)
                                             SyncLock served
                                                 served.AppendLine(e.Data)
                                             End SyncLock
                                         End Sub
        p.BeginOutputReadLine()
        Return p
    End Function

    Private Function Printed(ByVal line As String) As Boolean
        SyncLock served
            Return served.ToString().Contains(line)
        End SyncLock
    End Function

    ''' <summary>Sets the server address and the computer name: B logs in.</summary>
    Private Sub LogInAsB()
        Answer(Of Form2)(Sub(f)
                             f.TextBox2.Text = Address
                             f.OK_Button.PerformClick()
                         End Sub)
        main.LinkLabel5.PerformClick()
        BeComputer(main, "gepb")
        Assert.True(main.server)
    End Sub

    ''' <summary>A copy of the program watching these files, with upload on to GEPB, as Form2.ment saves it.</summary>
    Private Function StartComputerA(ByVal ParamArray watched As String()) As Process
        Dim folder = NewFolder()
        For Each f In Directory.GetFiles(ProgramFolder).Where(Function(p) Not p.EndsWith(".sav"))
            File.Copy(f, Path.Combine(folder, Path.GetFileName(f)))
        Next
        File.WriteAllLines(Path.Combine(folder, "beallitasok.sav"), {"False", "False", "", Address, "GEPA", "True"})
        File.WriteAllLines(Path.Combine(folder, "figyeles.sav"),
            {watched.Length.ToString()}.Concat(watched.SelectMany(Function(w) {w, Path.GetFileName(w), "False|Nincs meghatározott hely|False||True|False|szerver|False||GEPB;|Szia|"})).Concat({"0"}))
        Return Process.Start(New ProcessStartInfo("mono", "BackupMaker.exe") With {.WorkingDirectory = folder, .UseShellExecute = False})
    End Function

    ''' <summary>A copy of the program watching jelentes.txt and a.txt in one folder; B has an exact rule for each, into another folder.</summary>
    Private Sub StartComputerAWithExactRules(ByRef watched As String(), ByRef targets As String())
        Dim source = NewFolder(), targetFolder = NewFolder()
        watched = {"jelentes.txt", "a.txt"}.Select(Function(n) Path.Combine(source, n)).ToArray()
        targets = watched.Select(Function(w) Path.Combine(targetFolder, Path.GetFileName(w))).ToArray()
        File.WriteAllText(Path.Combine(ProgramFolder, "accept.sav"), String.Concat(watched.Zip(targets, Function(w, t) w & "|GEPA|" & t & "|")))
        computerA = StartComputerA(watched)
    End Sub

    ''' <summary>Writes A's watched files at once until the server has each whole: a change before A watches its file goes unseen.</summary>
    Private Sub ChangeUntilServed(ByVal text As String, ByVal ParamArray watched As String())
        For attempt = 1 To 4
            For Each w In watched
                File.WriteAllText(w, text)
            Next
            If Until(Function() watched.All(Function(w) Printed("send " & w & " from GEPA")), 12) Then Exit For
        Next
    End Sub

    ''' <summary>The name is shorter than six characters, as accept's location test must allow; the target has no extension.</summary>
    <Fact>
    Public Sub AChangeReachesBAsPending_AndFogadasFetchesIt()
        LogInAsB()

        Dim watched = Path.Combine(NewFolder(), "a.txt")
        File.WriteAllText(watched, "v0")
        computerA = StartComputerA(watched)
        Dim accept = Forms.accept
        ' A change before the copy has started and watches its file goes unseen; try again until B hears of one.
        Dim sent As String = ""
        For attempt = 1 To 4
            Until(Function() False, 8)
            sent = "v1." & attempt
            File.WriteAllText(watched, sent)
            If Until(Function() accept.Visible AndAlso accept.ListBox1.Items.Count > 0, 12) Then Exit For
        Next
        Assert.Equal("a.txt", accept.ListBox1.Items(0))
        Assert.Equal("GEPA", accept.senders(1))
        Assert.Equal(watched, accept.forras(1))

        Dim target = Path.Combine(NewFolder(), "a")
        AcceptFirstInto(accept, target)
        Assert.True(Until(Function() Text(target) = sent))
        Assert.Contains(watched & "|GEPA|" & target & "|", Text(Path.Combine(ProgramFolder, "accept.sav")))

        ' By the saved rule the next change is fetched without asking.
        accept.Hide()
        Until(Function() False, 2)
        File.WriteAllText(watched, "v2")
        Assert.True(Until(Function() Text(target) = "v2"))
        Assert.False(accept.Visible)
    End Sub

    ''' <summary>Two of A's files wait when B logs in, one with an exact rule and one with a rule for its folder.</summary>
    <Fact>
    Public Sub PendingFilesAreFetchedByTheirRulesAtLogin()
        Dim source = NewFolder(), exactTarget = Path.Combine(NewFolder(), "jelentes.txt"), folderTarget = NewFolder()
        Dim exact = Path.Combine(source, "jelentes.txt"), inFolder = Path.Combine(source, "a.txt")
        File.WriteAllText(exact, "v0")
        File.WriteAllText(inFolder, "v0")
        File.WriteAllText(Path.Combine(ProgramFolder, "accept.sav"), exact & "|GEPA|" & exactTarget & "|" & source & Path.DirectorySeparatorChar & "|GEPA|" & folderTarget & "|")
        computerA = StartComputerA(exact, inFolder)
        ' One at a time, until the server has each whole.
        For Each watched In {exact, inFolder}
            ChangeUntilServed("v1", watched)
        Next

        LogInAsB()
        Assert.True(Until(Function() Text(exactTarget) = "v1" AndAlso Text(Path.Combine(folderTarget, "a.txt")) = "v1"))
        Assert.False(Forms.accept.Visible)
    End Sub

    ''' <summary>The server goes away while B fetches a file: B's receiving worker ends.</summary>
    <Fact>
    Public Sub TheServerClosingEndsTheReceivingWorker()
        Dim watched As String() = Nothing, targets As String() = Nothing
        StartComputerAWithExactRules(watched, targets)
        ChangeUntilServed("v1", watched(0))
        LogInAsB()
        Assert.True(Until(Function() Printed("receive 1 for GEPB")))
        server.Kill()
        Assert.True(Until(Function() Not main.BackgroundWorker1.IsBusy, 10))
    End Sub

    ''' <summary>A's two watched files change at the same moment while B is logged in with exact rules for both.</summary>
    <Fact>
    Public Sub FilesChangedTogetherEachArriveWhole()
        Dim watched As String() = Nothing, targets As String() = Nothing
        StartComputerAWithExactRules(watched, targets)
        Dim names = watched.Select(Function(w) Path.GetFileName(w)).ToArray()
        ' One file until the server has it, so A watches both; then B logs in and fetches it.
        ChangeUntilServed("v0", watched(0))
        LogInAsB()
        Assert.True(Until(Function() Text(targets(0)) = "v0"))

        For round = 1 To 3
            For Each w In watched
                File.WriteAllText(w, Path.GetFileName(w) & " v" & round)
            Next
            Assert.True(Until(Function() Text(targets(0)) = names(0) & " v" & round AndAlso Text(targets(1)) = names(1) & " v" & round))
        Next
        Assert.False(Forms.accept.Visible)
    End Sub

    ''' <summary>B logs in about half a second after both of A's files reach the server: the list told of them falls due while B fetches.</summary>
    <Fact>
    Public Sub FilesReachingTheServerJustBeforeLoginArriveWhole()
        Dim watched As String() = Nothing, targets As String() = Nothing
        StartComputerAWithExactRules(watched, targets)
        ChangeUntilServed("v1", watched)
        Threading.Thread.Sleep(200) ' with the login's own time, about half a second
        LogInAsB()
        Assert.True(Until(Function() targets.All(Function(t) Text(t) = "v1")))

        File.WriteAllText(watched(1), "v2")
        Assert.True(Until(Function() Text(targets(1)) = "v2"))
        Assert.False(Forms.accept.Visible)
    End Sub
End Class

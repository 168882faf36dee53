Imports Backup_Maker

''' <summary>
''' Sending through the group location and receiving from it. The servers are the ones
''' tests/run starts: FTP on 127.0.0.1:2121 (anonymous) and SSH on 127.0.0.1:22 (user bmtest).
''' One program plays computer A and then computer B, as two copies with two names would.
''' </summary>
Public Class GroupTests
    Implements IDisposable
    ''' <summary>
    ''' Exercises the group location, where each computer's list file is its uppercased name plus
    ''' computer.txt and sent files sit in a separate upload folder. A test writes as the sender and
    ''' waits for the record to appear on the recipient's list. It then switches names with
    ''' BeComputer and calls CheckNow, which either opens the accept dialog or lets a rule fetch the
    ''' file. Each record has six pipe-terminated fields: message, remote path, a timestamp, sender,
    ''' the sender's local path and a flag. Rules in accept.sav read source|sender|target|, and a
    ''' trailing separator on source makes the rule match a whole folder.
    ''' </summary>
    Private ReadOnly main As Form1 = StartProgram()
    Private ReadOnly dir As String = NewFolder()
    ''' <summary>
    ''' Six hex characters of a fresh GUID keep each test's list and upload folders apart on the
    ''' shared server roots.
    ''' </summary>
    Private ReadOnly group As String = "g" & Guid.NewGuid().ToString("N").Substring(0, 6)

    Public Sub Dispose() Implements IDisposable.Dispose
        StopProgram(main)
    End Sub

    ''' <summary>
    ''' Sets a file to upload to location for the semicolon-terminated recipients; the TextBox5 text
    ''' becomes the first field of each record, as the first test checks.
    ''' </summary>
    Private Sub WatchWithUpload(ByVal watched As String, ByVal location As String, ByVal recipients As String)
        AddFile(main, watched, Sub(f)
                                   f.CheckBox1.Checked = False
                                   f.CheckBox3.Checked = True
                                   f.TextBox1.Text = location
                                   f.TextBox6.Text = recipients
                                   f.TextBox5.Text = "Üdv"
                               End Sub)
    End Sub

    <Fact>
    Public Sub FtpChangeReachesTheRecipient_WhoAcceptsIt_AndByRuleTheNextOne()
        Dim lists = Path.Combine(FtpRoot, group), uploads = Path.Combine(FtpRoot, group & "up")
        Directory.CreateDirectory(lists)
        Directory.CreateDirectory(uploads)
        SetGroup(main, Ftp & group & "/")
        ' Checking in as gepb creates GEPBcomputer.txt in the group folder; HostTests writes an
        ' empty one by hand instead.
        BeComputer(main, "gepb")
        CheckNow(main)
        Assert.True(File.Exists(Path.Combine(lists, "GEPBcomputer.txt")))

        BeComputer(main, "gepa")
        Dim watched = Path.Combine(dir, "jelentes.txt")
        ' v1 is written before the file is watched and v2 after, so only v2 is a change the
        ' watcher sees, and v2 is what must arrive.
        File.WriteAllText(watched, "v1")
        WatchWithUpload(watched, Ftp & group & "up/", "gepb;")
        File.WriteAllText(watched, "v2")
        ' The remote path field ends with the name followed by a pipe, so this matches once the
        ' record is in GEPB's list.
        Assert.True(Until(Function() Text(Path.Combine(lists, "GEPBcomputer.txt")).Contains("jelentes.txt|")))
        Assert.Equal("v2", File.ReadAllText(Path.Combine(uploads, "jelentes.txt")))
        Assert.Contains("Üdv|" & Ftp & group & "up/jelentes.txt|", Text(Path.Combine(lists, "GEPBcomputer.txt")))

        BeComputer(main, "gepb")
        CheckNow(main)
        Dim accept = Forms.accept
        Assert.True(accept.Visible)
        Assert.Equal({"jelentes.txt"}, accept.ListBox1.Items.Cast(Of String)())
        Assert.Equal("GEPA", accept.Label5.Text)
        Dim target = Path.Combine(NewFolder(), "kapott.txt")
        AcceptFirstInto(accept, target)
        Assert.Equal("v2", Text(target))
        ' Accepting removes the record from GEPB's list, which is what lets the next wait for
        ' jelentes.txt| see a new record.
        Assert.DoesNotContain("jelentes.txt", Text(Path.Combine(lists, "GEPBcomputer.txt")))

        ' Sends content as GEPA and checks as GEPB; hiding accept first means a Visible of False
        ' afterwards shows the file went by rule, not through the dialog.
        Dim changeReachesB = Sub(content As String)
                                 BeComputer(main, "gepa")
                                 File.WriteAllText(watched, content)
                                 Assert.True(Until(Function() Text(Path.Combine(lists, "GEPBcomputer.txt")).Contains("jelentes.txt|")))
                                 accept.Hide()
                                 BeComputer(main, "gepb")
                                 CheckNow(main)
                             End Sub
        changeReachesB("v3")
        ' Once the file has been accepted into target, its next change is written there with no
        ' dialog.
        Assert.True(Until(Function() Text(target) = "v3"))
        Assert.False(accept.Visible)

        ' A folder rule (source folder|sender|target folder|) puts the file under its target folder.
        Dim ruleTarget = NewFolder()
        ' Overwriting accept.sav drops the exact rule left by accepting, so v4 can only reach
        ' ruleTarget through the folder rule on dir.
        File.WriteAllText(Path.Combine(ProgramFolder, "accept.sav"), dir & Path.DirectorySeparatorChar & "|GEPA|" & ruleTarget & "|")
        changeReachesB("v4")
        Assert.True(Until(Function() Text(Path.Combine(ruleTarget, "jelentes.txt")) = "v4"))
        Assert.False(accept.Visible)
    End Sub

    <Fact>
    Public Sub RejectingRemovesTheRecord()
        Dim lists = Path.Combine(FtpRoot, group)
        Directory.CreateDirectory(lists)
        File.WriteAllText(Path.Combine(lists, "GEPBcomputer.txt"),
            "a|" & Ftp & "x/egy.txt|2026.12.15. 10:00:00|GEPA|/tmp/egy.txt|False|b|" & Ftp & "x/ketto.txt|2026.12.15. 10:00:00|GEPA|/tmp/ketto.txt|False|")
        SetGroup(main, Ftp & group & "/")
        BeComputer(main, "gepb")
        CheckNow(main)
        Dim accept = Forms.accept
        Assert.Equal({"egy.txt", "ketto.txt"}, accept.ListBox1.Items.Cast(Of String)())
        ' Selects egy.txt; the queued Yes answers the question that Button2 raises.
        accept.ListBox1.SelectedIndex = 0
        Press("Yes")
        accept.Button2.PerformClick()
        ' Rejecting removes only the selected record, from both the dialog and the list file, and
        ' leaves ketto.txt's record.
        Assert.Equal({"ketto.txt"}, accept.ListBox1.Items.Cast(Of String)())
        Dim list = Text(Path.Combine(lists, "GEPBcomputer.txt"))
        Assert.DoesNotContain("egy.txt", list)
        Assert.Contains("ketto.txt", list)
    End Sub

    <Fact>
    Public Sub SftpCountGoesDownAndTheLastFetchDeletesTheFile()
        Dim lists = NewSftpFolder(group), uploads = NewSftpFolder(group & "up")
        SetGroup(main, "sftp://" & Sftp & group & "/")
        BeComputer(main, "gepb")
        CheckNow(main)
        BeComputer(main, "gepc")
        CheckNow(main)
        Assert.True(File.Exists(Path.Combine(lists, "GEPCcomputer.txt")))

        BeComputer(main, "gepa")
        Dim watched = Path.Combine(dir, "terv.txt")
        File.WriteAllText(watched, "v1")
        WatchWithUpload(watched, Sftp & group & "up/", "gepb;gepc;")
        File.WriteAllText(watched, "v2")
        Assert.True(Until(Function() Text(Path.Combine(lists, "GEPCcomputer.txt")).Contains("terv.txt|")))
        ' The count file beside the upload holds how many recipients have yet to fetch it: 2 for
        ' gepb;gepc;.
        Assert.Equal("2", Text(Path.Combine(uploads, "terv.txt.hanyembernekkuldi")))

        Dim accept = Forms.accept
        BeComputer(main, "gepb")
        CheckNow(main)
        Assert.Equal({"terv.txt"}, accept.ListBox1.Items.Cast(Of String)())
        Dim target = Path.Combine(NewFolder(), "terv.txt")
        accept.ListBox1.SelectedIndex = 0
        ' With CheckBox1 cleared, the file goes to the path ChooseFile queued.
        accept.CheckBox1.Checked = False
        ChooseFile(target)
        accept.Button1.PerformClick()
        Assert.Equal("v2", Text(target))
        ' GEPB's fetch takes the count from 2 to 1, and the upload stays for GEPC.
        Assert.Equal("1", Text(Path.Combine(uploads, "terv.txt.hanyembernekkuldi")))

        ' GEPC takes it by a folder rule (source folder|sender|target folder|), without accept.
        Dim ruleTarget = NewFolder()
        File.WriteAllText(Path.Combine(ProgramFolder, "accept.sav"), dir & Path.DirectorySeparatorChar & "|GEPA|" & ruleTarget & "|")
        ' The dialog is hidden so that its Visible of False after GEPC's check shows the rule
        ' acted without it.
        accept.Hide()
        BeComputer(main, "gepc")
        CheckNow(main)
        Assert.True(Until(Function() Text(Path.Combine(ruleTarget, "terv.txt")) = "v2"))
        Assert.False(accept.Visible)
        ' With 1 left, GEPC's fetch is the last one, and it deletes both the upload and its count
        ' file.
        Assert.False(File.Exists(Path.Combine(uploads, "terv.txt")))
        Assert.False(File.Exists(Path.Combine(uploads, "terv.txt.hanyembernekkuldi")))
    End Sub

    ''' <summary>The tray balloon's text, "" while none shows.</summary>
    Private Function Balloon() As String
        Dim shown = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = "BalloonWindow")
        Return If(shown Is Nothing, "", shown.Text)
    End Function

    ''' <summary>
    ''' A list written by hand, read over FTP (check) or SFTP (check2). Two files go by rule, one
    ''' with an empty target to the sender's own path and one into a file with no extension; the
    ''' records left keep their messages. Then Fogadás of two files with the second dialog
    ''' cancelled, of a file that is not on the server, and rejecting a file that has no count.
    ''' </summary>
    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub WhatIsNotTakenStaysOnTheList(ByVal overSftp As Boolean)
        Dim lists, stored, location As String
        If overSftp Then
            lists = NewSftpFolder(group)
            stored = NewSftpFolder(group & "x")
            location = Sftp & group & "x/"
            SetGroup(main, "sftp://" & Sftp & group & "/")
        Else
            lists = Directory.CreateDirectory(Path.Combine(FtpRoot, group)).FullName
            stored = Directory.CreateDirectory(Path.Combine(FtpRoot, group & "x")).FullName
            location = Ftp & group & "x/"
            SetGroup(main, Ftp & group & "/")
        End If
        Dim source = NewFolder(), target = NewFolder(), list = Path.Combine(lists, "GEPBcomputer.txt")
        Dim record = Function(message As String, name As String) message & "|" & location & name & "|2026.12.15. 10:00:00|GEPA|" & Path.Combine(source, name) & "|False|"
        For Each name In {"egy.txt", "harom", "ketto.txt", "negy.txt", "ot.txt"}
            File.WriteAllText(Path.Combine(stored, name), name)
            ' ot.txt alone gets no count file; rejecting it later shows that such an upload is
            ' left on the server.
            If name <> "ot.txt" Then File.WriteAllText(Path.Combine(stored, name & ".hanyembernekkuldi"), "1")
        Next
        File.WriteAllText(list, record("a", "egy.txt") & record("b", "harom") & record("c", "ketto.txt") & record("d", "negy.txt") & record("e", "nincs.txt") & record("f", "ot.txt"))
        ' The files were written by the test process; handing them to bmtest lets the program,
        ' logged in as that user, rewrite and delete them.
        If overSftp Then Process.Start("chown", "-R bmtest " & lists & " " & stored).WaitForExit()
        ' egy.txt has an empty target, so it goes back to its own path under source; harom goes to
        ' kapott, a target with no extension.
        File.WriteAllText(Path.Combine(ProgramFolder, "accept.sav"), Path.Combine(source, "egy.txt") & "|GEPA||" & Path.Combine(source, "harom") & "|GEPA|" & Path.Combine(target, "kapott") & "|")
        BeComputer(main, "gepb")
        CheckNow(main)
        ' Each stored file holds its own name, so these contents show which upload reached which
        ' path.
        Assert.True(Until(Function() Text(Path.Combine(source, "egy.txt")) = "egy.txt" AndAlso Text(Path.Combine(target, "kapott")) = "harom"))
        Assert.True(Until(Function() Balloon() = "A program automatikusan letöltött 2 fájlt."))
        ' The two records taken by rule are gone, and the other four remain in order with their
        ' messages; TrimEnd drops trailing whitespace after the last record.
        Assert.Equal(record("c", "ketto.txt") & record("d", "negy.txt") & record("e", "nincs.txt") & record("f", "ot.txt"), Text(list).TrimEnd())

        Dim accept = Forms.accept
        ' Selects exactly the named items, whatever was selected before.
        Dim pick = Sub(names As String())
                       For i = 0 To accept.ListBox1.Items.Count - 1
                           If names.Contains(accept.ListBox1.Items(i)) Then accept.ListBox1.SetSelected(i, True)
                       Next
                       For i = 0 To accept.ListBox1.Items.Count - 1
                           If Not names.Contains(accept.ListBox1.Items(i)) Then accept.ListBox1.SetSelected(i, False)
                       Next
                   End Sub
        Assert.Equal({"ketto.txt", "negy.txt", "nincs.txt", "ot.txt"}, accept.ListBox1.Items.Cast(Of String)())
        accept.CheckBox1.Checked = False
        pick({"ketto.txt", "negy.txt"})
        ' One save dialog gets this path and the other is cancelled; negy.txt is saved and removed
        ' from both lists, while the cancelled ketto.txt stays on both.
        ChooseFile(Path.Combine(target, "negy.txt"))
        CancelFile()
        accept.Button1.PerformClick()
        Assert.Equal("negy.txt", Text(Path.Combine(target, "negy.txt")))
        Assert.Equal({"ketto.txt", "nincs.txt", "ot.txt"}, accept.ListBox1.Items.Cast(Of String)())
        Assert.Equal(record("c", "ketto.txt") & record("e", "nincs.txt") & record("f", "ot.txt"), Text(list).TrimEnd())

        pick({"nincs.txt"})
        ChooseFile(Path.Combine(target, "nincs.txt"))
        ' nincs.txt has no upload, so fetching it raises a message that the queued OK answers, and
        ' its record stays.
        Press("OK")
        accept.Button1.PerformClick()
        Assert.True(Answered)
        Assert.Equal({"ketto.txt", "nincs.txt", "ot.txt"}, accept.ListBox1.Items.Cast(Of String)())
        Assert.Equal(record("c", "ketto.txt") & record("e", "nincs.txt") & record("f", "ot.txt"), Text(list).TrimEnd())

        ' ot.txt has no count file; rejecting it drops its record but leaves the stored file in
        ' place.
        pick({"ot.txt"})
        Press("Yes")
        accept.Button2.PerformClick()
        Assert.Equal({"ketto.txt", "nincs.txt"}, accept.ListBox1.Items.Cast(Of String)())
        Assert.True(File.Exists(Path.Combine(stored, "ot.txt")))
    End Sub
End Class

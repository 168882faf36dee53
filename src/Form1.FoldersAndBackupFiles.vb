' Manages the list of watched folders, opens backup locations in Explorer or WinSCP, and deletes
' backup files or mirrored copies. Each watched folder lives in four parallel lists, which must
' keep matching indexes: ListBox2 holds the path, _folderEntries holds a pipe-separated settings
' record, watcherextensions holds the chosen extensions, and mappafswatchers holds the watcher. A
' separate group of lists covers single files: ListBox3 holds names, ListBox1 holds full paths and
' _fileEntries holds records. The delf flag chooses which group the delete routines work on.
' Backup files are recognised by a "_b" marker followed by digits and an extension.
Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Figyelési mappák

    Private Sub mappaadd()
        Me.FolderBrowserDialog1.SelectedPath = ""
        Me.FolderBrowserDialog1.Description = "Válassza ki azt a mappát, amelyről biztonsági mentéseket szeretne létrehozni!"
        Me.FolderBrowserDialog1.ShowDialog()
        If Me.FolderBrowserDialog1.SelectedPath = "" Then
            Exit Sub
        End If

        ' Both boxes are enabled again before each add, so the dialog starts with them usable.
        figyel.CheckBox6.Enabled = True
        figyel.CheckBox4.Enabled = True
        figyel.ShowDialog()
        If figyel.DialogResult = DialogResult.Cancel Then Exit Sub

        Dim kiterj As New Collections.ObjectModel.Collection(Of String)

        ' Only extensions ticked in FileFilterForm are stored. An empty collection is still added
        ' to keep the indexes in step.
        If figyel.CheckBox4.Checked Then
            Dim i As Integer
            For i = 1 To FileFilterForm.chtexts.Items.Count
                If FileFilterForm.CheckStates.Items(i - 1) = True Then kiterj.Add(FileFilterForm.chtexts.Items(i - 1))
            Next
        End If

        ' Field order matters to the delete routines. DeleteBackupFiles reads field 1 as a Boolean
        ' and field 2 as the backup location. DeleteSelectedFiles skips two fields and reads field
        ' 3 as a Boolean and field 4 as a path. The trailing "|" ends the last field too, so every
        ' field can be cut with InStr(str, "|") - 1.
        _folderEntries.Items.Add(figyel.CheckBox1.Checked & "|" & figyel.Label2.Text & "|" & figyel.CheckBox2.Checked & "|" & figyel.Label3.Text & "|" & figyel.CheckBox3.Checked & "|" & figyel.CheckBox5.Checked & "|" & figyel.TextBox1.Text & "|" & figyel.CheckBox7.Checked & "|" & figyel.ComboBox1.SelectedItem & "|" & figyel.TextBox6.Text & "|" & figyel.TextBox5.Text & "|")

        ' These three adds and the watcher created next must happen together, so the four lists
        ' keep the same index for the folder.
        Me.ListBox2.Items.Add(Me.FolderBrowserDialog1.SelectedPath)
        Me.watcherextensions.Add(kiterj)
        Me.addmappawatcher(Me.FolderBrowserDialog1.SelectedPath, figyel.CheckBox6.Checked)

        If Me.ListBox2.Items.Count > 0 And Me.ListBox2.SelectedIndex = -1 Then Me.ListBox2.SelectedIndex = 0
    End Sub

    Private Sub LinkLabel6_LinkClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabel6.Click
        mappadel()
    End Sub

    Private Sub LinkLabel7_LinkClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabel7.Click
        mappaadd()
    End Sub

    Private Sub mappadel()


        If Me.ListBox2.SelectedIndex = -1 Then
            MsgBox("Ki kell választani, hogy melyik mappát szeretné törölni.", MsgBoxStyle.Critical, "Hiba")
            Exit Sub
        End If

        Dim i As Integer
        ' Works backwards, because removing a ListBox2 item also shrinks SelectedItems. The index
        ' is looked up again through ListBox2 for each list, so the ListBox2 item is removed last.
        For i = Me.ListBox2.SelectedItems.Count - 1 To 0 Step -1
            Me._folderEntries.Items.Remove(Me._folderEntries.Items(Me.ListBox2.Items.IndexOf(Me.ListBox2.SelectedItems(i))))
            Me.watcherextensions.RemoveAt(Me.ListBox2.Items.IndexOf(Me.ListBox2.SelectedItems(i)))
            ' The watcher stops raising events before it leaves the list, so no event fires for a
            ' folder that has been removed.
            Me.mappafswatchers(Me.ListBox2.Items.IndexOf(Me.ListBox2.SelectedItems(i))).EnableRaisingEvents = False
            Me.mappafswatchers.RemoveAt(Me.ListBox2.Items.IndexOf(Me.ListBox2.SelectedItems(i)))
            Me.ListBox2.Items.Remove(Me.ListBox2.SelectedItems(i))
        Next

        If Me.ListBox2.Items.Count > 0 And Me.ListBox2.SelectedIndex = -1 Then Me.ListBox2.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Removes characters from the end up to the last directory separator and drops it too.
    ''' "C:\a\b.txt" gives "C:\a". Without a separator it returns "".
    ''' </summary>
    Private Function dir_(ByVal filename As String)
        Do Until filename = ""
            If filename.Substring(Len(filename) - 1) = IO.Path.DirectorySeparatorChar Then
                Return filename.Substring(0, Len(filename) - 1)
            Else
                filename = filename.Substring(0, Len(filename) - 1)
            End If
        Loop
        Return filename
    End Function

    Private Sub LinkLabel3_LinkClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabel3.Click
        filetallóz()
    End Sub

    Private Sub filetallóz()
        If Me.ListBox3.SelectedIndex = -1 Then
            MsgBox("Ki kell választani, hogy melyik fájlt szeretné megnyitni.", MsgBoxStyle.Critical, "Hiba")
            Exit Sub
        End If
        On Error GoTo hiba
        Dim i As Integer
        Dim dirs As New Collection
        For i = 0 To Me.ListBox3.SelectedItems.Count - 1
            ' ListBox1 holds the full path at the same index as the name shown in ListBox3.
            Dim teszt As String = Me.ListBox1.Items.Item(Me.ListBox3.Items.IndexOf(Me.ListBox3.SelectedItems(i)))
            Dim teszt2 As String = ""
            ' Moves each leading segment, separator included, into teszt2. "C:\a\b.txt" leaves
            ' teszt2 = "C:\a\" and teszt = "b.txt".
            While InStr(teszt, IO.Path.DirectorySeparatorChar) <> 0
                teszt2 = teszt2 & teszt.Substring(0, InStr(teszt, IO.Path.DirectorySeparatorChar))
                teszt = teszt.Substring(InStr(teszt, IO.Path.DirectorySeparatorChar))
            End While
            ' The Collection is keyed by the folder itself, so several selected files in one
            ' folder open a single Explorer window.
            If Not dirs.Contains(teszt2) Then dirs.Add(teszt2, teszt2)
        Next
        For i = 1 To dirs.Count
            ' Any failure in Shell or the loop above jumps to hiba and shows the message.
            Shell("explorer.exe /n,/e," & (dirs.Item(i)), AppWinStyle.MaximizedFocus)
        Next
        Exit Sub
hiba:
        MsgBox("Az intéző nem található.", MsgBoxStyle.Critical, "Hiba")
    End Sub

    Private Sub LinkLabel8_LinkClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabel8.Click
        ftpopen()
    End Sub

    Private Sub ftpopen()
        On Error GoTo hiba
        Dim hely As String = figyel.TextBox1.Text
        Dim winscp As String
        If hely = "" Then
            MsgBox("Nincs megadva se FTP, se SFTP hely.", MsgBoxStyle.Critical, "Hiba")
            Exit Sub
        End If
        ' A location not starting with "ftp" is treated as SFTP and opened through WinSCP.
        If Not hely.StartsWith("ftp") Then
            ' The WinSCP path is asked for once and then read back from winscp.sav in hovament.
            If My.Computer.FileSystem.FileExists(hovament & "winscp.sav") Then
                winscp = My.Computer.FileSystem.ReadAllText(hovament & "winscp.sav")
            Else
                Dim dialog As New OpenFileDialog
                dialog.FileName = ""
                dialog.Title = "Adja meg az SFTP megnyitásához szükséges WinSCP program elérési útját!"
                dialog.Filter = "Programok|*.exe"
                dialog.ShowDialog()
                If dialog.FileName = "" Then Exit Sub
                winscp = dialog.FileName
                My.Computer.FileSystem.WriteAllText(hovament & "winscp.sav", winscp, False)
            End If
            Shell(winscp & " sftp://" & hely.Substring(0, InStr(hely, "/") - 1), AppWinStyle.NormalFocus)
        Else
            Shell("explorer.exe /n,/e," & hely.Substring(0, Len(hely) - 1), AppWinStyle.MaximizedFocus)
        End If

        Exit Sub
hiba:
        MsgBox("Hiba történt.", MsgBoxStyle.Critical, "Hiba")
    End Sub

    Private Sub LinkLabel4_LinkClicked_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabel4.Click
        mappatallóz()
    End Sub

    Private Sub mappatallóz()

        If Me.ListBox2.SelectedIndex = -1 Then
            MsgBox("Ki kell választani, hogy melyik mappát szeretné megnyitni.", MsgBoxStyle.Critical, "Hiba")
            Exit Sub
        End If
        On Error GoTo hiba
        Dim i As Integer
        For i = 0 To Me.ListBox2.SelectedItems.Count - 1
            Shell("explorer.exe /n,/e," & CStr(Me.ListBox2.SelectedItems(i)), AppWinStyle.MaximizedFocus)
        Next
        Exit Sub
hiba:
        MsgBox("Az intéző nem található.", MsgBoxStyle.Critical, "Hiba")
    End Sub

    ''' <summary>
    ''' Collects characters from the end until it reaches the last dot and returns them, so
    ''' "a.b.txt" gives "txt".
    ''' </summary>
    Private Function kiterj(ByVal filename As String) As String
        Dim q As String
        Do Until filename = ""
            If filename.Substring(Len(filename) - 1) = "." Then Return q Else q = filename.Substring(Len(filename) - 1) & q : filename = filename.Substring(0, Len(filename) - 1)
        Loop
    End Function

    ''' <summary>
    ''' Returns everything before the last dot, so "a.b.txt" gives "a.b".
    ''' </summary>
    Private Function befkiterj(ByVal filename As String) As String
        Dim q As String
        Do Until filename = ""
            If filename.Substring(Len(filename) - 1) = "." Then Return filename.Substring(0, Len(filename) - 1) Else q = filename.Substring(Len(filename) - 1) & q : filename = filename.Substring(0, Len(filename) - 1)
        Loop
    End Function

    ''' <summary>
    ''' Collects characters from the end until the rest ends with "_b", so "lista_b0.txt" gives
    ''' "0.txt".
    ''' </summary>
    Private Function GetPartAfterBackupMarker(ByVal filename As String) As String
        Dim q As String
        Do Until filename = ""
            If filename.EndsWith("_b") Then Return q Else q = filename.Substring(Len(filename) - 1) & q : filename = filename.Substring(0, Len(filename) - 1)
        Loop
    End Function

    ''' <summary>
    ''' Returns the text before the last "_b", so "lista_b0.txt" gives "lista".
    ''' </summary>
    Private Function befal_(ByVal filename As String) As String
        Dim q As String
        Do Until filename = ""
            If filename.EndsWith("_b") Then Return filename.Substring(0, Len(filename) - 2) Else q = filename.Substring(Len(filename) - 1) & q : filename = filename.Substring(0, Len(filename) - 1)
        Loop
    End Function

    Private Function IsBackupFile(ByVal what As String) As Boolean
        ' Quick rejection before the path is split.
        If InStr(what, "_b") = 0 Then Return False
        Dim what2 As String = what
        Dim pathdir As String = ""
        ' Leaves only the file name in what2, with the same split as in filetallóz.
        While InStr(what2, IO.Path.DirectorySeparatorChar) <> 0
            pathdir = pathdir & what2.Substring(0, InStr(what2, IO.Path.DirectorySeparatorChar))
            what2 = what2.Substring(InStr(what2, IO.Path.DirectorySeparatorChar))
        End While
        ' The marker must stand in the file name itself, not only in a folder of the path.
        If InStr(what2, "_b") = 0 Then Return False
        ' A dot must follow the last marker, otherwise there is no extension to cut the digits
        ' from.
        If InStr(what2.Substring(InStrRev(what2, "_b") + 1), ".") = 0 Then Return False
        ' Requires digits between the last "_b" and the next dot. For "a_b3.txt", InStrRev gives
        ' 2, Substring(3) is "3.txt", and the part before the dot, "3", is numeric.
        If IsNumeric(what2.Substring(InStrRev(what2, "_b") + 1).Substring(0, InStr(what2.Substring(InStrRev(what2, "_b") + 1), ".") - 1)) Then Return True
        Return False
    End Function

    Public Sub DeleteBackupFiles()
        ' With Resume Next, a failed listing, conversion or Kill is skipped and the loop
        ' continues.
        On Error Resume Next
        Dim todelete As Collection = New Collection
        If delf Then
            Dim i, j As Integer
            For i = 0 To ListBox3.SelectedItems.Count - 1
                Dim str As String = _fileEntries.Items.Item(ListBox3.Items.IndexOf(ListBox3.SelectedItems(i)))
                ' Field 1 of the record must be True, or the entry is skipped.
                If CType(str.Substring(0, InStr(str, "|") - 1), Boolean) Then
                    str = str.Substring(InStr(str, "|"))
                    ' With no location set, backups sit next to the original, so the file's own
                    ' folder is searched. Otherwise the folder named in field 2 is searched.
                    If str.Substring(0, InStr(str, "|") - 1) = "Nincs meghatározott hely" Then
                        Dim filename1 As String = ListBox1.Items.Item(ListBox3.Items.IndexOf(ListBox3.SelectedItems(i)))
                        Dim dir As String = ""
                        ' Splits the full path from ListBox1 into dir, ending with a separator,
                        ' and the bare file name in filename1.
                        While InStr(filename1, IO.Path.DirectorySeparatorChar) <> 0
                            dir = dir & filename1.Substring(0, InStr(filename1, IO.Path.DirectorySeparatorChar))
                            filename1 = filename1.Substring(InStr(filename1, IO.Path.DirectorySeparatorChar))
                        End While
                        Dim myfiles As Collections.ObjectModel.ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetFiles(dir)
                        For j = 0 To myfiles.Count - 1
                            ' Only the selected file's own backups: "lista_b0.txt" without its "_b0" is "lista.txt".
                            If IsBackupFile(myfiles.Item(j)) AndAlso befal_(IO.Path.GetFileName(myfiles(j))) & Mid(GetPartAfterBackupMarker(myfiles(j)), InStr(GetPartAfterBackupMarker(myfiles(j)), ".")) = filename1 Then
                                ' In file mode each match is deleted at once. The later loop skips
                                ' it because delf is True.
                                Kill(myfiles(j))
                                todelete.Add(myfiles(j))
                            End If
                        Next
                    Else
                        Dim myfiles As Collections.ObjectModel.ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetFiles(str.Substring(0, InStr(str, "|") - 1))
                        For j = 0 To myfiles.Count - 1
                            ' Compared with the ListBox3 item text, which is the bare file name.
                            If IsBackupFile(myfiles.Item(j)) AndAlso befal_(IO.Path.GetFileName(myfiles(j))) & Mid(GetPartAfterBackupMarker(myfiles(j)), InStr(GetPartAfterBackupMarker(myfiles(j)), ".")) = ListBox3.SelectedItems(i) Then
                                Kill(myfiles(j))
                                todelete.Add(myfiles(j))
                            End If
                        Next
                    End If
                End If
            Next
        Else
            Dim i, j As Integer
            For i = 0 To ListBox2.SelectedItems.Count - 1
                Dim str As String = _folderEntries.Items.Item(ListBox2.Items.IndexOf(ListBox2.SelectedItems(i)))
                If CType(str.Substring(0, InStr(str, "|") - 1), Boolean) Then
                    str = str.Substring(InStr(str, "|"))
                    If str.Substring(0, InStr(str, "|") - 1) = "Nincs meghatározott hely" Then
                        ' With no location set, the watched folder and all its subfolders are
                        ' searched, and every backup file is collected whatever its base name.
                        Dim myfiles As Collections.ObjectModel.ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetFiles(CStr(ListBox2.SelectedItems(i)), FileIO.SearchOption.SearchAllSubDirectories)
                        For j = 0 To myfiles.Count - 1
                            If IsBackupFile(myfiles.Item(j)) Then
                                todelete.Add(myfiles.Item(j))
                            End If
                        Next
                    Else
                        ' A separate location is searched at its top level only.
                        Dim myfiles As Collections.ObjectModel.ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetFiles(str.Substring(0, InStr(str, "|") - 1))
                        For j = 0 To myfiles.Count - 1
                            If IsBackupFile(myfiles.Item(j)) Then
                                todelete.Add(myfiles(j))
                            End If
                        Next
                    End If
                End If
            Next
        End If

        Dim i2 As Integer
        For i2 = 1 To todelete.Count
            ' Only folder mode deletes here. The FileExists check skips files that have already
            ' gone.
            If Not delf And My.Computer.FileSystem.FileExists(todelete.Item(i2)) Then
                Kill(todelete.Item(i2))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Converts to Double. A failed conversion, such as an empty string or letters, jumps to hiba
    ''' and returns False. Otherwise it falls through to return True.
    ''' </summary>
    Private Function IsNumeric(ByVal input As String) As Boolean
        On Error GoTo hiba
        ' The empty If exists only to force the conversion.
        If CType(input, Double) - 1 = 0 Then
        End If
        Return True
hiba:
        Return False
    End Function

    Public Sub DeleteSelectedFiles()
        On Error Resume Next
        Dim todelete As Collection = New Collection
        If delf Then
            Dim i As Integer
            For i = 0 To Me.ListBox3.SelectedItems.Count - 1
                Dim str As String = Me._fileEntries.Items.Item(Me.ListBox3.Items.IndexOf(Me.ListBox3.SelectedItems(i)))
                ' Skips the first two fields, so field 3 (the Boolean) and field 4 (a path) can be
                ' read.
                str = str.Substring(InStr(str, "|"))
                str = str.Substring(InStr(str, "|"))
                If CType(str.Substring(0, InStr(str, "|") - 1), Boolean) Then
                    str = str.Substring(InStr(str, "|"))
                    ' In file mode the target is the field-4 folder plus the ListBox3 name, and it
                    ' is deleted at once if present.
                    If My.Computer.FileSystem.FileExists(str.Substring(0, InStr(str, "|") - 1) & "\" & Me.ListBox3.SelectedItems(i)) Then
                        Kill((str.Substring(0, InStr(str, "|") - 1) & "\" & Me.ListBox3.SelectedItems(i)))
                    End If
                End If
            Next
        Else
            Dim i As Integer
            For i = 0 To Me.ListBox2.SelectedItems.Count - 1
                Dim str As String = Me._folderEntries.Items.Item(Me.ListBox2.Items.IndexOf(Me.ListBox2.SelectedItems(i)))
                str = str.Substring(InStr(str, "|"))
                str = str.Substring(InStr(str, "|"))
                If CType(str.Substring(0, InStr(str, "|") - 1), Boolean) Then
                    str = str.Substring(InStr(str, "|"))
                    ' Every file under the watched folder is listed recursively so its copy can be
                    ' found at the same relative path.
                    Dim myfiles As Collections.ObjectModel.ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetFiles(CStr(Me.ListBox2.SelectedItems(i)), FileIO.SearchOption.SearchAllSubDirectories)
                    Dim j As Integer
                    For j = 0 To myfiles.Count - 1
                        ' Cuts the watched-folder prefix and appends the rest to the field-4 path.
                        ' With folder "C:\src", file "C:\src\x\y.txt" and path "D:\copy", the
                        ' result is "D:\copy\x\y.txt".
                        If My.Computer.FileSystem.FileExists(str.Substring(0, InStr(str, "|") - 1) & myfiles.Item(j).ToString.Substring(Len(Me.ListBox2.SelectedItems(i)))) Then
                            todelete.Add(str.Substring(0, InStr(str, "|") - 1) & myfiles.Item(j).ToString.Substring(Len(Me.ListBox2.SelectedItems(i))))
                        End If
                    Next
                End If
            Next
        End If
        Dim i2 As Integer
        For i2 = 1 To todelete.Count
            ' Only folder-mode paths are collected, and each is deleted if it still exists.
            If Not delf And My.Computer.FileSystem.FileExists(todelete.Item(i2)) Then Kill(todelete.Item(i2))
        Next
    End Sub

End Class

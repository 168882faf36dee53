' Queues outgoing sends for a background worker, relays results from a background check to the
' accept form, and toggles pausing of the file and folder watching. addsend and addsend2 pack six
' fields plus a mode flag into one "¤"-separated string in pendingsendings. sendworker takes
' entries from the front of that list and passes them to trysend or trysend2. checkworker runs
' check and raises checkend, and checktimer later copies the shared result fields into accept and
' then clears them. The two pause menu items share one state, masolastiltva, and keep each other's
' captions in step.
Imports System.Collections.ObjectModel

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub GroupBox4_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub TableLayoutPanel8_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles TableLayoutPanel8.Paint

    End Sub

    Private Sub addsend(forras As String, cel As String, com As String, msg As String, aliascompress As String, fn As String)
        pendingsendings.Add(forras & "¤" & cel & "¤" & com & "¤" & msg & "¤" & aliascompress & "¤" & fn & "¤" & "0")
        ' A running worker keeps looping until the queue is empty, so it also picks up this entry;
        ' one added after its last look is sent by sendworker_RunWorkerCompleted. The worker is only
        ' started when idle.
        If Not sendworker.IsBusy Then
            sendworker.RunWorkerAsync()
        End If
    End Sub
    ''' <summary>
    ''' Same as addsend except for the final flag "1", which makes sendworker_DoWork call trysend2
    ''' instead of trysend.
    ''' </summary>
    Private Sub addsend2(forras As String, cel As String, com As String, msg As String, aliascompress As String, fn As String)
        pendingsendings.Add(forras & "¤" & cel & "¤" & com & "¤" & msg & "¤" & aliascompress & "¤" & fn & "¤" & "1")
        If Not sendworker.IsBusy Then
            sendworker.RunWorkerAsync()
        End If
    End Sub
    ''' <summary>
    ''' Works through pendingsendings from the front, one entry at a time, until the list is empty.
    ''' None of the six fields may contain "¤", or the fields after it shift and the flag check
    ''' fails.
    ''' </summary>
    Private Sub sendworker_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles sendworker.DoWork
        Dim forras As String
        Dim cel As String
        Dim com As String
        Dim msg As String
        Dim aliascompress As String
        Dim fn As String
        While pendingsendings.Count <> 0
            Dim command As String = pendingsendings.Item(0)
            ' InStr is 1-based while Substring is 0-based. For "a¤b¤c¤m¤x¤f¤0", InStr gives 2, so
            ' Substring(0, 1) is "a" and Substring(2) leaves "b¤c¤m¤x¤f¤0". After six such cuts
            ' only the flag "0" remains.
            forras = command.Substring(0, InStr(command, "¤") - 1)
            command = command.Substring(InStr(command, "¤"))
            cel = command.Substring(0, InStr(command, "¤") - 1)
            command = command.Substring(InStr(command, "¤"))
            com = command.Substring(0, InStr(command, "¤") - 1)
            command = command.Substring(InStr(command, "¤"))
            msg = command.Substring(0, InStr(command, "¤") - 1)
            command = command.Substring(InStr(command, "¤"))
            aliascompress = command.Substring(0, InStr(command, "¤") - 1)
            command = command.Substring(InStr(command, "¤"))
            fn = command.Substring(0, InStr(command, "¤") - 1)
            command = command.Substring(InStr(command, "¤"))
            ' Any flag other than "0" goes to trysend2, not just "1".
            If command = "0" Then
                trysend(forras, cel, com, msg, aliascompress, fn)
            Else
                trysend2(forras, cel, com, msg, aliascompress, fn)
            End If
            ' The entry is removed only after its send returns. The list therefore stays
            ' non-empty, and the loop keeps running, while a send is in progress.
            pendingsendings.RemoveAt(0)
        End While
    End Sub
    Private Sub sendworker_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles sendworker.RunWorkerCompleted
        ' addsend may start it at the same moment from another thread.
        On Error Resume Next
        If pendingsendings.Count > 0 And Not sendworker.IsBusy Then sendworker.RunWorkerAsync()
    End Sub
    Private Sub checkworker_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles checkworker.DoWork
        ' e.Argument is whatever was passed to checkworker.RunWorkerAsync, and it goes to check
        ' unchanged.
        check(e.Argument)
        ' Set only after check returns, and only when it read a list. The timer polls this flag to
        ' pick up the results.
        If files IsNot Nothing Then checkend = True
    End Sub

    ''' <summary>
    ''' Runs on the UI thread, so it can touch accept and the tray icon safely, unlike checkworker.
    ''' Any error jumps to errorend1 and skips the rest of the tick, including the balloon tips.
    ''' </summary>
    Private Sub checktimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checktimer.Tick
        On Error GoTo errorend1
        If checkend Then
            ' Cleared first, so a set of results is handed over on only one tick.
            checkend = False
            accept.files = files
            accept.senders = senders
            accept.times = times
            accept.forras = forras
            accept.msg = msg
            accept.compress = compress
            accept.Label7.Text = label7.Text
            accept.ListBox1.Items.Clear()
            ' Copies the items one by one into accept's own list, because alistbox1 is dropped a
            ' few lines below.
            For i As Integer = 0 To alistbox1.Items.Count - 1
                accept.ListBox1.Items.Add(alistbox1.Items.Item(i))
            Next
            ' accept is shown and given the first selection only when there is at least one item.
            ' With an empty list its fields are still updated, but it is not brought up.
            If alistbox1.Items.Count > 0 Then
                accept.ListBox1.SelectedIndex = 0
                If accept.Visible = False Then accept.Show()
                accept.Activate()
            End If
            ' Clearing the shared fields lets the next check start from nothing and releases the
            ' references handed to accept.
            files = Nothing
            senders = Nothing
            times = Nothing
            forras = Nothing
            msg = Nothing
            compress = Nothing
            label7 = Nothing
            alistbox1 = Nothing
        End If
        ' A one-shot flag: the balloon appears once, and then the flag is reset until another
        ' download sets it again.
        If downloadbegin Then
            downloadbegin = False
            talca.ShowBalloonTip(5000, Me.Text, "A program elkezdte bizonyos fájlok automatikus letöltését.", ToolTipIcon.Info)
        End If
        ' autocount adds up across ticks until it is reported. Resetting it after the balloon
        ' means each downloaded file is announced only once.
        If autocount > 0 Then
            talca.ShowBalloonTip(5000, Me.Text, "A program automatikusan letöltött " & autocount & " fájlt.", ToolTipIcon.Info)
            autocount = 0
        End If
errorend1:
    End Sub
    Private Sub FájlokÉsMappákFigyelésénekSzüneteltetéseToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles FájlokÉsMappákFigyelésénekSzüneteltetéseToolStripMenuItem.Click
        ' The pause state is read from the item's caption, so the comparison text must match the
        ' caption set below exactly. Each item sets both captions, so either one shows the real state.
        If FájlokÉsMappákFigyelésénekSzüneteltetéseToolStripMenuItem.Text = "Fájlok és mappák figyelésének szüneteltetése" Then
            masolastiltva = True
            Me.Text = "Figyelés szüneteltetve - Biztonsági másolat készítő"
            talca.Text = "Figyelés szüneteltetve - Biztonsági másolat készítő"
            FájlokÉsMappákFigyelésénekSzüneteltetéseToolStripMenuItem.Text = "Fájlok és mappák figyelésének folytatása"
            FájlokÉsMappákFigyelésénekSzüneteltetéseToolStripMenuItem1.Text = "Fájlok és mappák figyelésének folytatása"
        Else
            masolastiltva = False
            Me.Text = "Biztonsági másolat készítő"
            talca.Text = "Biztonsági másolat készítő"
            FájlokÉsMappákFigyelésénekSzüneteltetéseToolStripMenuItem.Text = "Fájlok és mappák figyelésének szüneteltetése"
            FájlokÉsMappákFigyelésénekSzüneteltetéseToolStripMenuItem1.Text = "Fájlok és mappák figyelésének szüneteltetése"
        End If
    End Sub
    ''' <summary>
    ''' Mirrors the handler of the other menu item. Both read the caption of the item that was
    ''' clicked and rewrite the captions of both items, so they always agree.
    ''' </summary>
    Private Sub FájlokÉsMappákFigyelésénekSzüneteltetéseToolStripMenuItem1_Click(sender As Object, e As System.EventArgs) Handles FájlokÉsMappákFigyelésénekSzüneteltetéseToolStripMenuItem1.Click
        If FájlokÉsMappákFigyelésénekSzüneteltetéseToolStripMenuItem1.Text = "Fájlok és mappák figyelésének szüneteltetése" Then
            masolastiltva = True
            Me.Text = "Figyelés szüneteltetve - Biztonsági másolat készítő"
            talca.Text = "Figyelés szüneteltetve - Biztonsági másolat készítő"
            FájlokÉsMappákFigyelésénekSzüneteltetéseToolStripMenuItem1.Text = "Fájlok és mappák figyelésének folytatása"
            FájlokÉsMappákFigyelésénekSzüneteltetéseToolStripMenuItem.Text = "Fájlok és mappák figyelésének folytatása"
        Else
            masolastiltva = False
            Me.Text = "Biztonsági másolat készítő"
            talca.Text = "Biztonsági másolat készítő"
            FájlokÉsMappákFigyelésénekSzüneteltetéseToolStripMenuItem1.Text = "Fájlok és mappák figyelésének szüneteltetése"
            FájlokÉsMappákFigyelésénekSzüneteltetéseToolStripMenuItem.Text = "Fájlok és mappák figyelésének szüneteltetése"
        End If
    End Sub
End Class

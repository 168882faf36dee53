' Runs the main form's startup and shutdown and keeps a per-file deadline list. Load sets up the
' tray icon, stores the application folder, calls checkforupdates, updatelicense and
' fileload(False) in that order, then may hide the form and starts checkworker. Closing hides the
' form instead when the tray option is on and the user closes a visible window. Otherwise it calls
' Form2.ment(False), hides the tray icon and ends the process.
Imports System.Threading
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Xml.Serialization
Imports System.Net.Mail
Imports Jscape.Ssh

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Public Property username
        Get
            Return LinkLabel15.Text
        End Get
        Set(ByVal value)
            LinkLabel15.Text = value
        End Set
    End Property
    ''' <summary>
    ''' ChangedPaths and ChangedPathsDone are parallel lists that stay the same length. A repeated
    ''' filename only moves its deadline to now plus ticks, so ten million ticks is one second
    ''' later.
    ''' </summary>
    Sub delifinside(filename As String, ticks As Long)
        If ChangedPaths.Contains(filename) Then
            ChangedPathsDone(ChangedPaths.IndexOf(filename)) = Date.Now.Ticks + ticks
        Else
            ChangedPaths.Add(filename)
            ChangedPathsDone.Add(Date.Now.Ticks + ticks)
        End If
    End Sub
    Private Sub Form1_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Form2.CheckBox1.Checked Then
            If Me.Visible Then
                If e.CloseReason = CloseReason.UserClosing Then
                    ' Setting CheckBox4 before ToggleVisibilityByOption makes the close hide the
                    ' form rather than exit.
                    e.Cancel = True
                    Form2.CheckBox4.Checked = True
                    ToggleVisibilityByOption()
                    Exit Sub
                Else
                    e.Cancel = True
                    ' cantcompress is set only when Windows is shutting down.
                    If e.CloseReason = CloseReason.WindowsShutDown Then
                        cantcompress = True
                    End If
                    Form2.ment(False)
                    talca.Visible = False
                    End
                End If
            Else
                e.Cancel = True
                If e.CloseReason = CloseReason.WindowsShutDown Then
                    cantcompress = True
                End If
                Form2.ment(False)
                talca.Visible = False
                End
            End If
        Else
            e.Cancel = True
            If e.CloseReason = CloseReason.WindowsShutDown Then
                cantcompress = True
            End If
            Form2.ment(False)
            talca.Visible = False
            End
        End If
    End Sub
    Private Sub chuname()
        uname.ShowDialog()
    End Sub
    Private Sub Form1_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        talca.Icon = Me.Icon
        talca.ContextMenuStrip = ContextMenuStrip1
        talca.Text = Me.Text
        talca.Visible = True
        hovament = My.Application.Info.DirectoryPath + "\"
        checkforupdates()
        updatelicense()
        fileload(False)
        stpos = Me.Location
        If Form2.CheckBox4.Checked Then
            Me.Hide()
        End If
        figyel.md = True
        ' The IsBusy check stops RunWorkerAsync from throwing when the worker is already running.
        If Not checkworker.IsBusy Then checkworker.RunWorkerAsync(uname.loggedin)
        If Not My.Computer.Network.IsAvailable Then username = "Nem lehet csatlakozni"
    End Sub
End Class

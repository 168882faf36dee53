''' <summary>
''' Asks for this computer's name in the group. Other computers address it upper-cased, so it is
''' kept that way.
''' </summary>
Public Class uname
    ''' <summary>
    ''' True once a name is set; every check is handed it.
    ''' </summary>
    Public loggedin As Boolean

    Private Sub uname_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        TextBox1.Text = If(loggedin, Form1.username, "")
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If TextBox1.Text <> "" Then
            Form1.username = TextBox1.Text.ToUpper
            loggedin = True
            Form1.kapcsolodas()
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class

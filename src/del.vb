''' <summary>
''' Deletes the chosen kinds of copies of the entries selected in Form1's file or folder list
''' (Form1 sets delf for the list before showing this).
''' </summary>
Public Class del
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If MsgBox("Biztosan törölni szeretné a kiválasztott másolatokat?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Biztosan?") = MsgBoxResult.No Then Exit Sub
        If CheckBox1.Checked Then Form1.DeleteBackupFiles()
        If CheckBox2.Checked Then Form1.DeleteSelectedFiles()
        If CheckBox3.Checked Then Form1.DeleteRemoteBackups()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class

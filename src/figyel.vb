''' <summary>
''' The options of one watched file or folder. Form1 loads an entry into the controls, shows the
''' dialog and reads the controls back into the entry's fields.
''' </summary>
Public Class figyel
    ''' <summary>
    ''' True while the user, not Form1's loading code, changes the controls.
    ''' </summary>
    Public md As Boolean

    ''' <summary>
    ''' Enables each option's inputs by its box.
    ''' </summary>
    Public Sub updtbox()
        Label2.Enabled = CheckBox1.Checked
        Button1.Enabled = CheckBox1.Checked
        Label3.Enabled = CheckBox2.Checked
        Button2.Enabled = CheckBox2.Checked
        TextBox1.Enabled = CheckBox3.Checked
        CheckBox5.Enabled = CheckBox3.Checked
        CheckBox7.Enabled = CheckBox3.Checked
        ComboBox1.Enabled = CheckBox3.Checked And CheckBox7.Checked
        TextBox6.Enabled = CheckBox3.Checked
        TextBox5.Enabled = CheckBox3.Checked
    End Sub

    Private Sub CheckBoxes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged, CheckBox2.CheckedChanged, CheckBox3.CheckedChanged, CheckBox7.CheckedChanged
        updtbox()
    End Sub

    Private Sub CheckBox4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox4.CheckedChanged
        If md And CheckBox4.Checked Then FileFilterForm.ShowDialog()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        FolderBrowserDialog1.SelectedPath = ""
        If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then Label2.Text = FolderBrowserDialog1.SelectedPath
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        FolderBrowserDialog1.SelectedPath = ""
        If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then Label3.Text = FolderBrowserDialog1.SelectedPath
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub figyel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        updtbox()
    End Sub
End Class

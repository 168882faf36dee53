''' <summary>
''' The about box: the program's name and version.
''' </summary>
Public Class nevjegy
    Private Sub nevjegy_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Label2.Text = "Verzió: " & Form1.MYVERSION
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.Close()
    End Sub
End Class

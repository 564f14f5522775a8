''' <summary>
''' Dialog that closes with an OK result when its OK button is clicked.
''' </summary>
Public Class D_LapComment

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class

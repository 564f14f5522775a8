Public Class F_About

    Private Sub F_About_Load(sender As Object, e As EventArgs) Handles Me.Load
        lblName.Text = My.Application.Info.AssemblyName
        lblVer.Text = "Ver " & My.Application.Info.Version.ToString(3)
    End Sub

    ' Shown modeless by the timer, so the button closes it as well.
    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Me.Close()
    End Sub

End Class

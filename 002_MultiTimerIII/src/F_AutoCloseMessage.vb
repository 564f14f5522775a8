Public Class F_AutoCloseMessage

    ' Each showing starts the timer again, so the same instance can be shown more than once.
    Private Sub F_AutoCloseMessage_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then tmrClose.Start()
    End Sub

    ' A modal showing is only hidden by Close, so the caller may show it again.
    Private Sub tmrClose_Tick(sender As Object, e As EventArgs) Handles tmrClose.Tick
        tmrClose.Stop()
        Me.Close()
    End Sub

End Class

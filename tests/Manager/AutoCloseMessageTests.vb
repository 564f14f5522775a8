Public Class AutoCloseMessageTests

    <Fact>
    Public Sub ClosesItselfAndCanBeShownAgain()
        Dim f As New F_AutoCloseMessage
        ' hides a notice that never closes, so the test ends
        Dim guard As New Timer With {.Interval = 10000}
        AddHandler guard.Tick, Sub() f.Hide()
        guard.Start()
        Dim sw = Diagnostics.Stopwatch.StartNew()
        f.ShowDialog()
        f.ShowDialog()
        guard.Stop()
        Assert.True(sw.ElapsedMilliseconds < 10000)
        Assert.False(f.IsDisposed)
    End Sub

End Class

Public Class D_TimeConverter

    Public Property StartTime As Date
    Public Property EndTime As Date
    Public Property IsPoint As Boolean
    ''' <summary>countdown seconds, 0 to 31,536,000</summary>
    Public Property TimerValue As Decimal

    Public ReadOnly Property IsCountimmediately As Boolean
        Get
            Return cbxCountimmediately.Checked
        End Get
    End Property

    Private Sub D_TimeConverter_Load(sender As Object, e As EventArgs) Handles Me.Load
        rdoPoint.Checked = IsPoint
        nudInputTime.Value = TimerValue
        dtpEndTime.Value = If(IsPoint, EndTime, Now.AddSeconds(CDbl(TimerValue)))
    End Sub

    ' A point countdown gives the seconds from now to the end time, a countdown the end time
    ' its seconds reach from now.
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        IsPoint = rdoPoint.Checked
        StartTime = Now
        If IsPoint Then
            EndTime = dtpEndTime.Value
            TimerValue = Math.Floor(EndTime.Subtract(StartTime).TotalSeconds)
        Else
            TimerValue = nudInputTime.Value
            EndTime = StartTime.AddSeconds(CDbl(TimerValue))
        End If
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class

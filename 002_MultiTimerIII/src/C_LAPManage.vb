''' <summary>
''' LAPタイム管理用クラス
''' </summary>
Public Class C_LAPManage

    ' /// <summary>
    ' /// ラップタイム(TimeSpan)
    ' /// </summary>
    Private pLapTimeSpan As TimeSpan

    ' /// <summary>
    ' /// LAP動作開始時間
    ' /// </summary>
    Private pLapStartTime As DateTime

    ' /// <summary>
    ' /// ラップタイムログ
    ' /// </summary>
    Private pLapLogList As List(Of CLapViewItem)

    ' /// <summary>
    ' /// ラップタイム(TimeSpan) プロパティ
    ' /// </summary>
    ' /// <value></value>
    ' /// <returns></returns>
    Public Property LapTimeSpan() As TimeSpan
        Get
            Return Me.pLapTimeSpan
        End Get
        Set(ByVal Value As TimeSpan)
            Me.pLapTimeSpan = Value
        End Set
    End Property

    ' /// <summary>
    ' /// LAP動作開始時間 プロパティ
    ' /// </summary>
    ' /// <value></value>
    ' /// <returns></returns>
    Public Property LapStartTime() As DateTime
        Get
            Return Me.pLapStartTime
        End Get
        Set(ByVal Value As DateTime)
            ' Setting DateTime.MinValue makes the next GetNowLapTime call count as a first lap and
            ' return zero.
            Me.pLapStartTime = Value
        End Set
    End Property

    ' /// <summary>
    ' /// ラップタイムログ プロパティ
    ' /// </summary>
    ' /// <value></value>
    ' /// <returns></returns>
    Public Property LapLogList() As List(Of CLapViewItem)
        Get
            Return Me.pLapLogList
        End Get
        Set(ByVal Value As List(Of CLapViewItem))
            ' Replacing the list leaves _LapSumTimeSpan unchanged; the sum changes only through
            ' AddLap and ClrLap.
            Me.pLapLogList = Value
        End Set
    End Property

    ''' <summary>
    ''' ラップタイム総和
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property LapSumTimeSpan() As TimeSpan
        Get
            Return Me._LapSumTimeSpan
        End Get
        Set(value As TimeSpan)
            Me._LapSumTimeSpan = value
        End Set
    End Property
    Private _LapSumTimeSpan As TimeSpan


    '/// <summary>
    '/// Constructor
    '/// </summary>
    Public Sub New()
        ' New DateTime equals DateTime.MinValue, which is the marker GetNowLapTime checks to spot
        ' the first lap.
        Try
            Me.pLapTimeSpan = New TimeSpan
            Me.pLapStartTime = New DateTime
            Me.pLapLogList = New List(Of CLapViewItem)
            Me._LapSumTimeSpan = New TimeSpan(0)

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' LAPログ数を返す
    ''' </summary>
    ''' <returns></returns>
    Public Function GetLapCount() As Integer
        Try
            If Me.pLapLogList Is Nothing Then
                Return 0
            Else
                Return Me.pLapLogList.Count
            End If
        Catch ex As Exception
            Return 0
        End Try

    End Function

    ''' <summary>
    ''' LAP間TimeSpanを返す
    ''' </summary>
    ''' <returns></returns>
    Public Function GetNowLapTime() As TimeSpan
        Try
            ' The clock is read once, so the returned span and the new start time use the same
            ' instant.
            Dim nt As DateTime = Now()

            ' On the first call after construction or ClrLap, the start is set to now, so the
            ' first lap is zero rather than the time since year 1.
            If Me.pLapStartTime = DateTime.MinValue Then
                Me.pLapStartTime = nt
            End If

            Dim ts As TimeSpan = nt.Subtract(Me.pLapStartTime)
            ' Each call moves the start forward, so each result is the split since the previous
            ' call. For example, with a start of 10:00:00, a call at 10:00:05 returns 5 s and a
            ' call at 10:00:12 returns 7 s.
            Me.pLapStartTime = nt

            Return ts

        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' LAP間 TimeSpan を返す
    ''' </summary>
    ''' <param name="nt">instance now</param>
    ''' <returns></returns>
    Public Function GetNowLapTime(ByVal nt As DateTime) As TimeSpan
        ' Same logic as above, but the caller supplies the instant. An nt earlier than the stored
        ' start gives a negative span.
        Try
            If Me.pLapStartTime = DateTime.MinValue Then
                Me.pLapStartTime = nt
            End If

            Dim ts As TimeSpan = nt.Subtract(Me.pLapStartTime)
            Me.pLapStartTime = nt

            Return ts

        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' ラップタイムログに一件追加
    ''' </summary>
    ''' <param name="time"></param>
    ''' <param name="ttl"></param>
    Public Sub AddLap(ByVal time As TimeSpan, ByVal ttl As String)
        Try
            Dim il As New CLapViewItem

            ' The LapTimeSpan setter also stamps the item with Now.Ticks and builds its display
            ' string.
            il.LapTimeSpan = time
            il.Title = ttl

            Me.pLapLogList.Add(il)

            ' The total is kept running here, so the sum and average methods never walk the list.
            Me._LapSumTimeSpan = Me._LapSumTimeSpan.Add(time)

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' ラップタイムログに一件追加
    ''' </summary>
    ''' <param name="time"></param>
    ''' <param name="ttl"></param>
    Public Sub AddLap(ByVal time As TimeSpan, ByVal stamp As Long, ByVal ttl As String)
        Try
            Dim il As New CLapViewItem

            il.LapTimeSpan = time
            ' TimeStamp must be set after LapTimeSpan, because that setter overwrites the stamp
            ' with Now.Ticks; in the reverse order the supplied stamp would be lost.
            il.TimeStamp = stamp
            il.Title = ttl

            Me.pLapLogList.Add(il)

            Me._LapSumTimeSpan = Me._LapSumTimeSpan.Add(time)

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' ラップタイムクリア
    ''' </summary>
    Public Sub ClrLap()
        Try
            ' Resetting the start to MinValue makes the next GetNowLapTime start again from zero.
            Me.pLapLogList.Clear()
            Me.pLapStartTime = New DateTime
            Me._LapSumTimeSpan = New TimeSpan(0)

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' ラップタイム累加値を返す
    ''' </summary>
    ''' <returns></returns>
    Public Function GetStkLapTimespan() As TimeSpan
        Try
            ' An empty list gives zero even if _LapSumTimeSpan holds a value.
            If Not Me.pLapLogList Is Nothing AndAlso Me.pLapLogList.Count > 0 Then
                Return New TimeSpan(Me._LapSumTimeSpan.Ticks)
            Else
                Return New TimeSpan(0)
            End If

        Catch
            Return New TimeSpan(0)
        End Try
    End Function

    ''' <summary>
    ''' ラップタイム平均値を返す
    ''' </summary>
    ''' <returns></returns>
    Public Function GetAvgLapTimespan() As TimeSpan
        Try
            If Not Me.pLapLogList Is Nothing AndAlso Me.pLapLogList.Count > 0 Then
                ' "/" divides as Double, and CType to Long rounds half to even. For example, 30 s
                ' over 4 laps gives 7.5 s exactly, while 10 ticks over 4 laps gives 2 ticks.
                Return New TimeSpan(CType(Me._LapSumTimeSpan.Ticks / Me.pLapLogList.Count, Long))
            Else
                Return New TimeSpan(0)
            End If

        Catch
            Return New TimeSpan(0)
        End Try

    End Function

End Class

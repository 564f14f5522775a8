''' <summary>
''' 状態を保持するクラス
''' </summary>
Public Class CStatus

    ''' <summary>
    ''' ステータス同定Enum 
    ''' </summary>
    Private Enum ActionId
        ''' <summary>
        ''' スタート/ストップ
        ''' </summary>
        SRT_STP = 0
        ''' <summary>
        ''' LAP
        ''' </summary>
        LAP
        ''' <summary>
        ''' ポーズ
        ''' </summary>
        PAUSE
        ''' <summary>
        ''' ポーズ解除
        ''' </summary>
        REJUME
        ''' <summary>
        ''' タイムアウト
        ''' </summary>
        TMOUT
    End Enum

    ''' <summary>
    ''' ステータス値 Enum
    ''' </summary>
    Public Enum StatusValue
        IDLE = 0
        RUN
        LAP
        WAIT
        SUSPEND
        TMOUT
    End Enum

    ''' <summary>
    ''' ステータス管理用
    ''' </summary>
    Private pdbm As C_DBMan

    ''' <summary>
    ''' ステータス
    ''' </summary>
    Private pStatus As StatusValue

    ''' <summary>
    ''' ステータスオブジェクト配列
    ''' </summary>
    Private _StatusArray As ArrayList

    ''' <summary>
    ''' ステータス状態遷移マップ
    ''' </summary>
    Private _StatusMap(5, 5) As Integer

    ''' <summary>
    ''' DB値 -> 内部値 変換配列
    ''' </summary>
    Private _DBsts2InnerSts(6) As StatusValue

    ''' <summary>
    ''' 内部状態 -> DB値 変換配列
    ''' </summary>
    Private _InnerSts2DBsts(5) As Integer

    ''' <summary>
    ''' ステータス値 プロパティ
    ''' </summary>
    ''' <returns></returns>
    Public Property RunningStatus As StatusValue
        Get
            Return pStatus
        End Get
        Set(value As StatusValue)
            pStatus = value
        End Set
    End Property

    ''' <summary>
    ''' ステータス状態を進める
    ''' スタート/ストップイベントで呼び出す
    ''' </summary>
    ''' <returns></returns>
    Public Function PushStartStop() As StatusValue
        Try
            ' Row is the current internal status and column is the action; the cell holds a DB
            ' status Id, which _DBsts2InnerSts turns back into an internal value. For example,
            ' IDLE (0) with start/stop reads _StatusMap(0,0), the Id of _StatusArray(1), which
            ' decodes to RUN.
            pStatus = _DBsts2InnerSts(_StatusMap(pStatus, ActionId.SRT_STP))

            Return pStatus

        Catch ex As Exception
            ' pStatus is assigned only if both lookups succeed, so on an out-of-range index the
            ' stored status is kept even though IDLE is returned.
            Return StatusValue.IDLE
        End Try
    End Function

    ''' <summary>
    ''' ステータス状態を進める
    ''' LAPイベントで呼び出す
    ''' </summary>
    ''' <returns></returns>
    Public Function PushLap() As StatusValue
        Try
            ' RUN or LAP with a lap event both lead to LAP, so repeated laps stay in LAP.
            pStatus = _DBsts2InnerSts(_StatusMap(pStatus, ActionId.LAP))

            Return pStatus

        Catch ex As Exception
            Return StatusValue.IDLE
        End Try
    End Function

    ''' <summary>
    ''' ステータス状態を進める
    ''' Pauseイベントで呼び出す
    ''' </summary>
    ''' <returns></returns>
    Public Function PushPause() As StatusValue
        Try
            ' RUN or LAP goes to WAIT, and WAIT with pause goes back to RUN, so this call toggles
            ' the pause.
            pStatus = _DBsts2InnerSts(_StatusMap(pStatus, ActionId.PAUSE))

            Return pStatus

        Catch ex As Exception
            Return StatusValue.IDLE
        End Try
    End Function

    ''' <summary>
    ''' ステータス状態を進める
    ''' タイムアウトイベントで呼び出す
    ''' </summary>
    ''' <returns></returns>
    Public Function TimeOut() As StatusValue
        Try
            ' From RUN a timeout leads to TMOUT, but from LAP or WAIT it leads to IDLE.
            pStatus = _DBsts2InnerSts(_StatusMap(pStatus, ActionId.TMOUT))

            Return pStatus

        Catch ex As Exception
            Return StatusValue.IDLE
        End Try
    End Function

    ''' <summary>
    ''' タイムアウト状態の物をもとに戻す関数
    ''' </summary>
    ''' <returns></returns>
    Public Function EventRejume() As StatusValue
        Try
            ' Per the map, resume keeps RUN, LAP and WAIT where they are and leaves TMOUT in
            ' TMOUT; only start/stop takes TMOUT back to IDLE.
            pStatus = _DBsts2InnerSts(_StatusMap(pStatus, ActionId.REJUME))

            Return pStatus

        Catch ex As Exception
            Return StatusValue.IDLE
        End Try
    End Function

    ''' <summary>
    ''' Constructor
    ''' </summary>
    Public Sub New(dbm As C_DBMan)
        ' Every failure here is swallowed, so a status list with fewer than six rows, or an Id
        ' outside 0 to 6, leaves the tables filled only up to the step that threw.
        Try
            pdbm = dbm

            'ステータステーブル読み込み
            _StatusArray = New ArrayList
            ' GetStatus fills the list, and its first six items are taken in order as IDLE, RUN,
            ' LAP, WAIT, SUSPEND and TMOUT.
            pdbm.GetStatus(_StatusArray)

            'ステータス LOADING
            pStatus = _DBsts2InnerSts(DirectCast(_StatusArray(0), CStatusComponent).Id)

            'DB値->変換テーブル設定
            _DBsts2InnerSts(DirectCast(_StatusArray(0), CStatusComponent).Id) = StatusValue.IDLE
            ' Each DB Id is used as an index into _DBsts2InnerSts, which is declared (6) and so
            ' accepts only Ids 0 to 6.
            _DBsts2InnerSts(DirectCast(_StatusArray(1), CStatusComponent).Id) = StatusValue.RUN
            _DBsts2InnerSts(DirectCast(_StatusArray(2), CStatusComponent).Id) = StatusValue.LAP
            _DBsts2InnerSts(DirectCast(_StatusArray(3), CStatusComponent).Id) = StatusValue.WAIT
            _DBsts2InnerSts(DirectCast(_StatusArray(4), CStatusComponent).Id) = StatusValue.SUSPEND
            _DBsts2InnerSts(DirectCast(_StatusArray(5), CStatusComponent).Id) = StatusValue.TMOUT

            '内部値->DB値の変換
            _InnerSts2DBsts(0) = DirectCast(_StatusArray(0), CStatusComponent).Id
            ' This table is indexed by the internal value. If _StatusArray(1).Id is 2, then
            ' _InnerSts2DBsts(1) is 2 and _DBsts2InnerSts(2) is RUN, so each table undoes the
            ' other.
            _InnerSts2DBsts(1) = DirectCast(_StatusArray(1), CStatusComponent).Id
            _InnerSts2DBsts(2) = DirectCast(_StatusArray(2), CStatusComponent).Id
            _InnerSts2DBsts(3) = DirectCast(_StatusArray(3), CStatusComponent).Id
            _InnerSts2DBsts(4) = DirectCast(_StatusArray(4), CStatusComponent).Id
            _InnerSts2DBsts(5) = DirectCast(_StatusArray(5), CStatusComponent).Id

            'ステータスマップの初期化
            MakeStatusMap()


        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' ステータス状態遷移マップを作成
    ''' </summary>
    Private Sub MakeStatusMap()
        ' Cells store DB Ids rather than internal values, so this must run after _StatusArray is
        ' loaded. Each Push call decodes the cell through _DBsts2InnerSts.
        Try
            '==============================================
            ' COMPLETE STATE Transfer MAP
            ' STATUS: 0:(Loading) -> 1:IDLE -> 2:RUN -> 3:LAP -> 4:WAIT(Pause) ->  5:SUSPEND(キャッシュ中) -> 6:TIMEOUT
            '==============================================

            '/// 状態遷移マップ 
            '/// [0] : スタート・ストップ
            '/// [1] : Lap
            '/// [2] : Pause
            '/// [3] : Resume
            '/// [4] : Timeout

            _StatusMap(0, 0) = DirectCast(_StatusArray(1), CStatusComponent).Id
            ' IDLE row: only start/stop moves on, to RUN. Every other action stays in IDLE.
            _StatusMap(0, 1) = DirectCast(_StatusArray(0), CStatusComponent).Id
            _StatusMap(0, 2) = DirectCast(_StatusArray(0), CStatusComponent).Id
            _StatusMap(0, 3) = DirectCast(_StatusArray(0), CStatusComponent).Id
            _StatusMap(0, 4) = DirectCast(_StatusArray(0), CStatusComponent).Id

            ' RUN row: start/stop goes to IDLE, lap goes to LAP, pause goes to WAIT, resume stays
            ' in RUN and timeout goes to TMOUT.
            _StatusMap(1, 0) = DirectCast(_StatusArray(0), CStatusComponent).Id
            _StatusMap(1, 1) = DirectCast(_StatusArray(2), CStatusComponent).Id
            _StatusMap(1, 2) = DirectCast(_StatusArray(3), CStatusComponent).Id
            _StatusMap(1, 3) = DirectCast(_StatusArray(1), CStatusComponent).Id
            _StatusMap(1, 4) = DirectCast(_StatusArray(5), CStatusComponent).Id

            ' LAP row: start/stop goes to IDLE, lap and resume stay in LAP, pause goes to WAIT and
            ' timeout goes to IDLE.
            _StatusMap(2, 0) = DirectCast(_StatusArray(0), CStatusComponent).Id
            _StatusMap(2, 1) = DirectCast(_StatusArray(2), CStatusComponent).Id
            _StatusMap(2, 2) = DirectCast(_StatusArray(3), CStatusComponent).Id
            _StatusMap(2, 3) = DirectCast(_StatusArray(2), CStatusComponent).Id
            _StatusMap(2, 4) = DirectCast(_StatusArray(0), CStatusComponent).Id

            ' WAIT row: lap or pause returns to RUN, resume stays in WAIT, and start/stop or
            ' timeout goes to IDLE.
            _StatusMap(3, 0) = DirectCast(_StatusArray(0), CStatusComponent).Id
            _StatusMap(3, 1) = DirectCast(_StatusArray(1), CStatusComponent).Id
            _StatusMap(3, 2) = DirectCast(_StatusArray(1), CStatusComponent).Id
            _StatusMap(3, 3) = DirectCast(_StatusArray(3), CStatusComponent).Id
            _StatusMap(3, 4) = DirectCast(_StatusArray(0), CStatusComponent).Id

            ' TMOUT row: only start/stop leaves, to IDLE. Every other action stays in TMOUT.
            _StatusMap(5, 0) = DirectCast(_StatusArray(0), CStatusComponent).Id
            _StatusMap(5, 1) = DirectCast(_StatusArray(5), CStatusComponent).Id
            _StatusMap(5, 2) = DirectCast(_StatusArray(5), CStatusComponent).Id
            _StatusMap(5, 3) = DirectCast(_StatusArray(5), CStatusComponent).Id
            _StatusMap(5, 4) = DirectCast(_StatusArray(5), CStatusComponent).Id

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 内部ステータス->DBステータスへの変換
    ''' </summary>
    ''' <param name="sts"></param>
    ''' <returns></returns>
    Public Function GetInnerStatus2DB(sts As StatusValue) As Integer
        Try
            ' A value outside 0 to 5 raises an index error and gives -1.
            Return _InnerSts2DBsts(sts)

        Catch
            Return -1

        End Try
    End Function

    ''' <summary>
    ''' DBステータス->内部ステータスへの変換
    ''' </summary>
    ''' <param name="sts"></param>
    ''' <returns></returns>
    Public Function GetDbsts2InnerSts(sts As Integer) As StatusValue
        Try
            ' A DB value below 0 or above 6 falls back to IDLE.
            Return _DBsts2InnerSts(sts)

        Catch
            Return StatusValue.IDLE

        End Try
    End Function

End Class

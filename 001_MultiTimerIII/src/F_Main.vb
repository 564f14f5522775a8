' Holds the state of the main timer window and turns window messages into actions on it. Other
' processes send text commands through WM_COPYDATA, as underscore-separated tokens whose first
' token picks the action. Most actions click the form's own buttons, so they run the same handlers
' as a user would. Location and voice-command changes are also written to the database through
' _dbm. The message hook blocks maximizing, lets the window be dragged by its client area, and
' sets _IsResume when a power-resume notice arrives.
Imports MultiTimerIII.CEventArgs
Imports System.Threading
Imports System.Media
Imports System.Data.SQLite
Imports System.ComponentModel
Imports System.Security
Imports System.Speech.Synthesis
Imports WMPLib
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.ComponentModel.Design

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class F_Main
    Inherits System.Windows.Forms.Form

    Private _dbm As C_DBMan
    Private _Config As C_Config
    Private _Status As CStatus
    Private _mousePoint As Point
    ''' <summary>
    ''' Set to False by the CLOSE and DELETE commands before their button clicks, so code that reads
    ''' it sees the request as coming from this application rather than from the system.
    ''' </summary>
    Private _IsSystemKill As Boolean
    ''' <summary>
    ''' Only ever set to True in WndProc, when a power broadcast with wParam &amp;H12 arrives;
    ''' nothing in WndProc sets it back.
    ''' </summary>
    Private _IsResume As Boolean    'アクティベートステータス保持
    Private _CalcMemory As Decimal
    Private _IsNowInputValue As Boolean    'nudStopWatchが最新の値かどうかの情報を保持するフラグ
    Private _IsMsecUpdate As Boolean    'ﾐﾘ秒更新中かどうか
    Private _License As C_License
    Private _lapman As C_LAPManage
    Private _LapBS As BindingSource
    Public TimerTypeChangeCall As TimerTypeChangeDelegate
    Public MakeShortcutCall As MakeShortcutDelegate
    Private _Timer As C_Timer
    Private _soundCtrl As C_SoundCtrl
    Private _sysList As ArrayList
    Private _soundCtrl543 As C_SoundCtrl
    Private _StartTime As Date
    Private _IsLapPausePush As Boolean

    Private _CDSpan As TimeSpan

    '時間計測用変数
    Private _SW As Stopwatch
    Private _wdt As DateTime
    Private _wts As TimeSpan
    Private _ival As Double
    Private _cvt As Bitmap
    Private _cv As Bitmap
    Private _gt As Graphics
    Private _g As Graphics
    Private _easwv As IntervalSWVoiceEventArgs
    Private _eacdv As IntervalCDVoiceEventArgs
    Private _eacda As IntervalCDAudioEventArgs
    Private _TSInterval As TimeSpan

    Private _ViewLapF As F_ViewLap

    '音声認識オブジェクト
    Private _VoiceRec As C_VoiceRec

    'RejumeEventイベント
    Public Event Rejume As RejumeEventHandler

    'TimeOutEventイベント
    Public Event TimeOut As TimeOutEventHandler

    'IntervalSWEventイベント
    Public Event IntervalSW As IntervalSWEventHandler

    Public Event IntervalSWV As IntervalSWVEventHandler

    'リモート操作・インターバル間隔算出用
    Private _Is1stInterval As Boolean   '最初の一回目設定
    Private _Gosa As Double   '誤差
    Private _ClockBase As DateTime   '前回の時間保持

    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblTimerNo As System.Windows.Forms.Label
    Friend WithEvents txtNextTimer As System.Windows.Forms.TextBox
    Friend WithEvents txtPrevTimer As System.Windows.Forms.TextBox
    Friend WithEvents btnLapData As System.Windows.Forms.Button
    Friend WithEvents cbxVoiceCom As System.Windows.Forms.CheckBox
    Friend WithEvents nudInputTime As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnTimeConvert As System.Windows.Forms.Button
    Friend WithEvents pnlCDInput As System.Windows.Forms.Panel
    Friend WithEvents bwtCD As System.ComponentModel.BackgroundWorker
    Friend WithEvents pnlEzCalc As System.Windows.Forms.Panel
    Friend WithEvents btnHour As System.Windows.Forms.Button
    Friend WithEvents btnMin As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnShortcut As System.Windows.Forms.Button
    Friend WithEvents btnCloseLap As System.Windows.Forms.Button
    Friend WithEvents btnSCchange As System.Windows.Forms.Button
    Friend WithEvents btnClearInput As System.Windows.Forms.Button
    Friend WithEvents cbx543 As System.Windows.Forms.CheckBox
    Friend WithEvents txtLinkAplName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnCloseConfig As System.Windows.Forms.Button
    Friend WithEvents btnCloseAlarm As System.Windows.Forms.Button
    Friend WithEvents pbxL_Mark As System.Windows.Forms.PictureBox
    Friend WithEvents btnHelpF1 As System.Windows.Forms.Button
    Friend WithEvents pnlSSP As System.Windows.Forms.Panel
    Friend WithEvents bwt543 As System.ComponentModel.BackgroundWorker

    ''' <summary>
    ''' InitializeComponent creates the WithEvents controls declared above, so it has to run before
    ''' any handler or WndProc branch touches them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

#Region "WndProc：プロセス間通信・右クリック"

    ''' <summary>
    ''' プロセス間通信・右クリック
    ''' </summary>
    ''' <param name="m"></param>
    ''' <remarks></remarks>
    <System.Security.Permissions.PermissionSet(System.Security.Permissions.SecurityAction.Demand, Name:="FullTrust")> _
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' WM_COPYDATA, WM_SYSCOMMAND and WM_NCHITTEST get their own handling; every other message
        ' goes straight to the base procedure.
        Select Case m.Msg
            Case &H4A 'WM_COPYDATA
                ' The base call comes first, so default processing is done before the payload is
                ' read as a command.
                Call MyBase.WndProc(m)

                'プロセスからのメッセージとして解釈
                Dim cds As C_ProcMessage.COPYDATASTRUCT = _
                    m.GetLParam(GetType(C_ProcMessage.COPYDATASTRUCT))

                ' The payload is split on "_". For example, "LOCATION_100_200" gives GetMsg(0) =
                ' "LOCATION", GetMsg(1) = "100" and GetMsg(2) = "200". A first token that matches
                ' no case is ignored.
                Dim GetMsg() As String = cds.lpData.Split("_")

                Select Case GetMsg(0)
                    Case "CLOSE" 'クローズメッセージ受信
                        _IsSystemKill = False
                        btnClose.PerformClick()
                    Case "DELETE" 'DELETEコンフィグリセットメッセージ受信
                        _IsSystemKill = False
                        Me.Width = DEFWINDOWSIZE_X
                        Me.Height = DEFWINDOWSIZE_Y
                        gbxConfig.Visible = True
                        btnDropMe.PerformClick()
                    Case "OPEN" 'OPENメッセージ受信
                        Me.Visible = True
                        ' OPEN works as a toggle. A normal or maximized window is minimized, and a
                        ' minimized one is restored and brought to the front.
                        Select Case Me.WindowState
                            Case FormWindowState.Normal, FormWindowState.Maximized
                                Me.WindowState = FormWindowState.Minimized
                            Case Else
                                Me.WindowState = FormWindowState.Normal
                                Me.Activate()
                                Me.BringToFront()
                        End Select
                    Case "SMALL"
                        Me.WindowState = FormWindowState.Minimized
                    Case "BIG"
                        Me.WindowState = FormWindowState.Normal
                        Me.Activate()
                        Me.BringToFront()
                    Case "LOCATION"
                        Dim cPoint As New Point
                        ' The X and Y coordinates come from the second and third tokens and go
                        ' through C_ValueConverter.Null2Int0 before being used.
                        cPoint.X = C_ValueConverter.Null2Int0(GetMsg(1))
                        cPoint.Y = C_ValueConverter.Null2Int0(GetMsg(2))
                        Me.Location = cPoint
                        Me.WindowState = FormWindowState.Normal

                        '位置情報更新
                        Me.TopMost = True
                        ' The new position is copied into _Timer before calling UpdateLocation,
                        ' because that call takes its data from the _Timer object.
                        _Timer.TimerPoint = Me.Location
                        _dbm.UpdateLocation(_Timer)
                        Me.TopMost = False
                    Case "T_VIEW"
                        Me.Activate()
                        Me.BringToFront()
                    Case "U_VIEW"
                        Me.Activate()
                        Me.SendToBack()
                    Case "CVIEW"
                        ' Only a width equal to DEFWINDOWSIZE_X switches to the display size. Any
                        ' other width returns the window to the default size.
                        If Me.Width = DEFWINDOWSIZE_X Then
                            Me.Width = DISPLAYWINDOWSIZE_X
                            Me.Height = DISPLAYWINDOWSIZE_Y
                        Else
                            Me.Width = DEFWINDOWSIZE_X
                            Me.Height = DEFWINDOWSIZE_Y
                        End If
                    Case "STSP"
                        ' When a type 2 timer is in the TMOUT state, the button is clicked twice.
                        ' The first click deals with the timed-out state, and the second click
                        ' below is the ordinary start/stop toggle.
                        If _Timer.TimerTypeId = 2 Then
                            If _Status.RunningStatus = CStatus.StatusValue.TMOUT Then
                                btnStartStop.PerformClick()
                            End If
                        End If
                        btnStartStop.PerformClick()
                    Case "FRVC"
                        ' Turns voice commands off in the timer object, the checkbox and the
                        ' database before SetVoiceCommand runs, so that call sees the new setting.
                        _Timer.IsVoiceCommand = False
                        cbxVoiceCom.Checked = False
                        _dbm.UpdateTimerConfig(_Timer)
                        SetVoiceCommand()
                    Case "REGKEY"
                        ' Builds a new C_Config from the database and copies its RegKey into the
                        ' license object.
                        _Config = New C_Config(_dbm)
                        _License.RegKey = _Config.RegKey
                    Case "RST"
                        btnReset.PerformClick()
                End Select

            Case &H112 'WM_SYSCOMMAND
                'MenuCommandパラメータのフィルタ処理
                '下位4ﾋﾟｯﾄは無視する
                Dim wParam As Integer = (m.WParam.ToInt32() And &HFFF0)

                Select Case wParam
                    ' This branch is empty, so a maximize request never reaches the base procedure
                    ' and the window is not maximized.
                    Case &HF030 'SC_MAXIMIZE
                    Case Else
                        MyBase.WndProc(m)
                End Select

            Case &H84 'WM_NCHITTEST
                Call MyBase.WndProc(m)
                ' Changing HTCLIENT (1) to HTCAPTION (2) makes Windows treat a press on the client
                ' area like a press on the title bar, so the window can be dragged from anywhere.
                If m.Result.ToInt32() = 1 Then _
                    m.Result = New IntPtr(2)

            Case Else
                Call MyBase.WndProc(m)
        End Select

        With m
            ' &H218 is WM_POWERBROADCAST. This check runs after the Select for every message,
            ' whichever branch handled it. wParam 0 (a suspend query) leads to no action.
            If .Msg = &H218 And .WParam.ToInt32 = 0 Then
                '休止メッセージ
            End If
            ' wParam &H12 is the automatic-resume notice, which is recorded in _IsResume.
            If .Msg = &H218 And .WParam.ToInt32 = &H12 Then
                '通常メッセージ
                _IsResume = True
            End If
        End With

    End Sub

#End Region

End Class

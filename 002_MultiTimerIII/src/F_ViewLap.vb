' Declares the Windows Forms designer portion of the F_ViewLap form: a constructor that builds its
' controls, a Dispose override that releases the designer's component container, the control
' fields, and private state fields. The class is Partial, so these members merge with any other
' Partial F_ViewLap declarations into one form class. The SQLite and Charting imports let that
' class refer to those namespaces' types without qualifying them.
Imports System.ComponentModel
Imports System.Data.SQLite
Imports System.Windows.Forms.DataVisualization.Charting


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class F_ViewLap
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent must run before anything else touches the control fields, because until
    ''' it assigns them each Friend WithEvents field is Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes the base form's Dispose run even if disposing the component container
        ' throws, so the form's own handle and child controls are still released.
        Try
            ' The container is disposed only on the explicit-dispose path and only if it was
            ' created, so a finalizer call or a form without container-held components skips it.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls, and assigning a new control to any
    ''' of these fields moves its handlers to the new instance.
    ''' </summary>
    Friend WithEvents Label22 As Label
    Friend WithEvents Label23 As Label
    Friend WithEvents Label24 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents nudSec As NumericUpDown
    Friend WithEvents nudMin As NumericUpDown
    Friend WithEvents nudHour As NumericUpDown
    Friend WithEvents nudMsec As NumericUpDown
    Friend WithEvents Label16 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents lblGrpID As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents btnNewGroup As Button
    Friend WithEvents btnInsert As Button
    Friend WithEvents Label26 As Label
    Friend WithEvents Label27 As Label
    Friend WithEvents Label28 As Label
    Friend WithEvents btnDeleteGrp As Button
    Friend WithEvents rdoComData As RadioButton
    Friend WithEvents rdoThisTimer As RadioButton
    Friend WithEvents cbxInComAvg As CheckBox
    Friend WithEvents cbxIsComTotalLap As CheckBox
    Friend WithEvents cbxIsComOut As CheckBox
    Friend WithEvents Label13 As Label
    Friend WithEvents txtGrpTitle As TextBox
    Friend WithEvents cbxPLAvgVisible As CheckBox
    Friend WithEvents cbxPLSumVisible As CheckBox
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Panel4 As Panel
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Panel6 As Panel
    Friend WithEvents Panel7 As Panel
    Friend WithEvents Label5 As Label
    Friend WithEvents cmbGraph As ComboBox
    Friend WithEvents cbxOtherTimer As CheckBox
    Friend WithEvents cbxOtherTimerTotal As CheckBox
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents rdoAutoUpdate As RadioButton
    Friend WithEvents rdoUserUpdate As RadioButton
    ''' <summary>
    ''' A Windows Forms timer raises Tick on the UI thread, so its handlers can update the controls
    ''' directly without Invoke.
    ''' </summary>
    Friend WithEvents tmrAutoUpdateInterval As System.Windows.Forms.Timer
    Friend WithEvents Label6 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents pbxL_MarkGrph As PictureBox
    Friend WithEvents pbxL_MarkAllGrph As PictureBox
    Friend WithEvents pbxL_MarkCSVIn As PictureBox
    Friend WithEvents pbxL_MarkCVSOut As PictureBox
    Friend WithEvents pnlLisenceGrphItem As Panel
    Friend WithEvents pnlLisenceAllGrphItem As Panel
    Friend WithEvents rdoCom As RadioButton
    Friend WithEvents lblLapNo As Label
    Friend WithEvents Label29 As Label
    Friend WithEvents Label30 As Label
    Friend WithEvents pnlTimeStamp As Panel
    Friend WithEvents cbxAutoStamp As CheckBox
    Friend WithEvents Label31 As Label
    Friend WithEvents btnDeleteLap As Button
    Friend WithEvents Label32 As Label
    Friend WithEvents cmbGraphUnit As ComboBox

    ''' <summary>
    ''' Starting window size in pixels, 787 wide by 558 high.
    ''' </summary>
    Private Const _DefwsizeX As Integer = 787   '初期ウィンドウwidth
    Private Const _DefwsizeY As Integer = 558   '初期ウィンドウheight

    Private pTcd As TcDbClass
    Private pTimer As C_Timer
    Private pIsShown As Boolean

    Private _config As C_Config
    Private _License As C_License

    Private _GraphList As List(Of CChartPattern)    'グラフのリスト
    Private _dbmc As C_DBManChart
    Private _dbm As C_DBMan
    Private _ChartP As C_ChartSeries

    Private yfmt As System.Windows.Forms.DataVisualization.Charting.Axis
End Class

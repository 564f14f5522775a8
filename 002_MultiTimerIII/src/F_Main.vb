' Declares the main form's fields: helper objects such as C_DBMan, C_Config, C_Voice and
' C_VoiceRec, Boolean flags and counters, public delegate fields and events, and the WithEvents
' controls placed on the form.
Imports MultiTimerIII_Public
Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class F_Main
    Inherits System.Windows.Forms.Form

    Private _dbm As C_DBMan

    Private _LisenceObj As LisenceObject

    ''' <summary>
    ''' Point is a structure, so this holds (0,0) until first assigned rather than Nothing.
    ''' </summary>
    Private _mousePoint As Point

    Private _IsSystemKill As Boolean 'システム終了フラグ

    Private _IsResume As Boolean '復旧ルーチン実行中フラグ

    Private _config As C_Config '環境設定インスタンス

    Private _StyleCollection As C_GridStyleCollection

    Private _ScrollOldValue As Integer

    Private _ChekCount As Integer

    Private _pauseAudit As Boolean

    ''' <summary>
    ''' The list is Nothing until some code creates it.
    ''' </summary>
    Private _ThreadList As List(Of C_ProcMessage.ThreadListItem)

    Private _RestoreSelected As String

    Private _IsRestartVEForced As Boolean

    Private _Voice As C_Voice

    Private _VoiceRec As C_VoiceRec

    Private _ViewLapF As F_ViewLap

    Private _EAChangeVS As CEventArgs.VoiceStatusChangeEventArgs

    Private _IsForceClose As Boolean

    Private _ProcDispLocationMode As PDLM

    ''' <summary>
    ''' Each delegate field stays Nothing until other code assigns a callback, so invoking one
    ''' before that throws.
    ''' </summary>
    Public TimerTypeChangeCall As TimerTypeChangeDelegate

    Public VoiceStatusChangeCall As VoiceStatusChangeDelegate

    Public MakeUpTimerCall As MakeUpTimerDelegate

    ''' <summary>
    ''' RaiseEvent with no subscribed handlers does nothing.
    ''' </summary>
    Public Event ChangeVoiceStatus As ChangeVoiceStatusEventHandler

    Public Event MakeUpTimer As MakeUpTimerEventHandler

    Private _cutwidth As Integer

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses wire these controls' events, and reassigning a field moves
    ''' those handlers to the new control.
    ''' </summary>
    Friend WithEvents pbxDropCSV1 As PictureBox
    Friend WithEvents btnSelectFolderCSVOutput As Button
    Friend WithEvents btnTempCSVOut As Button
    Friend WithEvents GroupBox15 As GroupBox
    Friend WithEvents GroupBox14 As GroupBox
    Friend WithEvents txtTempCSVOutFolder As TextBox
    Friend WithEvents Label20 As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents btnHelp As Button
    Friend WithEvents btnReset As Button
    Friend WithEvents pnlMakeTimer As Panel
    Friend WithEvents txtEndDateTime As TextBox

End Class

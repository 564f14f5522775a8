' Shared definitions for the timer window and the rest of the program. The F_Main partial adds the
' stopwatch/countdown kind, a sound entry type and the delegate signatures that timer events use.
' MCommon holds fixed file paths, window sizes and offsets, a mutable color palette and small
' helpers. The helpers format TimeSpans for display, map Booleans to and from the "1"/"0" strings
' stored in the database, turn database nulls into defaults and paint a two-color progress fill.
' Every helper catches its own exceptions and returns a fixed fallback, so callers get a value
' rather than an exception.
Imports System.ComponentModel
Imports System.IO
#Disable Warning BC42358
Partial Public Class F_Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Timerの種類
    ''' </summary>
    Public Enum TimerType
        ''' <summary>
        ''' SW is 1, so CD becomes 2; no member has the value 0, so a field of this type that is
        ''' never assigned holds an undefined value.
        ''' </summary>
        SW = 1
        CD
    End Enum
    Public Delegate Sub TimerTypeChangeDelegate(tt As TimerType)

#Region "ボイス関連"
    ''' <summary>
    ''' Pairs a display name with a path; both properties stay Nothing until they are set.
    ''' </summary>
    Private Class ListSound
        Property name As String
        Property path As String

    End Class

#End Region

#Region "タイマ共通ロダウン"
    Public Delegate Sub RejumeEventHandler(sender As Object, e As EventArgs)

    Public Delegate Sub TimeOutEventHandler(sender As Object, e As EventArgs)

#Region "CountDown"
    ''' <summary>
    ''' The event argument types come from CEventArgs; the countdown has separate voice and audio
    ''' variants.
    ''' </summary>
    Public Delegate Sub IntervalCDVEventHandler(sender As Object, e As CEventArgs.IntervalCDVoiceEventArgs)
    Public Delegate Sub IntervalCDAEventHandler(sender As Object, e As CEventArgs.IntervalCDAudioEventArgs)

#End Region

#Region "StopWatch"
    Public Delegate Sub IntervalSWEventHandler(sender As Object, e As EventArgs)

    Public Delegate Sub IntervalSWVEventHandler(sender As Object, e As CEventArgs.IntervalSWVoiceEventArgs)
#End Region

#End Region

#Region "State"
    Public Delegate Sub MakeShortcutDelegate()
#End Region
End Class

Friend Module MCommon
    Public Const CONSTRING As String = "data source=Data\PmtIII_001.sl3;Password=YOUR_DB_PASSWORD;Page Size=4096"
    Public Const DEFVOICENAME As String = "Microsoft Haruka Desktop - Japanese"
    Public Const DIGITFONTPATH As String = "Images\LCD-U___.TTF"
    Public Const MTIII_PATH As String = "MT_III.exe"
    ''' <summary>
    ''' DEFLAPLOCATION_X and the CFG X offsets are 233, one less than this width of 234, and
    ''' DEFCFGLOCATION_Y equals DEFWINDOWSIZE_Y, 139.
    ''' </summary>
    Public Const DEFWINDOWSIZE_X As Integer = 234
    Public Const DEFWINDOWSIZE_Y As Integer = 139
    Public Const ExSMALLWINDOWSIZE_X As Integer = 185
    Public Const ExSMALLWINDOWSIZE_Y As Integer = 80
    Public Const ExLAPWINDOWSIZE_X As Integer = 417
    Public Const ExLAPWINDOWSIZE_Y As Integer = 139
    Public Const ExALMWINDOWSIZE_X As Integer = 234
    Public Const ExALMWINDOWSIZE_Y As Integer = 277
    Public Const DISPLAYWINDOWSIZE_X As Integer = 191
    Public Const DISPLAYWINDOWSIZE_Y As Integer = 88
    Public Const DEFLAPLOCATION_X As Integer = 233
    Public Const DEFLAPLOCATION_Y As Integer = 1
    Public Const DEFCFGLOCATION_X As Integer = 233
    Public Const DEFCFGLOCATION_Y As Integer = 139
    Public Const ExCFGLOCATION_X As Integer = 233
    Public Const ExCFGLOCATION_Y As Integer = 1
    Public Const ExCFGWINDOWSIZE_X As Integer = 417
    Public Const ExCFGWINDOWSIZE_Y As Integer = 139
    Public Const COMTIMERID As Integer = 9999
    ''' <summary>
    ''' 31536000 seconds is 365 × 24 × 3600, one 365-day year.
    ''' </summary>
    Public Const MAXINPUTTIMESEC As Decimal = 31536000D

    ''' <summary>
    ''' These are fields rather than constants because Color and Brush values cannot be Const, so
    ''' any code can reassign them for the whole program.
    ''' </summary>
    Public DEF_DIGITCOLOR As Color = Color.Orange
    Public DEF_HR_DIGITCOLOR As Color = Color.AliceBlue
    Public DEF_BGCOLOR As Color = Color.Gainsboro
    Public DEF_SHADOWBGCOLOR As Color = Color.DarkSlateGray
    Public HI_SHADOWBGCOLOR As Color = Color.LightSkyBlue

    Public VOICEREC_BGCOLOR As Color = Color.PaleGreen
    Public HIGHPRE_BGCOLOR As Color = Color.AliceBlue
    Public SW_BGCOLOR As Color = Color.DarkSlateGray
    Public CD_BGCOLOR As Color = Color.MidnightBlue
    Public PAUSE_BGCOLOR As Color = Color.Ivory
    Public TMOUT_BGCOLOR As Color = Color.Crimson
    Public CD_PRGBGBRSHCOLER As Brush = Brushes.MidnightBlue
    Public TMOUT_PRGBRSHCOLOR As Brush = Brushes.Crimson

    Public LICENSED_COLOR As Color = Color.LightSkyBlue
    Public NOLICENSE_COLOR As Color = Color.Pink

    ''' <summary>
    ''' Holds nine entries, so valid indexes run from 0 to 8.
    ''' </summary>
    Public GCOLOR() As Color = {Color.Blue, Color.Red, Color.Green, Color.MidnightBlue, Color.Violet, Color.SeaGreen, Color.MediumSlateBlue, Color.Crimson, Color.LimeGreen}

    ''' <summary>
    ''' TimeSpanを所定の形式の時間文字列に変換する
    ''' </summary>
    ''' <param name="ts"></param>
    ''' <returns></returns>
    Public Function TimeSpan2StringHMS(ts As TimeSpan) As String
        Try
            ' The custom format writes days with at least two digits. For example, 1 day 2 h 3 min
            ' 4 s gives "01.02:03:04", and 123 days prints all three digits. No sign is written.
            Return ts.ToString("dd\.hh\:mm\:ss")
        Catch ex As Exception
            Return "00.00:00:00"
        End Try
    End Function
    ''' <summary>
    ''' ミリ秒を取得する
    ''' </summary>
    ''' <param name="ts"></param>
    ''' <returns></returns>
    Public Function TimeSpan2StringF(ts As TimeSpan) As String
        Try
            ' "fff" keeps three fractional digits without rounding, so 1.2345 s gives ". 234",
            ' with a space after the dot.
            Return ". " & ts.ToString("fff")
        Catch ex As Exception
            Return ". 000"
        End Try
    End Function
    ''' <summary>
    ''' TimeSpanを所定の形式の時間文字列に変換する
    ''' </summary>
    ''' <param name="ts"></param>
    ''' <returns></returns>
    Public Function TimeSpan2StringAll(ts As TimeSpan) As String
        Try
            Return ts.ToString("dd\.hh\:mm\:ss\.fff")
        Catch ex As Exception
            Return "00.00:00:00.000"
        End Try
    End Function

    ''' <summary>
    ''' ぶーるぶるの１
    ''' </summary>
    ''' <returns></returns>
    Public Function TrueValueString() As String
        Try
            ' Used together with FalseValueString, this is the stored form that String2Bool reads
            ' back as True.
            Return "1"
        Catch ex As Exception
            Return "1"
        End Try
    End Function
    ''' <summary>
    ''' ぶーるぶるの０
    ''' </summary>
    ''' <returns></returns>
    Public Function FalseValueString() As String
        Try
            Return "0"
        Catch ex As Exception
            Return "0"
        End Try
    End Function
    ''' <summary>
    ''' Stringの０or他をBooleanに変換する
    ''' </summary>
    ''' <param name="str"></param>
    ''' <returns></returns>
    Public Function String2Bool(str) As Boolean
        Try
            If str Is Nothing Then Return False
            If DBNull.Value.Equals(str) Then
                Return False
            Else
                If CType(str, String) <> "0" Then
                    Return True
                Else
                    Return False
                End If
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' BoolをStringの０or１に変換する
    ''' </summary>
    ''' <param name="tf"></param>
    ''' <returns></returns>
    Public Function Bool2String(tf As Boolean) As String
        Try
            If tf Then
                Return "1"
            Else
                Return "0"
            End If
        Catch ex As Exception
            Return "0"
        End Try

    End Function
    ''' <summary>
    ''' DB側のNullをString型の””にする
    ''' </summary>
    ''' <param name="obj"></param>
    ''' <returns></returns>
    Public Function Null2String(obj) As String
        Try
            ' Both Nothing and DBNull map to "". A value that cannot be converted to String also
            ' returns "" through the Catch.
            If obj Is Nothing Then Return ""
            If DBNull.Value.Equals(obj) Then
                Return ""
            Else
                Return CType(obj, String)
            End If
        Catch ex As Exception
            Return ""
        End Try
    End Function

    '２色をドーンとベタ塗り。
    Public Sub ProgressColor2(cv As Image, g As Graphics, v As Single)
        Try
            g.FillRectangle(CD_PRGBGBRSHCOLER, 0, 0, cv.Width, cv.Height)
            g.FillRectangle(TMOUT_PRGBRSHCOLOR, 0, 0, cv.Width, cv.Height * v)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Uses the incoming bitmap only for its size. It draws on a new bitmap through its own
    ''' Graphics, ignores the g passed in and returns the new bitmap for the caller to own. It
    ''' returns Nothing if anything throws, for example when cv is Nothing.
    ''' </summary>
    Public Function ProgressColor(cv As Bitmap, g As Graphics, v As Single) As Bitmap
        Try
            cv = New Bitmap(cv.Width, cv.Height)
            g = Graphics.FromImage(cv)
            g.FillRectangle(CD_PRGBGBRSHCOLER, 0, 0, cv.Width, cv.Height)
            g.FillRectangle(TMOUT_PRGBRSHCOLOR, 0, 0, cv.Width, cv.Height * v)
            g.Dispose()
            Return cv
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

End Module

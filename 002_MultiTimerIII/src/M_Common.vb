''' <summary>
''' Holds application-wide constants, default colors and small helpers used across the timer forms.
''' The helpers convert between TimeSpan, database values and text. They map booleans to the strings
''' "1" and "0" and read Nothing or DBNull as false or empty, so text written by Bool2String
''' round-trips through String2Bool. Drawing helpers paint a countdown progress bar and a round
''' gradient canvas from the shared colors. Each helper catches its own exceptions and returns a
''' fixed fallback. A second module supplies SQL fragments for lap-history chart queries.
''' </summary>
Module MCommon
    Public Const DBFILENAME As String = "PmtIII_001.sl3"
    Public Const CONSTRING As String = "data source=Data\PmtIII_001.sl3;Password=YOUR_DB_PASSWORD;Page Size=4096"
    Public Const CONSTRING_INPORT001 As String = "data source=DBFILENAME;Password=YOUR_DB_PASSWORD;Page Size=4096"
    Public Const CONSTRING_BASE As String = "data source=DBFILENAME;Password=YOUR_DB_PASSWORD;Page Size=4096"

    Public Const TMIII_PATH As String = "MT_III.exe"
    Public Const DEFVOICENAME As String = "Microsoft Haruka Desktop - Japanese"
    Public Const LISENCEKEY As String = "YOUR_LICENSE_KEY"

    Public Const DEFWINDOWSIZE_X As Integer = 234
    Public Const DEFWINDOWSIZE_Y As Integer = 139
    Public Const ExSMALLWINDOWSIZE_X As Integer = 185
    Public Const ExSMALLWINDOWSIZE_Y As Integer = 80
    Public Const ExLAPWINDOWSIZE_X As Integer = 418
    Public Const ExLAPWINDOWSIZE_Y As Integer = 139
    Public Const ExALMWINDOWSIZE_X As Integer = 234
    Public Const ExALMWINDOWSIZE_Y As Integer = 278

    Public Const DISPLAYWINDOWSIZE_X As Integer = 191
    Public Const DISPLAYWINDOWSIZE_Y As Integer = 88

    Public Const DEFCFGLOCATION_X As Integer = 233
    Public Const DEFCFGLOCATION_Y As Integer = 139
    Public Const ExCFGLOCATION_X As Integer = 233
    Public Const ExCFGLOCATION_Y As Integer = 1
    Public Const ExCFGWINDOWSIZE_X As Integer = 418
    Public Const ExCFGWINDOWSIZE_Y As Integer = 139

    Public Const COMTIMERID As Integer = 9999 ' any

    ''' <summary>
    ''' Equals 365 days expressed in seconds (365 × 24 × 3600).
    ''' </summary>
    Public Const MAXINPUTTIMESEC As Decimal = 31536000D

    Public DEF_DIGITCOLOR As Color = Color.Orange
    Public DEF_HR_DIGITCOLOR As Color = Color.AliceBlue

    Public DEF_BGCOLOR As Color = Color.Gainsboro
    Public DEF_MAINBGCOLOR As Color = Color.FromArgb(0, 0, 64)
    Public VOICEREC_BGCOLOR As Color = Color.PaleGreen
    Public HIGHPRE_BGCOLOR As Color = Color.AliceBlue

    Public SW_BGCOLOR As Color = Color.DarkSlateGray
    Public CD_BGCOLOR As Color = Color.MidnightBlue
    Public IDLE_BGCOLOR As Color = Color.LightPink
    Public RUN_BGCOLOR As Color = Color.LightGreen
    Public LAP_BGCOLOR As Color = Color.LightYellow
    Public PAUSE_BGCOLOR As Color = Color.Yellow
    Public TMOUT_BGCOLOR As Color = Color.Red

    Public CD_PRGBGBRSHCOLOR As Brush = Brushes.MidnightBlue
    Public TMOUT_PRGBRSHCOLOR As Brush = Brushes.Red

    Public LICENSED_COLOR As Color = Color.LightSkyBlue
    Public NOLICENSE_COLOR As Color = Color.Pink

    Public VCSTATUS_ON As Bitmap = My.Resources._04
    Public VCSTATUS_OFF As Bitmap = My.Resources._12

    ''' <summary>
    ''' Nine colors, indexed 0 to 8.
    ''' </summary>
    Public GCOLOR() As Color = {Color.Blue, Color.Red, Color.Green, Color.MidnightBlue, Color.Violet, Color.SeaGreen, Color.MediumSlateBlue, Color.Crimson, Color.LimeGreen}

    ''' <summary>
    ''' Despite the name, the output starts with the day count: 1 day 2 h 3 min 4 s gives
    ''' "01.02:03:04", while the fallback has no day part.
    ''' </summary>
    Public Function TimeSpan2StringHMS(ts As TimeSpan) As String
        Try
            Return ts.ToString("dd\.hh\:mm\:ss")
        Catch ex As Exception
            Return "00:00:00"
        End Try
    End Function
    ''' <summary>
    ''' Returns only the milliseconds with a leading ". ", so 1.5 s gives ". 500"; it is meant to
    ''' follow the HMS text.
    ''' </summary>
    Public Function TimeSpan2StringF(ts As TimeSpan) As String
        Try
            Return ". " + ts.ToString("fff")
        Catch ex As Exception
            Return ". 000"
        End Try
    End Function
    Public Function TimeSpan2StringAll(ts As TimeSpan) As String
        Try
            Return ts.ToString("dd\.hh\:mm\:ss\.fff")
        Catch ex As Exception
            Return "00:00:00.000"
        End Try
    End Function

    Public Function TrueValueString() As String
        Try
            Return "1"
        Catch ex As Exception
            Return "1"
        End Try
    End Function

    Public Function FalseValueString() As String
        Try
            Return "0"
        Catch ex As Exception
            Return "0"
        End Try
    End Function

    ''' <summary>
    ''' Only the text "0" is false, and Nothing and DBNull are also false. Any other convertible
    ''' value, including an empty string or "1", is true. A value CStr cannot convert throws inside
    ''' the Try and yields false.
    ''' </summary>
    Public Function String2Bool(str As Object) As Boolean
        Try
            If str Is Nothing Then
                Return False
            End If
            If DBNull.Value.Equals(str) Then
                Return False
            End If
            If CStr(str) <> "0" Then
                Return True
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function Bool2String(tf As Boolean) As String
        Try
            If tf Then
                Return "1"
            End If
            Return "0"
        Catch ex As Exception
            Return "0"
        End Try
    End Function

    ''' <summary>
    ''' Nothing and DBNull become an empty string, so callers can read nullable columns without
    ''' their own checks.
    ''' </summary>
    Public Function Null2String(obj As Object) As String
        Try
            If obj Is Nothing Then
                Return ""
            End If
            If DBNull.Value.Equals(obj) Then
                Return ""
            End If
            Return CStr(obj)
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Paints onto the caller's Graphics in place, first the whole area in the countdown
    ''' background, then the top v fraction in the timeout color. With a 100-pixel-high image and v
    ''' = 0.25, the top 25 pixels turn red; v at or above 1 covers the whole image.
    ''' </summary>
    Public Sub ProgressColor2(cv As Image, g As Graphics, v As Single)
        Try
            g.FillRectangle(CD_PRGBGBRSHCOLOR, 0, 0, cv.Width, cv.Height)
            g.FillRectangle(TMOUT_PRGBRSHCOLOR, 0, 0, cv.Width, cv.Height * v)
        Catch ex As Exception
            'プログレス色変更中exception
        End Try
    End Sub

    ''' <summary>
    ''' Uses cv only for its size and draws into a new bitmap of that size with its own Graphics.
    ''' The passed Graphics is therefore not drawn on, and the caller must use the returned bitmap;
    ''' Nothing is returned if creation fails.
    ''' </summary>
    Public Function ProgressColor(cv As Bitmap, g As Graphics, v As Single) As Bitmap
        Try
            cv = New Bitmap(cv.Width, cv.Height)
            g = Graphics.FromImage(cv)
            g.FillRectangle(CD_PRGBGBRSHCOLOR, 0, 0, cv.Width, cv.Height)
            g.FillRectangle(TMOUT_PRGBRSHCOLOR, 0, 0, cv.Width, cv.Height * v)
            g.Dispose()
            Return cv
        Catch ex As Exception
            Return Nothing '作成できず
        End Try

    End Function

    ''' <summary>
    ''' Draws a gradient with a white center that fades to the voice-recognition color. When ow is 0
    ''' the gradient path is the full-canvas ellipse and oh is ignored. Otherwise the path is an ow
    ''' by oh ellipse anchored at the top-left, while the fill still spans the whole canvas.
    ''' </summary>
    Public Function GetVoiceColorCanvas(w As Integer, h As Integer, Optional ow As Integer = 0, Optional oh As Integer = 0) As Bitmap
        Try
            Dim canvas As Bitmap = New Bitmap(w, h)
            Dim gp As Graphics = Graphics.FromImage(canvas)

            ' 2. 円を描くGraphicsPathオブジェクトを作る
            Dim path As New System.Drawing.Drawing2D.GraphicsPath()
            If ow = 0 Then

                '2.1. GraphicsPathに(塗りつぶす)円を加える
                path.AddEllipse(gp.VisibleClipBounds)
            Else
                path.AddEllipse(gp.VisibleClipBounds.X, gp.VisibleClipBounds.Y, ow, oh)
            End If

            ' 3. グラデーションで塗るPathGradientBrushオブジェクトを作る
            Dim pgb As New System.Drawing.Drawing2D.PathGradientBrush(path)
            ' 3.1. 円の中心の色を指定
            pgb.CenterColor = Color.White
            ' 3.2. 円の周辺部の色を指定
            Dim colors As Color() = New Color() {
                VOICEREC_BGCOLOR, VOICEREC_BGCOLOR, VOICEREC_BGCOLOR, VOICEREC_BGCOLOR}
            pgb.SurroundColors = colors
            ' 4. FillEllipseメソッドでBrushを使って円を描く
            gp.FillEllipse(pgb, gp.VisibleClipBounds)
            ' (Brushは、Dispose()すること)
            pgb.Dispose()
            path.Dispose()

            gp.Dispose()
            Return canvas

        Catch ex As Exception
            Return Nothing
        End Try
    End Function

End Module

Module M_ChartQry
    Public Const CLM_BASE As String = "base.LapNo, base.Time"
    Public Const CLM_ADD As String = "addt"
    Public Const CLM_AVG As String = "avgt"
    ''' <summary>
    ''' Joins the same table a second time under its own alias, matching CLM_ADD and CLM_AVG, so two
    ''' series can be selected against the base lap numbers.
    ''' </summary>
    Public Const JOIN_ADD As String = "LEFT OUTER JOIN T_LapHistory AS addt ON base.LapNo= addt.LapNo"
    Public Const JOIN_AVG As String = "LEFT OUTER JOIN T_LapHistory AS avgt ON base.LapNo= avgt.LapNo"
    ''' <summary>
    ''' Conditional aggregate that puts one lap's time into its own column; other rows contribute 0,
    ''' and MAX keeps the largest value.
    ''' </summary>
    Public Const PVOT As String = "MAX(CASE WHEN LapNo=LAPNO THEN Time ELSE 0 END) AS LVLAPNO"
End Module

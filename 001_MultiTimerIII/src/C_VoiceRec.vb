Imports System.Speech.Recognition
''' <summary>
''' The timer window's voice commands. The words are those the window's tooltips list.
''' </summary>
Public Class C_VoiceRec
    ''' <summary>
    ''' Created in Open and released in Dispose. It stays Nothing until Open runs, so calling
    ''' Dispose first does nothing.
    ''' </summary>
    Dim _Engine As SpeechRecognitionEngine = Nothing
    ''' <summary>
    ''' Set by the word 入力 and cleared by 以上. While it is set, the command words below are ignored.
    ''' </summary>
    Private _IsInput As Boolean
    Public Property TimerInfo As C_Timer
    Public Property Owner As F_Main
    Public Property ResetButton As Button
    Public Property StartStopButton As Button
    Public Property CloseButton As Button
    Public Property LapButton As Button
    Public Property TimerTypeButton As Button
    Public Property MakeShortcutButton As Button
    Public Property TimeLabel As Label
    Public Property TimeMsecLabel As Label
    Public Property HighPreCheckBox As CheckBox
    ''' <summary>
    ''' Receives the spoken digits. NumericUpDown throws when a value falls outside its Minimum and
    ''' Maximum. The Catch below swallows that, so such a digit is dropped and the value stays as it
    ''' was.
    ''' </summary>
    Public Property InputVal As NumericUpDown

    ''' <summary>
    ''' The grammar allows only the fixed phrases and the digits 0 to 9, so no other speech is
    ''' recognized. Any failure, such as having no default audio device, is swallowed silently.
    ''' </summary>
    Public Sub Open()
        Try
            Dim choice As New Choices
            choice.Add("go", "stop", "done", "lap", "pause", "reset", "clear", "close", "highpre mode", "normal mode",
                       "Change Countdown", "Change Stopwatch", "shortcut", "on your marks", "set", "入力", "No", "違う", "クリア", "以上")
            For i As Integer = 0 To 9
                ' The digits are added as the strings "0" to "9", which is what IsNumeric accepts
                ' in input mode.
                choice.Add(i.ToString)
            Next
            _Engine = New SpeechRecognitionEngine()
            AddHandler _Engine.SpeechRecognized, AddressOf recogEngine_SpeechRecognized
            _Engine.LoadGrammar(New Grammar(New GrammarBuilder(choice)))
            _Engine.SetInputToDefaultAudioDevice()
            ' Multiple keeps recognizing after each result until the engine is disposed.
            _Engine.RecognizeAsync(RecognizeMode.Multiple)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The handler is detached before the engine is disposed. Resetting to Nothing makes a second
    ''' call do nothing.
    ''' </summary>
    Public Sub Dispose()
        Try
            If _Engine IsNot Nothing Then
                RemoveHandler _Engine.SpeechRecognized, AddressOf recogEngine_SpeechRecognized
                _Engine.Dispose()
                _Engine = Nothing
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub recogEngine_SpeechRecognized(sender As Object, e As SpeechRecognizedEventArgs)
        Try
            ' After 入力 only the input words are taken, one digit at a time, until 以上.
            If _IsInput Then
                Select Case e.Result.Text
                    Case "No", "違う"
                        ' Drops the last digit. For example, 123 / 10 = 12.3, which truncates to
                        ' 12.
                        InputVal.Value = Decimal.Truncate(InputVal.Value / 10)
                    Case "クリア"
                        InputVal.Value = 0
                    Case "以上"
                        _IsInput = False
                    Case Else
                        ' Appends a digit. For example, 12 followed by "5" gives 125. Non-digit
                        ' words such as "go" are ignored here.
                        If IsNumeric(e.Result.Text) Then InputVal.Value = InputVal.Value * 10 + CDec(e.Result.Text)
                End Select
                Exit Sub
            End If
            Select Case e.Result.Text
                Case "go", "stop", "done"
                    StartStopButton.PerformClick()
                Case "lap", "pause"
                    LapButton.PerformClick()
                Case "reset", "clear"
                    ResetButton.PerformClick()
                Case "close"
                    CloseButton.PerformClick()
                Case "highpre mode"
                    HighPreCheckBox.Checked = True
                Case "normal mode"
                    HighPreCheckBox.Checked = False
                Case "Change Countdown"
                    ' A type change goes through the owner's delegate rather than a button click.
                    Owner.TimerTypeChangeCall.Invoke(F_Main.TimerType.CD)
                Case "Change Stopwatch"
                    Owner.TimerTypeChangeCall.Invoke(F_Main.TimerType.SW)
                Case "shortcut"
                    Owner.MakeShortcutCall.Invoke()
                Case "on your marks"
                    TimeLabel.Text = "command OK"
                Case "set"
                    TimeLabel.Text = TimeSpan2StringHMS(TimeSpan.Zero)
                    TimeMsecLabel.Text = TimeSpan2StringF(TimeSpan.Zero)
                ' InputVal is not cleared here, so new digits are appended to its current value.
                Case "入力"
                    _IsInput = True
            End Select
        Catch ex As Exception

        End Try
    End Sub
End Class

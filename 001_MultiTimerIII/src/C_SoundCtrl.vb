''' <summary>
''' Combines an audio-file player (C_AudioTool) and a speech voice (C_Voice) behind one object, and
''' the constructor creates both. Setting AudioPath loads or releases audio right away. PlayStyle is
''' only stored and is copied to the player on each PlayAudio call. Speech calls are passed to the
''' voice, and PlayVoice changes the rate for one call only. Most methods catch exceptions and
''' report the outcome as a Boolean or ignore it.
''' </summary>
Public Class C_SoundCtrl
    Private _AudioPath As String
    Private _PlayStyle As C_AudioTool.PLAY_STYLE
    Private pIsStopVoice As Boolean
    Private _AudioUtil As C_AudioTool
    Private _Voice As C_Voice

    Public Property AudioPath As String
        Get
            Return _AudioPath
        End Get
        Set(value As String)
            _AudioPath = value
            ' An empty path releases the loaded audio. This setter has no Try, so load or release
            ' errors reach the caller, while LoadAudio() and ReleaseAudio() below ignore them.
            If _AudioPath = "" Then
                _AudioUtil.ReleaseAudio()
            Else
                _AudioUtil.LoadAudio(_AudioPath)
            End If
        End Set
    End Property

    Public Property PlayStyle As C_AudioTool.PLAY_STYLE
        Get
            Return _PlayStyle
        End Get
        Set(style As C_AudioTool.PLAY_STYLE)
            _PlayStyle = style
        End Set
    End Property

    Public Property IsStopVoice As Boolean
        Get
            ' The value is read from and written to the voice object itself, not kept in this
            ' class.
            Return _Voice.IsStopVoice
        End Get
        Set(value As Boolean)
            _Voice.IsStopVoice = value
        End Set
    End Property

    Public WriteOnly Property VoiceName As String
        Set(value As String)
            ' A voice that is not installed leaves the synthesizer's default voice.
            Try
                _Voice.VoiceName = value
            Catch ex As Exception
            End Try
        End Set
    End Property

    Public Sub New()
        _AudioUtil = New C_AudioTool()
        _Voice = New C_Voice()
    End Sub

    Public Function PlayAudio(Optional dmsg As String = "") As Boolean
        Try
            ' Copying the style on every play means a change to PlayStyle takes effect on the next
            ' play.
            _AudioUtil.PlayStyle = _PlayStyle
            _AudioUtil.PlayAutoModuleSelect(_AudioPath)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <param name="rate">音声のレート ０（デフォルト）が標準 -10から10の値をとる</param>
    Public Function PlayVoice(word As String, Optional isar As Boolean = False, Optional rate As Integer = 0) As Boolean
        Try
            ' The previous rate is restored in Finally, even if Say throws. A call with rate 5
            ' while the voice is at 0 speaks at 5 and then leaves it at 0.
            Dim orgrate As Integer = _Voice.Rate
            _Voice.Rate = rate
            Try
                _Voice.Say(word, isar)
            Finally
                _Voice.Rate = orgrate
            End Try

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    Public Sub CancelAllVoice()
        Try
            _Voice.SayCancelAll()
        Catch ex As Exception
        End Try
    End Sub

    Public Function StopAudio() As Boolean
        Try
            _AudioUtil.StopAutoModuleSelect()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function IsPlaying() As Boolean
        ' This call is not wrapped in Try, so errors from the player reach the caller.
        Return _AudioUtil.IsPlaying()
    End Function

    Public Function GetVoiceNameComboBox() As ComboBox
        Return _Voice.VoiceNameComboBox
    End Function

    ''' <summary>
    ''' Reloads the current AudioPath, for example after ReleaseAudio, and ignores any error.
    ''' </summary>
    Public Sub LoadAudio()
        Try
            _AudioUtil.LoadAudio(_AudioPath)
        Catch
        End Try
    End Sub

    Public Sub ReleaseAudio()
        Try
            _AudioUtil.ReleaseAudio()
        Catch ex As Exception
        End Try
    End Sub
End Class

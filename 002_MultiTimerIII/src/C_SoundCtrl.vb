' Fronts two players for the caller: C_AudioTool for an audio file and C_Voice for spoken words.
' It passes settings through to them and turns exceptions into Boolean results.
Imports System

Public Class C_SoundCtrl
    Private _AudioPath As String
    Public Property AudioPath() As String
        Get
            Return _AudioPath
        End Get
        Set(ByVal value As String)
            _AudioPath = value

            ' An empty path, or Nothing (which VB compares equal to ""), drops the loaded bytes.
            ' Later plays then skip the in-memory buffer and go through the audio tool's exception
            ' fallback.
            If _AudioPath = "" Then
                _AudioUtil.ReleaseAudio()
            Else
                _AudioUtil.LoadAudio(_AudioPath)
            End If
        End Set
    End Property

    Private _PlayStyle As C_AudioTool.PLAY_STYLE
    Public Property PlayStyle() As C_AudioTool.PLAY_STYLE
        Get
            Return _PlayStyle
        End Get
        Set(ByVal value As C_AudioTool.PLAY_STYLE)
            _PlayStyle = value
        End Set
    End Property


    Private pIsStopVoice As Boolean
    Public Property IsStopVoice() As Boolean
        Get
            ' Reads and writes go straight to the C_Voice object.
            Return _Voice.IsStopVoice
        End Get
        Set(ByVal value As Boolean)
            _Voice.IsStopVoice = value
        End Set
    End Property

    Private _AudioUtil As C_AudioTool
    Private _Voice As C_Voice


    Public Sub New()
        _AudioUtil = New C_AudioTool()
        _Voice = New C_Voice()
    End Sub

    Public Function PlayAudio(Optional ByVal dmsg As String = "") As Boolean
        Try
            ' The style is copied on every play, so a PlayStyle change takes effect at the next
            ' PlayAudio call.
            _AudioUtil.PlayStyle = _PlayStyle
            ' The tool's own Boolean result is not passed on. True here means only that no
            ' exception escaped.
            _AudioUtil.PlayAutoModuleSelect(_AudioPath)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function PlayVoice(ByVal word As String, ByVal isar As Boolean) As Boolean
        Try
            _Voice.Say(word, isar)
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
        Return _AudioUtil.IsPlaying()
    End Function

    Public Function GetVoiceNameComboBox() As ComboBox
        Return _Voice.VoiceNameComboBox
    End Function
End Class

' Plays one audio file in one of three styles: once in the background, looped, or blocking until
' done. It first tries My.Computer.Audio, using the bytes loaded by LoadAudio or else the file
' path. If that raises, it falls back to a background thread that drives a Windows Media Player
' object and polls its state once a second. The shared fields _File, _IsPlayStop and _MediaPlayer
' link the caller's thread to that worker: the caller sets the file and the stop flag, and the
' worker reads them and publishes the player so IsPlaying can query it.
Imports System.Threading

Public Class C_AudioTool
    Public Enum PLAY_STYLE
        BGMatONCE = 0
        BGMLOOP = 1
        WAITING = 2
    End Enum

    Private _pPlayStyle As PLAY_STYLE
    Public Property PlayStyle As PLAY_STYLE
        Get
            Return _pPlayStyle
        End Get
        Set(ByVal value As PLAY_STYLE)
            _pPlayStyle = value
        End Set
    End Property

    Private _MediaPlayer As WMPLib.WindowsMediaPlayer
    Private _bgThread As Thread
    Private _File As String
    ''' <summary>
    ''' Set by StopAutoModuleSelect and cleared before each fallback start. bgPlay checks it on
    ''' every poll and stops the player when it is True.
    ''' </summary>
    Private _IsPlayStop As Boolean
    Private _soundBytes() As Byte


    Public Sub New()
        _bgThread = Nothing
        _MediaPlayer = Nothing
        _IsPlayStop = False
    End Sub


    Public Function LoadAudio(ByVal file As String) As Boolean
        Try
            Using filest As New System.IO.FileStream(file, IO.FileMode.Open, IO.FileAccess.Read)
                Dim nFileLen As Integer = CInt(filest.Length)
                ' A zero-length file gives an empty array (0 To -1), so Read returns 0 and the
                ' function reports False.
                ReDim Me._soundBytes(0 To nFileLen - 1)
                If filest.Read(_soundBytes, 0, CInt(filest.Length)) > 0 Then
                    Return True
                End If
                Return False
            End Using
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Sub ReleaseAudio()
        Try
            _soundBytes = Nothing
        Catch ex As Exception
        End Try
    End Sub

    Public Function PlayAutoModuleSelect(ByVal file As String) As Boolean
        Try
            Try
                ' If LoadAudio never ran or ReleaseAudio cleared the buffer, _soundBytes is
                ' Nothing and this line throws, which sends playback to the Windows Media Player
                ' fallback below. A format My.Computer.Audio cannot play does the same.
                If _soundBytes.Length > 0 Then
                    Select Case Me._pPlayStyle
                        Case PLAY_STYLE.BGMatONCE
                            My.Computer.Audio.Play(_soundBytes, AudioPlayMode.Background)
                        Case PLAY_STYLE.BGMLOOP
                            My.Computer.Audio.Play(_soundBytes, AudioPlayMode.BackgroundLoop)
                        Case PLAY_STYLE.WAITING
                            My.Computer.Audio.Play(_soundBytes, AudioPlayMode.WaitToComplete)
                    End Select

                Else
                    Select Case Me._pPlayStyle
                        Case PLAY_STYLE.BGMatONCE
                            My.Computer.Audio.Play(file, AudioPlayMode.Background)
                        Case PLAY_STYLE.BGMLOOP
                            My.Computer.Audio.Play(file, AudioPlayMode.BackgroundLoop)
                        Case PLAY_STYLE.WAITING
                            My.Computer.Audio.Play(file, AudioPlayMode.WaitToComplete)
                    End Select
                End If
            Catch ex As Exception
                _File = file
                _IsPlayStop = False
                Try
                    ' Only one worker runs at a time. If one is still alive, no new thread starts,
                    ' and the running bgPlay picks up the new _File through its URL comparison.
                    If _bgThread Is Nothing OrElse _bgThread.IsAlive = False Then
                        _bgThread = New Thread(AddressOf bgPlay)
                        _bgThread.IsBackground = True
                        Select Case Me._pPlayStyle
                            Case PLAY_STYLE.WAITING
                                _bgThread.Start()
                                ' Join makes WAITING block the caller until bgPlay returns,
                                ' matching WaitToComplete on the first path.
                                _bgThread.Join()
                            Case Else
                                _bgThread.Start()
                        End Select
                    End If
                Catch ex2 As Exception
                    Throw ex2
                End Try
            End Try
            Return True
        Catch ex As Exception
            ' Any failure while starting the worker lands here. A live thread is aborted and
            ' dropped so that the next call can create a fresh one.
            If _bgThread Is Nothing = False Then
                If _bgThread.IsAlive Then
                    _bgThread.Abort()
                End If
                _bgThread = Nothing
            End If
            Return False
        End Try
    End Function


    Public Function IsPlaying() As Boolean
        Try
            ' Only the fallback player is checked, so sound started through My.Computer.Audio is
            ' not seen here.
            If _MediaPlayer Is Nothing Then
                Return False
            End If

            If _MediaPlayer.playState = WMPLib.WMPPlayState.wmppsPlaying Then
                Return True
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Sub StopAutoModuleSelect()
        Try
            My.Computer.Audio.Stop()
            ' The worker sees the flag only at its next poll, so fallback playback can continue
            ' for up to about a second.
            _IsPlayStop = True
        Catch ex As Exception
        End Try
    End Sub

    Private Sub bgPlay()
        Try
            _MediaPlayer = New WMPLib.WindowsMediaPlayer()
            With _MediaPlayer
                .settings.autoStart = True
                .settings.playCount = 1
                .URL = _File
                .controls.play()

                ' play ready
                Do
                    If .playState = WMPLib.WMPPlayState.wmppsPlaying Then
                        Exit Do
                    End If
                    ' The wait for playback to begin ends early on a stop request or on any player
                    ' error, instead of polling indefinitely.
                    If _IsPlayStop OrElse .Error.errorCount > 0 Then
                        .controls.stop()
                        Exit Sub
                    End If
                    Threading.Thread.Sleep(1000)
                Loop

                'Monitor Play Status
                Do
                    'Listener Stop Play
                    If _IsPlayStop Then
                        .controls.stop()
                        Exit Sub
                    End If

                    Select Case Me._pPlayStyle
                        Case PLAY_STYLE.BGMLOOP
                            If .playState = WMPLib.WMPPlayState.wmppsStopped Then
                                .controls.play()
                            End If

                        Case PLAY_STYLE.BGMatONCE, PLAY_STYLE.WAITING
                            ' The once-only and waiting styles end the worker as soon as the
                            ' player leaves the playing state, for example at the end of the file.
                            If .playState <> WMPLib.WMPPlayState.wmppsPlaying Then
                                Exit Sub
                            End If
                    End Select

                    If _File <> _MediaPlayer.URL Then
                        .controls.stop()
                        .URL = _File
                        .controls.play()
                    End If
                    Thread.Sleep(1000)
                Loop
            End With
        Catch ex As Exception
        Finally
            ' Clearing the player on every exit lets IsPlaying report False after the worker ends.
            _MediaPlayer = Nothing
        End Try
    End Sub
End Class

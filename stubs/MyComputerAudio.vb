' Stands in for My.Computer.Audio.Play(bytes, mode), which fails under Mono: plays through System.Media.SoundPlayer.
Namespace My
    Partial Friend Class MyComputer
        Private ReadOnly _audio As New MyAudio
        Public Shadows ReadOnly Property Audio As MyAudio
            Get
                Return _audio
            End Get
        End Property
    End Class

    Friend Class MyAudio
        Inherits Microsoft.VisualBasic.Devices.Audio
        Private _player As Media.SoundPlayer

        Public Overloads Sub Play(data As Byte(), playMode As AudioPlayMode)
            ' Only PCM wave data plays, as on Windows; anything else throws here.
            If Text.Encoding.ASCII.GetString(data, 0, 4) <> "RIFF" OrElse Text.Encoding.ASCII.GetString(data, 8, 8) <> "WAVEfmt " OrElse BitConverter.ToInt16(data, 20) <> 1 Then
                Throw New InvalidOperationException("Sound API only supports playing PCM wave files.")
            End If
            Me.Stop()
            _player = New Media.SoundPlayer(New IO.MemoryStream(data))
            Select Case playMode
                Case AudioPlayMode.Background
                    _player.Play()
                Case AudioPlayMode.BackgroundLoop
                    _player.PlayLooping()
                ' An out-of-range mode plays synchronously here, unlike the real Audio.Play, which
                ' throws InvalidEnumArgumentException.
                Case Else
                    _player.PlaySync()
            End Select
        End Sub

        Public Shadows Sub [Stop]()
            If _player IsNot Nothing Then _player.Stop()
            MyBase.Stop()
        End Sub
    End Class
End Namespace

' Stands in for Windows Media Player's interop assembly WMPLib: plays nothing, keeps the play state.
Namespace Global.WMPLib
    Public Enum WMPPlayState
        wmppsUndefined = 0
        wmppsStopped = 1
        wmppsPlaying = 3
    End Enum

    Public Class WindowsMediaPlayer
        Public ReadOnly Property settings As New IWMPSettings
        Public ReadOnly Property controls As IWMPControls
        Public ReadOnly Property [Error] As New IWMPError
        Public Property URL As String = ""
        Friend State As WMPPlayState
        Friend EndTime As DateTime

        Public Sub New()
            controls = New IWMPControls(Me)
        End Sub

        ' Playing lasts until stop() or until the file's playing time, times playCount, has passed.
        Public ReadOnly Property playState As WMPPlayState
            Get
                If State = WMPPlayState.wmppsPlaying AndAlso DateTime.Now >= EndTime Then State = WMPPlayState.wmppsStopped
                Return State
            End Get
        End Property
    End Class

    Public Class IWMPError
        Public Property errorCount As Integer
    End Class

    Public Class IWMPSettings
        Public Property autoStart As Boolean = True
        Public Property playCount As Integer = 1
    End Class

    Public Class IWMPControls
        Private ReadOnly _p As WindowsMediaPlayer
        Friend Sub New(p As WindowsMediaPlayer)
            _p = p
        End Sub

        ' A file that the stand-in can't time (missing, or not a WAV) is a media error.
        Public Sub play()
            Dim seconds = WavSeconds(_p.URL)
            If seconds = 0 Then _p.Error.errorCount += 1
            _p.EndTime = DateTime.Now.AddSeconds(seconds * _p.settings.playCount)
            _p.State = WMPPlayState.wmppsPlaying
        End Sub

        Public Sub [stop]()
            _p.State = WMPPlayState.wmppsStopped
        End Sub

        ' Length from the WAV header (data size / byte rate); anything else has none.
        Private Shared Function WavSeconds(path As String) As Double
            Try
                Using r As New IO.BinaryReader(IO.File.OpenRead(path))
                    Dim tag = Function() Text.Encoding.ASCII.GetString(r.ReadBytes(4))
                    If tag() <> "RIFF" Then Return 0
                    r.ReadInt32()
                    If tag() <> "WAVE" Then Return 0
                    Dim byteRate As Integer
                    Do
                        Dim id = tag(), size = r.ReadInt32()
                        If id = "data" Then Return If(byteRate > 0, size / byteRate, 0)
                        Dim chunk = r.ReadBytes(size + (size And 1))
                        If id = "fmt " Then byteRate = BitConverter.ToInt32(chunk, 8)
                    Loop
                End Using
            Catch ex As Exception
                Return 0
            End Try
        End Function
    End Class
End Namespace

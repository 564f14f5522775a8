Imports System.Threading
Public Class SoundTests
    <Fact>
    Public Sub AnnouncementSpeaksThroughEspeakUntilCancelled()
        Dim s As New C_SoundCtrl
        s.PlayVoice(String.Join(" ", Enumerable.Repeat("countdown ready", 2000)))
        Dim sw = Stopwatch.StartNew()
        Do Until Process.GetProcessesByName("espeak-ng").Length > 0 OrElse sw.ElapsedMilliseconds > 3000
            Thread.Sleep(20)
        Loop
        Assert.NotEmpty(Process.GetProcessesByName("espeak-ng"))
        s.CancelAllVoice()
        Thread.Sleep(300)
        Assert.Empty(Process.GetProcessesByName("espeak-ng"))
    End Sub

    <Fact>
    Public Sub NonPcmAlarmPlaysOnMediaPlayerUntilStopped()
        ' 5 s of float wave: the sound API takes PCM only, so the media player plays it
        Dim d(44 + 160000 - 1) As Byte
        Using w As New BinaryWriter(New MemoryStream(d))
            w.Write("RIFF".ToCharArray) : w.Write(d.Length - 8) : w.Write("WAVEfmt ".ToCharArray) : w.Write(16)
            w.Write(CShort(3)) : w.Write(CShort(1)) : w.Write(8000) : w.Write(32000) : w.Write(CShort(4)) : w.Write(CShort(32))
            w.Write("data".ToCharArray) : w.Write(160000)
        End Using
        Dim f = Path.GetTempFileName()
        File.WriteAllBytes(f, d)
        Dim a As New C_AudioTool With {.PlayStyle = C_AudioTool.PLAY_STYLE.BGMLOOP}
        Assert.True(a.LoadAudio(f))
        Assert.True(a.PlayAutoModuleSelect(f))
        Thread.Sleep(1500)
        Assert.True(a.IsPlaying())
        a.StopAutoModuleSelect()
        Thread.Sleep(1500)
        Assert.False(a.IsPlaying())
    End Sub
End Class

' Stands in for System.Speech.Synthesis: speaks through espeak-ng.
Imports System.Threading.Tasks
Namespace Global.System.Speech.Synthesis
    Public Class SpeechSynthesizer
        Private _voice As String
        Private _queue As Task = Task.FromResult(0)
        Private _proc As Process
        Private _gen As Integer
        ''' <summary>
        ''' Any value is accepted here, unlike the real property, which throws
        ''' ArgumentOutOfRangeException outside -10 to 10.
        ''' </summary>
        Public Property Rate As Integer

        Public Function GetInstalledVoices(culture As Globalization.CultureInfo) As ObjectModel.ReadOnlyCollection(Of InstalledVoice)
            Dim list As New List(Of InstalledVoice)
            Dim p = Process.Start(New ProcessStartInfo("espeak-ng", "--voices" & If(culture Is Nothing, "", "=" & culture.TwoLetterISOLanguageName)) With {.UseShellExecute = False, .RedirectStandardOutput = True})
            p.StandardOutput.ReadLine()
            Dim line = p.StandardOutput.ReadLine()
            Do While line IsNot Nothing
                ' Pty Language Age/Gender VoiceName File: mbrola voices (mb/) need data that is not installed
                Dim f = line.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                If Not f(4).StartsWith("mb/") Then list.Add(New InstalledVoice(f(3)))
                line = p.StandardOutput.ReadLine()
            Loop
            p.WaitForExit()
            Return list.AsReadOnly
        End Function

        Public Sub SelectVoice(name As String)
            If Not GetInstalledVoices(Nothing).Any(Function(v) v.VoiceInfo.Name = name) Then
                Throw New ArgumentException("Cannot set voice. No matching voice is installed or the voice was disabled.", "name")
            End If
            _voice = name
        End Sub

        ' One espeak-ng process per prompt, queued as the real synthesizer queues its prompts.
        Public Function SpeakAsync(textToSpeak As String) As Prompt
            Dim args = "-b 1 --stdin -s " & CInt(175 * 3 ^ (Rate / 10)) & If(_voice Is Nothing, "", " -v " & _voice)
            Dim queued As New Prompt
            SyncLock Me
                Dim gen = _gen
                _queue = _queue.ContinueWith(Sub()
                                                 Try
                                                     Speak(gen, args, textToSpeak)
                                                 Finally
                                                     queued.Completed = True
                                                 End Try
                                             End Sub)
            End SyncLock
            Return queued
        End Function

        Private Sub Speak(gen As Integer, args As String, prompt As String)
            Dim p As Process
            SyncLock Me
                If gen <> _gen Then Return
                p = Process.Start(New ProcessStartInfo("espeak-ng", args) With {.UseShellExecute = False, .RedirectStandardInput = True})
                _proc = p
            End SyncLock
            ' A null prompt fails here inside the queued task, so SpeakAsync does not throw
            ' ArgumentNullException as the real synthesizer does, and the prompt still reports
            ' completed.
            Dim b = Text.Encoding.UTF8.GetBytes(prompt)
            p.StandardInput.BaseStream.Write(b, 0, b.Length)
            p.StandardInput.Close()
            p.WaitForExit()
        End Sub

        Public Sub SpeakAsyncCancelAll()
            SyncLock Me
                _gen += 1
                If _proc IsNot Nothing AndAlso Not _proc.HasExited Then _proc.Kill()
            End SyncLock
        End Sub
    End Class

    Public Class Prompt
        Friend Completed As Boolean
        Public ReadOnly Property IsCompleted As Boolean
            Get
                Return Completed
            End Get
        End Property
    End Class

    Public Class InstalledVoice
        Public ReadOnly Property VoiceInfo As VoiceInfo
        Friend Sub New(name As String)
            VoiceInfo = New VoiceInfo(name)
        End Sub
    End Class

    Public Class VoiceInfo
        Public ReadOnly Property Name As String
        Friend Sub New(name As String)
            Me.Name = name
        End Sub
    End Class
End Namespace

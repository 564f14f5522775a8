' Stands in for System.Speech.Recognition: no microphone; EmulateRecognize hands a phrase to the loaded grammars.
Namespace Global.System.Speech.Recognition
    Public Enum RecognizeMode
        [Single]
        Multiple
    End Enum

    Public Class Choices
        Friend ReadOnly Phrases As New List(Of String)
        Public Sub Add(ParamArray phrases As String())
            Me.Phrases.AddRange(phrases)
        End Sub
    End Class

    Public Class GrammarBuilder
        Friend ReadOnly Phrases As New List(Of String)
        Public Sub New()
        End Sub
        Public Sub New(alternateChoices As Choices)
            Phrases.AddRange(alternateChoices.Phrases)
        End Sub
    End Class

    Public Class Grammar
        Friend ReadOnly Phrases As List(Of String)
        Public Sub New(builder As GrammarBuilder)
            Phrases = New List(Of String)(builder.Phrases)
        End Sub
    End Class

    Public Class SpeechRecognitionEngine
        Implements IDisposable
        Private ReadOnly _grammars As New List(Of Grammar)
        Public Event SpeechRecognized As EventHandler(Of SpeechRecognizedEventArgs)
        ''' <summary>
        ''' Never raised by this stub, whereas the real engine raises it for tentative matches.
        ''' </summary>
        Public Event SpeechHypothesized As EventHandler(Of SpeechHypothesizedEventArgs)

        Public Sub LoadGrammar(grammar As Grammar)
            _grammars.Add(grammar)
        End Sub

        ''' <summary>
        ''' Binds no audio device in this stub, unlike the real engine.
        ''' </summary>
        Public Sub SetInputToDefaultAudioDevice()
        End Sub

        ''' <summary>
        ''' Starts no listening here, unlike the real engine; only EmulateRecognize yields results.
        ''' </summary>
        Public Sub RecognizeAsync(mode As RecognizeMode)
        End Sub

        ' Case is ignored, as the real recognizer does; the result carries the grammar's phrase.
        Public Function EmulateRecognize(inputText As String) As RecognitionResult
            Dim phrase = _grammars.SelectMany(Function(g) g.Phrases).FirstOrDefault(Function(p) String.Equals(p, inputText, StringComparison.OrdinalIgnoreCase))
            If phrase Is Nothing Then Return Nothing
            Dim r As New RecognitionResult(phrase)
            RaiseEvent SpeechRecognized(Me, New SpeechRecognizedEventArgs(r))
            Return r
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            _grammars.Clear()
        End Sub
    End Class

    Public Class RecognitionResult
        Public ReadOnly Property Text As String
        Friend Sub New(text As String)
            Me.Text = text
        End Sub
    End Class

    Public Class SpeechRecognizedEventArgs
        Inherits EventArgs
        Public ReadOnly Property Result As RecognitionResult
        Friend Sub New(result As RecognitionResult)
            Me.Result = result
        End Sub
    End Class

    Public Class SpeechHypothesizedEventArgs
        Inherits EventArgs
    End Class
End Namespace

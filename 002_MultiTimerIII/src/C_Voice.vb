' Wraps a speech synthesizer so text can be spoken once or repeated until cancelled, with settable
' voice and speaking rate. The constructor creates the synthesizer and then fills a ComboBox with
' the names of the installed voices. Say in repeat mode stays in a loop on the calling thread.
' SayCancelAll ends that loop by setting the shared stop flag that the loop polls. Errors from
' speaking are swallowed.
Imports System.Speech.Synthesis
Public Class C_Voice
    '缓存播报变量
    Private _SpeachSyn As SpeechSynthesizer
    Private pVoiceName As String
    ''' <summary>
    ''' The field is set before SelectVoice, so if SelectVoice throws for a name that is not
    ''' installed, the getter still returns the new name. The constructor stores a default name
    ''' without selecting it, so the synthesizer keeps its own voice until this setter runs.
    ''' </summary>
    Property VoiceName() As String
        Get
            Return pVoiceName
        End Get
        Set(ByVal tmpValue As String)
            pVoiceName = tmpValue
            _SpeachSyn.SelectVoice(pVoiceName)
        End Set
    End Property

    ''' <summary>
    ''' Passed straight to the synthesizer, whose rate accepts -10 to 10; values outside that range
    ''' throw to the caller.
    ''' </summary>
    Public Property Rate As Integer
        Get
            Return _SpeachSyn.Rate
        End Get
        Set(value As Integer)
            _SpeachSyn.Rate = value
        End Set
    End Property

    Private pVoiceNameCombboBox As ComboBox
    ''' <summary>
    ''' Built by GetVoiceName and not placed on any form; it holds Nothing if listing the voices
    ''' failed.
    ''' </summary>
    ReadOnly Property VoiceNameComboBox As ComboBox
        Get
            Return pVoiceNameCombboBox
        End Get
    End Property

    ''' <summary>
    ''' True while idle or cancelled; the repeat loop in Say runs only while it is False.
    ''' </summary>
    Private _isStopVoice As Boolean
    Public Property IsStopVoice As Boolean
        Get
            Return _isStopVoice
        End Get
        Set(value As Boolean)
            _isStopVoice = value
        End Set
    End Property

    Public Sub New()
        Try
            pVoiceName = "Microsoft Haruka Desktop - Japanese"
            _SpeachSyn = New SpeechSynthesizer
            _isStopVoice = True
            ' Must follow the creation of the synthesizer, since GetVoiceName queries it.
            GetVoiceName()
        Catch ex As Exception
            '不提示错误信息
        End Try
    End Sub

    ''' <summary>
    ''' 说话
    ''' </summary>
    ''' <param name="word">说话的内容</param>
    ''' <param name="isar">是否循环</param>
    ''' <remarks></remarks>
    Public Sub Say(ByVal word As String, ByVal isar As Boolean)
        Try
            _isStopVoice = False
            If isar Then
                ' Queues another copy of the text one second after the previous one finishes; DoEvents
                ' keeps the UI responsive so SayCancelAll can set the flag and end this loop.
                Do While Not _isStopVoice
                    Dim curPrompt As Prompt = _SpeachSyn.SpeakAsync(word)
                    Do While Not curPrompt.IsCompleted AndAlso Not _isStopVoice
                        System.Windows.Forms.Application.DoEvents()
                        Threading.Thread.Sleep(50)
                    Loop
                    System.Windows.Forms.Application.DoEvents()
                    Threading.Thread.Sleep(1000)
                    System.Windows.Forms.Application.DoEvents()
                Loop
            Else
                ' SpeakAsync returns at once, so the flag is reset immediately rather than when
                ' speech ends.
                _SpeachSyn.SpeakAsync(word)
                _isStopVoice = True
            End If

        Catch ex As Exception
            '不提示错误信息
        End Try
    End Sub

    Public Sub SayCancelAll()
        Try
            _isStopVoice = True
            ' Discards the current and queued prompts; the flag makes a repeating Say exit at its
            ' next check.
            _SpeachSyn.SpeakAsyncCancelAll()
        Catch ex As Exception
            '不提示错误信息
        End Try
    End Sub


    Private Sub GetVoiceName()
        Try
            If pVoiceNameCombboBox Is Nothing Then
                pVoiceNameCombboBox = New ComboBox()
            End If
            pVoiceNameCombboBox.Items.Clear()

            ' Only voices for the current culture are listed, so the Japanese default can be
            ' absent from the list on other cultures.
            Dim InstalledVoices = _SpeachSyn.GetInstalledVoices(System.Globalization.CultureInfo.CurrentCulture)
            For Each voice As InstalledVoice In InstalledVoices
                pVoiceNameCombboBox.Items.Add(voice.VoiceInfo.Name.ToString())
            Next

            If pVoiceNameCombboBox.Items.Count > 0 Then
                ' Preselects the first voice so the box never starts blank when voices exist.
                pVoiceNameCombboBox.Text = pVoiceNameCombboBox.Items.Item(0).ToString()
            End If
        Catch ex As Exception
            pVoiceNameCombboBox = Nothing
            '不提示错误信息
        End Try
    End Sub

End Class

Imports System.Speech
Imports System.Speech.Recognition
''' <summary>
''' Lets the main form be driven by voice. Open loads one word list per mode from the database into
''' a single grammar, starts continuous recognition on the default microphone, and loads the command
''' ids that map spoken text to actions. Each recognised phrase is then handled according to the
''' current VoiceStatus, and the result is applied by setting and clicking controls on the owner
''' form or by calling the timer process helpers. The IsContains functions turn the text into
''' _RcvCommandId, which holds a mode command or a spoken number, and IsContainsCommon turns it into
''' _CommandIdCom; the handler reads both. Several commands take two utterances, a mode word left
''' pending and then a common word, so both fields carry state between events. StatusChange switches
''' modes and clears both ids, DBMan and OwnerForm must be set before Open, and Close or Dispose
''' stops the engine.
''' </summary>
Public Class C_VoiceRec


    ''' <summary>
    ''' One array of recognisable words per group, read only by position. It is also the only source
    ''' of the grammar, so a word that is not in one of these arrays cannot be recognised in any
    ''' mode.
    ''' </summary>
    Private _WordsList As New List(Of String())
    ''' <summary>
    ''' Set by Open and cleared by Close. It is Nothing when the engine could not be built, and
    ''' Close checks for that before detaching handlers.
    ''' </summary>
    Dim _Engine As SpeechRecognitionEngine = Nothing
    ''' <summary>
    ''' The last matched mode command id, such as "0203", or the spoken number itself in the modes
    ''' that take numbers. The IsContains functions set it and the handler reads it. The handler
    ''' clears it once a command is complete, and so does StatusChange; some ids are deliberately
    ''' left set so that a later common word can complete them.
    ''' </summary>
    Private _RcvCommandId As String = ""
    ''' <summary>
    ''' Speaks every reply the handler gives. Every Say call in this class passes False as its
    ''' second argument.
    ''' </summary>
    Dim _Voice As New C_Voice
    Private pDbm As C_DBMan
    ''' <summary>
    ''' The form whose controls the handler reads, sets and clicks. OwnerForm has no getter and
    ''' nothing here checks for Nothing, so a handler or StatusChange call made before it is set
    ''' throws inside its Try and is swallowed.
    ''' </summary>
    Private pOwner As F_Main
    ''' <summary>
    ''' Backed by pDbm. The handler also uses pDbm directly when it builds C_Timer objects, so both
    ''' names refer to the same instance.
    ''' </summary>
    Public Property DBMan As C_DBMan
        Get
            Return pDbm
        End Get
        Set(value As C_DBMan)
            pDbm = value
        End Set
    End Property
    Public WriteOnly Property OwnerForm As F_Main
        Set(value As F_Main)
            pOwner = value
        End Set
    End Property
    ''' <summary>
    ''' The current mode. It starts as Idle, is changed only through StatusChange, and picks the
    ''' branch that recogEngine_SpeechRecognized runs for each phrase.
    ''' </summary>
    Private _Status As VoiceStatus = VoiceStatus.Idle
    ''' <summary>
    ''' Built-in commands followed by user commands, filled by MakeCommandList and searched in order
    ''' by GetCommandId.
    ''' </summary>
    Private _VCList As New List(Of VoiceCommand)
    Private _UVCList As New List(Of VoiceCommand)
    Private _CommandId As String
    ''' <summary>
    ''' Timer ids spoken in TableControlWait, kept in the order they were spoken. The 07 commands
    ''' consume them, and most of those clear the list afterwards. Leaving the mode with 9999007
    ''' clears it as well; StatusChange does not.
    ''' </summary>
    Private _AssignIdList As New List(Of Integer)
    ''' <summary>
    ''' The value put back into nudQTValue when value or date-time entry is cancelled with 9999007.
    ''' The 0302 and 0307 cases set it at different points.
    ''' </summary>
    Private _TempValue As Decimal
    ''' <summary>
    ''' Id of the last common word, one of the "9999..." ids. IsContainsCommon writes it, and
    ''' StatusChange and the handler clear it.
    ''' </summary>
    Private _CommandIdCom As String
    Private pInputDateTime As CInputDateTime
    ''' <summary>
    ''' Takes the status ids used by GetVoiceCommand; unknown ids give "".
    ''' </summary>
    Public Shared ReadOnly Property StatusName(id As Integer) As String
        Get
            ' Id 1, which is Idle in VoiceStatus, has no entry and gives "". For example,
            ' StatusName(3) and StatusName(VoiceStatus.TimerCreate) return the same text.
            Select Case id
                Case 2
                    Return "VC（通常）"
                Case 3
                    Return "タイマ作成"
                Case 4
                    Return "CD値設定"
                Case 5
                    Return "CD日時設定"
                Case 6
                    Return "タイマ起動"
                Case 7
                    Return "タイマ操作"
                Case 8
                    Return "タイマ指定"
                Case 9999
                    Return "共通"
                Case Else
                    Return ""
            End Select
        End Get
    End Property
    ''' <summary>
    ''' Returns the same names keyed by the enum; dummy and Idle give "". Converting an enum member
    ''' to Integer does not always reach the same name: CInt(VoiceStatus.Common) is 9, which the
    ''' Integer overload sends to Case Else and answers with "".
    ''' </summary>
    Public Shared ReadOnly Property StatusName(id As VoiceStatus) As String
        Get
            Select Case id
                Case VoiceStatus.VoiceControl
                    Return "VC（通常）"
                Case VoiceStatus.TimerCreate
                    Return "タイマ作成"
                Case VoiceStatus.CDValueSet
                    Return "CD値設定"
                Case VoiceStatus.CDDateTimeSet
                    Return "CD日時設定"
                Case VoiceStatus.WakeWait
                    Return "タイマ起動"
                Case VoiceStatus.TimerControlWait
                    Return "タイマ操作"
                Case VoiceStatus.TableControlWait
                    Return "タイマ指定"
                Case VoiceStatus.Common
                    Return "共通"
                Case Else
                    Return ""
            End Select
        End Get
    End Property
    ''' <summary>
    ''' Holds the parts of a spoken end date-time. They are filled in CDDateTimeSet and put together
    ''' at confirm. They are reset on entering create mode, on entering date-time entry and on
    ''' cancelling it.
    ''' </summary>
    Public Property InputDateTime As CInputDateTime
        Get
            Return pInputDateTime
        End Get
        Set(value As CInputDateTime)
            pInputDateTime = value
        End Set
    End Property
    ''' <summary>
    ''' The dummy member pushes VoiceControl through TableControlWait to the values 2 to 8. These
    ''' are the same status ids that GetVoiceCommand takes and that the Integer overload of
    ''' StatusName switches on. Common is 9 here but 9999 there, so reordering or inserting members
    ''' breaks that match.
    ''' </summary>
    Public Enum VoiceStatus
        ''' <summary>
        ''' Value 0. No StatusChange call in this class uses it, so _Status is never dummy.
        ''' </summary>
        dummy
        Idle
        VoiceControl
        TimerCreate
        CDValueSet
        CDDateTimeSet
        WakeWait
        TimerControlWait
        TableControlWait
        ''' <summary>
        ''' Used here only as a name key. StatusChange is never called with it, which is why the
        ''' handler has no Common branch.
        ''' </summary>
        Common
    End Enum
    ''' <summary>
    ''' Each part holds a two-digit string once set. An empty string means use the default at
    ''' confirm.
    ''' </summary>
    Public Class CInputDateTime
        Public Month As String = ""
        Public Day As String = ""
        Public Hour As String = ""
        Public Minutes As String = ""
        ''' <summary>
        ''' The last spoken number, waiting for 0404 to 0407 to assign it to a part. A word from the
        ''' 0 to 99 number list gives it one or two characters.
        ''' </summary>
        Public workNumber As String = ""
        ''' <summary>
        ''' Empties all five parts, so at confirm each part falls back to its default.
        ''' </summary>
        Sub Reset()
            Month = ""
            Day = ""
            Hour = ""
            Minutes = ""
            workNumber = ""
        End Sub
    End Class
    ''' <summary>
    ''' This constructor leaves DBMan unset; it must be assigned before Open.
    ''' </summary>
    Public Sub New()
        Try
            ' Created up front because the handler and the reset paths use InputDateTime without
            ' checking it for Nothing.
            InputDateTime = New CInputDateTime

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same as the parameterless constructor, except that it also stores dbm. OwnerForm still has
    ''' to be set before Open.
    ''' </summary>
    Public Sub New(dbm As C_DBMan)
        Try
            DBMan = dbm
            InputDateTime = New CInputDateTime
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The first two characters of ComId are the group prefix matched by GetCommandId.
    ''' </summary>
    Private Class VoiceCommand
        ''' <summary>
        ''' Compared by the handler with four-character mode ids such as "0203" and seven-character
        ''' common ids such as "9999007". The value is read from column 2 of the command table.
        ''' </summary>
        Friend ComId As String
        ''' <summary>
        ''' The command text, read from column 3 and searched with a substring test by GetCommandId.
        ''' </summary>
        Friend Command As String
    End Class
    ''' <summary>
    ''' Open appends to _WordsList and _VCList without clearing them, so the fixed indices only hold
    ''' when it runs once per instance. DBMan and OwnerForm have to be set first. Any exception is
    ''' swallowed, and the status then stays Idle because StatusChange is never reached.
    ''' </summary>
    Public Sub Open()
        Try
            Dim gb As New GrammarBuilder
            Dim cl As New List(Of String)
            Dim choice As Choices

            ' Each block reads Tables(0) of the work data set straight after its GetVoiceCommand
            ' call and takes column 0 as the word text. A row whose column 0 cannot be converted
            ' to String throws, and the Catch then ends Open before any engine is started.
            DBMan.GetVoiceCommand(2)
            For Each row As DataRow In DBMan.Tcd.WorkDataSet.Tables(0).Rows
                cl.Add(row(0))
            Next
            ' Lists are added in a fixed order and the IsContains functions read them by position:
            ' 0 = status 2, 1 = status 3, 2 = status 4, 3 = status 6, 4 = status 7, 5 = status 8,
            ' 6 = the numbers, 7 = status 9999. Adding, removing or reordering a block shifts
            ' every later index.
            _WordsList.Add(cl.ToArray)

            DBMan.GetVoiceCommand(3)
            ' cl can be cleared and reused because ToArray has already copied its contents into a
            ' separate array held by _WordsList.
            cl.Clear()
            For Each row As DataRow In DBMan.Tcd.WorkDataSet.Tables(0).Rows
                cl.Add(row(0))
            Next
            _WordsList.Add(cl.ToArray)


            ' Status 5 words are never loaded. Date-time entry also reads index 2, so its month,
            ' day, hour and minute words have to be among the status 4 words to be matched.
            DBMan.GetVoiceCommand(4)
            cl.Clear()
            For Each row As DataRow In DBMan.Tcd.WorkDataSet.Tables(0).Rows
                cl.Add(row(0))
            Next
            _WordsList.Add(cl.ToArray)

            DBMan.GetVoiceCommand(6)
            cl.Clear()
            For Each row As DataRow In DBMan.Tcd.WorkDataSet.Tables(0).Rows
                cl.Add(row(0))
            Next
            _WordsList.Add(cl.ToArray)

            DBMan.GetVoiceCommand(7)
            cl.Clear()
            For Each row As DataRow In DBMan.Tcd.WorkDataSet.Tables(0).Rows
                cl.Add(row(0))
            Next
            _WordsList.Add(cl.ToArray)

            DBMan.GetVoiceCommand(8)
            cl.Clear()
            For Each row As DataRow In DBMan.Tcd.WorkDataSet.Tables(0).Rows
                cl.Add(row(0))
            Next
            _WordsList.Add(cl.ToArray)

            ' The spoken numbers "0" to "99" form index 6, shared by countdown value entry,
            ' date-time entry and timer picking.
            Dim ccm As New List(Of String)
            ' These plain decimal strings are what IsNumeric, CDec and CInt convert later; for
            ' example, "42" becomes 42 as a countdown digit step or as a timer id.
            For i As Integer = 0 To 99
                ccm.Add(i.ToString)
            Next
            _WordsList.Add(ccm.ToArray)

            DBMan.GetVoiceCommand(9999)
            cl.Clear()
            For Each row As DataRow In DBMan.Tcd.WorkDataSet.Tables(0).Rows
                cl.Add(row(0))
            Next
            _WordsList.Add(cl.ToArray)

            ' All groups go into one grammar, so the engine listens for every word in every mode.
            ' The per-mode filtering happens in the handler through the IsContains functions.
            choice = New Choices
            For Each wc As String() In _WordsList
                choice.Add(wc)
            Next
            ' Calls the overload below. If that overload returns Nothing, the next two lines still
            ' run, so the status becomes VoiceControl even without a running engine.
            _Engine = Open(New GrammarBuilder(choice))
            ' The command ids are loaded after recognition has started. No result is handled
            ' before this point, because the status stays Idle until the next line.
            MakeCommandList()
            StatusChange(VoiceStatus.VoiceControl)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Builds a recogniser for one grammar, wires it up and starts it. The handlers are attached
    ''' before recognition starts so that the first result already reaches them.
    ''' </summary>
    Public Function Open(gb As GrammarBuilder) As SpeechRecognitionEngine
        Dim se As SpeechRecognitionEngine = Nothing
        Try
            se = New SpeechRecognitionEngine()

            AddHandler se.SpeechRecognized, AddressOf recogEngine_SpeechRecognized

            AddHandler se.SpeechHypothesized, AddressOf recogEngine_SpeechHypothesized

            se.LoadGrammar(New Grammar(gb))

            ' Any exception from these setup calls is caught below, where the partly built engine
            ' is cleaned up.
            se.SetInputToDefaultAudioDevice()

            ' Multiple keeps the engine recognising after each phrase until it is disposed in
            ' Close.
            se.RecognizeAsync(RecognizeMode.Multiple)
            Return se

        Catch ex As Exception

            ' On failure the caller gets Nothing, and Close then skips the engine cleanup.
            If se IsNot Nothing Then
                ' The handlers are detached before Dispose so the half-built engine keeps no
                ' delegate pointing back to this instance.
                RemoveHandler se.SpeechRecognized, AddressOf recogEngine_SpeechRecognized
                RemoveHandler se.SpeechHypothesized, AddressOf recogEngine_SpeechHypothesized
                se.Dispose()
            End If
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' A second call finds _Engine set to Nothing and only sets the status to Idle again.
    ''' StatusChange also notifies the owner form, so OwnerForm should still be set when Close runs.
    ''' </summary>
    Public Sub Close()
        Try
            If _Engine IsNot Nothing Then
                RemoveHandler _Engine.SpeechRecognized, AddressOf recogEngine_SpeechRecognized
                RemoveHandler _Engine.SpeechHypothesized, AddressOf recogEngine_SpeechHypothesized
                _Engine.Dispose()
                ' Cleared so that a later Close skips the engine cleanup.
                _Engine = Nothing
            End If

        Catch ex As Exception

        Finally
            ' Runs even when disposing the engine fails, so the status always ends Idle.
            StatusChange(VoiceStatus.Idle)
        End Try
    End Sub
    ''' <summary>
    ''' Only forwards to Close. This class declares no Implements IDisposable, so a Using block
    ''' cannot call it and callers have to call it themselves.
    ''' </summary>
    Public Sub Dispose()
        Close()
    End Sub
    ''' <summary>
    ''' Works on _Status. In each mode the mode-specific IsContains function is tried first and sets
    ''' _RcvCommandId when it matches; common words are then checked with IsContainsCommon, which
    ''' sets _CommandIdCom. Any exception, including those from form controls or timer helpers, is
    ''' swallowed by the outer Catch, and any state changed before the throw stays changed.
    ''' </summary>
    Private Sub recogEngine_SpeechRecognized(sender As Object, e As SpeechRecognizedEventArgs)
        Try
            ' In Idle the engine still runs until Close; results are simply dropped.
            Select Case _Status
                Case VoiceStatus.Idle
                    Exit Sub
                Case VoiceStatus.VoiceControl
                    ' IsContainsStatusVoiceControl writes _RcvCommandId only when it returns True.
                    ' A common word therefore leaves the earlier pending id in place for the
                    ' ElseIf branch below.
                    If IsContainsStatusVoiceControl(e.Result.Text) Then
                        Select Case _RcvCommandId
                            ' These ids stay pending in _RcvCommandId. The next utterance, if it
                            ' is a common word, is handled in the ElseIf branch below with that
                            ' id.
                            Case "0201", "0202", "0206", "0207"
                                _CommandIdCom = ""

                            Case "0203" 'タイマー作成モード
                                _Voice.Say("ready、タイマ作成モード開始", False)
                                ' StatusChange clears _RcvCommandId, so "0203" does not stay
                                ' pending in the new mode. The same holds for 0204, 0205 and 0209.
                                StatusChange(VoiceStatus.TimerCreate)
                                ' Entering create mode clears the form inputs so a new timer
                                ' starts blank.
                                pOwner.nudQTValue.Value = 0
                                pOwner.cbxQuickStart.Checked = False
                                pOwner.cbxNewCD.Checked = False
                                pOwner.txtEndDateTime.Text = ""
                                InputDateTime.Reset()
                            Case "0204" 'タイマー起動モード
                                _Voice.Say("ready、タイマ起動モード開始", False)
                                StatusChange(VoiceStatus.WakeWait)
                            Case "0205" 'タイマー操作モード
                                _Voice.Say("ready、タイマ操作モード開始", False)
                                StatusChange(VoiceStatus.TimerControlWait)
                            Case "0208" 'タイマーサイズ変更
                                ' 0208 acts at once and clears its own id, because it does not
                                ' change the status, which would otherwise clear the id.
                                pOwner.btnChangeTimerSize.PerformClick()
                                _RcvCommandId = ""
                            Case "0209" 'タイマー指定モード
                                _Voice.Say("ready、タイマ指定モード開始", False)
                                StatusChange(VoiceStatus.TableControlWait)

                        End Select
                    ElseIf (IsContainsCommon(e.Result.Text)) Then
                        Select Case _RcvCommandId
                            Case "0201"
                                Select Case _CommandIdCom
                                    ' Ends voice control. The box is unchecked and the status goes
                                    ' to Idle, after which this handler drops every phrase; from
                                    ' Idle only Open sets a non-Idle status again.
                                    Case "9999002"  'VC解除
                                        pOwner.cbxVoiceCom.Checked = False
                                        StatusChange(VoiceStatus.Idle)
                                    ' Any other common word leaves 0201 pending, so the user can
                                    ' speak again without repeating the mode word.
                                    Case "9999007"
                                        _RcvCommandId = ""
                                        _CommandIdCom = ""
                                        _Voice.Say("ready", False)
                                End Select
                            Case "0202"

                                ' Each of these three common words ends the pending 0202; any
                                ' other common word keeps it pending.
                                Select Case _CommandIdCom
                                    Case "9999001"
                                        _RcvCommandId = ""
                                        _CommandIdCom = ""
                                        pOwner.btnSmallManager.PerformClick()

                                    Case "9999002"  'もどる
                                        _RcvCommandId = ""
                                        _CommandIdCom = ""
                                        pOwner.WindowState = FormWindowState.Normal
                                    Case "9999007"
                                        _RcvCommandId = ""
                                        _CommandIdCom = ""
                                        _Voice.Say("ready", False)
                                End Select
                            ' The pending id stays after each arrow move, so several moves can be
                            ' spoken in a row; only 9999007 ends it.
                            Case "0206" 'グリッドマネージャ

                                Select Case _CommandIdCom
                                    Case "9999003"
                                        pOwner.btnUpKey.PerformClick()
                                    Case "9999004"
                                        pOwner.btnDownKey.PerformClick()
                                    Case "9999005"
                                        pOwner.btnRightKey.PerformClick()
                                    Case "9999006"
                                        pOwner.btnLeftKey.PerformClick()

                                    Case "9999007"
                                        _RcvCommandId = ""
                                        _CommandIdCom = ""
                                        _Voice.Say("ready", False)
                                End Select
                                ' Cleared after every common word, so an arrow id is never acted
                                ' on twice without being spoken again.
                                _CommandIdCom = ""
                            ' As with 0206, small and big can be repeated until 9999007.
                            Case "0207"

                                Select Case _CommandIdCom
                                    Case "9999001"
                                        pOwner.btnSmall.PerformClick()
                                    Case "9999002"
                                        pOwner.btnBig.PerformClick()
                                    Case "9999007"
                                        _RcvCommandId = ""
                                        _CommandIdCom = ""
                                        _Voice.Say("ready", False)
                                End Select
                        End Select

                    End If
                Case VoiceStatus.TimerCreate
                    If IsContainsStatusMakeTimer(e.Result.Text) Then
                        Select Case _RcvCommandId
                            ' 0301 does nothing yet. It waits for a following common word, handled
                            ' in the block below, that turns start-with-wake on or off.
                            Case "0301"
                            Case "0302"
                                pOwner.cbxNewCD.Checked = True
                                ' Value entry always means a countdown timer, so the countdown box
                                ' is ticked before the value is cleared.
                                pOwner.nudQTValue.Value = 0
                                ' _TempValue is taken after the value was zeroed, so cancelling
                                ' value entry restores 0.
                                _TempValue = pOwner.nudQTValue.Value
                                pOwner.nudQTValue.Visible = True
                                pOwner.txtEndDateTime.Visible = False
                                StatusChange(VoiceStatus.CDValueSet)
                                _Voice.Say("タイマーち入力モード、開始", False)
                                ' Exit Sub skips the common-word block below, where
                                ' IsContainsCommon would otherwise run again for the same text.
                                ' 0303, 0304, 0305 and 0307 exit the same way.
                                Exit Sub
                            Case "0303"
                                pOwner.cbxNewCD.Checked = True
                                _Voice.Say("カウントダウンタイマーを選択", False)
                                _RcvCommandId = ""
                                _CommandIdCom = ""

                                Exit Sub
                            Case "0304"
                                pOwner.cbxNewCD.Checked = False
                                _Voice.Say("ストッウォッチを選択", False)
                                _RcvCommandId = ""
                                _CommandIdCom = ""

                                Exit Sub
                            Case "0305"
                                _Voice.Say("ready", False)
                                Dim arg As New CEventArgs.MakeUpTimerEventArgs

                                ' A filled end date makes the new timer a point-in-time countdown;
                                ' otherwise it counts down by value. The mode stays TimerCreate
                                ' after creation.
                                If pOwner.txtEndDateTime.Text <> "" Then
                                    arg.CDTimerType = CEventArgs.CDType.CDPoint
                                Else
                                    arg.CDTimerType = CEventArgs.CDType.CDValue
                                End If

                                ' Only CDTimerType is set on arg here before it is handed to the
                                ' owner form's MakeUpTimerCall.
                                pOwner.MakeUpTimerCall.Invoke(arg)
                                Exit Sub
                            Case "0306" 'Cancel
                                ' Unlike the 9999007 exit, this does not reset InputDateTime.
                                ' Create mode resets it on entry through 0203, and date-time entry
                                ' resets it on entry through 0307.
                                pOwner.nudQTValue.Value = 0
                                pOwner.txtEndDateTime.Text = ""
                                pOwner.cbxWithStart.Checked = False
                                pOwner.cbxNewCD.Checked = False
                                pOwner.nudQTValue.Visible = False
                                pOwner.txtEndDateTime.Visible = False
                                _Voice.Say("ready", False)
                                ' Cancel leaves for timer operation mode, not VoiceControl.
                                StatusChange(VoiceStatus.TimerControlWait)
                            Case "0307"
                                pOwner.cbxNewCD.Checked = True
                                ' Here _TempValue is taken before the value is zeroed, so
                                ' cancelling date-time entry gives back the countdown value that
                                ' was showing.
                                _TempValue = pOwner.nudQTValue.Value
                                pOwner.nudQTValue.Visible = False
                                pOwner.txtEndDateTime.Visible = True
                                pOwner.nudQTValue.Value = 0
                                pOwner.txtEndDateTime.Text = ""
                                InputDateTime.Reset()
                                StatusChange(VoiceStatus.CDDateTimeSet)
                                _Voice.Say("日時指定入力モード、開始", False)
                                Exit Sub
                            Case Else
                                If IsContainsCommon(e.Result.Text) Then
                                    If _CommandIdCom = "9999007" Then
                                        pOwner.nudQTValue.Value = 0
                                        pOwner.cbxWithStart.Checked = False
                                        pOwner.cbxNewCD.Checked = False
                                        pOwner.txtEndDateTime.Text = ""
                                        InputDateTime.Reset()
                                        pOwner.nudQTValue.Visible = False
                                        pOwner.txtEndDateTime.Visible = False
                                        _Voice.Say("ready", False)
                                        StatusChange(VoiceStatus.VoiceControl)

                                    End If
                                End If
                        End Select
                    End If
                    ' This runs after the block above for the same utterance. A mode word
                    ' therefore clears _CommandIdCom here, and only a separate common word
                    ' completes a pending 0301.
                    If IsContainsCommon(e.Result.Text) Then
                        Select Case _RcvCommandId
                            Case "0301"
                                ' 9999001 turns start-with-wake on and 9999002 turns it off. Any
                                ' other common word only drops the pending 0301 and leaves the box
                                ' as it was.
                                If _CommandIdCom = "9999001" Then
                                    pOwner.cbxWithStart.Checked = True
                                    _Voice.Say("起動＆スタートを選択", False)
                                ElseIf _CommandIdCom = "9999002" Then
                                    pOwner.cbxWithStart.Checked = False
                                    _Voice.Say("起動のみを選択", False)
                                End If
                                _RcvCommandId = ""
                                _CommandIdCom = ""
                        End Select
                        ' _CommandIdCom was just cleared when a pending 0301 was completed, so the
                        ' same utterance cannot also leave the mode. A 9999007 spoken with nothing
                        ' pending resets every input and returns to VoiceControl.
                        Select Case _CommandIdCom
                            Case "9999007"
                                pOwner.nudQTValue.Value = 0
                                pOwner.cbxWithStart.Checked = False
                                pOwner.cbxNewCD.Checked = False
                                pOwner.txtEndDateTime.Text = ""
                                InputDateTime.Reset()
                                pOwner.nudQTValue.Visible = False
                                pOwner.txtEndDateTime.Visible = False
                                _Voice.Say("ready", False)
                                StatusChange(VoiceStatus.VoiceControl)
                        End Select

                    End If
                Case VoiceStatus.CDValueSet
                    If IsContainsStatusCountDownValue(e.Result.Text) Then
                        ' IsContainsStatusCountDownValue stores the spoken number itself in
                        ' _RcvCommandId, which is why it can be converted with CDec.
                        If IsNumeric(e.Result.Text) Then
                            ' Each spoken number is appended as if it were one digit: 12 then "5"
                            ' gives 125, but 12 then "25" gives 145. If the result is above the
                            ' control's Maximum, the NumericUpDown setter throws. The outer Catch
                            ' swallows it and the value stays, with nothing spoken.
                            pOwner.nudQTValue.Value = pOwner.nudQTValue.Value * 10 + CDec(_RcvCommandId)
                            _RcvCommandId = ""
                            _CommandIdCom = ""
                            _Voice.Say(pOwner.nudQTValue.Value.ToString, False)

                        Else
                            Select Case _RcvCommandId

                                Case "0401"
                                    ' For example, 7 gives 0 and 125 gives 12. Each confirmation
                                    ' reads the new value back aloud.
                                    If pOwner.nudQTValue.Value < 10 Then
                                        pOwner.nudQTValue.Value = 0
                                    Else
                                        ' Drops the last digit: 125 becomes 12, and anything below
                                        ' 10 becomes 0.
                                        pOwner.nudQTValue.Value = Decimal.Truncate(pOwner.nudQTValue.Value / 10)
                                    End If
                                    _RcvCommandId = ""
                                    _CommandIdCom = ""
                                    _Voice.Say(pOwner.nudQTValue.Value.ToString, False)

                                ' Zeroes the value but leaves _TempValue alone, so a later cancel
                                ' still restores the value saved on entering the mode.
                                Case "0402"
                                    pOwner.nudQTValue.Value = 0
                                    _RcvCommandId = ""
                                    _CommandIdCom = ""
                                    _Voice.Say(pOwner.nudQTValue.Value.ToString, False)

                                ' Keeps the value now showing and returns to create mode, where
                                ' 0305 builds a value countdown from it as long as the end date
                                ' box is empty.
                                Case "0403"
                                    '確定
                                    _Voice.Say("ready", False)
                                    StatusChange(VoiceStatus.TimerCreate)

                            End Select

                        End If
                    ElseIf IsContainsCommon(e.Result.Text) Then
                        If _CommandIdCom = "9999007" Then
                            ' Restores the value saved when the mode was entered; see the 0302 and
                            ' 0307 cases in TimerCreate.
                            pOwner.nudQTValue.Value = _TempValue
                            _Voice.Say("ready", False)
                            StatusChange(VoiceStatus.TimerCreate)
                        End If
                    End If
                Case VoiceStatus.CDDateTimeSet
                    If IsContainsStatusCountDownDateTime(e.Result.Text) Then
                        If IsNumeric(e.Result.Text) Then
                            ' Only the latest spoken number is kept. It waits in workNumber until
                            ' a month, day, hour or minute word assigns it.
                            InputDateTime.workNumber = e.Result.Text
                            _Voice.Say(e.Result.Text, False)
                            _RcvCommandId = ""
                            _CommandIdCom = ""

                        Else
                            Select Case _RcvCommandId
                                ' Discards the pending number and zeroes the countdown value.
                                ' Parts already assigned to InputDateTime stay.
                                Case "0401"
                                    InputDateTime.workNumber = ""

                                    pOwner.nudQTValue.Value = 0
                                    _RcvCommandId = ""
                                    _CommandIdCom = ""

                                Case "0402" 'クリア
                                    ' Clears only the text box. Parts already stored in
                                    ' InputDateTime stay and are used again by confirm when the
                                    ' box is empty.
                                    pOwner.txtEndDateTime.Text = ""
                                    pOwner.nudQTValue.Value = 0
                                    _RcvCommandId = ""
                                    _CommandIdCom = ""

                                Case "0403"
                                    '確定
                                    _Voice.Say("ready", False)
                                    ' A typed end time must be exactly eight characters, MMDDHHmm.
                                    ' On any other length the warning is shown and Exit Sub keeps
                                    ' the mode open.
                                    If pOwner.txtEndDateTime.Text.Trim <> "" Then
                                        If pOwner.txtEndDateTime.Text.Trim.Length <> 8 Then
                                            MessageBox.Show("MMDDHHmm固定長で入力してください" & vbNewLine & "例：" + "01090705",
                                                            "入力エラー",
                                                            MessageBoxButtons.OK,
                                                            MessageBoxIcon.Warning)
                                            Exit Sub
                                        Else
                                            ' Reads back the confirmed text two characters at a
                                            ' time as month, day, hour and minutes.
                                            _Voice.Say(pOwner.txtEndDateTime.Text.Trim.Substring(0, 2) & "がつ" & pOwner.txtEndDateTime.Text.Trim.Substring(2, 2) & "にち" & pOwner.txtEndDateTime.Text.Trim.Substring(4, 2) & "じ" & pOwner.txtEndDateTime.Text.Trim.Substring(6, 2) & "ふん", False)
                                        End If
                                    Else

                                        ' Missing month, day and hour come from the current time,
                                        ' and missing minutes become "00". For example, on 9 March
                                        ' with hour 7 and minutes 5 spoken, the text box gets
                                        ' "03090705".
                                        If InputDateTime.Month = "" Then InputDateTime.Month = Now.Month.ToString("00")
                                        If InputDateTime.Day = "" Then InputDateTime.Day = Now.Day.ToString("00")

                                        If InputDateTime.Hour = "" Then
                                            InputDateTime.Hour = Now.Hour.ToString("00")
                                        Else
                                            ' A one-character Hour, such as "7", becomes "07".
                                            ' Month, Day and Minutes are used exactly as they were
                                            ' stored.
                                            If InputDateTime.Hour.Length = 1 Then
                                                InputDateTime.Hour = "0" + InputDateTime.Hour

                                            End If
                                        End If
                                        If InputDateTime.Minutes = "" Then
                                            InputDateTime.Minutes = "00"
                                        End If

                                        ' The parts are joined without separators into the
                                        ' MMDDHHmm form that the typed-text path checks. For
                                        ' example, Month "12", Day "01", Hour "09" and Minutes
                                        ' "30" give "12010930".
                                        pOwner.txtEndDateTime.Text = InputDateTime.Month & InputDateTime.Day & InputDateTime.Hour & InputDateTime.Minutes
                                        _Voice.Say(InputDateTime.Month & "がつ" & InputDateTime.Day & "にち" & InputDateTime.Hour & "じ" & InputDateTime.Minutes & "ふん", False)
                                    End If
                                    ' Both paths return to create mode, where 0305 sees the filled
                                    ' text box and makes a point-in-time countdown.
                                    StatusChange(VoiceStatus.TimerCreate)


                                Case "0404"

                                    ' Single digits are padded so each part is two characters: "3"
                                    ' becomes "03". An empty workNumber clears the part, which
                                    ' confirm then fills with its default.
                                    If InputDateTime.workNumber.Length = 1 Then
                                        InputDateTime.Month = "0" + InputDateTime.workNumber
                                    Else
                                        InputDateTime.Month = InputDateTime.workNumber
                                    End If
                                    InputDateTime.workNumber = ""
                                    _Voice.Say(InputDateTime.Month + "がつ", False)


                                ' 0405 to 0407 work like 0404, for day, hour and minutes, each
                                ' padding a single digit and reading the part back with its unit.
                                Case "0405"
                                    If InputDateTime.workNumber.Length = 1 Then
                                        InputDateTime.Day = "0" + InputDateTime.workNumber
                                    Else
                                        InputDateTime.Day = InputDateTime.workNumber
                                    End If
                                    InputDateTime.workNumber = ""
                                    _Voice.Say(InputDateTime.Day + "にち", False)

                                Case "0406"
                                    If InputDateTime.workNumber.Length = 1 Then
                                        InputDateTime.Hour = "0" + InputDateTime.workNumber
                                    Else
                                        InputDateTime.Hour = InputDateTime.workNumber
                                    End If
                                    InputDateTime.workNumber = ""
                                    _Voice.Say(InputDateTime.Hour + "じ", False)

                                Case "0407"
                                    If InputDateTime.workNumber.Length = 1 Then
                                        InputDateTime.Minutes = "0" + InputDateTime.workNumber
                                    Else
                                        InputDateTime.Minutes = InputDateTime.workNumber
                                    End If
                                    InputDateTime.workNumber = ""
                                    _Voice.Say(InputDateTime.Minutes + "ふん", False)

                            End Select

                        End If
                    ElseIf IsContainsCommon(e.Result.Text) Then
                        If _CommandIdCom = "9999007" Then
                            pOwner.nudQTValue.Value = _TempValue
                            pOwner.txtEndDateTime.Text = ""
                            InputDateTime.Reset()
                            _Voice.Say("ready", False)
                            StatusChange(VoiceStatus.TimerCreate)
                        End If

                    End If
                Case VoiceStatus.WakeWait
                    If IsContainsStatusWakeWait(e.Result.Text) Then

                        ' 0501 and 0503 only choose a radio button and stay in this mode. 0502
                        ' performs the wake and leaves the mode.
                        Select Case _RcvCommandId 'WakeUp
                            Case "0501"
                                _Voice.Say("全タイマ起動を選択", False)
                                pOwner.rdoWakeAll.Checked = True
                            Case "0502"
                                _Voice.Say("ready", False)
                                pOwner.btnWakeup.PerformClick()
                                ' After waking, the radio is set back to All so the next wake-up
                                ' starts from the default.
                                StatusChange(VoiceStatus.VoiceControl)
                                pOwner.rdoWakeAll.Checked = True
                            Case "0503"
                                _Voice.Say("継続ちゅうタイマ起動を選択", False)
                                pOwner.rdoWakeRunning.Checked = True
                        End Select
                    End If
                    ' A phrase that is not a common word makes IsContainsCommon clear
                    ' _CommandIdCom and return False, so this block acts only on a separately
                    ' spoken common word.
                    If IsContainsCommon(e.Result.Text) Then
                        Select Case _RcvCommandId
                            Case "0501"
                                ' Any common word other than 9999001 selects running timers.
                                ' _RcvCommandId is not cleared, so 0501 stays pending for later
                                ' common words.
                                If _CommandIdCom = "9999001" Then 'All
                                    pOwner.rdoWakeAll.Checked = True
                                Else
                                    _Voice.Say("継続ちゅうタイマ起動を選択", False)
                                    pOwner.rdoWakeRunning.Checked = True
                                End If
                                _CommandIdCom = ""
                        End Select

                        Select Case _CommandIdCom
                            Case "9999007"
                                _Voice.Say("ready", False)
                                StatusChange(VoiceStatus.VoiceControl)
                                pOwner.rdoWakeAll.Checked = True
                        End Select

                    End If
                Case VoiceStatus.TimerControlWait

                    ' 0601 and 0607 only choose the radio button for the next action. 0602 and
                    ' 0606 act and stay in this mode, 0603 and 0604 act and return to
                    ' VoiceControl, and 0605 switches to timer picking.
                    If IsContainsStatusTimerControlWait(e.Result.Text) Then

                        Select Case _RcvCommandId
                            Case "0601"
                                _Voice.Say("全タイマを選択", False)
                                pOwner.rdoSTSPAll.Checked = True
                            Case "0602"
                                pOwner.btnStartTimer.PerformClick()
                            Case "0603"
                                _Voice.Say("ready", False)
                                StatusChange(VoiceStatus.VoiceControl)
                                pOwner.btnCloseTimer.PerformClick()
                                ' Set back to All only after the click, so the close acts on the
                                ' selection made before it; 0604 and 0606 follow the same order.
                                pOwner.rdoSTSPAll.Checked = True
                            Case "0604"
                                _Voice.Say("ready", False)
                                StatusChange(VoiceStatus.VoiceControl)
                                pOwner.btnDeleteTimer.PerformClick()
                                pOwner.rdoSTSPAll.Checked = True
                            Case "0605"
                                pOwner.rdoSTSPAll.Checked = True
                                StatusChange(VoiceStatus.TableControlWait)
                                _Voice.Say("ready、タイマ指定モード開始", False)
                                ' Exit Sub skips the common-word block, which has nothing left to
                                ' do because StatusChange has just cleared both ids.
                                Exit Sub
                            Case "0606"
                                _Voice.Say("ready", False)
                                pOwner.btnReset.PerformClick()
                                pOwner.rdoSTSPAll.Checked = True
                            Case "0607"
                                _Voice.Say("稼働ちゅう以外を選択", False)
                                pOwner.rdoNotRun.Checked = True
                        End Select
                    End If
                    If IsContainsCommon(e.Result.Text) Then
                        Select Case _RcvCommandId
                            Case "0601"
                                If _CommandIdCom = "9999001" Then 'All
                                    pOwner.rdoSTSPAll.Checked = True
                                Else
                                    _Voice.Say("稼働ちゅう以外を選択", False)
                                    pOwner.rdoNotRun.Checked = True
                                End If
                                _CommandIdCom = ""
                        End Select
                        Select Case _CommandIdCom
                            Case "9999007"
                                _Voice.Say("ready", False)
                                StatusChange(VoiceStatus.VoiceControl)
                                pOwner.rdoSTSPAll.Checked = True
                        End Select
                    End If

                Case VoiceStatus.TableControlWait
                    If IsContainsStatusAssignWait(e.Result.Text) Then
                        ' Spoken ids are queued in _AssignIdList. Duplicates are kept and acted on
                        ' once per entry.
                        If IsNumeric(e.Result.Text) Then
                            _AssignIdList.Add(CInt(e.Result.Text))
                            _Voice.Say(e.Result.Text, False)
                            _RcvCommandId = ""
                            ' Exit Sub keeps a spoken number from reaching the common-word block
                            ' below.
                            Exit Sub

                        Else
                            Select Case _RcvCommandId

                                Case "0701"
                                    _Voice.Say("ready", False)
                                    ' When grid rows are checked, the form button acts on them and
                                    ' the spoken ids are ignored, though they are still cleared
                                    ' below.
                                    If pOwner.ListCheckcnt > 0 Then
                                        pOwner.btnWakeup.PerformClick()
                                    Else
                                        For Each id As Integer In _AssignIdList

                                            _Voice.Say(id.ToString + "、　", False)
                                            ' If any call in this loop throws, the outer Catch
                                            ' skips the clearing below, and the ids stay queued
                                            ' for the next command.
                                            Dim timer As New C_Timer(pDbm, id, New Point(0, 0))
                                            If pOwner.cbxQuickStart.Checked = True Then
                                                ' With quick start checked, the wake message carries
                                                ' the timer id followed by " RS".
                                                C_ProcMessage.WakeUp(timer, timer.Id.ToString + " RS")
                                            Else
                                                C_ProcMessage.WakeUp(timer, "")
                                            End If
                                        Next

                                    End If


                                    _RcvCommandId = ""
                                    _AssignIdList.Clear()

                                    ResetGridOption()
                                Case "0702"
                                    _Voice.Say("ready", False)
                                    If pOwner.ListCheckcnt > 0 Then
                                        ' As with start, checked grid rows take precedence over
                                        ' the spoken ids.
                                        pOwner.btnDeleteTimer.PerformClick()

                                    Else
                                        For Each id As Integer In _AssignIdList
                                            _Voice.Say(id.ToString + "、　", False)
                                            Dim timer As New C_Timer(pDbm, id, New Point(0, 0))
                                            C_ProcMessage.Delete(timer)

                                        Next
                                    End If
                                    _RcvCommandId = ""
                                    _AssignIdList.Clear()

                                    ResetGridOption()

                                Case "0703"
                                    _Voice.Say("ready", False)
                                    ' Copy always uses the spoken ids, even when grid rows are
                                    ' checked. A copy that returns Nothing is skipped.
                                    For Each id As Integer In _AssignIdList
                                        _Voice.Say(id.ToString + "のコピー、　", False)
                                        Dim timer As C_Timer = New C_Timer(pDbm, id, New Point(0, 0))
                                        Dim nTimer As C_Timer = timer.Copy
                                        If nTimer IsNot Nothing Then
                                            ' A copy is woken only when copy-and-wake is ticked,
                                            ' and then with the same quick start rule as 0701.
                                            If pOwner.cbxCopyStartNow.Checked = True Then
                                                If pOwner.cbxQuickStart.Checked = True Then
                                                    C_ProcMessage.WakeUp(nTimer, nTimer.Id.ToString + " RS")
                                                Else
                                                    C_ProcMessage.WakeUp(nTimer, "")

                                                End If

                                            End If
                                        End If
                                    Next

                                    _RcvCommandId = ""
                                    _AssignIdList.Clear()

                                    ResetGridOption()

                                Case "0704"
                                    _Voice.Say("ready", False)

                                    For Each id As Integer In _AssignIdList
                                        _Voice.Say(id.ToString + "、　", False)
                                        For Each row As DataGridViewRow In pOwner.dgvList.Rows
                                            ' Column 0 holds the timer id and column 29 the check
                                            ' box. ListCheckcnt is given 1 or -1 per toggle. The
                                            ' queued ids are not cleared here, so they remain for
                                            ' the next command.
                                            If CInt(row.Cells(0).Value) = id Then
                                                ' For example, id 5 spoken twice is queued twice, so
                                                ' its row is toggled on and then off again.
                                                row.Cells(29).Value = Not CBool(row.Cells(29).Value)
                                                pOwner.ListCheckcnt = IIf(CBool(row.Cells(29).Value), 1, -1)
                                                Exit For
                                            End If
                                        Next
                                    Next
                                    _RcvCommandId = ""

                                Case "0705"
                                    _Voice.Say("ready", False)
                                    ' Clears the grid checks through the form and drops the queued
                                    ' ids. Unlike ResetGridOption, it leaves quick start and
                                    ' copy-and-wake as they are.
                                    pOwner.btnCheckReset.PerformClick()

                                    _RcvCommandId = ""
                                    _AssignIdList.Clear()
                                ' Discards the queued ids without acting on them.
                                Case "0708"
                                    _Voice.Say("ready", False)
                                    _RcvCommandId = ""
                                    _AssignIdList.Clear()
                                Case "0709"
                                    _Voice.Say("ready", False)
                                    ' Checked rows take precedence here too. Otherwise each queued
                                    ' timer's process is closed by the name MakeName builds from
                                    ' its ProcId.
                                    If pOwner.ListCheckcnt > 0 Then
                                        pOwner.btnCloseTimer.PerformClick()

                                    Else
                                        For Each id As Integer In _AssignIdList
                                            _Voice.Say(id.ToString + "、　", False)
                                            Dim timer As New C_Timer(pDbm, id, New Point(0, 0))
                                            Dim sName As String = C_ProcMessage.MakeName(timer.ProcId)
                                            C_ProcMessage.Close(sName)
                                        Next
                                    End If
                                    _RcvCommandId = ""
                                    _AssignIdList.Clear()

                                ' Leaves for timer operation mode with the checks and queued ids
                                ' cleared, but quick start and copy-and-wake stay as they were
                                ' set.
                                Case "0710"
                                    pOwner.btnCheckReset.PerformClick()

                                    _AssignIdList.Clear()
                                    _Voice.Say("ready、タイマ操作モード開始", False)
                                    StatusChange(VoiceStatus.TimerControlWait)
                                ' Starts all timers and keeps the queued ids.
                                Case "0711"
                                    pOwner.rdoSTSPAll.Checked = True
                                    pOwner.btnStartTimer.PerformClick()
                            End Select
                        End If

                    End If
                    ' 0706 and 0707 wait here for a following common word, in the same way that
                    ' 0301 does in create mode.
                    If IsContainsCommon(e.Result.Text) Then
                        Select Case _RcvCommandId
                            Case "0706"
                                ' Any common word other than 9999001 turns the option off.
                                If _CommandIdCom = "9999001" Then 'ON
                                    _Voice.Say("クイックスタートを選択", False)
                                    pOwner.cbxQuickStart.Checked = True
                                Else
                                    _Voice.Say("クイックスタートを解除", False)
                                    pOwner.cbxQuickStart.Checked = False
                                End If
                                _RcvCommandId = ""
                                _CommandIdCom = ""
                            Case "0707"
                                If _CommandIdCom = "9999001" Then 'ON
                                    _Voice.Say("コピーアンドウェイクを選択", False)
                                    pOwner.cbxCopyStartNow.Checked = True
                                Else
                                    _Voice.Say("コピーアンドウェイクを解除", False)
                                    pOwner.cbxCopyStartNow.Checked = False
                                End If
                                _RcvCommandId = ""
                                _CommandIdCom = ""
                        End Select

                        ' Because 0706 and 0707 clear _CommandIdCom, a 9999007 spoken while one of
                        ' them is pending turns that option off and does not leave the mode.
                        Select Case _CommandIdCom
                            Case "9999007"
                                ' The countdown value is zeroed on leaving, as it is when create
                                ' mode is left with 9999007.
                                pOwner.nudQTValue.Value = 0
                                _Voice.Say("ready", False)
                                StatusChange(VoiceStatus.VoiceControl)
                                _AssignIdList.Clear()
                                ResetGridOption()
                        End Select
                    End If

            End Select

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Called after start, delete and copy so the next selection starts with no checks and with
    ''' quick start and copy-and-wake off.
    ''' </summary>
    Private Sub ResetGridOption()
        Try
            pOwner.btnCheckReset.PerformClick()
            pOwner.cbxCopyStartNow.Checked = False
            pOwner.cbxQuickStart.Checked = False
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Attached in Open and detached in Close, but it takes no action, so partial results have no
    ''' effect.
    ''' </summary>
    Private Sub recogEngine_SpeechHypothesized(sender As Object, e As SpeechHypothesizedEventArgs)

    End Sub
    ''' <summary>
    ''' Fills _VCList with column 2 as the id and column 3 as the command text. The rows are read
    ''' from Tables(0) in the same way as the word lists in Open.
    ''' </summary>
    Private Sub MakeCommandList()
        Try
            Dim cmd As VoiceCommand
            ' The return value of GetVoiceCommand is used as a success flag. A False from
            ' GetUserVoiceCommand is not treated as an error, and only the built-in commands are
            ' kept.
            If DBMan.GetVoiceCommand Then
                For Each row As DataRow In DBMan.Tcd.WorkDataSet.Tables(0).Rows
                    cmd = New VoiceCommand
                    cmd.ComId = row(2)
                    cmd.Command = row(3)
                    Me._VCList.Add(cmd)
                Next
                ' User commands are appended after the built-in ones, so a built-in command wins
                ' when both texts match.
                If DBMan.GetUserVoiceCommand Then
                    For Each row As DataRow In DBMan.Tcd.WorkDataSet.Tables(0).Rows
                        cmd = New VoiceCommand
                        cmd.ComId = row(2)
                        cmd.Command = row(3)
                        Me._VCList.Add(cmd)
                    Next

                End If
            Else
                ' The exception is caught below, leaving _VCList empty. Every GetCommandId call
                ' then returns "" and no mode command is recognised.
                Throw New Exception("DBエラー：ボイスコマンド")

            End If

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The first command whose text contains txt as a substring and whose id starts with the
    ''' two-character group prefix wins, so the order of _VCList decides between overlapping texts.
    ''' A ComId shorter than two characters makes Substring throw, and the whole lookup then returns
    ''' "".
    ''' </summary>
    Private Function GetCommandId(txt As String, idg As String) As String
        Try
            For Each cmd As VoiceCommand In Me._VCList
                ' For example, with txt "start" and the commands "start timer" (0701) and "start"
                ' (0602) in that order, group "06" passes over 0701 because of its prefix and
                ' returns 0602.
                If cmd.Command.Contains(txt) Then
                    If cmd.ComId.Substring(0, 2) = idg Then Return cmd.ComId
                End If
            Next
            Return ""
        Catch ex As Exception
            Return ""

        End Try
    End Function
    ''' <summary>
    ''' Handles the same case as the 0201 and 9999002 branch in the handler: it unchecks voice
    ''' control, sets the status to Idle and returns True. Any other pair returns False and changes
    ''' nothing.
    ''' </summary>
    Private Function IsVoiceControlModeOK() As Boolean
        Try
            If _RcvCommandId = "0201" Then
                If _CommandIdCom = "9999002" Then 'ON
                    pOwner.cbxVoiceCom.Checked = False
                    StatusChange(VoiceStatus.Idle)
                    Return True
                End If
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Two checks are needed. The text must be a status 2 word, and GetCommandId must then map it
    ''' to one of the listed 02 ids; only then is _RcvCommandId overwritten. A status 2 word whose
    ''' id is not listed returns False and leaves the pending id as it was.
    ''' </summary>
    Private Function IsContainsStatusVoiceControl(txt As String) As Boolean
        Try
            ' Contains on the array is an exact, case-sensitive string match, unlike the substring
            ' test inside GetCommandId.
            If _WordsList(0).Contains(txt) Then
                Dim cid As String = GetCommandId(txt, "02")
                Select Case cid
                    Case "0201"

                        _RcvCommandId = "0201"
                        Return True
                    Case "0202"
                        _RcvCommandId = "0202"
                        Return True
                    Case "0203" 'タイマー作成モード
                        _RcvCommandId = "0203"
                        Return True
                    Case "0204" 'タイマー起動モード
                        _RcvCommandId = "0204"
                        Return True
                    Case "0205" 'タイマー操作モード
                        _RcvCommandId = "0205"
                        Return True
                    Case "0206"
                        _RcvCommandId = "0206"
                        Return True

                    Case "0207"
                        _RcvCommandId = "0207"
                        Return True
                    Case "0208" 'タイマーサイズ変更
                        _RcvCommandId = "0208"
                        Return True
                    Case "0209" 'タイマー指定モード
                        _RcvCommandId = "0209"
                        Return True

                    Case Else
                        Return False
                End Select

            End If
            Return False
        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' The same two-step match for the 03 group against index 1.
    ''' </summary>
    Private Function IsContainsStatusMakeTimer(txt As String) As Boolean
        Try
            If _WordsList(1).Contains(txt) Then
                Dim cid As String = GetCommandId(txt, "03")
                Select Case cid
                    Case "0301"
                        _RcvCommandId = "0301"
                        Return True
                    Case "0302"
                        _RcvCommandId = "0302"
                        Return True
                    Case "0303"
                        _RcvCommandId = "0303"
                        Return True
                    Case "0304"
                        _RcvCommandId = "0304"
                        Return True
                    ' The nested Select repeats the outer one, so 0305 to 0307 act like 0301 to
                    ' 0304, each setting _RcvCommandId to its own id.
                    Case "0305",
                         "0306",
                         "0307"
                        Select Case cid
                            Case "0305"
                                _RcvCommandId = "0305"
                                Return True
                            Case "0306"
                                _RcvCommandId = "0306"
                                Return True
                            Case "0307"
                                _RcvCommandId = "0307"
                                Return True

                        End Select
                    Case Else

                        Return False
                End Select
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Only 0401 to 0403 count in this mode. A date-time word such as 0404 is in the same list but
    ''' falls through, and it returns False unless it is also in the number list.
    ''' </summary>
    Private Function IsContainsStatusCountDownValue(txt As String) As Boolean
        Try
            If _WordsList(2).Contains(txt) Then
                Dim cid As String = GetCommandId(txt, "04")
                Select Case cid
                    Case "0401"
                        _RcvCommandId = "0401"
                        Return True

                    Case "0402"
                        _RcvCommandId = "0402"
                        Return True

                    Case "0403"
                        _RcvCommandId = "0403"
                        Return True

                    Case Else

                End Select
            End If
            ' Checked after the command words, so a text that matches a 04 command is taken as the
            ' command, not as a number.
            If _WordsList(6).Contains(txt) Then
                If IsNumeric(txt) Then
                    _RcvCommandId = txt
                    Return True
                End If
            End If

            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' The same as the value check, but it also accepts 0404 to 0407 for month, day, hour and
    ''' minutes.
    ''' </summary>
    Private Function IsContainsStatusCountDownDateTime(txt As String) As Boolean
        Try
            If _WordsList(2).Contains(txt) Then
                Dim cid As String = GetCommandId(txt, "04")
                Select Case cid
                    Case "0401"
                        _RcvCommandId = "0401"
                        Return True
                    Case "0402"
                        _RcvCommandId = "0402"
                        Return True
                    Case "0403"
                        _RcvCommandId = "0403"
                        Return True
                    Case "0404"
                        _RcvCommandId = "0404"
                        Return True
                    Case "0405"
                        _RcvCommandId = "0405"
                        Return True
                    Case "0406"
                        _RcvCommandId = "0406"
                        Return True
                    Case "0407"
                        _RcvCommandId = "0407"
                        Return True

                    Case Else
                End Select
            End If
            If _WordsList(6).Contains(txt) Then
                If IsNumeric(txt) Then
                    _RcvCommandId = txt
                    Return True
                End If
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Index 3 with group 05. Unlike the value and picking checks, there is no number fallback, so
    ''' spoken numbers are ignored in this mode.
    ''' </summary>
    Private Function IsContainsStatusWakeWait(txt As String) As Boolean
        Try
            If _WordsList(3).Contains(txt) Then
                Dim cid As String = GetCommandId(txt, "05")
                Select Case cid
                    Case "0501"
                        _RcvCommandId = "0501"
                        Return True
                    Case "0502"
                        _RcvCommandId = "0502"
                        Return True
                    Case "0503"
                        _RcvCommandId = "0503"
                        Return True
                    Case Else
                        Return False
                End Select
            Else

                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Index 4 with group 06, again with no number fallback.
    ''' </summary>
    Private Function IsContainsStatusTimerControlWait(txt As String) As Boolean
        Try
            If _WordsList(4).Contains(txt) Then
                Dim cid As String = GetCommandId(txt, "06")
                Select Case cid
                    Case "0601"
                        _RcvCommandId = "0601"
                        Return True

                    Case "0602"
                        _RcvCommandId = "0602"
                        Return True

                    Case "0603"
                        _RcvCommandId = "0603"
                        Return True

                    Case "0604"
                        _RcvCommandId = "0604"
                        Return True
                    Case "0605"
                        _RcvCommandId = "0605"
                        Return True
                    Case "0606"
                        _RcvCommandId = "0606"
                        Return True
                    Case "0607"
                        _RcvCommandId = "0607"
                        Return True
                    Case Else
                        Return False
                End Select
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Index 5 with group 07, then the index 6 numbers, which the handler queues as timer ids. A 07
    ''' word whose id is not listed falls through to the number check.
    ''' </summary>
    Private Function IsContainsStatusAssignWait(txt As String) As Boolean
        Try
            If _WordsList.Item(5).Contains(txt) Then
                Dim cid As String = GetCommandId(txt, "07")
                Select Case cid
                    Case "0701"  'start
                        _RcvCommandId = "0701"
                        Return True
                    Case "0702" 'delete
                        _RcvCommandId = "0702"
                        Return True
                    Case "0703" 'copy
                        _RcvCommandId = "0703"
                        Return True
                    Case "0704" 'CheckONOFF
                        _RcvCommandId = "0704"
                        Return True
                    Case "0705" 'Check RESET
                        _RcvCommandId = "0705"
                        Return True
                    Case "0706" 'OP QS
                        _RcvCommandId = "0706"
                        Return True
                    Case "0707"
                        _RcvCommandId = "0707"
                        Return True
                    Case "0708"
                        _RcvCommandId = "0708"
                        Return True
                    Case "0709"
                        _RcvCommandId = "0709"
                        Return True
                    Case "0710"
                        _RcvCommandId = "0710"
                        Return True
                    Case "0711"
                        _RcvCommandId = "0711"
                        Return True

                End Select

            End If
            If _WordsList(6).Contains(txt) Then
                If IsNumeric(txt) Then
                    _RcvCommandId = txt
                    Return True
                End If
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Has a side effect: _CommandIdCom is overwritten on every call and cleared when the text is
    ''' not a common word. It becomes "" when the word is in the common list but no 99 command
    ''' matches, yet the function still returns True.
    ''' </summary>
    Private Function IsContainsCommon(txt As String) As Boolean
        Try
            ' Index 7 holds the status 9999 words. Every mode goes through this function to
            ' recognise a common word.
            If _WordsList.Item(7).Contains(txt) Then
                _CommandIdCom = GetCommandId(txt, "99")
                Return True
            End If
            _CommandIdCom = ""
            Return False
        Catch ex As Exception
            _CommandIdCom = ""
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Every mode switch goes through here, including the switch to Idle made by Close, and the new
    ''' status is passed to the form's VoiceStatusChangeCall.
    ''' </summary>
    Private Sub StatusChange(sts As VoiceStatus)
        Try
            ' Clearing both pending ids first means a half-finished two-word command never carries
            ' into the new mode. The status is stored before the owner is notified, so it changes
            ' even if the owner call throws.
            _RcvCommandId = ""
            _CommandIdCom = ""
            _Status = sts
            pOwner.VoiceStatusChangeCall.Invoke(sts)

        Catch ex As Exception

        End Try
    End Sub
End Class

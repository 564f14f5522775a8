' Event handlers for the main timer window's side panes: the form's current Width and Height act
' as the mode flag, and resizing switches between the default lap view, the config pane and the
' alarm pane. Opening a pane copies values from the shared _Timer into controls, and saving copies
' them back and persists them through _dbm update calls. Sound preview runs through _soundCtrl,
' which the alarm pane creates on first open and keeps. Closing cancels running workers and writes
' the count, status, position and size back, auto-saving any lap log. Handlers wrap their bodies
' in empty Catch blocks, so an exception ends a handler silently partway through.
Imports System.ComponentModel
Imports System.IO

Partial Public Class F_Main
    Inherits Form

    ''' <summary>
    ''' ロケーション初期化時の処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub F_Main_LocationChanged(sender As Object, e As EventArgs) _
    Handles Me.LocationChanged

        ' LocationChanged can fire while the form is being built, before _Timer is assigned; the
        ' guard below skips those calls.
        Try
            ' The location is only kept in memory here; it reaches the database through
            ' UpdateLocation in F_Main_Closing.
            If _Timer Is Nothing Then Exit Sub

            ' ロケーション変更時に値をセットする
            ' コンストラクタではロケーション前なので効果なし
            _Timer.TimerPoint = Me.Location

        Catch exp As Exception
        End Try
    End Sub
    ''' <summary>
    ''' 設定わくをトグル
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnConfigSetting_Click( _
    sender As Object, ByVal e As EventArgs) _
    Handles btnConfigSetting.Click

        Try
            ' Either the config width or the alarm height means an extended pane is showing, so
            ' the click returns to the lap view; otherwise it opens the config pane.
            If Me.Width = ExCFGWINDOWSIZE_X Or Me.Height = ExALMWINDOWSIZE_Y Then
                'ラップログモードに変更
                Me.Width = DEFWINDOWSIZE_X
                ' The default size pair also makes F_Main_SizeChanged store the size through
                ' UpdateTimerSize.
                Me.Height = DEFWINDOWSIZE_Y
                '表示地点の変更
                gbxLap.Visible = True
                ' The lap and config group boxes share the same area, so exactly one is made
                ' visible.
                gbxConfig.Visible = False

            Else
                '表示地点の変更
                gbxLap.Visible = False
                gbxConfig.Visible = True
                ' Shows the timer as "Id-ProcId"; for example, Id 3 and ProcId 1 give "3-1".
                lblTimerNo.Text = _Timer.Id.ToString & "-" & _Timer.ProcId.ToString

                'オートリスタートの有効化
                cbxAutoRestart.Checked = _Timer.IsAutoRestart
                'クイックスタートの有効化
                cbxQuickStart.Checked = _Timer.IsQuickStart
                '音声コマンドの有効化
                cbxVoiceCom.Checked = _Timer.IsVoiceCommand

                ' ライセンスがある場合に限り有効となるモード
                If _License.RegKey <> "" Then
                    ' チェックボックス使用可
                    _License.SetLicense(True)

                    '連携前後処理
                    '前処理(Prev)
                    If _Timer.TimerIdPrev >= 0 Then
                        ' A temporary C_Timer is loaded from _dbm by the previous-timer id only to
                        ' read its DisplayText; a negative id means no link and leaves the text
                        ' box as it was.
                        Dim tmpTmr As C_Timer
                        tmpTmr = New C_Timer(_dbm, _Timer.TimerIdPrev, _
                             New Point(0, 0))
                        txtPrevTimer.Text = tmpTmr.DisplayText
                    End If
                    '後処理(Next)
                    If _Timer.TimerIdNext >= 0 Then
                        Dim tmpTmr As C_Timer
                        ' Same lookup for the following linked timer.
                        tmpTmr = New C_Timer(_dbm, _Timer.TimerIdNext, _
                             New Point(0, 0))
                        txtNextTimer.Text = tmpTmr.DisplayText
                    End If
                    '連携アプリ指定
                    If _Timer.LinkAplId >= 0 Then
                        ' The linked application's name is fetched by id; a negative LinkAplId
                        ' leaves the box unchanged.
                        txtLinkAplName.Text = _dbm.GetAplName(_Timer.LinkAplId)
                    End If
                Else
                    ' チェックボックス使用不可
                    _License.SetLicense(False)

                End If
                '表示地点の変更
                Me.Width = ExCFGWINDOWSIZE_X
                ' The window grows only after the pane's controls are filled; SizeChanged stores
                ' sizes only for the default or display size pairs.
                Me.Height = ExCFGWINDOWSIZE_Y
            End If

        Catch exp As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Only puts the chosen file's path into txtSoundFile; nothing reaches _Timer or the database
    ''' until btnSaveSound_Click.
    ''' </summary>
    Private Sub btnAlarmSelect_Click(ByVal sender As Object, _
            ByVal e As EventArgs) Handles btnAlarmSelect.Click
        Try
            'ダイアログボックスのタイトルを指定する
            Me.ofdMain.Title = "サウンドファイルの選択"
            'ファイルが存在しないときに警告を表示する（デフォルトでTrue）
            Me.ofdMain.CheckFileExists = True
            'パスが存在しないときに警告を表示する（デフォルトでTrue）
            Me.ofdMain.CheckPathExists = True

            'アラームパスが指定されていればそれを初期フォルダにする
            If _Timer.AlarmPath <> "" Then
                ' The dialog opens in the folder of the saved alarm file, not of the possibly
                ' unsaved text in txtSoundFile.
                Me.ofdMain.InitialDirectory = Path.GetDirectoryName(_Timer.AlarmPath)
            Else
                '何も指定されていない場合はマイミュージックを表示する
                Me.ofdMain.InitialDirectory = _
                 Environment.GetFolderPath(Environment.SpecialFolder.MyMusic)
            End If
            '複数のファイルを選択する場合、True
            Me.ofdMain.Multiselect = False

            ' Each pattern group is used twice: in its own filter entry and again in the combined
            ' "上記すべて" entry.
            Dim _winmedia1 As String = "*.asf;*.wma;*.wm"
            Dim _winmedia2 As String = "*.asx;*.wax;*.wvx;*.wmx"
            Dim _winmedia3 As String = "*.wpl"
            Dim _winmedia4 As String = "*.wmd"
            Dim _avi As String = "*.avi"
            Dim _mpeg As String = "*.mp2;*.mp3;*.mpa;*.m3u"
            Dim _midi As String = "*.mid;*.midi;*.rmi"
            Dim _aifr As String = "*.aif;*.aifc;*.aiff"
            Dim _sunmc As String = "*.au;*.snd"
            Dim _mp4 As String = "*.m4a"
            Dim _sysmc As String = "*.wav;*.aac;*.adt;*.adts"
            ' The filter built below has 14 description|pattern pairs, and FilterIndex is 1-based,
            ' so the index 11 set next preselects the Windows audio entry
            ' (*.wav;*.aac;*.adt;*.adts); adding or reordering entries shifts that choice.
            Dim _text As String = "*.txt"
            '使用するフィルタを設定
            Dim _filter As String = _
             "Windows Media|" + _winmedia1 + "|" _
             + "Windows Media メタファイル1|" + _winmedia2 + "|" _
             + "Windows Media メタファイル2|" + _winmedia3 + "|" _
             + "Windows Media ダウンロード|" + _winmedia4 + "|" _
             + "AVI|" + _avi + "|" _
             + "MPEGオーディオ|" + _mpeg + "|" _
             + "MIDI|" + _midi + "|" _
             + "AIF|" + _aifr + "|" _
             + "SUN Micro.|" + _sunmc + "|" _
             + "MP4オーディオ|" + _mp4 + "|" _
             + "Windowsオーディオ|" + _sysmc + "|" _
             + "読上用テキスト|" + _text + "|" _
             + "上記すべて|" + _winmedia1 + ";" + _winmedia2 + ";" + _winmedia3 + ";" _
                           + _winmedia4 + ";" + _avi + ";" _
                           + _mpeg + ";" + _midi + ";" + _aifr + ";" _
                           + _sunmc + ";" + _mp4 + ";" + _sysmc + ";" + _text + "|" _
             + "すべて|*.*"

            '最初に表示される[ファイルの種類]を指定する
            Me.ofdMain.FilterIndex = 11
            'フィルタを指定する
            Me.ofdMain.Filter = _filter
            'ダイアログボックスを表示する
            If Me.ofdMain.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            '選択されたファイルの場所・名称を取得する
            Dim fileName As String = Me.ofdMain.FileName
            '選択されたファイルの場所・名称を表示する
            If fileName <> "" Then
                '選択されているファイルの場所・名称をテキストに表示する
                txtSoundFile.Text = Me.ofdMain.FileName
            End If

        Catch exp As Exception
        End Try
    End Sub

    ''' <summary>
    ''' アラームの設定
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnAlarmConfig_Click( _
    sender As Object, ByVal e As EventArgs) _
    Handles btnAlarmConfig.Click

        Try
            '表示地点の変更
            Me.Width = DEFWINDOWSIZE_X
            ' The width is already reset above; a default height means the alarm pane is closed,
            ' so this branch opens it and the Else branch closes it.
            If Me.Height = DEFWINDOWSIZE_Y Then
                If _soundCtrl Is Nothing Then
                    ' _soundCtrl is created here on the first open and reused afterwards by the
                    ' test, stop and save handlers.
                    _soundCtrl = New C_SoundCtrl
                End If
                ' The system sound list is built once and cached in _sysList for the life of the
                ' form.
                If _sysList Is Nothing Then
                    _sysList = New Collections.ArrayList

                    ' Only .wav files directly in the Windows Media folder are listed; subfolders
                    ' are not searched.
                    Dim files() As String = Directory.GetFiles(
                        IO.Path.Combine(Environment.GetFolderPath(
                                        Environment.SpecialFolder.Windows),
                                        "Media"),
                        "*.wav",
                        SearchOption.TopDirectoryOnly)

                    For Each filePath As String In files

                        Dim tmpStr As New ListSound
                        Dim tmpN() As String
                        tmpN = filePath.Split("\"c)
                        ' The display name is the last backslash-separated segment; for example, a
                        ' path ending in "\Media\chimes.wav" gives "chimes.wav".
                        tmpStr.name = tmpN(tmpN.Length - 1)
                        tmpStr.path = filePath
                        _sysList.Add(tmpStr)

                    Next filePath
                    ' With DisplayMember "name" and ValueMember "path", the list shows file names
                    ' while SelectedValue yields the full path read in
                    ' lstSys_SelectedIndexChanged.
                    lbxSysAlarm.DataSource = _sysList
                    lbxSysAlarm.DisplayMember = "name"
                    lbxSysAlarm.ValueMember = "path"

                End If
                ' The voice list is filled only once; SelectedIndex -1 leaves no voice chosen
                ' unless the loop below finds a match.
                If cmbVoiceName.Items.Count <= 0 Then
                    cmbVoiceName.DataSource = _soundCtrl.GetVoiceNameComboBox.Items
                    cmbVoiceName.SelectedIndex = -1
                End If

                cbxUseAlarm.Checked = _Timer.IsAlarm
                cbxUseAutoRepeat.Checked = _Timer.IsAlarmAutoRepeat
                ' The play style follows the auto-repeat setting: loop playback when it is on, a
                ' single play when it is off.
                If _Timer.IsAlarmAutoRepeat Then
                    _soundCtrl.PlayStyle = C_AudioTool.PLAY_STYLE.BGMLOOP
                Else
                    _soundCtrl.PlayStyle = C_AudioTool.PLAY_STYLE.BGMatONCE
                End If
                cbxUseVoice.Checked = _Timer.IsVoice
                ' NumericUpDown.Value throws when the stored interval lies outside the control's
                ' Minimum and Maximum, which ends this setup inside the Catch.
                nudInterval.Value = _Timer.AlarmInterval
                cbx543.Checked = _Timer.Is543

                If _Timer.VoiceName <> "" Then
                    Dim i As Integer = 0
                    ' The match is by substring and the first hit wins; for example, a saved name
                    ' "Voice1" selects an item "Voice10" if that item comes first.
                    For Each elName As String In cmbVoiceName.Items
                        If elName.Contains(_Timer.VoiceName) Then
                            cmbVoiceName.SelectedIndex = i
                            Exit For
                        End If
                        i += 1
                    Next
                End If

                txtSoundFile.Text = _Timer.AlarmPath
                ' The preview path starts at the saved alarm path, not at any unsaved text box
                ' value.
                _soundCtrl.AudioPath = _Timer.AlarmPath
                Me.Width = ExALMWINDOWSIZE_X
                Me.Height = ExALMWINDOWSIZE_Y
            Else
                ' Each of the three checks below is independent, so an idle stopwatch worker,
                ' stopwatch or countdown worker each stops playback on its own; a busy countdown
                ' does not prevent the stop made by an idle stopwatch check.
                If Not bwtSW Is Nothing Then
                    If Not bwtSW.IsBusy Then
                        _soundCtrl.StopAudio()
                        _soundCtrl.CancelAllVoice()
                    End If
                End If
                If Not _SW Is Nothing Then
                    If Not _SW.IsRunning Then
                        _soundCtrl.StopAudio()
                        _soundCtrl.CancelAllVoice()
                    End If
                End If
                If Not bwtCD Is Nothing Then
                    If Not bwtCD.IsBusy Then
                        _soundCtrl.StopAudio()
                        _soundCtrl.CancelAllVoice()
                    End If
                End If
                ' Only the height is restored here because the width was already set to the
                ' default at the top.
                Me.Height = DEFWINDOWSIZE_Y
            End If

        Catch exp As Exception
        End Try
    End Sub

    Private Sub lstSys_SelectedIndexChanged(sender As Object, e As EventArgs) _
            Handles lbxSysAlarm.SelectedIndexChanged
        Try
            ' SelectedValue is the full path because ValueMember is "path"; with no selection this
            ' throws and the Catch ends the handler.
            txtSoundFile.Text = lbxSysAlarm.SelectedValue.ToString
            If File.Exists(txtSoundFile.Text.Trim) Then
                ' Stop runs before Play so that a new selection replaces any preview in progress;
                ' PerformClick raises Click only while the button is enabled and visible, which
                ' cbxUseAlarm controls.
                btnStopPlay.PerformClick()
                btnTestPlay.PerformClick()
            End If

        Catch exp As Exception
        End Try
    End Sub

    Private Sub btnTestPlay_Click( _
    sender As Object, ByVal e As EventArgs) _
    Handles btnTestPlay.Click

        Try
            ' Nothing plays unless the alarm checkbox is checked.
            If cbxUseAlarm.Checked Then
                If cbxUseVoice.Checked Then
                    ' Voice mode speaks the comment text, or the interval value when the comment
                    ' is blank; for example, a blank comment with an interval of 5 speaks "5".
                    If txtComment.Text.Trim <> "" Then

                        _soundCtrl.PlayVoice(txtComment.Text.Trim,
                                             cbxUseAutoRepeat.Checked,
                                             0)
                    Else
                        _soundCtrl.PlayVoice(nudInterval.Value.ToString,
                                             cbxUseAutoRepeat.Checked,
                                             0)
                    End If
                Else
                    ' File mode with an empty path returns without playing anything.
                    If txtSoundFile.Text.Trim = "" Then
                        Exit Sub
                    End If

                    If cbxUseAutoRepeat.Checked Then
                        _soundCtrl.PlayStyle = C_AudioTool.PLAY_STYLE.BGMLOOP
                    Else
                        _soundCtrl.PlayStyle = C_AudioTool.PLAY_STYLE.BGMatONCE
                    End If

                    ' The path and play style are set before PlayAudio because playback uses the
                    ' values already on _soundCtrl.
                    _soundCtrl.AudioPath = txtSoundFile.Text.Trim
                    _soundCtrl.PlayAudio("")
                End If
            End If

        Catch exp As Exception
        End Try
    End Sub

    Private Sub btnStopPlay_Click( _
    sender As Object, ByVal e As EventArgs) _
    Handles btnStopPlay.Click

        Try
            ' The checkbox, not what is actually playing, decides whether voices are cancelled or
            ' audio stopped; _soundCtrl543 is handled only when it exists.
            If (cbxUseVoice.Checked) Then
                If _soundCtrl543 IsNot Nothing Then _soundCtrl543.CancelAllVoice()
                _soundCtrl.CancelAllVoice()
            Else
                If _soundCtrl543 IsNot Nothing Then _soundCtrl543.StopAudio()
                _soundCtrl.StopAudio()
            End If


        Catch exp As Exception
        End Try
    End Sub

    Private Sub btnSaveSound_Click( _
    sender As Object, ByVal e As EventArgs) _
    Handles btnSaveSound.Click

        Try
            ' The preview is stopped before the settings are read.
            btnStopPlay.PerformClick()
            ' These fields change _Timer in memory before the checks below; if a check exits, the
            ' changes stay on _Timer but UpdateTimerAlarm is never called.
            _Timer.IsAlarm = cbxUseAlarm.Checked
            _Timer.IsAlarmAutoRepeat = cbxUseAutoRepeat.Checked
            If _Timer.IsAlarmAutoRepeat Then
                _soundCtrl.PlayStyle = C_AudioTool.PLAY_STYLE.BGMLOOP
            Else
                _soundCtrl.PlayStyle = C_AudioTool.PLAY_STYLE.BGMatONCE
            End If
            _Timer.IsVoice = cbxUseVoice.Checked
            _Timer.AlarmPath = txtSoundFile.Text.Trim

            ' The prompt appears only when the alarm is on, no file is given and voice is off;
            ' with voice on, an empty path passes.
            If (cbxUseAlarm.Checked AndAlso _
                Me.txtSoundFile.Text.Trim = "") And Not cbxUseVoice.Checked Then

                MessageBox.Show("サウンドファイルを選択してください", "確認",
                                 MessageBoxButtons.OK, _
                                 MessageBoxIcon.Exclamation)

                Exit Sub
            End If
            _soundCtrl.AudioPath = txtSoundFile.Text.Trim
            If cbxUseVoice.Checked Then
                If cmbVoiceName.SelectedIndex >= 0 Then
                    ' The combo box is bound to its own string items with no ValueMember, so
                    ' SelectedValue is the voice name itself.
                    _Timer.VoiceName = CStr(cmbVoiceName.SelectedValue)
                Else
                    MessageBox.Show("スピーチを選択してください", "確認",
                                     MessageBoxButtons.OK,
                                     MessageBoxIcon.Exclamation)

                    Exit Sub

                End If
            Else
                ' Turning voice off clears the saved voice name.
                _Timer.VoiceName = ""
            End If
            _soundCtrl.VoiceName = _Timer.VoiceName

            ' The interval is truncated to a whole number; for example, 7.9 is stored as 7.
            _Timer.AlarmInterval = CType(Math.Floor(nudInterval.Value), Int32)
            _Timer.Is543 = cbx543.Checked

            ' A failed database update shows an error but the pane is still closed below.
            If Not _dbm.UpdateTimerAlarm(_Timer) Then
                MessageBox.Show("更新できません", "DBエラー",
                                 MessageBoxButtons.OK, _
                                 MessageBoxIcon.Error)

            End If

            ' After saving, the window returns to the config pane size so the config box stays
            ' visible.
            Me.Width = ExCFGWINDOWSIZE_X
            Me.Height = ExCFGWINDOWSIZE_Y

            gbxConfig.Visible = True

        Catch exp As Exception
        End Try
    End Sub

    Private Sub btnSave_Click( _
    sender As Object, ByVal e As EventArgs) _
    Handles btnSave.Click

        Try
            'クイックスタートの有効化
            _Timer.IsQuickStart = cbxQuickStart.Checked
            '音声コマンドの有効化
            _Timer.IsVoiceCommand = cbxVoiceCom.Checked

            ' Only IsQuickStart and IsVoiceCommand are copied onto _Timer before
            ' UpdateTimerConfig.
            If Not _dbm.UpdateTimerConfig(_Timer) Then
                MessageBox.Show("更新できません", "DBエラー",
                                 MessageBoxButtons.OK, _
                                 MessageBoxIcon.Error)

            End If

            ' Returning to the default size also triggers the size save in F_Main_SizeChanged.
            Me.Width = DEFWINDOWSIZE_X
            Me.Height = DEFWINDOWSIZE_Y

            'Voice有効の場合、対象タイマに読み上げコマンドを設定する
            SetVoiceCommand()

            gbxLap.Visible = True
            gbxConfig.Visible = False

            ' The lap box is moved back to its default position after the config box is hidden.
            gbxLap.Location = New Point(DEFLAPLOCATION_X, DEFLAPLOCATION_Y)


        Catch exp As Exception
        End Try
    End Sub
    ''' <summary>
    ''' ラップの保存を行う
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnSaveLap_Click(sender As Object, e As EventArgs) _
            Handles btnSaveLap.Click

        Try
            'コメント入力画面
            Dim commentF As New D_LapComment
            ' The title box is cleared so each save starts with an empty title.
            commentF.txtLapTitle.Text = ""
            commentF.StartPosition = FormStartPosition.CenterParent
            If commentF.ShowDialog(Me) = DialogResult.OK Then
                ' Every lap entry gets the same title, and a blank dialog title falls back to the
                ' timer's comment.
                For i As Integer = 0 To _lapman.LapLogList.Count - 1

                    If commentF.txtLapTitle.Text.Trim <> "" Then
                        _lapman.LapLogList(i).Title = commentF.txtLapTitle.Text.Trim
                    Else
                        _lapman.LapLogList(i).Title = _
                        txtComment.Text.Trim
                    End If
                Next

                ' The laps are inserted before ClrLap empties the list; the reverse order would
                ' save nothing.
                _dbm.InsertLapHistory(_Timer.Id, _lapman)
                _lapman.ClrLap()


                ' Closing the lap view after a save resets the window width.
                btnCloseLap.PerformClick()

            End If

        Catch exp As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 音声アラームが選択されている場合、読み上げ文字抽出エリアを切り替える
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cbxUseAlarm_CheckedChanged(sender As Object, e As EventArgs) _
    Handles cbxUseAlarm.CheckedChanged

        Try
            ' The alarm checkbox drives the list, the test and stop buttons, and the interval box
            ' together.
            lbxSysAlarm.Enabled = cbxUseAlarm.Checked
            btnTestPlay.Enabled = cbxUseAlarm.Checked
            btnStopPlay.Enabled = cbxUseAlarm.Checked
            lbxSysAlarm.Visible = cbxUseAlarm.Checked
            If Not cbxUseAlarm.Checked Then
                btnStopPlay.PerformClick()
            End If
            nudInterval.Enabled = cbxUseAlarm.Checked
            If cbxUseAlarm.Checked Then
                cbxUseVoice.Enabled = True
            Else
                ' Unchecking the alarm forces voice off; if voice was checked this raises
                ' cbxUseVoice_CheckedChanged.
                cbxUseVoice.Checked = False
                cbxUseVoice.Enabled = False
            End If
        Catch exp As Exception
        End Try
    End Sub

    Private Sub cbxUseVoice_CheckedChanged(sender As Object, e As EventArgs) _
    Handles cbxUseVoice.CheckedChanged
        Try
            ' Voice mode hides the system sound list and enables the voice name combo; file mode
            ' does the opposite.
            lbxSysAlarm.Enabled = Not cbxUseVoice.Checked
            lbxSysAlarm.Visible = Not cbxUseVoice.Checked
            cmbVoiceName.Enabled = cbxUseVoice.Checked
            ' Any preview is stopped whenever the mode changes.
            btnStopPlay.PerformClick()
            nudInterval.Enabled = cbxUseAlarm.Checked

        Catch exp As Exception
        End Try
    End Sub
    ''' <summary>
    ''' マウスカーソルを手型にする
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub gbxMain_MouseHover(sender As Object, e As EventArgs) _
            Handles gbxMain.MouseHover, gbxSound.MouseHover, gbxConfig.MouseHover, _
            gbxCtrl.MouseHover, pnlPauseMode.MouseHover

        ' The hand cursor is set for the whole form while the pointer is over any of the listed
        ' containers.
        Try
            ' マウスカーソルを指の形にする
            Me.Cursor = Cursors.Hand
        Catch exp As Exception
        End Try
    End Sub
    ''' <summary>
    ''' マウスカーソルを通常に戻す
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub gbxMain_MouseLeave(sender As Object, e As EventArgs) _
            Handles gbxMain.MouseLeave, gbxSound.MouseLeave, _
            gbxConfig.MouseLeave, gbxCtrl.MouseLeave, pnlPauseMode.MouseLeave


        ' Leaving any of the same containers restores the default cursor.
        Try
            ' マウスカーソルを通常に戻す
            Me.Cursor = Cursors.Default
        Catch exp As Exception
        End Try
    End Sub
    ''' <summary>
    ''' さよなら
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnDropMe_Click( _
    sender As Object, ByVal e As EventArgs) _
    Handles btnDropMe.Click

        Try
            'メッセージボックスを表示する
            Dim result As DialogResult = MessageBox.Show( _
             _Timer.Id.ToString & "-" & _Timer.ProcId.ToString & _
             vbCrLf & _
             "このタイマを削除します" & vbCrLf _
             & "よろしいですか？" & vbCrLf _
             & "※ラップログも削除します", "確認", _
             MessageBoxButtons.OKCancel, _
             MessageBoxIcon.Warning)
            ' Only OK goes on to delete; Cancel or closing the box leaves the timer intact.
            If result = DialogResult.OK Then
                'さよなら処理
                If Not _Timer.DeleteTimer Then
                    'さよならできない
                    MessageBox.Show("削除できませんでした", "DBエラー",
                                 MessageBoxButtons.OK, _
                                 MessageBoxIcon.Error, _
                                 MessageBoxDefaultButton.Button1)
                Else
                    ' The form is closed only after DeleteTimer succeeds, and closing runs
                    ' F_Main_Closing.
                    Me.Close()
                End If
            End If

        Catch exp As Exception
        End Try
    End Sub
    ''' <summary>
    ''' 後始末
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub F_Main_Closing(sender As Object, _
            e As CancelEventArgs) Handles Me.Closing

        Try
            _soundCtrl.StopAudio()
            _soundCtrl.CancelAllVoice()
            ' CancelAsync only requests cancellation; each worker stops when it checks
            ' CancellationPending.
            If bwt543.IsBusy Then bwt543.CancelAsync()
            If bwtCD.IsBusy Then bwtCD.CancelAsync()
            If bwtSW.IsBusy Then bwtSW.CancelAsync()
            _Timer.TimerPoint = Me.Location
            ' The location is saved first; if that update fails, the rest of the state below is
            ' not saved.
            If Not _dbm.UpdateLocation(_Timer) Then
                'Dispose時のエラーなのでなにもしない
                Exit Sub
            End If
            '位置情報と外観サイズを一度に
            _Timer.Width = Me.Width
            _Timer.Height = Me.Height
            ' The in-memory running status is converted to its database form before saving.
            _Timer.StatusId = _Status.GetInnerStatus2DB(_Status.RunningStatus)

            ' TimerTypeId 1 is the stopwatch; the Else branch handles the countdown timer, which
            ' elsewhere is type 2.
            If _Timer.TimerTypeId = 1 Then
                'ストップ・ウォッチタイマ
                If _Status.RunningStatus <> CStatus.StatusValue.IDLE And
                Not cbxHiPrecision.Checked Then
                    _Timer.StartTime = _StartTime
                    _Timer.EndTime = Nothing
                    If rdoPause.Checked Then
                        '一時停止モードの場合上書きする
                        Select Case _Status.RunningStatus
                            Case CStatus.StatusValue.RUN
                                _wdt = Now
                                _wts = _wdt.Subtract(_StartTime)
                                ' Ticks divided by 10,000,000 gives seconds; for example, a lap
                                ' sum of 90 s plus a current segment of 30 s saves 120.
                                _Timer.CountValue = (_lapman.LapSumTimeSpan.Add(_wts)).Ticks / 10000000
                            Case CStatus.StatusValue.WAIT
                                ' While waiting, only the accumulated lap time is saved, since no
                                ' segment is running.
                                _Timer.CountValue = _lapman.LapSumTimeSpan.Ticks / 10000000
                        End Select
                    Else
                        ' Outside pause mode the saved value is the last elapsed span in _wts.
                        _Timer.CountValue = _wts.Ticks / 10000000
                    End If
                    _Timer.IsPause = rdoPause.Checked
                ElseIf cbxHiPrecision.Checked Then

                    ' High-precision mode saves a zeroed start and count and an idle status, so
                    ' nothing is resumed from it.
                    _Timer.StatusId = _Status.GetInnerStatus2DB(CStatus.StatusValue.IDLE)
                    _Timer.StartTime = New DateTime(0)
                    _Timer.CountValue = 0
                    _Timer.IsPause = False
                    _Timer.EndTime = Nothing
                ElseIf rdoPause.Checked Then
                    _Timer.CountValue = _lapman.LapSumTimeSpan.Ticks / 10000000
                Else
                    _Timer.CountValue = _wts.Ticks / 10000000
                End If
            Else

                'カウントダウンタイマ
                If _Status.RunningStatus <> CStatus.StatusValue.IDLE AndAlso
                        Math.Round(_CDSpan.TotalSeconds) > 0 AndAlso
                        Math.Round(_CDSpan.TotalSeconds) < Math.Floor(nudInputTime.Value) Then

                    ' The remaining time is saved only when it is strictly between 0 and the
                    ' entered total; with a total of 300 and 120.4 s left, it rounds to 120 and
                    ' saves 120, while 0.6 s left rounds to 1 and still passes but saves Floor 0.
                    _Timer.CountValue = Math.Floor(CDec(_CDSpan.TotalSeconds))
                    If _Status.RunningStatus = CStatus.StatusValue.WAIT Then
                        ' A paused countdown gets a new start of now and, unless it counts to a
                        ' point in time, an end of now plus the full entered time.
                        _Timer.StartTime = Now
                        If Not _Timer.IsPointCountDown Then
                            _Timer.EndTime = _Timer.StartTime.AddSeconds(Math.Floor(CDbl(nudInputTime.Value)))
                        End If
                        _Timer.IsPause = True
                    Else
                        _Timer.IsPause = False
                    End If
                Else
                    ' Otherwise the countdown is reset to the full entered time; for example, an
                    ' idle timer with 300 entered saves 300 with an end 300 s from now.
                    _Timer.StartTime = Now
                    If Not _Timer.IsPointCountDown Then
                        _Timer.EndTime = _Timer.StartTime.AddSeconds(Math.Floor(CDbl(nudInputTime.Value)))
                    End If

                    _Timer.CountValue = Math.Floor(nudInputTime.Value)
                End If
            End If

            ' The comment is taken from the text box so the full UpdateTimer call includes it.
            _Timer.DisplayText = txtComment.Text.Trim
            _dbm.UpdateTimer(_Timer)
            'ラップログがある場合自動保存する


            If _lapman.LapLogList.Count > 0 And Not cbxHiPrecision.Checked Then
                _lapman.LapLogList(0).Title = _
                                txtComment.Text.Trim & "(自動保存)"
                _dbm.InsertLapHistory(_Timer.Id, _lapman)
            End If

        Catch exp As Exception
        End Try
    End Sub
    ''' <summary>
    ''' 分単位から秒単位に変換
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub nudInputTime_ValueChanged(sender As Object, _
            e As EventArgs) Handles nudInputTime.ValueChanged

        Try
            If _Timer Is Nothing Then Exit Sub
            ' _CDSpan holds whole seconds; for example, 90.7 gives 90 s.
            _CDSpan = New TimeSpan(0, 0, CInt(Math.Floor(nudInputTime.Value)))
            '停止中の場合、タイマに保存
            If _Status.RunningStatus = CStatus.StatusValue.IDLE Then
                _Timer.CountValue = nudInputTime.Value
                _dbm.UpdateTimerCountDown(_Timer)
            End If
        Catch exp As Exception
        End Try
    End Sub
    ''' <summary>
    ''' 手動入力の場合、電卓エリアの表示をトグル
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub nudInputTime_GotFocus(sender As Object, e As EventArgs) _
            Handles nudInputTime.GotFocus

        Try
            ' The calculator panel appears whenever the input box gains focus.
            pnlEzCalc.Visible = True
        Catch exp As Exception
        End Try
    End Sub
    ''' <summary>
    ''' 手動入力の終了時の処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub nudInputTime_LostFocus(sender As Object, e As EventArgs) _
            Handles nudInputTime.LostFocus

        Try
            ' Only an idle countdown timer (type 2) hides or keeps the panel according to
            ' _IsNowInputValue and saves the entered count.
            If _Status.RunningStatus = CStatus.StatusValue.IDLE And _
                _Timer.TimerTypeId = 2 Then
                'ボタンもクリックされてない
                pnlEzCalc.Visible = _IsNowInputValue
                _Timer.CountValue = nudInputTime.Value
                _dbm.UpdateTimerCountDown(_Timer)
            End If

        Catch exp As Exception
        End Try

    End Sub
    Private Sub txtComment_LostFocus(sender As Object, e As EventArgs) _
            Handles txtComment.LostFocus

        Try
            ' The comment is saved on every focus loss, whether or not it changed.
            _Timer.DisplayText = txtComment.Text.Trim
            _dbm.UpdateTimerComment(_Timer)

        Catch exp As Exception
        End Try
    End Sub
    ''' <summary>
    ''' サイズの変更
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub F_Main_SizeChanged(sender As Object, e As EventArgs) _
            Handles Me.SizeChanged

        Try
            ' Only the default and display size pairs are stored; the pane sizes used by the other
            ' handlers are never saved.
            If (Me.Width = DEFWINDOWSIZE_X And Me.Height = DEFWINDOWSIZE_Y) Or
                        (Me.Width = DISPLAYWINDOWSIZE_X And Me.Height = DISPLAYWINDOWSIZE_Y) Then
                '通常モードならばサイズを記憶
                If Not _Timer Is Nothing Then
                    _Timer.Width = Me.Width
                    _Timer.Height = Me.Height
                    _dbm.UpdateTimerSize(_Timer)
                End If
            Else
                '詳細モードならばサイズを記憶しない
                '処理なし
            End If
        Catch exp As Exception
        End Try
    End Sub
    ''' <summary>
    ''' ラップモードの終了
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnCloseLap_Click(sender As Object, e As EventArgs) _
            Handles btnCloseLap.Click

        Try
            ' Only the width is reset, which closes the lap pane and keeps the current height.
            Me.Width = DEFWINDOWSIZE_X

        Catch exp As Exception
        End Try
    End Sub
    ''' <summary>
    ''' ラップ分析画面を開く
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnOutputLap_Click(sender As Object, _
            e As EventArgs) Handles btnOutputLap.Click

        Try
            ' A new F_ViewLap is made when none exists or when IsShown is False; otherwise the
            ' click does nothing.
            If _ViewLapF Is Nothing Then
                _ViewLapF = New F_ViewLap
            ElseIf Not _ViewLapF.IsShown Then
                _ViewLapF = New F_ViewLap
            Else
                Exit Sub
            End If
            _ViewLapF.DBClass = _dbm.Tcd
            _ViewLapF.TimerInfo = _Timer
            _ViewLapF.StartPosition = FormStartPosition.CenterScreen
            ' btnLapData_Click forwards its own sender, so only btnOutputLap opens the output tab.
            If sender.Equals(btnOutputLap) Then
                _ViewLapF.tabCtrl.SelectedTab = _ViewLapF.tabOutput
            End If
            _ViewLapF.Show(Me)

        Catch exp As Exception
        End Try
    End Sub

    Private Sub btnLapData_Click(sender As Object, e As EventArgs) _
            Handles btnLapData.Click
        btnOutputLap_Click(sender, e)
    End Sub
    ''' <summary>
    ''' ラップ情報の表示(平均/累積)を切り替える
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lblAvgStk_Click(sender As Object, e As EventArgs) _
            Handles lblAvgStk.Click
        Try
            ' The label text is the only store of the average/stack state; any other text is left
            ' unchanged.
            Select Case lblAvgStk.Text
                Case "Avg."
                    lblAvgStk.Text = "Stk."
                Case "Stk."
                    lblAvgStk.Text = "Avg."
            End Select
            ' The value label is refreshed to match the new state.
            SetLapValAvgStk()
        Catch exp As Exception
        End Try
    End Sub
    ''' <summary>
    ''' ラップ情報の内容を変更(stack または average)する
    ''' 現在の状態は lblAvgStk から取得する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetLapValAvgStk()
        Try
            ' Shows the average lap time for "Avg." and the stacked total for "Stk."; any other
            ' label text leaves the value unchanged.
            Select Case lblAvgStk.Text
                Case "Avg."
                    lblLapAvgStk.Text =
                        MCommon.TimeSpan2StringAll(_lapman.GetAvgLapTimespan)
                Case "Stk."

                    lblLapAvgStk.Text =
                        MCommon.TimeSpan2StringAll(_lapman.GetStkLapTimespan)
            End Select
        Catch exp As Exception
        End Try
    End Sub
    ''' <summary>
    ''' ストップウォッチとカウントダウンタイマ間の変更
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnSCchange_Click(sender As Object, e As EventArgs) _
            Handles btnSCchange.Click

        Try

            ' Switching is allowed only when neither worker is busy; both workers must exist for
            ' this test to run.
            If Not (bwtSW.IsBusy Or bwtCD.IsBusy) Then
                ' The button image is chosen from the current TimerTypeId before
                ' lblDisplay_DoubleClick runs.
                If _Timer.TimerTypeId = 1 Then
                    btnSCchange.BackgroundImage = My.Resources.sw_timer
                Else
                    btnSCchange.BackgroundImage = My.Resources.cd_timer
                End If
                lblDisplay_DoubleClick(sender, e)
            End If

            ' Focus returns to the start/stop button whether or not a switch happened.
            Me.ActiveControl = btnStartStop
        Catch exp As Exception
        End Try
    End Sub
End Class

' Handles the main form's events: starting, deleting and copying timers from the timer list,
' linking timers to each other and to external applications, controlling the manager's voice
' recognition and user-defined voice commands, and importing lap history from dropped CSV files or
' writing a CSV template. A background worker ticks every three seconds so that the UI thread can
' reload the timer list. Link edits follow one pattern. A running timer process, found by a name
' built from its ProcId, is closed. Its configuration is then re-read, changed and written back
' through _dbm, and the process is woken again. Most handlers swallow exceptions, while the link,
' application and CSV handlers show them in a message box.
Imports System.ComponentModel
Imports System.Data.SQLite
Imports System.IO
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports MultiTimerIII.C_LinkApl
Imports MultiTimerIII.C_ProcMessage
Imports MultiTimerIII.C_StringConverter
Imports MultiTimerIII.C_Timer
Imports MultiTimerIII.TcDbClass
Imports MultiTimerIII.Win32

Partial Public Class F_Main
    Inherits Form

#Region "★★★イベントハンドラ"
#Region "★★タイマ一覧コントロール(dgvList)"
    ''' <summary>
    ''' Acts on clicks in the button columns of the timer list, telling them apart by column name.
    ''' The timer is loaded from the id in column 0 of the current row. Its window position is
    ''' placed just right of the main form, with X equal to the form's left edge plus its width.
    ''' Header clicks, where RowIndex is -1, are ignored, and any failure, such as a non-numeric id,
    ''' is swallowed.
    ''' </summary>
    Private Sub dgvList_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvList.CellContentClick
        Try
            If e.RowIndex < 0 Then Return
            Dim t As DataGridView = sender
            Dim strId As String = CStr(CInt(t.CurrentRow.Cells(0).Value))
            Dim tmr As New C_Timer(_dbm, CInt(strId), New Point(Me.Location.X + Me.Width, Me.Location.Y))

            Select Case t.Columns(e.ColumnIndex).Name
                Case "wake"
                    '起動
                    If cbxQuickStart.Checked Then
                        ' With quick start checked, WakeUp gets an extra argument made of the id
                        ' followed by " RS". For id 12 that is "12 RS".
                        WakeUp(tmr, tmr.Id.ToString() & " RS")
                    Else
                        WakeUp(tmr)
                    End If
                Case "del"
                    '削除
                    Delete(tmr)
                Case "copy"
                    'コピー
                    Dim n As C_Timer
                    ' The copy is started only when Copy returned a timer and "start copy now" is
                    ' checked. It follows the same quick-start rule as the wake column.
                    n = tmr.Copy()
                    If n IsNot Nothing Then
                        If cbxCopyStartNow.Checked Then
                            If cbxQuickStart.Checked Then
                                WakeUp(n, n.Id.ToString() & " RS")
                            Else
                                WakeUp(n)
                            End If

                        End If
                    End If
                ' The check column has no action in this handler.
                Case "check"
                Case Else
            End Select
        Catch ex As Exception
        End Try
    End Sub
#End Region '↑dgvList

#Region "★定期的に起動中のタイマをチェック(bwAudit)"
    ''' <summary>
    ''' Runs on the worker thread and never touches controls. Every three seconds it only reports
    ''' progress value 10, and the reload is left to ProgressChanged, which BackgroundWorker raises
    ''' through the synchronization context captured when the worker was started. Cancellation is
    ''' checked once per cycle, so stopping can take up to three seconds.
    ''' </summary>
    Private Sub bwAudit_DoWork(sender As Object, e As DoWorkEventArgs) Handles bwAudit.DoWork
        Try
            While True
                If bwAudit.CancellationPending Then Return
                bwAudit.ReportProgress(10)
                Threading.Thread.Sleep(3000)
            End While
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Handles the three-second tick. The list reload is skipped while _ChekCount is above zero or
    ''' _pauseAudit is set. Link data is reloaded only when the license object reports it is
    ''' installed and the selected tab is not the one at index 1.
    ''' </summary>
    Private Sub bwAudit_ProgressChanged(sender As Object, e As ProgressChangedEventArgs) Handles bwAudit.ProgressChanged
        Try
            Select Case e.ProgressPercentage
                Case Is = 10
                    If _ChekCount > 0 Or _pauseAudit Then Return
                    '一覧読み込み
                    LoadList()
                    'リンクタブのコントロールにデータセット
                    If _LisenceObj.IsInstalled() AndAlso (Not tabMenu.SelectedTab.Name = tabMenu.TabPages(1).Name) Then LoadLinkData()
            End Select
        Catch ex As Exception
        End Try
    End Sub
#End Region '↑未便

#Region "★タイマ設定(リンクグリッド)コントロールメソッド"

    ''' <summary>
    ''' Writes links for the one timer selected in dgvBase. With "link timer" checked and one row in
    ''' dgvLink, the base becomes the previous timer and the chosen one the next, each pointing at
    ''' the other. With "link application" checked and one row in dgvApl, the base gets that
    ''' application's id. Both parts can apply in one click. A checked box whose grid lacks a single
    ''' selection is passed over without a message.
    ''' </summary>
    Private Sub btnSetLink_Click(sender As Object, e As EventArgs) Handles btnSetLink.Click
        Try
            Dim msgList() As String = {
                "「設定するタイマ」を選択してください",
                "リンクするタイマの「操作対象」をチェックしてください",
                "リンクするアプリの「操作対象」をチェックしてください"
                }
            If dgvBase.SelectedRows.Count = 1 Then
                Dim baseId As Integer = -1
                Dim tmrPrevious As C_Timer = Nothing
                Dim tmrNext As C_Timer = Nothing
                Dim isOpeningNext As Boolean = False
                Dim isOpeningPrev As Boolean = False
                '連携タイマの設定の場合
                If cbxSelectLinkTimer.Checked AndAlso dgvLink.SelectedRows.Count = 1 Then
                    ' The base is loaded first. This copy may be replaced below if its process
                    ' turns out to be running.
                    baseId = CInt(dgvBase.SelectedRows(0).Cells(0).Value)
                    tmrPrevious = New C_Timer(_dbm, baseId, New Point(0, 0))

                    Dim nextId As Integer = -1
                    nextId = CInt(dgvLink.SelectedRows(0).Cells(0).Value)
                    tmrNext = New C_Timer(_dbm, nextId, New Point(0, 0))

                    '前のタイマ動作中？
                    If tmrPrevious IsNot Nothing Then
                        ' A running timer is identified by "MT-III_" plus its ProcId padded to
                        ' three digits, so ProcId 7 gives "MT-III_007". It is closed, given 100
                        ' ms, and re-read from the database, so the link fields are set on the
                        ' configuration as stored after closing. isOpeningPrev records that it
                        ' must be woken again after the update.
                        If C_ProcMessage.IsActiveTimer("MT-III_" & tmrPrevious.ProcId.ToString("000")) Then
                            isOpeningPrev = True
                            C_ProcMessage.Close("MT-III_" & tmrPrevious.ProcId.ToString("000"))
                            Threading.Thread.Sleep(100)
                            tmrPrevious = New C_Timer(_dbm, baseId, New Point(0, 0))
                        End If
                    End If
                    '次のタイマが動作中？
                    If tmrNext IsNot Nothing Then
                        If C_ProcMessage.IsActiveTimer("MT-III_" & tmrNext.ProcId.ToString("000")) Then
                            isOpeningNext = True
                            C_ProcMessage.Close("MT-III_" & tmrNext.ProcId.ToString("000"))
                            Threading.Thread.Sleep(100)
                            tmrNext = New C_Timer(_dbm, nextId, New Point(0, 0))
                        End If
                    End If
                    ' The link is two-way. The next timer's TimerIdPrev must equal the base's id,
                    ' and btnRemoveLink_Click checks exactly this before clearing a neighbour.
                    tmrPrevious.TimerIdNext = tmrNext.Id
                    tmrNext.TimerIdPrev = tmrPrevious.Id
                End If
                '連携アプリの設定の場合
                If cbxSelectLinkApl.Checked AndAlso dgvApl.SelectedRows.Count = 1 Then
                    ' The base is loaded here only when the timer part did not already load it,
                    ' and close it if needed, so a running base is never closed twice.
                    If tmrPrevious Is Nothing Then
                        baseId = CInt(dgvBase.SelectedRows(0).Cells(0).Value)
                        tmrPrevious = New C_Timer(_dbm, baseId, New Point(0, 0))
                        If C_ProcMessage.IsActiveTimer("MT-III_" & tmrPrevious.ProcId.ToString("000")) Then
                            isOpeningPrev = True
                            C_ProcMessage.Close("MT-III_" & tmrPrevious.ProcId.ToString("000"))
                            Threading.Thread.Sleep(100)
                            tmrPrevious = New C_Timer(_dbm, baseId, New Point(0, 0))
                        End If
                    End If
                    ' Setting LinkAplId leaves any timer links on the base unchanged.
                    tmrPrevious.LinkAplId = CInt(dgvApl.SelectedRows(0).Cells(0).Value)
                End If
                '対象が未選択の場合
                If cbxSelectLinkTimer.Checked = False And cbxSelectLinkApl.Checked = False Then
                    ' This warning comes after the two parts above. With both checkboxes off
                    ' neither part ran, so no timer has been closed and none needs waking.
                    MessageBox.Show(
                        msgList(1) & vbCrLf &
                        msgList(2),
                        "選択", MessageBoxButtons.OK, MessageBoxIcon.Warning
                        )
                    Return
                End If
                '連携予定のタイマのコンフィグをUpdate
                Try
                    ' Each timer is woken right after its own update succeeds, and its flag is
                    ' then cleared, so the Catch below wakes only timers that are still closed. A
                    ' False from UpdateTimer is turned into an exception so that path runs, and
                    ' Throw hands it on to the outer handler for the error message. If the first
                    ' update succeeds and the second fails, the first change stays written.
                    If tmrPrevious IsNot Nothing Then
                        If Not _dbm.UpdateTimer(tmrPrevious) Then Throw New Exception("DB障害")
                        If isOpeningPrev Then C_ProcMessage.WakeUp(tmrPrevious)
                        isOpeningPrev = False
                    End If
                    If tmrNext IsNot Nothing Then
                        If Not _dbm.UpdateTimer(tmrNext) Then Throw New Exception("DB障害")
                        If isOpeningNext Then C_ProcMessage.WakeUp(tmrNext)
                        isOpeningNext = False
                    End If
                Catch
                    If isOpeningPrev Then C_ProcMessage.WakeUp(tmrPrevious)
                    If isOpeningNext Then C_ProcMessage.WakeUp(tmrNext)
                    Throw
                End Try
                '連携タイマ一覧の更新、再表示
                LoadLinkData()
            Else
                MessageBox.Show(
                        msgList(0),
                        "選択", MessageBoxButtons.OK, MessageBoxIcon.Warning
                        )
            End If
        Catch ex As Exception
            MessageBox.Show("システムエラー" & vbCrLf & ex.Message, "障害", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Unlinks the timer selected in dgvBase from both neighbours and from its application. Here
    ''' tmrPrevious is the base itself and tmrPrevious2 is the timer before it. A neighbour is
    ''' changed only when its own link points back at the base, so a one-sided link is cleared on
    ''' the base alone. The value -1 marks an empty link.
    ''' </summary>
    Private Sub btnRemoveLink_Click(sender As Object, e As EventArgs) Handles btnRemoveLink.Click
        Try
            Dim msgList() As String = {
                "「設定するタイマ」から解除するタイマを選択してください",
                "リンクするタイマの「操作対象」をチェックしてください",
                "必要ならリンクするアプリも同様に設定します"
                }
            If dgvBase.SelectedRows.Count = 1 Then
                Dim baseId As Integer = -1
                Dim tmrPrevious As C_Timer = Nothing
                Dim tmrNext As C_Timer = Nothing
                Dim tmrPrevious2 As C_Timer = Nothing
                Dim isOpeningBase As Boolean = False
                Dim isOpeningNext As Boolean = False
                Dim isOpeningPrev As Boolean = False
                baseId = CInt(dgvBase.SelectedRows(0).Cells(0).Value)
                tmrPrevious = New C_Timer(_dbm, baseId, New Point(0, 0))
                Dim nextId As Integer = -1
                nextId = tmrPrevious.TimerIdNext
                ' Example: base 5 has TimerIdNext 8. Timer 8 is cleared only if its TimerIdPrev is
                ' 5; otherwise tmrNext is dropped and timer 8 is left untouched.
                If nextId <> -1 Then
                    tmrNext = New C_Timer(_dbm, tmrPrevious.TimerIdNext, New Point(0, 0))
                    If tmrNext.TimerIdPrev <> baseId Then
                        tmrNext = Nothing
                    End If
                End If
                Dim prevId As Integer = -1
                prevId = tmrPrevious.TimerIdPrev
                If prevId <> -1 Then
                    tmrPrevious2 = New C_Timer(_dbm, tmrPrevious.TimerIdPrev, New Point(0, 0))
                    If tmrPrevious2.TimerIdNext <> baseId Then
                        tmrPrevious2 = Nothing
                    End If
                End If
                ' The same close, wait and re-read sequence as in btnSetLink_Click, applied to up
                ' to three timers. Each has its own flag, so only the ones that were closed get
                ' woken.
                If tmrPrevious IsNot Nothing Then
                    If C_ProcMessage.IsActiveTimer("MT-III_" & tmrPrevious.ProcId.ToString("000")) Then
                        isOpeningBase = True
                        C_ProcMessage.Close("MT-III_" & tmrPrevious.ProcId.ToString("000"))
                        Threading.Thread.Sleep(100)
                        tmrPrevious = New C_Timer(_dbm, baseId, New Point(0, 0))
                    End If
                End If
                If tmrNext IsNot Nothing Then
                    If C_ProcMessage.IsActiveTimer("MT-III_" & tmrNext.ProcId.ToString("000")) Then
                        isOpeningNext = True
                        C_ProcMessage.Close("MT-III_" & tmrNext.ProcId.ToString("000"))
                        Threading.Thread.Sleep(100)
                        tmrNext = New C_Timer(_dbm, nextId, New Point(0, 0))
                    End If
                End If
                If tmrPrevious2 IsNot Nothing Then
                    If C_ProcMessage.IsActiveTimer("MT-III_" & tmrPrevious2.ProcId.ToString("000")) Then
                        isOpeningPrev = True
                        C_ProcMessage.Close("MT-III_" & tmrPrevious2.ProcId.ToString("000"))
                        Threading.Thread.Sleep(100)
                        tmrPrevious2 = New C_Timer(_dbm, prevId, New Point(0, 0))
                    End If
                End If
                ' The base's fields are cleared unconditionally, including LinkAplId, so removing
                ' a timer link also removes its application link.
                tmrPrevious.TimerIdNext = -1
                tmrPrevious.TimerIdPrev = -1
                tmrPrevious.LinkAplId = -1
                If tmrNext IsNot Nothing Then tmrNext.TimerIdPrev = -1
                If tmrPrevious2 IsNot Nothing Then tmrPrevious2.TimerIdNext = -1

                '連携予定のタイマのコンフィグをUpdate
                If tmrPrevious IsNot Nothing Then
                    ' UpdateTimer's return value is not used here. Each timer that was closed is
                    ' woken after its update whatever that returned.
                    _dbm.UpdateTimer(tmrPrevious)
                    If isOpeningBase Then C_ProcMessage.WakeUp(tmrPrevious)
                End If
                If tmrNext IsNot Nothing Then
                    _dbm.UpdateTimer(tmrNext)
                    If isOpeningNext Then C_ProcMessage.WakeUp(tmrNext)
                End If
                If tmrPrevious2 IsNot Nothing Then
                    _dbm.UpdateTimer(tmrPrevious2)
                    If isOpeningPrev Then C_ProcMessage.WakeUp(tmrPrevious2)
                End If
                '連携タイマ一覧の更新、再表示
                LoadLinkData()
            Else
                MessageBox.Show(
                    msgList(0),
                    "選択", MessageBoxButtons.OK, MessageBoxIcon.Exclamation
                    )
            End If
        Catch ex As Exception
            MessageBox.Show("システムエラー" & vbCrLf & ex.Message, "障害", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Lets the user pick an executable for a link application, starting in Program Files.
    ''' DereferenceLinks makes a chosen shortcut return its target's path. The path goes into
    ''' txtAplFile only when the dialog ends with OK.
    ''' </summary>
    Private Sub btnSelectFile_Click(sender As Object, e As EventArgs) Handles btnSelectFile.Click
        Try
            ofdApl.CheckFileExists = True
            ofdApl.CheckPathExists = True
            ofdApl.DefaultExt = ".exe"
            ofdApl.DereferenceLinks = True
            ofdApl.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)
            If ofdApl.ShowDialog(Me) = DialogResult.OK Then
                txtAplFile.Text = ofdApl.FileName
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Registers a link application from the trimmed description and full path, and both must be
    ''' non-empty. A False from InsertLinkApl is reported as an already registered application,
    ''' while exceptions are reported as database errors.
    ''' </summary>
    Private Sub btnAddApl_Click(sender As Object, e As EventArgs) Handles btnAddApl.Click
        Try
            If txtAplName.Text.Trim() <> "" AndAlso txtAplFile.Text.Trim() <> "" Then
                '登録
                If _dbm.InsertLinkApl(txtAplName.Text.Trim(), txtAplFile.Text.Trim()) Then
                    LoadLinkData()
                Else
                    MessageBox.Show(
                    "登録済みのアプリです",
                    "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation
                    )
                End If
            Else
                MessageBox.Show(
                    "アプリの説明・フルパスを入力してください",
                    "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation
                    )
            End If
        Catch ex As Exception
            MessageBox.Show("DBエラー" & vbCrLf & ex.Message, "障害", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the application selected in dgvApl by the id in its first column. With no single
    ''' selection nothing happens.
    ''' </summary>
    Private Sub btnDelApl_Click(sender As Object, e As EventArgs) Handles btnDelApl.Click
        Try
            If dgvApl.SelectedRows.Count = 1 Then
                Dim targetId As Integer = CInt(dgvApl.SelectedRows(0).Cells(0).Value)
                If _dbm.DeleteLinkApl(targetId) Then
                    LoadLinkData()
                Else
                    MessageBox.Show(
                    "DBエラー",
                    "障害", MessageBoxButtons.OK, MessageBoxIcon.Error
                    )
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("DBエラー" & vbCrLf & ex.Message, "障害", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Shared by dgvBase and dgvLink, so both grids must keep the same column order. Column 3 shows
    ''' "S" with the TypeSW style for value 1, and "C" with TypeCD for any other value. Columns 13,
    ''' 14 and 25 show a full-width dash for -1, and other values keep the default formatting. A
    ''' value that cannot be converted to Integer leaves the cell as it is.
    ''' </summary>
    Private Sub dgvTimer_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles dgvBase.CellFormatting, dgvLink.CellFormatting
        Try
            Select Case e.ColumnIndex
                Case 3
                    If CInt(e.Value) = 1 Then
                        e.Value = "S"
                        e.CellStyle = _StyleCollection.TypeSW
                    Else
                        e.Value = "C"
                        e.CellStyle = _StyleCollection.TypeCD
                    End If
                Case 13, 14, 25
                    If CInt(e.Value) = -1 Then
                        e.Value = "－"
                        e.FormattingApplied = True
                    End If
                Case Else

            End Select
        Catch ex As Exception
        End Try
    End Sub
#End Region '←タイマ設定(リンクグリッド)

#Region "★タイマまとめて起動禁止・ボイスコマンド制御（マネージャボイスコマンド）"
    ''' <summary>
    ''' Checking the box creates the manager's voice recognizer, disposing any old one first so that
    ''' toggling never leaves two open. It then clears voice control both in the database and in
    ''' every active timer that GetActiveTimerList returns. Unchecking disposes the recognizer and
    ''' resets the panel colour. The start and end announcements are skipped while
    ''' _IsRestartVEForced is set, but the forced-release announcement is not.
    ''' </summary>
    Private Sub cbxVoiceCom_CheckedChanged(sender As Object, e As EventArgs) Handles cbxVoiceCom.CheckedChanged
        Try
            If cbxVoiceCom.Checked Then
                If _VoiceRec IsNot Nothing Then
                    _VoiceRec.Dispose()
                    _VoiceRec = Nothing
                End If
                Me.Cursor = Cursors.WaitCursor
                _VoiceRec = New C_VoiceRec(_dbm)
                _VoiceRec.OwnerForm = Me
                _VoiceRec.Open()
                If _IsRestartVEForced = False Then _Voice.Say("マネージャのボイスコントロールを開始", False)
                btnRestartVE.Enabled = True

                '念のため
                _dbm.ForcedReleaseVoiceControl()
                Dim p As New List(Of C_ProcMessage.ThreadListItem)
                C_ProcMessage.GetActiveTimerList(dgvList.Rows, p, rdoSTSPAll.Checked, _dbm, _ChekCount)
                C_ProcMessage.ForcedRelVC(p)
                _Voice.Say("全タイマの個別ボイスコントロールを強制解除", False)

            Else
                If _VoiceRec IsNot Nothing Then
                    _VoiceRec.Dispose()
                    _VoiceRec = Nothing
                    pnlMainCtrl.BackColor = Color.Transparent
                    If _IsRestartVEForced = False Then _Voice.Say("マネージャのボイスコントロールを終了", False)
                End If
                btnRestartVE.Enabled = False
            End If
        Catch ex As Exception
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Loads the clicked definable command into the edit fields: the status code from column 0 with
    ''' its name from C_VoiceRec.StatusName, the command id from column 1 and the text from column
    ''' 2. Only Add is enabled, because this row has no user-command id to update or delete.
    ''' </summary>
    Private Sub dgvDefinableVCList_MouseClick(sender As Object, e As MouseEventArgs) Handles dgvDefinableVCList.MouseClick
        Try
            If dgvDefinableVCList.SelectedRows.Count > 0 Then
                lblStatus.Text = dgvDefinableVCList.SelectedRows(0).Cells(0).Value
                lblVoiceStatusName.Text = C_VoiceRec.StatusName(CInt(dgvDefinableVCList.SelectedRows(0).Cells(0).Value))
                lblVCId.Text = dgvDefinableVCList.SelectedRows(0).Cells(1).Value
                txtUserVC.Text = dgvDefinableVCList.SelectedRows(0).Cells(2).Value
                btnAddUVC.Enabled = True
                btnUpdUVC.Enabled = False
                btnDelUVC.Enabled = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Works like the definable list, but the user list's columns sit one place further right
    ''' because column 0 holds the user command's own id. Update and Delete read that id from the
    ''' still-selected row, and only those two buttons are enabled.
    ''' </summary>
    Private Sub dgvUserVCList_MouseClick(sender As Object, e As MouseEventArgs) Handles dgvUserVCList.MouseClick
        Try
            If dgvUserVCList.SelectedRows.Count > 0 Then
                lblStatus.Text = dgvUserVCList.SelectedRows(0).Cells(1).Value
                lblVoiceStatusName.Text = C_VoiceRec.StatusName(CInt(dgvUserVCList.SelectedRows(0).Cells(1).Value))
                lblVCId.Text = dgvUserVCList.SelectedRows(0).Cells(2).Value
                txtUserVC.Text = dgvUserVCList.SelectedRows(0).Cells(3).Value
                btnAddUVC.Enabled = False
                btnUpdUVC.Enabled = True
                btnDelUVC.Enabled = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Adds a user command from the fields filled by a list click. The status code is read back
    ''' from lblStatus's text, so a click must have filled it first. Failures are swallowed, and the
    ''' lists are reloaded only on success.
    ''' </summary>
    Private Sub btnAddUVC_Click(sender As Object, e As EventArgs) Handles btnAddUVC.Click
        Try
            _dbm.InsertUserVoiceCommand(CInt(lblStatus.Text), lblVCId.Text, txtUserVC.Text.Trim())
            LoadVoiceCommand()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Updates the row selected in dgvUserVCList, found by its id, with the edited status, command
    ''' id and text. It relies on the user list still having a selection.
    ''' </summary>
    Private Sub btnUpdUVC_Click(sender As Object, e As EventArgs) Handles btnUpdUVC.Click
        Try
            _dbm.UpdateUserVoiceCommand(CInt(dgvUserVCList.SelectedRows(0).Cells(0).Value), CInt(lblStatus.Text), lblVCId.Text, txtUserVC.Text.Trim())
            LoadVoiceCommand()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the selected user command by its id, then reloads through LoadVoiceCommand.
    ''' </summary>
    Private Sub btnDelUVC_Click(sender As Object, e As EventArgs) Handles btnDelUVC.Click
        Try
            _dbm.DeleteUserVoiceCommand(CInt(dgvUserVCList.SelectedRows(0).Cells(0).Value))
            LoadVoiceCommand()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Restarts voice recognition by toggling cbxVoiceCom, whose CheckedChanged handler does the
    ''' disposal and re-creation. The flag is set first so the start and end announcements stay
    ''' silent during the toggle. The three-second pause runs on the UI thread, so the form does not
    ''' respond meanwhile. Finally clears the flag and the cursor even if something throws.
    ''' </summary>
    Private Sub btnRestartVE_Click(sender As Object, e As EventArgs) Handles btnRestartVE.Click
        Try
            _IsRestartVEForced = True
            Me.Cursor = Cursors.WaitCursor
            cbxVoiceCom.Checked = False
            Threading.Thread.Sleep(3000)
            cbxVoiceCom.Checked = True
            Me.Cursor = Cursors.Default
            _IsRestartVEForced = False
        Catch ex As Exception
        Finally
            Me.Cursor = Cursors.Default
            _IsRestartVEForced = False
        End Try
    End Sub
#End Region '←マネージャ全体ボイスコマンド処理

#Region "★ラップ履歴登録(ドラッグ＆ドロップ)"

#Region "★ラップ履歴登録(ドラッグ＆ドロップ)　pbxDropCSV"
    ''' <summary>
    ''' Imports each dropped file whose extension contains "csv" in any letter case, then reloads
    ''' the lap view once after all files. Files without that extension are skipped without a
    ''' message.
    ''' </summary>
    Private Sub pbxDropCSV_dd(sender As Object, e As DragEventArgs) Handles pbxDropCSV2.DragDrop, pbxDropCSV1.DragDrop
        Try
            Dim s() As String = e.Data.GetData(DataFormats.FileDrop, False)
            If s.Length > 0 Then
                For i As Integer = 0 To s.Length - 1
                    ' Every dropped CSV goes to the timer selected in cmbTimerID, and a failed
                    ' import is reported.
                    If Path.GetExtension(s(i)).ToLowerInvariant().Contains("csv") Then
                        If Not InCsv(CInt(cmbTimerID.SelectedValue), s(i)) Then
                            MessageBox.Show("CSVの取込に失敗しました（一部のみ登録された可能性があります）" & vbCrLf & s(i), "障害", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                    End If
                Next
                LoadLapData()
            End If
        Catch ex As Exception
            MessageBox.Show("CSV取込エラー" & vbCrLf & ex.Message, "障害", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Reads a lap CSV through the Tcd of a new C_DBMan over an OLE DB CSV connection. The header
    ''' option is off, so every line arrives as data. Consecutive rows with rising order numbers
    ''' form one lap group, and each group is written with InsertLapHistory. Returns True when the
    ''' file was read, even if it held no rows, and False on any exception, by which point earlier
    ''' groups may already be stored.
    ''' </summary>
    Private Function InCsv(tid As Integer, file As String) As Boolean
        Try
            Dim tcd As New C_DBMan
            Dim fn As String = Path.GetFileName(file)

            tcd.Tcd.FileFullPath = file
            tcd.Tcd.IsHeaderFieldUse = False
            ' The file name, in brackets, serves as the table name for the CSV query.
            tcd.Tcd.NewConnection(FILETYPE.OLEDB_CSV, "", "")
            tcd.Tcd.DoSelectData(
                "SELECT * FROM [" & fn & "]",
                FILETYPE.OLEDB_CSV, TRN_TYPE.NORMAL)
            If tcd.Tcd.GetDataCount() > 0 Then
                Dim d As New DateTime(0)
                Dim lap As C_LAPManage
                Dim dtmp As DateTime
                Dim span As TimeSpan
                Dim ts, lapTs As DateTime
                Dim lastNo As Integer
                lap = New C_LAPManage
                lap.ClrLap()
                lastNo = -1
                Dim isFirstRow As Boolean = True
                For Each lp As DataRow In tcd.Tcd.WorkDataSet.Tables(0).Rows
                    ' A first row whose order field is not numeric is the template's header line.
                    If isFirstRow Then
                        isFirstRow = False
                        If Not IsNumeric(lp.Item(0)) Then Continue For
                    End If
                    ' The lap time starts from tick 0 and adds the hours, minutes and seconds in
                    ' items 1 to 3. Item 4 counts ticks, 10,000 per millisecond: its whole
                    ' milliseconds are added first and the remainder as ticks. Example with the
                    ' template row: 0 h, 0 min, 8 s and 7221538 give 8 s + 722 ms + 1538 ticks,
                    ' which is 87,221,538 ticks.
                    dtmp = d.AddHours(CInt(lp.Item(1)))
                    dtmp = dtmp.AddMinutes(CInt(lp.Item(2)))
                    ts = dtmp.AddSeconds(CInt(lp.Item(3)))
                    dtmp = ts.AddMilliseconds(Math.Floor(CDbl(lp.Item(4)) / (1000 * 10)))
                    span = New TimeSpan(dtmp.Ticks + CLng(CDbl(lp.Item(4)) Mod (1000 * 10)))
                    ' A year of 0 means the row has no timestamp. lapTs then becomes the default
                    ' DateTime, whose Ticks of 0 are stored, and dgvGrpList_CellFormatting shows
                    ' such values as "-". Otherwise items 5 to 11 are the year, month, day, hour,
                    ' minute, second and millisecond.
                    If CInt(lp.Item(5)) = 0 Then
                        lapTs = Nothing
                    Else
                        lapTs = New DateTime(CInt(lp.Item(5)), CInt(lp.Item(6)), CInt(lp.Item(7)),
                                            CInt(lp.Item(8)), CInt(lp.Item(9)), CInt(lp.Item(10)), CInt(lp.Item(11)))
                    End If

                    ' A group ends when the order number does not rise. For example, orders 1, 2,
                    ' 3, 1 store laps 1 to 3 as one group when the second 1 arrives. An order of 0
                    ' resets lastNo to -1, so the row after it always joins the same group.
                    If lastNo >= CInt(lp.Item(0)) Then
                        _dbm.InsertLapHistory(tid, lap)
                        lap.ClrLap()
                    End If
                    lap.AddLap(span, lapTs.Ticks, Null2Space(lp.Item(12)))
                    If CInt(lp.Item(0)) = 0 Then
                        lastNo = -1
                    Else
                        lastNo = CInt(lp.Item(0))
                    End If
                Next
                ' The last group has no following row to close it, so it is stored here.
                If lap.GetLapCount > 0 Then
                    _dbm.InsertLapHistory(tid, lap)
                    lap.ClrLap()
                End If
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Offers the Move effect for any file drop; with the effect left at None the DragDrop handler
    ''' would not be raised. Extension filtering happens only on drop.
    ''' </summary>
    Private Sub pbxDropCSV_de(sender As Object, e As DragEventArgs) Handles pbxDropCSV2.DragEnter, pbxDropCSV1.DragEnter
        Try
            If e.Data.GetDataPresent(DataFormats.FileDrop) Then
                e.Effect = DragDropEffects.Move
            Else
                e.Effect = DragDropEffects.None
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the lap view for the newly selected timer.
    ''' </summary>
    Private Sub cmbTimerID_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTimerID.SelectedIndexChanged
        Try
            LoadLapData()
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "★ラップデータ"

#Region "★ラップデータ(ラップテーブルＧｒｉｄ)"
    ''' <summary>
    ''' Column 4 holds a timestamp in ticks. Positive values are shown as a date and time with a
    ''' two-digit year. Values of 0 or less, which CSV rows without a timestamp store, are shown as
    ''' "-".
    ''' </summary>
    Private Sub dgvGrpList_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles dgvGrpList.CellFormatting
        Try
            Select Case e.ColumnIndex
                Case 4
                    If CLng(e.Value) > 0 Then
                        e.Value = New Date(CLng(e.Value)).ToString("yy年MM月dd日 HH:mm:ss")
                    Else
                        e.Value = "-"
                    End If

            End Select
        Catch ex As Exception
        End Try

    End Sub
#End Region

#Region "★ラップデータ(ラップテンプレートＣＳＶ出力)"
    ''' <summary>
    ''' Picks the output folder for the template CSV, starting from the current text or else the
    ''' user's Documents folder. After the dialog closes, the path is rebuilt whenever SelectedPath
    ''' is non-empty and the folder exists. The file name carries a yyyyMMdd_HHmmss stamp, so each
    ''' selection gives a new name.
    ''' </summary>
    Private Sub btnSelectFolderCSVOutput_Click(sender As Object, e As EventArgs) Handles btnSelectFolderCSVOutput.Click
        Try
            fbdMain.Description = "ラップデータテンプレートCSV出力先の選択"
            If txtTempCSVOutFolder.Text <> "" Then
                fbdMain.SelectedPath = txtTempCSVOutFolder.Text.Trim()
            Else
                fbdMain.SelectedPath = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
            End If

            fbdMain.ShowDialog(Me)
            If fbdMain.SelectedPath <> "" Then
                If Directory.Exists(fbdMain.SelectedPath) Then
                    txtTempCSVOutFolder.Text = Path.Combine(fbdMain.SelectedPath, "LapDataTEMP" & Now.ToString("yyyyMMdd_HHmmss") & ".csv")
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Writes the template in Shift_JIS: a header line and one sample row in the column order InCsv
    ''' reads. The header's first field is not numeric, so InCsv skips that line on import. The
    ''' writer opens in append mode, so writing to an existing file adds another header and sample
    ''' row. Any error is shown in a message box.
    ''' </summary>
    Private Sub btnTempCSVOut_Click(sender As Object, e As EventArgs) Handles btnTempCSVOut.Click
        Dim sw As IO.StreamWriter = Nothing
        Try
            Dim enc As System.Text.Encoding =
            System.Text.Encoding.GetEncoding("Shift_JIS")

            sw = New System.IO.StreamWriter(txtTempCSVOutFolder.Text.Trim(), True, enc)
            Dim s As String =
            "順番,ラップ時間,分,秒,ｍ秒,タイムスタンプ年,月,日,時間,分,秒,ｍ秒,グループタイトル" & vbCrLf &
            "1,00,00,08,7221538,2021,10,19,11,46,26,223,タイマ1"
            sw.Write(s)
            sw.Close()

        Catch ex As Exception
            ' Disposing releases the file when writing fails, so a later attempt can open it.
            If sw IsNot Nothing Then
                sw.Dispose()
                sw.Close()
            End If
            MessageBox.Show("CSV出力エラー" & vbCrLf & ex.Message, "障害", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
#End Region

#End Region

#End Region


End Class

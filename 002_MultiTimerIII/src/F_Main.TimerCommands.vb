' Carries out the main window's timer commands: restoring and importing the database, launching
' new timer processes, and sending start, reset, close, delete, wake, resize and move requests to
' timers through C_ProcMessage. Most command handlers set _pauseAudit before they act on timers
' and clear it in a Finally block, so the flag is down again when each of them returns, even after
' an exception. The grid dgvList supplies the targets: column 0 gives the id used to build a
' C_Timer, column 1 gives the id passed to the move and view calls, and column 29 is the check box
' whose ticks are counted in _ChekCount. Several handlers drive others through PerformClick, so
' restore and import reuse the close, backup and wake-up buttons together with the radio buttons
' those handlers read.
Partial Public Class F_Main
    Inherits System.Windows.Forms.Form

#Region "画面操作イベント"
    ''' <summary>
    ''' Restores the file picked in lbxRestoreList. After two confirmations it closes the timers,
    ''' triggers a backup, copies the chosen file over Data\PmtIII_001.sl3 and restarts the
    ''' application. Answering No to the first dialog or Cancel to the second returns with nothing
    ''' changed.
    ''' </summary>
    Private Sub btnDBRestore_Click(sender As Object, e As EventArgs) Handles btnDBRestore.Click
        Dim t_frm As New F_AutoCloseMessage
        Try
            Dim t_res As DialogResult
            t_res = MessageBox.Show("選択したDBをリストアし" + vbCrLf +
                                    "その後再起動します" + vbCrLf +
                                    "よろしいですか？" + vbCrLf +
                                    "※現DBは自動でバックアップします", "確認", MessageBoxButtons.YesNo, MessageBoxIcon.None)
            If t_res = Windows.Forms.DialogResult.Yes Then
                '現在かつてるタイマを一旦終了する（起動中だと上書きにしくじるため
                t_res = MessageBox.Show("起動中のタイマを終了します" + vbCrLf +
                                        "よろしいですか？" + vbCrLf +
                                        "※リストア後のタイマデータにこれらのタイマがなければ動かなくなります", "確認", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning)
                If t_res = Windows.Forms.DialogResult.Cancel Then
                    Exit Sub
                End If
                ' Selecting rdoSTSPAll first means the close handler passes True as the all-timers
                ' flag to GetActiveTimerList.
                rdoSTSPAll.Checked = True
                ' PerformClick runs each handler synchronously, so the close finishes before the
                ' backup starts and the backup finishes before the copy.
                btnCloseTimer.PerformClick()
                'バックアップを取る
                btnDBBackUp.PerformClick()
                'コピーで上書きする
                System.IO.File.Copy(System.IO.Path.Combine(txtBackUpFolder.Text.Trim, _RestoreSelected), "Data\PmtIII_001.sl3", True)
                t_frm.lblMessage.Text = "リストア完了"
                t_frm.StartPosition = FormStartPosition.CenterParent
                t_frm.ShowDialog(Me)
                ' The restart happens only after the user dismisses the completion message.
                Application.Restart()
            End If
        Catch ex As Exception
            t_frm.lblMessage.Text = "リストア失敗"
            t_frm.lblMessage.BackColor = Color.Pink
            t_frm.StartPosition = FormStartPosition.CenterParent
            t_frm.ShowDialog(Me)
            ' The field is cleared so that a further restore needs the list box to raise
            ' SelectedIndexChanged again.
            _RestoreSelected = ""
        End Try
    End Sub

    ''' <summary>
    ''' Opens the backup folder through the shell only when the directory exists. Any error is
    ''' ignored.
    ''' </summary>
    Private Sub btnExploler_Click(sender As Object, e As EventArgs) Handles btnExploler.Click
        Try
            If System.IO.Directory.Exists(txtBackUpFolder.Text.Trim) Then
                Dim proc = System.Diagnostics.Process.Start(txtBackUpFolder.Text.Trim)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Closes all timers, shows D_InportTimer modally with the current database manager and backup
    ''' folder, then wakes the timers whose stored status is active and sets the wake radio back to
    ''' all.
    ''' </summary>
    Private Sub btnOpenInport_Click(sender As Object, e As EventArgs) Handles btnOpenInport.Click
        Dim t_res As DialogResult
        Try
            t_res = MessageBox.Show("起動中のタイマを終了します" + vbCrLf +
                                    "よろしいですか？" + vbCrLf +
                                    "※稼働中のタイマは、処理後に再起動します", "確認", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning)
            If t_res = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
            ' The close and wake-up handlers run below through PerformClick, and each clears
            ' _pauseAudit in its own Finally block. The flag therefore stays True only until the
            ' first of them returns, and this method's Finally clears it once more.
            _pauseAudit = True

            rdoSTSPAll.Checked = True
            btnCloseTimer.PerformClick()

            Dim t_dlg As New D_InportTimer With {.NowDBM = _dbm, .DBPath = txtBackUpFolder.Text.Trim}
            t_dlg.ShowDialog(Me)


            ' With rdoWakeRunning selected, btnWakeup_Click picks timers by the status stored in
            ' the database rather than by the ticked boxes.
            rdoWakeRunning.Checked = True
            btnWakeup.PerformClick()
            Me.Cursor = Cursors.WaitCursor
            ' The UI thread blocks for 5000 ms under a wait cursor after the wake-up messages are
            ' sent. No window messages are processed during that time.
            Threading.Thread.Sleep(5000)
            ' Leaves the wake radio on its all-timers choice for later manual wake-ups.
            rdoWakeAll.Checked = True

        Catch ex As Exception

        Finally
            Me.Cursor = Cursors.Default
            _pauseAudit = False
        End Try


    End Sub


    Private Sub btnReloadBackUpList_Click(sender As Object, e As EventArgs) Handles btnReloadBackUpList.Click
        Try
            ' Any failure while rebuilding the backup list is ignored.
            SetBackUpListBox()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub lbxRestoreList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lbxRestoreList.SelectedIndexChanged
        Try
            ' Stores the selected file name, which btnDBRestore_Click later joins with the backup
            ' folder. With no selection, SelectedItem is Nothing and the field becomes Nothing.
            _RestoreSelected = CType(lbxRestoreList.SelectedItem, String)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Launches MT_III.exe with arguments built from the options. For example, with start and
    ''' countdown both ticked, 90 in nudQTValue and an empty end time, the arguments are "ST CD 90".
    ''' With only countdown ticked and end text X, they are " CDP X", including the leading space.
    ''' </summary>
    Private Sub btnNewTimer_Click(sender As Object, e As EventArgs) Handles btnNewTimer.Click
        Try
            Dim t_args As String
            t_args = ""
            If cbxWithStart.Checked Then
                t_args = "ST"
            End If
            If cbxNewCD.Checked Then
                ' A non-empty end date text takes precedence over the seconds value, and the text
                ' is appended as it stands.
                If Not txtEndDateTime.Text = "" Then
                    t_args = t_args & " CDP " & txtEndDateTime.Text
                Else
                    t_args = t_args & " CD " & nudQTValue.Value.ToString
                End If
            End If
            'consoleで実行する
            If Not t_args = "" Then
                ' The executable is started by a relative name. If it cannot be found, the
                ' error is shown to the user.
                System.Diagnostics.Process.Start("MT_III.exe", t_args)
            Else
                ' With no options ticked, the process starts without any arguments.
                System.Diagnostics.Process.Start("MT_III.exe")
            End If
        Catch ex As Exception
            MessageBox.Show("タイマを起動できませんでした" + vbCrLf + ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cbxNewCD_CheckedChanged(sender As Object, e As EventArgs) Handles cbxNewCD.CheckedChanged
        ' The seconds box and its label are visible only while countdown is ticked, and
        ' btnNewTimer_Click reads the value only in that case.
        nudQTValue.Visible = cbxNewCD.Checked
        lblQTSec.Visible = cbxNewCD.Checked
    End Sub

    ''' <summary>
    ''' Sends a wake-up to each row's timer. With rdoWakeAll, every row is woken when no box is
    ''' ticked, and only the ticked rows otherwise. With the other choice, rows are filtered by
    ''' their stored status.
    ''' </summary>
    Private Sub btnWakeup_Click(sender As Object, e As EventArgs) Handles btnWakeup.Click
        Try
            Dim t_cstsmanager As New CStatus(_dbm)
            _pauseAudit = True
            ' The tick check is computed once before the loop, so every row is judged against the
            ' same answer.
            Dim t_haveCheck = HaveChekedCell()
            For Each r As DataGridViewRow In dgvList.Rows
                ' Each C_Timer is built from the row's column 0 id and a point at the main
                ' window's right edge, level with its top. All of them share _dbm.
                Dim c_timer As New C_Timer(_dbm, CType(r.Cells(0).Value, Integer), New Point(Me.Location.X + Me.Width, Me.Location.Y))
                '注目のタイマか判定
                If rdoWakeAll.Checked = True Then
                    If Not t_haveCheck Then
                        C_ProcMessage.WakeUp(c_timer, "")
                    Else
                        ' This handler takes the row's last cell as the check column, while others
                        ' address it as index 29. The two agree only while the check box is the
                        ' final column.
                        If CBool(r.Cells(r.Cells.Count - 1).Value) = True Then
                            C_ProcMessage.WakeUp(c_timer, "")
                        End If
                    End If
                Else
                    ' For the other choice, only timers whose stored status maps to RUN, LAP or
                    ' WAIT are woken.
                    Dim t_state As CStatus.StatusValue = t_cstsmanager.GetDbsts2InnerSts(c_timer.StatusId)
                    Select Case t_state
                        Case CStatus.StatusValue.RUN, CStatus.StatusValue.LAP, CStatus.StatusValue.WAIT
                            C_ProcMessage.WakeUp(c_timer, "")
                    End Select
                End If
            Next

        Catch ex As Exception

        Finally
            _pauseAudit = False
        End Try
    End Sub

    ''' <summary>
    ''' Returns True at the first row whose last cell converts to True. Any conversion error ends
    ''' the scan with False, the same answer given for an empty grid or a grid with no ticks.
    ''' </summary>
    Private Function HaveChekedCell() As Boolean
        Try
            For Each r As DataGridViewRow In dgvList.Rows
                If CBool(r.Cells(r.Cells.Count - 1).Value) Then
                    Return True
                End If
            Next
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Sub btnStartTimer_Click(sender As Object, e As EventArgs) Handles btnStartTimer.Click
        Try
            Dim t_tinfList As New List(Of C_ProcMessage.ThreadListItem)
            _pauseAudit = True
            ' Only this call passes _ChekCount as the last argument. Reset, close, small and big
            ' pass 0.
            C_ProcMessage.GetActiveTimerList(dgvList.Rows, t_tinfList, rdoSTSPAll.Checked, _dbm, _ChekCount)
            C_ProcMessage.StartStop(t_tinfList)
        Catch ex As Exception

        Finally
            _pauseAudit = False
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same target selection as btnCloseTimer_Click and hands the resulting list to
    ''' C_ProcMessage.Reset.
    ''' </summary>
    Private Sub btnReset_Click(sender As Object, e As EventArgs) Handles btnReset.Click
        Try
            Dim t_tinfList As New List(Of C_ProcMessage.ThreadListItem)
            _pauseAudit = True
            C_ProcMessage.GetActiveTimerList(dgvList.Rows, t_tinfList, rdoSTSPAll.Checked, _dbm, 0)
            C_ProcMessage.Reset(t_tinfList)
        Catch ex As Exception

        Finally
            _pauseAudit = False
        End Try
    End Sub

    ''' <summary>
    ''' Closes each selected timer by the Name of its pinf entry. Restore and import also reach this
    ''' handler through PerformClick, with rdoSTSPAll set.
    ''' </summary>
    Private Sub btnCloseTimer_Click(sender As Object, e As EventArgs) Handles btnCloseTimer.Click
        Try
            Dim t_tinfs As New List(Of C_ProcMessage.ThreadListItem)
            Dim t_stsmng As New CStatus(_dbm)
            _pauseAudit = True

            C_ProcMessage.GetActiveTimerList(dgvList.Rows, t_tinfs, rdoSTSPAll.Checked, _dbm, 0)

            If Not t_tinfs Is Nothing Then
                For Each t_ti In t_tinfs
                    C_ProcMessage.Close(t_ti.pinf.Name)
                Next
            End If
        Catch ex As Exception

        Finally
            _pauseAudit = False
        End Try
    End Sub

    ''' <summary>
    ''' With no ticks, every row is a candidate: rdoNotRun skips timers whose stored status maps to
    ''' RUN, LAP or WAIT, and the other choice deletes them all. With ticks, only ticked rows are
    ''' handled and only while rdoSTSPAll is selected; the database record is then removed too, and
    ''' the ticks are cleared.
    ''' </summary>
    Private Sub btnDeleteTimer_Click(sender As Object, e As EventArgs) Handles btnDeleteTimer.Click
        Try
            Dim t_stsmng As New CStatus(_dbm)
            _pauseAudit = True
            ' _ChekCount decides which branch runs. The cell click handler raises and lowers it,
            ' and btnCheckReset resets it.
            If _ChekCount = 0 Then
                For Each r As DataGridViewRow In dgvList.Rows
                    Dim c_timer As New C_Timer(_dbm, CType(r.Cells(0).Value, Integer), New Point(Me.Location.X + Me.Width, Me.Location.Y))
                    '全てか注目のタイマか判定
                    'タイマがRUN中の場合処理をすると危険なため
                    '全てかつ実行中以外のタイマの処理以外は拒否
                    If rdoNotRun.Checked = True Then
                        Dim t_state As CStatus.StatusValue = t_stsmng.GetDbsts2InnerSts(c_timer.StatusId)
                        Select Case t_state
                            ' This empty case leaves active timers untouched.
                            Case CStatus.StatusValue.RUN, CStatus.StatusValue.LAP, CStatus.StatusValue.WAIT
                            Case Else
                                C_ProcMessage.Delete(c_timer)
                        End Select
                    Else
                        C_ProcMessage.Delete(c_timer)
                    End If
                Next
            Else
                For Each r As DataGridViewRow In dgvList.Rows
                    If CBool(r.Cells(29).Value) Then
                        Dim c_timer As New C_Timer(_dbm, CType(r.Cells(0).Value, Integer), New Point(Me.Location.X + Me.Width, Me.Location.Y))
                        If rdoSTSPAll.Checked = True Then
                            'タイマの処理メッセージを送る
                            C_ProcMessage.Delete(c_timer)
                            ' Only this branch removes the timer's record through
                            ' _dbm.DeleteTimer.
                            _dbm.DeleteTimer(c_timer.Id)
                        End If
                    End If
                Next
                If rdoSTSPAll.Checked = True Then
                    ' Clearing the ticks brings _ChekCount back to 0, so the next delete takes the
                    ' no-tick branch.
                    btnCheckReset.PerformClick()
                End If
            End If
        Catch ex As Exception
        Finally
            _pauseAudit = False
        End Try
    End Sub

    ''' <summary>
    ''' Alt+Shift with an arrow key clicks the matching placement button. The modifiers are read
    ''' from Control.ModifierKeys at event time, not from e.
    ''' </summary>
    Private Sub F_Main_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If (Control.ModifierKeys And Keys.Alt) = Keys.Alt _
            And (Control.ModifierKeys And Keys.Shift) = Keys.Shift Then
            Select Case e.KeyCode
                Case Keys.Left
                    btnLeftKey.PerformClick()

                Case Keys.Right
                    btnRightKey.PerformClick()
                Case Keys.Up
                    btnUpKey.PerformClick()
                Case Keys.Down
                    btnDownKey.PerformClick()
                Case Else

            End Select
        End If
    End Sub

    ''' <summary>
    ''' Tiles the timer windows from the chosen edge of the primary screen's work area, in grid row
    ''' order. Column 18 of the first row sets the tile size for every timer: 234 gives 234x139, and
    ''' any other value gives 191x88. An empty grid returns without moving anything.
    ''' </summary>
    Private Sub SetTimerLocation()
        Try
            'ディスプレイの作業スペースを取得
            Dim rcWorkArea As Rectangle = Screen.PrimaryScreen.WorkingArea
            'メイン画面の新たな座標
            Dim newX As Integer = 0
            Dim newY As Integer = 0
            '標準タイマーサイズ
            Dim t_TimerWidth As Integer = 234
            Dim t_TimerHeight As Integer = 139
            '小さいタイマのサイズ
            If dgvList.Rows.Count > 0 Then
                If C_ValueConverter.Null2Int0(dgvList.Rows(0).Cells(18).Value) = 234 Then
                    t_TimerWidth = 234 '標準値
                    t_TimerHeight = 139 '標準値
                Else
                    t_TimerWidth = 191
                    t_TimerHeight = 88
                End If
            Else
                Exit Sub
            End If
            ' Sets the start corner. Left and top start at 0,0, right starts at the top right, and
            ' bottom starts at the bottom left.
            Select Case _ProcDispLocationMode
                Case PDLM.LEFT, PDLM.TOP
                    newX = 0
                    newY = 0
                Case PDLM.RIGHT
                    newX = rcWorkArea.Width - t_TimerWidth
                    newY = 0
                Case PDLM.BOTOM
                    newX = 0
                    newY = rcWorkArea.Height - t_TimerHeight '1行しかタイマーが起動しないため
                Case Else
                    newX = 0
                    newY = 0
            End Select

            For Each r As DataGridViewRow In dgvList.Rows
                ' The position advances only when MoveLocation reports success, so a failed move
                ' leaves its slot for the next timer.
                If C_ProcMessage.MoveLocation(C_ValueConverter.Null2Int0(r.Cells(1).Value), newX, newY) Then
                    Select Case _ProcDispLocationMode
                        Case PDLM.LEFT
                            ' Example for LEFT with a 1040-high work area and 139-high tiles: y
                            ' runs 0, 139 and so on up to 834. The next step gives 973, which
                            ' exceeds 1040-139-2=899, so the column shifts right by one tile width
                            ' and y returns to 0.
                            newY = newY + t_TimerHeight
                            If newY > rcWorkArea.Height - t_TimerHeight - 2 Then
                                newX = newX + t_TimerWidth
                                newY = 0
                                ' Once the columns reach the right edge, x is clamped there, so
                                ' further timers stack in the last column.
                                If newX > rcWorkArea.Width - t_TimerWidth Then
                                    newX = rcWorkArea.Width - t_TimerWidth
                                End If
                            End If
                        Case PDLM.TOP
                            newX = newX + t_TimerWidth
                            ' Rows wrap at the width minus the tile width minus 3. Once the bottom
                            ' is reached, y is pinned there, so further rows overlap the last one.
                            If newX > rcWorkArea.Width - t_TimerWidth - 3 Then
                                newX = 0
                                newY = newY + t_TimerHeight
                                If newY > rcWorkArea.Height - t_TimerHeight - 2 Then
                                    newY = rcWorkArea.Height - t_TimerHeight - 2
                                End If
                            End If
                        Case PDLM.RIGHT
                            newY = newY + t_TimerHeight
                            If newY > rcWorkArea.Height - t_TimerHeight - 2 Then
                                ' RIGHT fills columns leftward from the right edge and clamps x at
                                ' 0.
                                newX = newX - t_TimerWidth
                                newY = 0
                                If newX < 0 Then
                                    newX = 0
                                End If
                            End If
                        Case PDLM.BOTOM
                            newX = newX + t_TimerWidth
                            If newX > rcWorkArea.Width - t_TimerWidth - 3 Then
                                newX = 0
                                ' BOTOM fills rows upward from the bottom and stops at y=0.
                                newY = newY - t_TimerHeight
                                If newY < 0 Then
                                    newY = 0
                                End If
                            End If
                    End Select
                End If
            Next
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' If UpdateConfigMainForm returns False, an exception is raised so that the Catch block puts
    ''' the in-memory flag back to its previous value. The check box keeps its new state.
    ''' </summary>
    Private Sub cbxLinkSmall_CheckedChanged(sender As Object, e As EventArgs) Handles cbxLinkSmall.CheckedChanged
        'メイン画面と一緒にタイマーをすすめるフラグを記録する
        Try
            _config.IsWithMainWindow = cbxLinkSmall.Checked
            If Not _dbm.UpdateConfigMainForm(_config) Then Throw New Exception("DB障害")
        Catch ex As Exception
            _config.IsWithMainWindow = Not cbxLinkSmall.Checked
            MessageBox.Show("設定を保存できませんでした" + vbCrLf + ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Sends ChangeView for every grid row using the id in column 1, whatever the ticks or radio
    ''' buttons say. A null cell converts to id 0.
    ''' </summary>
    Private Sub btnChangeTimerSize_Click(sender As Object, e As EventArgs) Handles btnChangeTimerSize.Click
        Try
            _pauseAudit = True
            For Each r As DataGridViewRow In dgvList.Rows
                Dim t_id As Integer
                t_id = C_ValueConverter.Null2Int0(r.Cells(1).Value)
                C_ProcMessage.ChangeView(t_id)
            Next
        Catch ex As Exception

        Finally
            _pauseAudit = False
        End Try
    End Sub
#End Region

#Region "ボタン制御"
    ''' <summary>
    ''' Hovering a placement button shows the bar label on that edge, and leaving the button hides
    ''' it.
    ''' </summary>
    Private Sub btnUpKey_MouseEnter(sender As Object, e As EventArgs) Handles btnUpKey.MouseEnter
        lblBarUp.Visible = True
    End Sub

    Private Sub btnUpKey_MouseLeave(sender As Object, e As EventArgs) Handles btnUpKey.MouseLeave
        lblBarUp.Visible = False
    End Sub

    Private Sub btnLeftKey_MouseEnter(sender As Object, e As EventArgs) Handles btnLeftKey.MouseEnter
        lblBarLeft.Visible = True
    End Sub

    Private Sub btnLeftKey_MouseLeave(sender As Object, e As EventArgs) Handles btnLeftKey.MouseLeave
        lblBarLeft.Visible = False
    End Sub

    Private Sub btnDownKey_MouseEnter(sender As Object, e As EventArgs) Handles btnDownKey.MouseEnter
        lblBarLow.Visible = True
    End Sub

    Private Sub btnDownKey_MouseLeave(sender As Object, e As EventArgs) Handles btnDownKey.MouseLeave
        lblBarLow.Visible = False
    End Sub

    Private Sub btnRightKey_MouseEnter(sender As Object, e As EventArgs) Handles btnRightKey.MouseEnter
        lblBarRight.Visible = True
    End Sub

    Private Sub btnRightKey_MouseLeave(sender As Object, e As EventArgs) Handles btnRightKey.MouseLeave
        lblBarRight.Visible = False
    End Sub

    ''' <summary>
    ''' ttmCMExit.Click is also handled by the empty ttmCMExit_Click below, so a click runs both
    ''' handlers.
    ''' </summary>
    Private Sub tbmExit_Click(sender As Object, e As EventArgs) Handles ttmCMExit.Click
        Me.Close()
    End Sub

    Private Sub tbmSWSelf_Click(sender As Object, e As EventArgs)
        Me.Visible = False
    End Sub

    Private Sub tbmSWTimer_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub tbmSWAll_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Uses the same target selection as close and sends the list to C_ProcMessage.Small. The
    ''' tray's hide-timers item calls this handler directly.
    ''' </summary>
    Private Sub btnSmall_Click(sender As Object, e As EventArgs) Handles btnSmall.Click
        Try
            Dim t_tinfList As New List(Of C_ProcMessage.ThreadListItem)
            _pauseAudit = True
            C_ProcMessage.GetActiveTimerList(dgvList.Rows, t_tinfList, rdoSTSPAll.Checked, _dbm, 0)
            C_ProcMessage.Small(t_tinfList)
        Catch ex As Exception

        Finally
            _pauseAudit = False
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same selection and sends the list to C_ProcMessage.Big. The tray's show-timers item
    ''' calls this handler directly.
    ''' </summary>
    Private Sub btnBig_Click(sender As Object, e As EventArgs) Handles btnBig.Click
        Try
            Dim t_tinfList As New List(Of C_ProcMessage.ThreadListItem)
            _pauseAudit = True
            C_ProcMessage.GetActiveTimerList(dgvList.Rows, t_tinfList, rdoSTSPAll.Checked, _dbm, 0)
            C_ProcMessage.Big(t_tinfList)
        Catch ex As Exception

        Finally
            _pauseAudit = False
        End Try
    End Sub
    Private Sub btnUpKey_Click(sender As Object, e As EventArgs) Handles btnUpKey.Click
        ' Each arrow button sets the placement mode and retiles at once. The mode stays in
        ' _ProcDispLocationMode afterwards.
        _ProcDispLocationMode = PDLM.TOP
        SetTimerLocation()
    End Sub

    Private Sub btnDownKey_Click(sender As Object, e As EventArgs) Handles btnDownKey.Click
        _ProcDispLocationMode = PDLM.BOTOM
        SetTimerLocation()
    End Sub

    Private Sub btnLeftKey_Click(sender As Object, e As EventArgs) Handles btnLeftKey.Click
        _ProcDispLocationMode = PDLM.LEFT
        SetTimerLocation()
    End Sub

    Private Sub btnRightKey_Click(sender As Object, e As EventArgs) Handles btnRightKey.Click
        _ProcDispLocationMode = PDLM.RIGHT
        SetTimerLocation()
    End Sub
#End Region

#Region "タスクトレイメニュー制御"
    Private Sub ttmCMExit_Click(sender As Object, e As EventArgs) Handles ttmCMExit.Click
    End Sub

    Private Sub ttmVSelf_Click(sender As Object, e As EventArgs) Handles ttmVSelf.Click
        Me.Visible = True
    End Sub

    Private Sub ttmVTimer_Click(sender As Object, e As EventArgs) Handles ttmVTimer.Click
        ' Calls the handler directly, so the same target selection applies as for btnBig.
        btnBig_Click(sender, e)
    End Sub

    Private Sub ttmVAll_Click(sender As Object, e As EventArgs) Handles ttmVAll.Click
        ' PerformClick runs the self item first and then the timer item.
        ttmVSelf.PerformClick()
        ttmVTimer.PerformClick()
    End Sub


    Private Sub ttmUVSelf_Click(sender As Object, e As EventArgs) Handles ttmUVSelf.Click
        Me.Visible = False
    End Sub

    Private Sub ttmUVTimer_Click(sender As Object, e As EventArgs) Handles ttmUVTimer.Click
        btnSmall_Click(sender, e)
    End Sub

    Private Sub ttmUVAll_Click(sender As Object, e As EventArgs) Handles ttmUVAll.Click
        ' Hides the main window first, then sends the small request to the timers.
        ttmUVSelf.PerformClick()
        ttmUVTimer.PerformClick()
    End Sub
#End Region
    ''' <summary>
    ''' Unticks every row and sets _ChekCount to 0, keeping the count in step with the grid.
    ''' btnDeleteTimer_Click also triggers this after a ticked delete.
    ''' </summary>
    Private Sub btnCheckReset_Click(sender As Object, e As EventArgs) Handles btnCheckReset.Click
        Try
            For Each r As DataGridViewRow In dgvList.Rows
                r.Cells(29).Value = False
            Next
            _ChekCount = 0
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Records the new position in _ScrollOldValue for arrow, page, first and last scrolling. Thumb
    ''' drags and EndScroll are not recorded.
    ''' </summary>
    Private Sub dgvList_Scroll(sender As Object, e As ScrollEventArgs) Handles dgvList.Scroll
        Try
            Select Case e.Type
                Case ScrollEventType.SmallDecrement, ScrollEventType.SmallIncrement, ScrollEventType.LargeDecrement,
                     ScrollEventType.LargeIncrement, ScrollEventType.First, ScrollEventType.Last
                    _ScrollOldValue = e.NewValue
                Case Else
            End Select
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Replaces raw values with display text and styles while cells are painted. The underlying
    ''' cell values stay numeric.
    ''' </summary>
    Private Sub dgvList_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles dgvList.CellFormatting
        Try
            Select Case e.ColumnIndex
                Case 3 'TType
                    ' Type 1 shows S with the TypeSW style, and any other value shows C with
                    ' TypeCD.
                    If CType(e.Value, Integer) = 1 Then
                        e.Value = "S"
                        e.CellStyle = _StyleCollection.TypeSW
                    Else
                        e.Value = "C"
                        e.CellStyle = _StyleCollection.TypeCD
                    End If
                Case 4, 5 'StartDateTime, CountEndDateTime
                    ' The values are DateTime ticks. Zero or a negative value shows a dash.
                    If CType(e.Value, Long) <= 0 Then
                        e.Value = "-"
                    Else
                        e.Value = New Date(CType(e.Value, Long)).ToString("yy年MM月dd日 HH:mm:ss")
                    End If

                Case 6
                    ' Column 6 holds seconds, and multiplying by 10,000,000 converts them to
                    ' TimeSpan ticks. For example, 3725 is at least 3600 but under 86400, so it
                    ' shows 1時間2分5秒.
                    Dim t_ts As New TimeSpan(CType(e.Value, Long) * 10000000)
                    Select Case CType(e.Value, Long)
                        Case Is < 60
                            e.Value = t_ts.Seconds.ToString & "秒"
                        Case Is < 3600
                            e.Value = t_ts.Minutes.ToString & "分" & t_ts.Seconds.ToString & "秒"
                        Case Is < 86400
                            e.Value = t_ts.Hours.ToString & "時間" & t_ts.Minutes.ToString & "分" & t_ts.Seconds.ToString & "秒"
                        Case Else
                            e.Value = t_ts.Days.ToString & "日" & t_ts.Hours.ToString & "時間" & t_ts.Minutes.ToString & "分" & t_ts.Seconds.ToString & "秒"
                    End Select
                Case 7 'Status
                    ' Status codes 1 to 6 map to letters and styles. Any other value keeps its raw
                    ' text and style.
                    Select Case CType(e.Value, Integer)
                        Case 1
                            e.Value = "I"
                            e.CellStyle = _StyleCollection.StatusI
                        Case 2
                            e.Value = "R"
                            e.CellStyle = _StyleCollection.StatusR
                        Case 3
                            e.Value = "L"
                            e.CellStyle = _StyleCollection.StatusL
                        Case 4
                            e.Value = "P"
                            e.CellStyle = _StyleCollection.StatusP
                        Case 5
                            e.Value = "S"
                            e.CellStyle = _StyleCollection.StatusS
                        Case 6
                            e.Value = "T"
                            e.CellStyle = _StyleCollection.StatusT
                    End Select
                Case Else

            End Select

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Toggles the check cell in column 29 on any mouse click there and moves _ChekCount by one in
    ''' the matching direction. A header click has RowIndex -1, so Rows(-1) throws and the Catch
    ''' block ignores it.
    ''' </summary>
    Private Sub dgvList_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgvList.CellMouseClick
        Try
            If e.ColumnIndex = 29 Then
                dgvList.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = Not (C_ValueConverter.Null2Bool(dgvList.Rows(e.RowIndex).Cells(e.ColumnIndex).Value))
                If C_ValueConverter.Null2Bool(dgvList.Rows(e.RowIndex).Cells(e.ColumnIndex).Value) Then
                    _ChekCount += 1
                Else
                    _ChekCount -= 1
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

End Class

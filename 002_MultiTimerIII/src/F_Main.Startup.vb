' Starts up, lays out and shuts down the main timer window. On Load, Initialize creates the
' database manager, the config read through it and the other shared fields, hooks the system
' session and power events and starts the bwAudit background worker. InitialCtrl then copies
' config values into the controls and builds the timer grid, and later steps repair the startup
' shortcut and can wake timers automatically. btnClose_Click writes control state back into
' _config and saves it through _dbm, and a Windows shutdown or logoff also goes through that
' handler. The form body and the title labels share mouse handlers that let the user drag the
' window.
Imports System.ComponentModel
Imports System.Data.SQLite
Imports System.IO
Imports System.Security
Imports System.Threading
Imports System.Drawing.Drawing2D
Imports System.Speech.Synthesis
Imports Microsoft.Win32
Imports MultiTimerIII.CEventArgs
Imports MultiTimerIII.CInterface
Imports MultiTimerIII.C_ProcMessage
Imports MultiTimerIII.FormOps

Partial Public Class F_Main
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' リストへの追加カウント
    ''' </summary>
    ''' <returns></returns>
    Public Property ListCheckcnt As Int32
        Set(value As Int32)
            ' Assigning to this property adds the value to the running count rather than replacing
            ' it, so setting it to 1 three times leaves the count at 3; only Initialize resets the
            ' backing field to 0.
            _ChekCount += value
        End Set
        Get
            Return _ChekCount
        End Get
    End Property

    Private Sub SystemEvents_SessionEnding(sender As Object, e As SessionEndingEventArgs)
        Select Case e.Reason
            Case SessionEndReasons.SystemShutdown, SessionEndReasons.Logoff ' Windows終了処理時

                ' The flag makes btnClose_Click skip closing the linked timers and waiting on
                ' _pauseAudit, and it suppresses the error dialog, so the save-and-close path runs
                ' without user interaction while Windows is ending the session.
                _IsForceClose = True
                ' Going through the button click reuses the same config-saving path as a manual
                ' close.
                btnClose.PerformClick()

            Case Else

        End Select
    End Sub
    ''' <summary>
    ''' パワーマネージメントプロセス
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub SystemEvents_PowerModeChanged(sender As Object, e As PowerModeChangedEventArgs)
        Try
            Select Case e.Mode
                ' On resume the voice engine is restarted through its button, but only if voice
                ' command mode is switched on; any exception from that restart is swallowed here.
                Case PowerModes.Resume
                    '復帰時

                    If cbxVoiceCom.Checked Then
                        btnRestartVE.PerformClick()
                    End If

                Case Else
            End Select
        Catch ex As Exception
        End Try
    End Sub
    Private Sub F_Main_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Each step after Initialize has its own Try, so a failure inside one of them is swallowed
        ' there and the later steps still run. A failure in Initialize is reported and the form
        ' closes. Initialize must run first because the other steps use _dbm and _config.
        Try
            Initialize()
            InitialCtrl()
            StartUpProc()
            SelfRepaire()
            TimerAutoStart()
        Catch ex As Exception
            Me.Close()
        End Try
    End Sub
    Private Sub F_Main_Closing(sender As Object, e As CancelEventArgs) Handles MyBase.Closing
        Try
            ' Asks the worker started in Initialize to stop. This depends on
            ' WorkerSupportsCancellation having been set there, and any exception is ignored so
            ' closing always goes ahead.
            bwAudit.CancelAsync()
        Catch ex As Exception
        End Try
    End Sub

    'ドラッグ操作用
    Private Sub ctrl_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown, lblTitle1.MouseDown, lblTitle2.MouseDown, lblTitle3.MouseDown
        If (e.Button And MouseButtons.Left) = MouseButtons.Left Then
            ' Stores the press point in the coordinates of whichever control received the event,
            ' so later moves over that same control are measured from this point.
            _mousePoint = New Point(e.X, e.Y)
        End If
    End Sub

    Private Sub ctrl_MouseMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove, lblTitle1.MouseMove, lblTitle2.MouseMove, lblTitle3.MouseMove
        If (e.Button And MouseButtons.Left) = MouseButtons.Left Then
            ' Moves the form by the offset from the stored point. For example, a press at (30,10)
            ' and a move to (35,8) shift the form right by 5 and up by 2. Because the control
            ' moves with the cursor, the pointer returns to the stored local point and the next
            ' delta is again small.
            Me.Left += e.X - _mousePoint.X
            Me.Top += e.Y - _mousePoint.Y
        End If
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Try

            ' The linked timer windows are closed first only on a normal close, not during a
            ' forced close at session end.
            If cbxLinkSmall.Checked AndAlso _IsForceClose = False Then
                btnCloseTimer.PerformClick()

                ' Polls every 100 ms on this thread until _pauseAudit is False before saving the
                ' settings.
                While _pauseAudit
                    Thread.Sleep(100)
                End While

            End If

            _config.LocationX = Me.Location.X
            _config.LocationY = Me.Location.Y
            _config.IsLinkWakeUp = cbxLinkWakeUp.Checked
            _config.IsSetStartUp = cbxSetStartup.Checked
            _config.IsWithMainWindow = cbxLinkSmall.Checked
            _config.IsVoiceManagerMode = cbxVoiceCom.Checked

            ' A shortcut is created only when no path is recorded yet; MakeShortCut's return value
            ' becomes the recorded path, which is then stored in _config.ShortcutPath below.
            If cbxSetStartup.Checked Then
                If lblShortcutPath.Text = "" Then
                    lblShortcutPath.Text =
                        C_FileUtil.MakeShortCut(System.Reflection.Assembly.GetExecutingAssembly.Location _
                                                      , Environment.GetFolderPath(Environment.SpecialFolder.Startup))
                End If

            Else
                ' When startup is turned off, any existing shortcut file is deleted and the
                ' recorded path is cleared, so the next save stores an empty path.
                If File.Exists(lblShortcutPath.Text) Then
                    File.Delete(lblShortcutPath.Text)
                End If
                lblShortcutPath.Text = ""
            End If
            _config.ShortcutPath = lblShortcutPath.Text

            ' All config fields must be set before this call, because it is the single point where
            ' they are saved.
            _dbm.UpdateConfig(_config)
            Me.Close()
        Catch ex As Exception
            ' The form is closed even when saving fails. The dialog is not shown during a forced
            ' close at session end.
            If Not _IsForceClose Then MessageBox.Show("終了処理に失敗しました" & vbCrLf & ex.Message, "障害", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
        End Try
    End Sub

    Private Sub Initialize()
        Try
            lblVer.Text = "Ver " & My.Application.Info.Version.ToString(3)
            cmsTray.Visible = True
            ' _dbm must exist before _config, because C_Config is built from it, and every later
            ' startup step reads one of the two.
            _dbm = New C_DBMan
            _config = New C_Config(_dbm)
            _StyleCollection = New C_GridStyleCollection(dgvList.DefaultCellStyle)
            _ScrollOldValue = 0
            _ChekCount = 0
            _pauseAudit = False
            _ThreadList = New List(Of ThreadListItem)
            _LisenceObj = New LisenceObject(Me)
            _RestoreSelected = ""
            _IsRestartVEForced = False
            _Voice = New C_Voice
            _EAChangeVS = New VoiceStatusChangeEventArgs

            _IsForceClose = False

            ' Binds the delegates that other code invokes to reach ChangeVoiceStatusBody and
            ' MakeUpTimerBody.
            VoiceStatusChangeCall = AddressOf ChangeVoiceStatusBody
            MakeUpTimerCall = AddressOf MakeUpTimerBody

            ' These are static SystemEvents, so the handlers stay attached for the life of the
            ' process.
            AddHandler SystemEvents.SessionEnding, AddressOf SystemEvents_SessionEnding
            AddHandler SystemEvents.PowerModeChanged, AddressOf SystemEvents_PowerModeChanged

            ' Both flags must be set before RunWorkerAsync. Cancellation support lets
            ' F_Main_Closing call CancelAsync, and progress reporting is switched on for the
            ' worker's progress calls.
            bwAudit.WorkerSupportsCancellation = True
            bwAudit.WorkerReportsProgress = True
            ' The worker is started last, after all shared fields above have been set.
            bwAudit.RunWorkerAsync()

        Catch ex As Exception
            MessageBox.Show("初期化に失敗しました" & vbCrLf & ex.Message, "障害", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Rethrowing after the dialog is what makes F_Main_Load close the form; the other
            ' startup steps swallow their own errors instead.
            Throw
        End Try

    End Sub
    Private Sub InitialCtrl()
        Try

            cbxLinkSmall.Checked = C_ValueConverter.Null2Bool(_config.IsWithMainWindow)

            ' A saved position outside the primary screen's working area is reset to 10 on that
            ' axis. For example, X = 2500 on a 1920-wide working area becomes 10, while Y is kept
            ' if it is in range. Only the top-left corner is checked.
            If _config.LocationX < 0 Or _config.LocationX > Screen.PrimaryScreen.WorkingArea.Width Then
                _config.LocationX = 10
            End If

            If _config.LocationY < 0 Or _config.LocationY > Screen.PrimaryScreen.WorkingArea.Height Then
                _config.LocationY = 10
            End If

            Me.Location = New Drawing.Point(C_ValueConverter.Null2Int0(_config.LocationX), C_ValueConverter.Null2Int0(_config.LocationY))

            'Voice Status
            '-------------------------------------------------------------------
            pnlVoiceStatus.Visible = False

            'Lisence
            '-------------------------------------------------------------------
            txtRegKey.Text = _config.RegKey
            ' The same key is applied again by StartUpProc with a newly created LisenceObject.
            _LisenceObj.SetLisence(_config.RegKey)

            'Arrow
            '-------------------------------------------------------------------
            InitArrowCtrl()

            'List
            '-------------------------------------------------------------------
            LoadList()

            'Link List
            '-------------------------------------------------------------------
            LoadLinkData()
            ' Both link-selection boxes always start unchecked, whatever was chosen in the
            ' previous session.
            cbxSelectLinkTimer.Checked = False
            cbxSelectLinkApl.Checked = False

            'Voice Command list
            '-------------------------------------------------------------------
            lblStatus.Text = ""
            ' The voice status labels and input box are cleared before LoadVoiceCommand fills the
            ' voice command list.
            lblVoiceStatusName.Text = ""
            lblVCId.Text = ""
            txtUserVC.Text = ""
            LoadVoiceCommand()
            ' Setting Checked here can raise that checkbox's change handler during startup.
            cbxVoiceCom.Checked = _config.IsVoiceManagerMode

            'Csv In.Out
            '-------------------------------------------------------------------
            pbxDropCSV1.AllowDrop = True
            ' Both picture boxes accept drag-and-drop so CSV files can be dropped onto them.
            pbxDropCSV2.AllowDrop = True

            LoadTimerIdList()

            ' The default CSV output file sits in the user's Documents folder, and its name
            ' includes the launch time in yyyyMMdd_HHmmss form, so each launch proposes a new file
            ' name.
            txtTempCSVOutFolder.Text = _
       Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), _
                    "LapDataTEMP" & Now().ToString("yyyyMMdd_HHmmss") & ".csv")

            'Management
            '-------------------------------------------------------------------
            cbxSetStartup.Checked = C_ValueConverter.Null2Bool(_config.IsSetStartUp)
            ' lblShortcutPath is filled here, and SelfRepaire and btnClose_Click later rely on it.
            lblShortcutPath.Text = _config.ShortcutPath

            cbxLinkWakeUp.Checked = _config.IsLinkWakeUp

            txtBackUpFolder.Text = _config.BackUpFolderPath
            SetBackUpListBox()

        Catch ex As Exception

        End Try

    End Sub

    Private Sub SetBackUpListBox()
        Try

            ' When the folder is missing or blank, the list is not cleared, so any items already
            ' in it stay.
            If Directory.Exists(txtBackUpFolder.Text.Trim) Then

                lbxRestoreList.Items.Clear()
                Dim di As DirectoryInfo
                di = New DirectoryInfo(txtBackUpFolder.Text.Trim)
                Dim fi As FileInfo
                ' Only *.sl3 files directly in the backup folder are listed, by file name alone
                ' and not by full path.
                For Each fi In di.GetFiles("*.sl3")
                    lbxRestoreList.Items.Add(Path.GetFileName(fi.Name))
                Next

            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub InitArrowCtrl()
        Try
            ' The bitmap matches the panel's current size, so the gradient fills exactly the panel
            ' as it is sized at startup.
            Dim bmp As New Bitmap(pnlArrows.Width, pnlArrows.Height)
            Using grph As Graphics = Graphics.FromImage(bmp), gp As New GraphicsPath()
                gp.AddRectangle(grph.VisibleClipBounds)

                '描画に使うブラシの作成
                Using pgb As New PathGradientBrush(gp)
                    pgb.CenterColor = Color.LightCyan
                    ' There is one surround color for each of the rectangle's four corner points,
                    ' so the fill fades from light cyan at the centre to cornflower blue at all
                    ' edges.
                    pgb.SurroundColors = New Color() _
                        {Color.CornflowerBlue, Color.CornflowerBlue, Color.CornflowerBlue, Color.CornflowerBlue}

                    '図形を描く
                    grph.FillRectangle(pgb, grph.VisibleClipBounds)
                End Using
            End Using

            ' The bitmap stays in use as the background image, so only the brush, the path and the
            ' Graphics object are disposed.
            pnlArrows.BackgroundImage = bmp
            ' The four bar labels start hidden.
            lblBarLeft.Visible = False
            lblBarRight.Visible = False
            lblBarUp.Visible = False
            lblBarLow.Visible = False

        Catch ex As Exception

        End Try
    End Sub

    Private Sub SelfRepaire()
        Try
            '自己修複機構
            '-------------------------------------------------------------------
            'ショートカットの状態チェック
            '-------------------------------------------------------------------

            If _config.IsSetStartUp Then
                ' If startup is enabled but no shortcut path is recorded, the setting is turned
                ' off. If a path is recorded but its file is gone, the shortcut is created again
                ' in the Startup folder.
                If Not lblShortcutPath.Text.Trim = "" Then
                    If Not File.Exists(lblShortcutPath.Text.Trim) Then
                        ' The returned path is not stored, so lblShortcutPath keeps the previously
                        ' recorded path.
                        C_FileUtil.MakeShortCut(System.Reflection.Assembly.GetExecutingAssembly.Location _
                                                , Environment.GetFolderPath(Environment.SpecialFolder.Startup))
                    End If
                Else
                    _config.IsSetStartUp = False
                    cbxSetStartup.Checked = False
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub StartUpProc()
        Try
            ' Replaces the LisenceObject created in Initialize with a new one and applies the
            ' stored registration key to it.
            _LisenceObj = New LisenceObject(Me)
            _LisenceObj.SetLisence(_config.RegKey)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TimerAutoStart()
        Try
            If _config.IsLinkWakeUp Then
                '自動起動が設定されていれば、起動処理をかける
                Me.Cursor = Cursors.WaitCursor

                ' Wake-up first runs with the "running" option, then the option is switched to
                ' "all" after a 3-second pause. The pause blocks the UI thread while the wait
                ' cursor is shown.
                rdoWakeRunning.Checked = True
                btnWakeup.PerformClick()
                Thread.Sleep(3000)

                rdoWakeAll.Checked = True
            End If

        Catch ex As Exception

        Finally
            ' The cursor is restored in Finally, so it returns to normal even if the wake-up click
            ' throws.
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    Private Sub LoadList()
        Try
            ' The grid's columns are rebuilt from scratch each time. Vertical-only scrolling is
            ' used while building, and both scrollbars are restored at the end.
            dgvList.Columns.Clear()
            dgvList.ScrollBars = ScrollBars.Vertical
            Dim colbf As DataGridViewButtonColumn, colcb As DataGridViewCheckBoxColumn, cc As Integer
            Dim midWid As Integer = 25

            ' When no timers load, only the two counters are zeroed; the grid is left with no
            ' columns and no data source.
            If _dbm.GetTimer = False Then
                lblActCnt.Text = "0"
                lblRegCnt.Text = "0"
                Exit Sub
            End If
            dgvList.RowHeadersWidth = 5
            dgvList.ColumnHeadersHeight = 10
            dgvList.ColumnHeadersDefaultCellStyle.Font = New Font(dgvList.ColumnHeadersDefaultCellStyle.Font.FontFamily.Name, 9)
            dgvList.DefaultCellStyle.Font = New Font(dgvList.DefaultCellStyle.Font.FontFamily.Name, 9)
            dgvList.DataSource = _dbm.Tcd.WorkDataSet.Tables(0)

            ' Every bound column is hidden, and then columns 0 and 2 to 7 are shown by position,
            ' so this layout depends on the column order of Tables(0).
            For cnt As Integer = 0 To dgvList.Columns.Count - 1
                dgvList.Columns(cnt).Visible = False
            Next

            'TID
            dgvList.Columns(0).Visible = True
            dgvList.Columns(0).HeaderText = "TID"
            dgvList.Columns(0).Width = 25
            midWid += dgvList.Columns(0).Width
            dgvList.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            dgvList.Columns(0).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

            '説明
            dgvList.Columns(2).Visible = True
            dgvList.Columns(2).HeaderText = "説　明"
            dgvList.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            dgvList.Columns(2).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

            'Status
            dgvList.Columns(3).Visible = True
            dgvList.Columns(3).HeaderText = "T"
            dgvList.Columns(3).Width = 20
            midWid += dgvList.Columns(3).Width
            dgvList.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgvList.Columns(3).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

            'St
            dgvList.Columns(4).Visible = True
            dgvList.Columns(4).HeaderText = "開　始"
            dgvList.Columns(4).Width = 135
            midWid += dgvList.Columns(4).Width
            dgvList.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            dgvList.Columns(4).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

            'End
            dgvList.Columns(5).Visible = True
            dgvList.Columns(5).HeaderText = "終　了"
            dgvList.Columns(5).Width = 135
            midWid += dgvList.Columns(5).Width
            dgvList.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            dgvList.Columns(5).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

            'TimerValue
            dgvList.Columns(6).Visible = True
            dgvList.Columns(6).HeaderText = "タイマ値"
            dgvList.Columns(6).Width = 115
            midWid += dgvList.Columns(6).Width
            dgvList.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            dgvList.Columns(6).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

            'Short
            dgvList.Columns(7).Visible = True
            dgvList.Columns(7).HeaderText = "S"
            dgvList.Columns(7).Width = 20
            midWid += dgvList.Columns(7).Width
            dgvList.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgvList.Columns(7).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

            ' cc is the number of bound data columns, so the four unbound columns added below land
            ' at indexes cc to cc+3.
            cc = _dbm.Tcd.WorkDataSet.Tables(0).Columns.Count

            '起動ボタン
            colbf = New DataGridViewButtonColumn
            colbf.Name = "wake"
            colbf.HeaderCell.Style = dgvList.ColumnHeadersDefaultCellStyle
            colbf.UseColumnTextForButtonValue = True
            colbf.DefaultCellStyle.BackColor = Color.Transparent
            colbf.FlatStyle = FlatStyle.Flat
            dgvList.Columns.Add(colbf)

            dgvList.Columns(cc).Visible = True
            dgvList.Columns(cc).HeaderText = "起動"
            dgvList.Columns(cc).Width = 35
            dgvList.Columns(cc).DefaultCellStyle.BackColor = Color.LightSkyBlue
            midWid += dgvList.Columns(cc).Width
            dgvList.Columns(cc).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

            '削除ボタン
            colbf = New DataGridViewButtonColumn
            colbf.Name = "del"
            colbf.HeaderCell.Style = dgvList.ColumnHeadersDefaultCellStyle
            colbf.UseColumnTextForButtonValue = True
            colbf.DefaultCellStyle.BackColor = Color.Transparent
            colbf.FlatStyle = FlatStyle.Flat
            dgvList.Columns.Add(colbf)

            dgvList.Columns(cc + 1).Visible = True
            dgvList.Columns(cc + 1).HeaderText = "削除"
            dgvList.Columns(cc + 1).Width = 35
            dgvList.Columns(cc + 1).DefaultCellStyle.BackColor = Color.Tomato
            midWid += dgvList.Columns(cc + 1).Width
            dgvList.Columns(cc + 1).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

            '複写ボタン
            colbf = New DataGridViewButtonColumn
            colbf.Name = "copy"
            colbf.HeaderCell.Style = dgvList.ColumnHeadersDefaultCellStyle
            colbf.UseColumnTextForButtonValue = True
            colbf.DefaultCellStyle.BackColor = Color.Transparent
            colbf.FlatStyle = FlatStyle.Flat
            dgvList.Columns.Add(colbf)

            dgvList.Columns(cc + 2).Visible = True
            dgvList.Columns(cc + 2).HeaderText = "複写"
            dgvList.Columns(cc + 2).Width = 35
            dgvList.Columns(cc + 2).DefaultCellStyle.BackColor = Color.Lavender
            midWid += dgvList.Columns(cc + 2).Width
            dgvList.Columns(cc + 2).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

            '選択
            colcb = New DataGridViewCheckBoxColumn
            colcb.ThreeState = False
            colcb.ReadOnly = False
            colcb.Name = "check"
            colcb.HeaderCell.Style = dgvList.ColumnHeadersDefaultCellStyle
            colcb.FalseValue = False
            colcb.TrueValue = True
            dgvList.Columns.Add(colcb)

            dgvList.Columns(cc + 3).Visible = True
            dgvList.Columns(cc + 3).HeaderText = "指定"
            dgvList.Columns(cc + 3).Width = 35
            midWid += dgvList.Columns(cc + 3).Width
            dgvList.Columns(cc + 3).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

            ' The description column takes the width left after the fixed columns. Starting from
            ' 25, the sum is 25+25+20+135+135+115+20+35×4 = 615, so a 900-pixel-wide grid gives it
            ' 285 pixels.
            dgvList.Columns(2).Width = dgvList.Width - midWid
            dgvList.ScrollBars = ScrollBars.Both

            lblRegCnt.Text = _dbm.Tcd.WorkDataSet.Tables(0).Rows.Count.ToString

            ' Counts as active every timer row whose StatusId is not 1.
            Dim activeRows() As Data.DataRow = _dbm.Tcd.WorkDataSet.Tables(0).Select("StatusId<>1")
            lblActCnt.Text = C_ValueConverter.Null2Int0(activeRows.Count).ToString

            ' The saved first visible row is restored only when it is below the last row index.
            ' Initialize sets it to 0, so with a single row (0 > 0 is false) nothing is changed.
            If dgvList.Rows.Count - 1 > _ScrollOldValue Then
                dgvList.FirstDisplayedScrollingRowIndex = _ScrollOldValue
            End If

        Catch ex As Exception

        End Try
    End Sub

End Class

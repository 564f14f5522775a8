Partial Class F_Main
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(F_Main))
        Me.lblTitle1 = New System.Windows.Forms.Label
        Me.lblVer = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.gbxTimerCtrl = New System.Windows.Forms.GroupBox
        Me.pnlMakeTimer = New System.Windows.Forms.Panel
        Me.cbxWithStart = New System.Windows.Forms.CheckBox
        Me.btnNewTimer = New System.Windows.Forms.Button
        Me.cbxNewCD = New System.Windows.Forms.CheckBox
        Me.nudQTValue = New System.Windows.Forms.NumericUpDown
        Me.txtEndDateTime = New System.Windows.Forms.TextBox
        Me.lblQTSec = New System.Windows.Forms.Label
        Me.gbxWakeTimer = New System.Windows.Forms.GroupBox
        Me.rdoWakeRunning = New System.Windows.Forms.RadioButton
        Me.rdoWakeAll = New System.Windows.Forms.RadioButton
        Me.btnWakeup = New System.Windows.Forms.Button
        Me.gbxOperationTimer = New System.Windows.Forms.GroupBox
        Me.btnReset = New System.Windows.Forms.Button
        Me.rdoNotRun = New System.Windows.Forms.RadioButton
        Me.btnStartTimer = New System.Windows.Forms.Button
        Me.rdoSTSPAll = New System.Windows.Forms.RadioButton
        Me.btnCloseTimer = New System.Windows.Forms.Button
        Me.btnDeleteTimer = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.gbxViewCtrl = New System.Windows.Forms.GroupBox
        Me.cbxLinkSmall = New System.Windows.Forms.CheckBox
        Me.pnlArrows = New System.Windows.Forms.Panel
        Me.btnLeftKey = New System.Windows.Forms.Button
        Me.btnRightKey = New System.Windows.Forms.Button
        Me.btnChangeTimerSize = New System.Windows.Forms.Button
        Me.lblBarLeft = New System.Windows.Forms.Label
        Me.lblBarUp = New System.Windows.Forms.Label
        Me.btnUpKey = New System.Windows.Forms.Button
        Me.lblBarRight = New System.Windows.Forms.Label
        Me.lblBarLow = New System.Windows.Forms.Label
        Me.btnBig = New System.Windows.Forms.Button
        Me.btnSmall = New System.Windows.Forms.Button
        Me.btnDownKey = New System.Windows.Forms.Button
        Me.cbxTightDisplay = New System.Windows.Forms.CheckBox
        Me.lblTitle2 = New System.Windows.Forms.Label
        Me.ntfMain = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.cmsTray = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ttmCMVisible = New System.Windows.Forms.ToolStripMenuItem
        Me.ttmVSelf = New System.Windows.Forms.ToolStripMenuItem
        Me.ttmVTimer = New System.Windows.Forms.ToolStripMenuItem
        Me.ttmVAll = New System.Windows.Forms.ToolStripMenuItem
        Me.ttmCMUnVisible = New System.Windows.Forms.ToolStripMenuItem
        Me.ttmUVSelf = New System.Windows.Forms.ToolStripMenuItem
        Me.ttmUVTimer = New System.Windows.Forms.ToolStripMenuItem
        Me.ttmUVAll = New System.Windows.Forms.ToolStripMenuItem
        Me.ttmCMExit = New System.Windows.Forms.ToolStripMenuItem
        Me.ttpMain = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnNowAddStartUp = New System.Windows.Forms.Button
        Me.btnSaveConfig = New System.Windows.Forms.Button
        Me.btnLinkOn = New System.Windows.Forms.Button
        Me.btnLinkOff = New System.Windows.Forms.Button
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.dgvApl = New System.Windows.Forms.DataGridView
        Me.txtAplName = New System.Windows.Forms.TextBox
        Me.cbxSelectLinkApl = New System.Windows.Forms.CheckBox
        Me.btnAddApl = New System.Windows.Forms.Button
        Me.btnDelApl = New System.Windows.Forms.Button
        Me.txtAplFile = New System.Windows.Forms.TextBox
        Me.btnSelectFile = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.dgvLink = New System.Windows.Forms.DataGridView
        Me.cbxSelectLinkTimer = New System.Windows.Forms.CheckBox
        Me.rdoF = New System.Windows.Forms.RadioButton
        Me.rdoN = New System.Windows.Forms.RadioButton
        Me.cbxSetStartup = New System.Windows.Forms.CheckBox
        Me.btnSaveConfigVC = New System.Windows.Forms.Button
        Me.txtUserVC = New System.Windows.Forms.TextBox
        Me.pnlVoiceStatus = New System.Windows.Forms.Panel
        Me.picGW = New System.Windows.Forms.PictureBox
        Me.picTW = New System.Windows.Forms.PictureBox
        Me.picWW = New System.Windows.Forms.PictureBox
        Me.picCV = New System.Windows.Forms.PictureBox
        Me.picMT = New System.Windows.Forms.PictureBox
        Me.picVC = New System.Windows.Forms.PictureBox
        Me.cmbTimerID = New System.Windows.Forms.ComboBox
        Me.btnCheckReset = New System.Windows.Forms.Button
        Me.cbxQuickStart = New System.Windows.Forms.CheckBox
        Me.cbxCopyStartNow = New System.Windows.Forms.CheckBox
        Me.btnRemoveLink = New System.Windows.Forms.Button
        Me.btnSetLink = New System.Windows.Forms.Button
        Me.btnRestartVE = New System.Windows.Forms.Button
        Me.btnDelUVC = New System.Windows.Forms.Button
        Me.btnUpdUVC = New System.Windows.Forms.Button
        Me.btnAddUVC = New System.Windows.Forms.Button
        Me.cbxVoiceCom = New System.Windows.Forms.CheckBox
        Me.pbxDropCSV2 = New System.Windows.Forms.PictureBox
        Me.pbxDropCSV1 = New System.Windows.Forms.PictureBox
        Me.btnSelectFolderCSVOutput = New System.Windows.Forms.Button
        Me.btnTempCSVOut = New System.Windows.Forms.Button
        Me.btnShowView = New System.Windows.Forms.Button
        Me.btnDelGrp = New System.Windows.Forms.Button
        Me.btnGetBackUpPath = New System.Windows.Forms.Button
        Me.btnDBBackUp = New System.Windows.Forms.Button
        Me.btnDBRestore = New System.Windows.Forms.Button
        Me.btnReloadBackUpList = New System.Windows.Forms.Button
        Me.btnExploler = New System.Windows.Forms.Button
        Me.btnUpdateRegKey = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnAboutMe = New System.Windows.Forms.Button
        Me.btnSmallManager = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.tabMenu = New System.Windows.Forms.TabControl
        Me.tabList = New System.Windows.Forms.TabPage
        Me.lblActCnt = New System.Windows.Forms.Label
        Me.lblRegCnt = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.dgvList = New System.Windows.Forms.DataGridView
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.tabLink = New System.Windows.Forms.TabPage
        Me.pnlLinkTAB = New System.Windows.Forms.Panel
        Me.pbxL_MarkTLink = New System.Windows.Forms.PictureBox
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.dgvBase = New System.Windows.Forms.DataGridView
        Me.Label11 = New System.Windows.Forms.Label
        Me.tabVoiceCtrl = New System.Windows.Forms.TabPage
        Me.pnlVoiceCtrl = New System.Windows.Forms.Panel
        Me.pnlUserVCEdit = New System.Windows.Forms.Panel
        Me.Label10 = New System.Windows.Forms.Label
        Me.lblVoiceStatusName = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.dgvDefinableVCList = New System.Windows.Forms.DataGridView
        Me.Label15 = New System.Windows.Forms.Label
        Me.lblVCId = New System.Windows.Forms.Label
        Me.dgvUserVCList = New System.Windows.Forms.DataGridView
        Me.lblStatus = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.pbxL_MarkVC = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.tabLapData = New System.Windows.Forms.TabPage
        Me.pnlLapData = New System.Windows.Forms.Panel
        Me.Label21 = New System.Windows.Forms.Label
        Me.GroupBox15 = New System.Windows.Forms.GroupBox
        Me.pnlCSVDropZone = New System.Windows.Forms.Panel
        Me.GroupBox14 = New System.Windows.Forms.GroupBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.txtTempCSVOutFolder = New System.Windows.Forms.TextBox
        Me.dgvGrpList = New System.Windows.Forms.DataGridView
        Me.Label19 = New System.Windows.Forms.Label
        Me.pbxL_MarkLD = New System.Windows.Forms.PictureBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.tabConfig = New System.Windows.Forms.TabPage
        Me.GroupBox11 = New System.Windows.Forms.GroupBox
        Me.GroupBox13 = New System.Windows.Forms.GroupBox
        Me.txtBackUpFolder = New System.Windows.Forms.TextBox
        Me.GroupBox12 = New System.Windows.Forms.GroupBox
        Me.lbxRestoreList = New System.Windows.Forms.ListBox
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.gbxTimerInport = New System.Windows.Forms.GroupBox
        Me.pbxL_MarkBU = New System.Windows.Forms.PictureBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.btnOpenInport = New System.Windows.Forms.Button
        Me.GroupBox10 = New System.Windows.Forms.GroupBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.lblShortcutPath = New System.Windows.Forms.Label
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.cbxLinkWakeUp = New System.Windows.Forms.CheckBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.tabLisence = New System.Windows.Forms.TabPage
        Me.llbVectorURL = New System.Windows.Forms.LinkLabel
        Me.Label9 = New System.Windows.Forms.Label
        Me.lblLicense = New System.Windows.Forms.LinkLabel
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.txtRegKey = New System.Windows.Forms.TextBox
        Me.bwAudit = New System.ComponentModel.BackgroundWorker
        Me.fbdMain = New System.Windows.Forms.FolderBrowserDialog
        Me.ofdApl = New System.Windows.Forms.OpenFileDialog
        Me.sfdMain = New System.Windows.Forms.SaveFileDialog
        Me.lblTitle3 = New System.Windows.Forms.Label
        Me.pnlMainCtrl = New System.Windows.Forms.Panel
        Me.GroupBox1.SuspendLayout()
        Me.gbxTimerCtrl.SuspendLayout()
        Me.pnlMakeTimer.SuspendLayout()
        CType(Me.nudQTValue, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxWakeTimer.SuspendLayout()
        Me.gbxOperationTimer.SuspendLayout()
        Me.gbxViewCtrl.SuspendLayout()
        Me.pnlArrows.SuspendLayout()
        Me.cmsTray.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        CType(Me.dgvApl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        CType(Me.dgvLink, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlVoiceStatus.SuspendLayout()
        CType(Me.picGW, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picTW, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picWW, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picCV, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picMT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picVC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxDropCSV2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxDropCSV1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabMenu.SuspendLayout()
        Me.tabList.SuspendLayout()
        CType(Me.dgvList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.tabLink.SuspendLayout()
        Me.pnlLinkTAB.SuspendLayout()
        CType(Me.pbxL_MarkTLink, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox7.SuspendLayout()
        CType(Me.dgvBase, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabVoiceCtrl.SuspendLayout()
        Me.pnlVoiceCtrl.SuspendLayout()
        Me.pnlUserVCEdit.SuspendLayout()
        CType(Me.dgvDefinableVCList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvUserVCList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxL_MarkVC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabLapData.SuspendLayout()
        Me.pnlLapData.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.pnlCSVDropZone.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        CType(Me.dgvGrpList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxL_MarkLD, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabConfig.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.gbxTimerInport.SuspendLayout()
        CType(Me.pbxL_MarkBU, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.tabLisence.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.pnlMainCtrl.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTitle1
        '
        Me.lblTitle1.AutoSize = True
        Me.lblTitle1.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle1.Font = New System.Drawing.Font("AR JULIAN", 26.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblTitle1.Location = New System.Drawing.Point(4, 5)
        Me.lblTitle1.Name = "lblTitle1"
        Me.lblTitle1.Size = New System.Drawing.Size(193, 41)
        Me.lblTitle1.TabIndex = 0
        Me.lblTitle1.Text = "MultiTimer"
        '
        'lblVer
        '
        Me.lblVer.AutoSize = True
        Me.lblVer.BackColor = System.Drawing.Color.Transparent
        Me.lblVer.ForeColor = System.Drawing.Color.LightCyan
        Me.lblVer.Location = New System.Drawing.Point(290, 26)
        Me.lblVer.Name = "lblVer"
        Me.lblVer.Size = New System.Drawing.Size(80, 16)
        Me.lblVer.TabIndex = 1
        Me.lblVer.Text = "Ver.0.0.0"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.gbxTimerCtrl)
        Me.GroupBox1.Controls.Add(Me.gbxViewCtrl)
        Me.GroupBox1.ForeColor = System.Drawing.Color.Yellow
        Me.GroupBox1.Location = New System.Drawing.Point(12, 62)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(200, 409)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "制御パネル"
        '
        'gbxTimerCtrl
        '
        Me.gbxTimerCtrl.Controls.Add(Me.pnlMakeTimer)
        Me.gbxTimerCtrl.Controls.Add(Me.gbxWakeTimer)
        Me.gbxTimerCtrl.Controls.Add(Me.gbxOperationTimer)
        Me.gbxTimerCtrl.Controls.Add(Me.Label4)
        Me.gbxTimerCtrl.ForeColor = System.Drawing.Color.Yellow
        Me.gbxTimerCtrl.Location = New System.Drawing.Point(6, 22)
        Me.gbxTimerCtrl.Name = "gbxTimerCtrl"
        Me.gbxTimerCtrl.Size = New System.Drawing.Size(184, 206)
        Me.gbxTimerCtrl.TabIndex = 6
        Me.gbxTimerCtrl.TabStop = False
        Me.gbxTimerCtrl.Text = "タイマの管理・操作"
        '
        'pnlMakeTimer
        '
        Me.pnlMakeTimer.Controls.Add(Me.cbxWithStart)
        Me.pnlMakeTimer.Controls.Add(Me.btnNewTimer)
        Me.pnlMakeTimer.Controls.Add(Me.cbxNewCD)
        Me.pnlMakeTimer.Controls.Add(Me.nudQTValue)
        Me.pnlMakeTimer.Controls.Add(Me.txtEndDateTime)
        Me.pnlMakeTimer.Controls.Add(Me.lblQTSec)
        Me.pnlMakeTimer.Location = New System.Drawing.Point(6, 21)
        Me.pnlMakeTimer.Name = "pnlMakeTimer"
        Me.pnlMakeTimer.Size = New System.Drawing.Size(172, 35)
        Me.pnlMakeTimer.TabIndex = 44
        '
        'cbxWithStart
        '
        Me.cbxWithStart.AutoSize = True
        Me.cbxWithStart.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cbxWithStart.ForeColor = System.Drawing.Color.Ivory
        Me.cbxWithStart.Location = New System.Drawing.Point(47, 20)
        Me.cbxWithStart.Name = "cbxWithStart"
        Me.cbxWithStart.Size = New System.Drawing.Size(36, 16)
        Me.cbxWithStart.TabIndex = 13
        Me.cbxWithStart.Text = "ST"
        Me.ttpMain.SetToolTip(Me.cbxWithStart, "起動してすぐスタートします")
        Me.cbxWithStart.UseVisualStyleBackColor = True
        '
        'btnNewTimer
        '
        Me.btnNewTimer.BackColor = System.Drawing.Color.Transparent
        Me.btnNewTimer.BackgroundImage = My.Resources.Resources.mt_iii_icon
        Me.btnNewTimer.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnNewTimer.FlatAppearance.BorderSize = 0
        Me.btnNewTimer.FlatAppearance.MouseDownBackColor = System.Drawing.Color.PaleGreen
        Me.btnNewTimer.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Honeydew
        Me.btnNewTimer.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNewTimer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnNewTimer.Location = New System.Drawing.Point(1, 5)
        Me.btnNewTimer.Name = "btnNewTimer"
        Me.btnNewTimer.Size = New System.Drawing.Size(45, 23)
        Me.btnNewTimer.TabIndex = 0
        Me.ttpMain.SetToolTip(Me.btnNewTimer, "新しいタイマを追加")
        Me.btnNewTimer.UseVisualStyleBackColor = False
        '
        'cbxNewCD
        '
        Me.cbxNewCD.AutoSize = True
        Me.cbxNewCD.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cbxNewCD.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cbxNewCD.ForeColor = System.Drawing.Color.Ivory
        Me.cbxNewCD.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cbxNewCD.Location = New System.Drawing.Point(47, 1)
        Me.cbxNewCD.Name = "cbxNewCD"
        Me.cbxNewCD.Size = New System.Drawing.Size(36, 16)
        Me.cbxNewCD.TabIndex = 8
        Me.cbxNewCD.Text = "CD"
        Me.ttpMain.SetToolTip(Me.cbxNewCD, "カウントダウンタイマを初期起動にします")
        Me.cbxNewCD.UseVisualStyleBackColor = True
        '
        'nudQTValue
        '
        Me.nudQTValue.Location = New System.Drawing.Point(82, 6)
        Me.nudQTValue.Maximum = New Decimal(New Integer() {31536000, 0, 0, 0})
        Me.nudQTValue.Name = "nudQTValue"
        Me.nudQTValue.Size = New System.Drawing.Size(71, 23)
        Me.nudQTValue.TabIndex = 11
        Me.nudQTValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ttpMain.SetToolTip(Me.nudQTValue, "カウントダウンタイマ値を入力します")
        Me.nudQTValue.Visible = False
        '
        'txtEndDateTime
        '
        Me.txtEndDateTime.Location = New System.Drawing.Point(83, 6)
        Me.txtEndDateTime.Name = "txtEndDateTime"
        Me.txtEndDateTime.Size = New System.Drawing.Size(89, 23)
        Me.txtEndDateTime.TabIndex = 14
        Me.txtEndDateTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtEndDateTime.Visible = False
        '
        'lblQTSec
        '
        Me.lblQTSec.AutoSize = True
        Me.lblQTSec.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblQTSec.ForeColor = System.Drawing.Color.Ivory
        Me.lblQTSec.Location = New System.Drawing.Point(155, 15)
        Me.lblQTSec.Name = "lblQTSec"
        Me.lblQTSec.Size = New System.Drawing.Size(17, 12)
        Me.lblQTSec.TabIndex = 12
        Me.lblQTSec.Text = "秒"
        Me.lblQTSec.Visible = False
        '
        'gbxWakeTimer
        '
        Me.gbxWakeTimer.Controls.Add(Me.rdoWakeRunning)
        Me.gbxWakeTimer.Controls.Add(Me.rdoWakeAll)
        Me.gbxWakeTimer.Controls.Add(Me.btnWakeup)
        Me.gbxWakeTimer.ForeColor = System.Drawing.Color.LightYellow
        Me.gbxWakeTimer.Location = New System.Drawing.Point(6, 60)
        Me.gbxWakeTimer.Name = "gbxWakeTimer"
        Me.gbxWakeTimer.Size = New System.Drawing.Size(172, 53)
        Me.gbxWakeTimer.TabIndex = 7
        Me.gbxWakeTimer.TabStop = False
        Me.gbxWakeTimer.Text = "タイマの起動"
        '
        'rdoWakeRunning
        '
        Me.rdoWakeRunning.AutoSize = True
        Me.rdoWakeRunning.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdoWakeRunning.ForeColor = System.Drawing.Color.Ivory
        Me.rdoWakeRunning.Location = New System.Drawing.Point(83, 26)
        Me.rdoWakeRunning.Name = "rdoWakeRunning"
        Me.rdoWakeRunning.Size = New System.Drawing.Size(83, 16)
        Me.rdoWakeRunning.TabIndex = 3
        Me.rdoWakeRunning.Text = "継続中のみ"
        Me.ttpMain.SetToolTip(Me.rdoWakeRunning, "タイマ計測中のみ起動" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ステータス：R・P")
        Me.rdoWakeRunning.UseVisualStyleBackColor = True
        '
        'rdoWakeAll
        '
        Me.rdoWakeAll.AutoSize = True
        Me.rdoWakeAll.Checked = True
        Me.rdoWakeAll.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdoWakeAll.ForeColor = System.Drawing.Color.Ivory
        Me.rdoWakeAll.Location = New System.Drawing.Point(38, 26)
        Me.rdoWakeAll.Name = "rdoWakeAll"
        Me.rdoWakeAll.Size = New System.Drawing.Size(47, 16)
        Me.rdoWakeAll.TabIndex = 2
        Me.rdoWakeAll.TabStop = True
        Me.rdoWakeAll.Text = "全て"
        Me.ttpMain.SetToolTip(Me.rdoWakeAll, "全タイマを起動")
        Me.rdoWakeAll.UseVisualStyleBackColor = True
        '
        'btnWakeup
        '
        Me.btnWakeup.BackColor = System.Drawing.Color.Transparent
        Me.btnWakeup.BackgroundImage = My.Resources.Resources.StartTime_16x
        Me.btnWakeup.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnWakeup.FlatAppearance.BorderSize = 0
        Me.btnWakeup.FlatAppearance.MouseDownBackColor = System.Drawing.Color.PaleGreen
        Me.btnWakeup.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Honeydew
        Me.btnWakeup.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnWakeup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnWakeup.Location = New System.Drawing.Point(6, 21)
        Me.btnWakeup.Name = "btnWakeup"
        Me.btnWakeup.Size = New System.Drawing.Size(26, 23)
        Me.btnWakeup.TabIndex = 1
        Me.ttpMain.SetToolTip(Me.btnWakeup, "リストのタイマを、 全て/継続中のみ の選択に従って起動")
        Me.btnWakeup.UseVisualStyleBackColor = False
        '
        'gbxOperationTimer
        '
        Me.gbxOperationTimer.Controls.Add(Me.btnReset)
        Me.gbxOperationTimer.Controls.Add(Me.rdoNotRun)
        Me.gbxOperationTimer.Controls.Add(Me.btnStartTimer)
        Me.gbxOperationTimer.Controls.Add(Me.rdoSTSPAll)
        Me.gbxOperationTimer.Controls.Add(Me.btnCloseTimer)
        Me.gbxOperationTimer.Controls.Add(Me.btnDeleteTimer)
        Me.gbxOperationTimer.ForeColor = System.Drawing.Color.LightYellow
        Me.gbxOperationTimer.Location = New System.Drawing.Point(6, 122)
        Me.gbxOperationTimer.Name = "gbxOperationTimer"
        Me.gbxOperationTimer.Size = New System.Drawing.Size(172, 73)
        Me.gbxOperationTimer.TabIndex = 6
        Me.gbxOperationTimer.TabStop = False
        Me.gbxOperationTimer.Text = "タイマの作動・削除"
        '
        'btnReset
        '
        Me.btnReset.BackColor = System.Drawing.Color.Transparent
        Me.btnReset.BackgroundImage = My.Resources.Resources.CleanData_16x
        Me.btnReset.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnReset.FlatAppearance.BorderSize = 0
        Me.btnReset.FlatAppearance.MouseDownBackColor = System.Drawing.Color.PaleGreen
        Me.btnReset.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Honeydew
        Me.btnReset.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnReset.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnReset.Location = New System.Drawing.Point(38, 20)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(26, 23)
        Me.btnReset.TabIndex = 7
        Me.ttpMain.SetToolTip(Me.btnReset, "起動中のタイマを対象に、 全て/稼働中以外 の選択に従って、リセットの指示" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "（稼働中への" & _
                "リセットは停止と同等）" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "リスト中で[指示]のチェックがされている場合は、それに絞り込" & _
                "みます")
        Me.btnReset.UseVisualStyleBackColor = False
        '
        'rdoNotRun
        '
        Me.rdoNotRun.AutoSize = True
        Me.rdoNotRun.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdoNotRun.ForeColor = System.Drawing.Color.Ivory
        Me.rdoNotRun.Location = New System.Drawing.Point(81, 49)
        Me.rdoNotRun.Name = "rdoNotRun"
        Me.rdoNotRun.Size = New System.Drawing.Size(83, 16)
        Me.rdoNotRun.TabIndex = 6
        Me.rdoNotRun.Text = "稼働中以外"
        Me.ttpMain.SetToolTip(Me.rdoNotRun, "タイマが未稼働のものを対象")
        Me.rdoNotRun.UseVisualStyleBackColor = True
        '
        'btnStartTimer
        '
        Me.btnStartTimer.BackColor = System.Drawing.Color.Transparent
        Me.btnStartTimer.BackgroundImage = My.Resources.Resources.Run_16x_32
        Me.btnStartTimer.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnStartTimer.FlatAppearance.BorderSize = 0
        Me.btnStartTimer.FlatAppearance.MouseDownBackColor = System.Drawing.Color.PaleGreen
        Me.btnStartTimer.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Honeydew
        Me.btnStartTimer.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnStartTimer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnStartTimer.Location = New System.Drawing.Point(6, 20)
        Me.btnStartTimer.Name = "btnStartTimer"
        Me.btnStartTimer.Size = New System.Drawing.Size(26, 23)
        Me.btnStartTimer.TabIndex = 2
        Me.ttpMain.SetToolTip(Me.btnStartTimer, "起動中のタイマを対象に、 全て/稼働中以外 の選択に従って、開始・停止の指示" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(各タイ" & _
                "マの状態による開始・停止の挙動になります)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "リスト中で[指示]のチェックがされている場合は、" & _
                "それに絞り込みます")
        Me.btnStartTimer.UseVisualStyleBackColor = False
        '
        'rdoSTSPAll
        '
        Me.rdoSTSPAll.AutoSize = True
        Me.rdoSTSPAll.Checked = True
        Me.rdoSTSPAll.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdoSTSPAll.ForeColor = System.Drawing.Color.Ivory
        Me.rdoSTSPAll.Location = New System.Drawing.Point(22, 49)
        Me.rdoSTSPAll.Name = "rdoSTSPAll"
        Me.rdoSTSPAll.Size = New System.Drawing.Size(47, 16)
        Me.rdoSTSPAll.TabIndex = 5
        Me.rdoSTSPAll.TabStop = True
        Me.rdoSTSPAll.Text = "全て"
        Me.ttpMain.SetToolTip(Me.rdoSTSPAll, "全てのタイマを対象")
        Me.rdoSTSPAll.UseVisualStyleBackColor = True
        '
        'btnCloseTimer
        '
        Me.btnCloseTimer.BackColor = System.Drawing.Color.Transparent
        Me.btnCloseTimer.BackgroundImage = My.Resources.Resources.Close_WhiteNoHalo_12x_16x_24
        Me.btnCloseTimer.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnCloseTimer.FlatAppearance.BorderSize = 0
        Me.btnCloseTimer.FlatAppearance.MouseDownBackColor = System.Drawing.Color.PaleGreen
        Me.btnCloseTimer.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Honeydew
        Me.btnCloseTimer.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCloseTimer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCloseTimer.Location = New System.Drawing.Point(93, 20)
        Me.btnCloseTimer.Name = "btnCloseTimer"
        Me.btnCloseTimer.Size = New System.Drawing.Size(26, 23)
        Me.btnCloseTimer.TabIndex = 3
        Me.ttpMain.SetToolTip(Me.btnCloseTimer, "起動中のタイマを、 全て/稼働中以外 の選択に従って、閉じる指示")
        Me.btnCloseTimer.UseVisualStyleBackColor = False
        '
        'btnDeleteTimer
        '
        Me.btnDeleteTimer.BackColor = System.Drawing.Color.Transparent
        Me.btnDeleteTimer.BackgroundImage = My.Resources.Resources.ゴミ箱の無料アイコン
        Me.btnDeleteTimer.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnDeleteTimer.FlatAppearance.BorderSize = 0
        Me.btnDeleteTimer.FlatAppearance.MouseDownBackColor = System.Drawing.Color.PaleGreen
        Me.btnDeleteTimer.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Honeydew
        Me.btnDeleteTimer.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDeleteTimer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnDeleteTimer.Location = New System.Drawing.Point(125, 20)
        Me.btnDeleteTimer.Name = "btnDeleteTimer"
        Me.btnDeleteTimer.Size = New System.Drawing.Size(29, 23)
        Me.btnDeleteTimer.TabIndex = 4
        Me.ttpMain.SetToolTip(Me.btnDeleteTimer, "起動中のタイマを、  全て/稼働中以外 の選択に従って、削除の指示" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "リスト中で[指示]の" & _
                "チェックがされている場合は、それに絞り込みます")
        Me.btnDeleteTimer.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.LightYellow
        Me.Label4.Location = New System.Drawing.Point(13, 25)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(40, 16)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "新規"
        Me.Label4.Visible = False
        '
        'gbxViewCtrl
        '
        Me.gbxViewCtrl.BackColor = System.Drawing.Color.Transparent
        Me.gbxViewCtrl.Controls.Add(Me.cbxLinkSmall)
        Me.gbxViewCtrl.Controls.Add(Me.pnlArrows)
        Me.gbxViewCtrl.Controls.Add(Me.cbxTightDisplay)
        Me.gbxViewCtrl.ForeColor = System.Drawing.Color.Yellow
        Me.gbxViewCtrl.Location = New System.Drawing.Point(6, 234)
        Me.gbxViewCtrl.Name = "gbxViewCtrl"
        Me.gbxViewCtrl.Size = New System.Drawing.Size(184, 169)
        Me.gbxViewCtrl.TabIndex = 5
        Me.gbxViewCtrl.TabStop = False
        Me.gbxViewCtrl.Text = "タイマの表示・整列"
        Me.ttpMain.SetToolTip(Me.gbxViewCtrl, "各矢印部分をクリックすると、タイマを同画面端に矢印方向に整列")
        '
        'cbxLinkSmall
        '
        Me.cbxLinkSmall.AutoSize = True
        Me.cbxLinkSmall.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cbxLinkSmall.ForeColor = System.Drawing.Color.Ivory
        Me.cbxLinkSmall.Location = New System.Drawing.Point(35, 147)
        Me.cbxLinkSmall.Name = "cbxLinkSmall"
        Me.cbxLinkSmall.Size = New System.Drawing.Size(108, 16)
        Me.cbxLinkSmall.TabIndex = 5
        Me.cbxLinkSmall.Text = "マネジャに連動"
        Me.ttpMain.SetToolTip(Me.cbxLinkSmall, "マネジャの非表示/終了に連動して" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "起動中のタイマも 非表示/終了 する" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "（タイマ" & _
                "は、独立稼働できるので、連動せずにマネジャだけを終了しても使用できます）")
        Me.cbxLinkSmall.UseVisualStyleBackColor = True
        '
        'pnlArrows
        '
        Me.pnlArrows.BackColor = System.Drawing.Color.CornflowerBlue
        Me.pnlArrows.Controls.Add(Me.btnLeftKey)
        Me.pnlArrows.Controls.Add(Me.btnRightKey)
        Me.pnlArrows.Controls.Add(Me.btnChangeTimerSize)
        Me.pnlArrows.Controls.Add(Me.lblBarLeft)
        Me.pnlArrows.Controls.Add(Me.lblBarUp)
        Me.pnlArrows.Controls.Add(Me.btnUpKey)
        Me.pnlArrows.Controls.Add(Me.lblBarRight)
        Me.pnlArrows.Controls.Add(Me.lblBarLow)
        Me.pnlArrows.Controls.Add(Me.btnBig)
        Me.pnlArrows.Controls.Add(Me.btnSmall)
        Me.pnlArrows.Controls.Add(Me.btnDownKey)
        Me.pnlArrows.Location = New System.Drawing.Point(12, 22)
        Me.pnlArrows.Name = "pnlArrows"
        Me.pnlArrows.Size = New System.Drawing.Size(160, 108)
        Me.pnlArrows.TabIndex = 7
        Me.ttpMain.SetToolTip(Me.pnlArrows, "各端の矢印バーをクリックすると" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "矢印方向にタイマを整列します")
        '
        'btnLeftKey
        '
        Me.btnLeftKey.BackColor = System.Drawing.Color.Transparent
        Me.btnLeftKey.FlatAppearance.BorderSize = 0
        Me.btnLeftKey.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightGreen
        Me.btnLeftKey.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnLeftKey.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLeftKey.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnLeftKey.ForeColor = System.Drawing.Color.Aquamarine
        Me.btnLeftKey.Location = New System.Drawing.Point(3, 5)
        Me.btnLeftKey.Name = "btnLeftKey"
        Me.btnLeftKey.Size = New System.Drawing.Size(18, 97)
        Me.btnLeftKey.TabIndex = 2
        Me.btnLeftKey.Text = "■■■■■□▽"
        Me.btnLeftKey.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.ttpMain.SetToolTip(Me.btnLeftKey, "左辺に整列" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Shift+Alt 左キーでショートカット")
        Me.btnLeftKey.UseVisualStyleBackColor = False
        '
        'btnRightKey
        '
        Me.btnRightKey.BackColor = System.Drawing.Color.Transparent
        Me.btnRightKey.FlatAppearance.BorderSize = 0
        Me.btnRightKey.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightGreen
        Me.btnRightKey.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnRightKey.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRightKey.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnRightKey.ForeColor = System.Drawing.Color.Aquamarine
        Me.btnRightKey.Location = New System.Drawing.Point(137, 5)
        Me.btnRightKey.Name = "btnRightKey"
        Me.btnRightKey.Size = New System.Drawing.Size(18, 97)
        Me.btnRightKey.TabIndex = 1
        Me.btnRightKey.Text = "■■■■■□▽"
        Me.btnRightKey.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.ttpMain.SetToolTip(Me.btnRightKey, "右辺に整列" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Shift+Alt 右キーでショートカット")
        Me.btnRightKey.UseVisualStyleBackColor = False
        '
        'btnChangeTimerSize
        '
        Me.btnChangeTimerSize.BackColor = System.Drawing.Color.Transparent
        Me.btnChangeTimerSize.BackgroundImage = My.Resources.Resources.Box_16x_32
        Me.btnChangeTimerSize.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnChangeTimerSize.FlatAppearance.BorderSize = 0
        Me.btnChangeTimerSize.FlatAppearance.MouseDownBackColor = System.Drawing.Color.PaleGreen
        Me.btnChangeTimerSize.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Honeydew
        Me.btnChangeTimerSize.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnChangeTimerSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnChangeTimerSize.Location = New System.Drawing.Point(69, 30)
        Me.btnChangeTimerSize.Name = "btnChangeTimerSize"
        Me.btnChangeTimerSize.Size = New System.Drawing.Size(22, 22)
        Me.btnChangeTimerSize.TabIndex = 9
        Me.ttpMain.SetToolTip(Me.btnChangeTimerSize, "タイマの表示サイズ変更" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "標準＜＞小型" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "（完全同期ではな" & _
                "く現時点のタイマの表示状態によります）")
        Me.btnChangeTimerSize.UseVisualStyleBackColor = False
        '
        'lblBarLeft
        '
        Me.lblBarLeft.BackColor = System.Drawing.Color.LightGreen
        Me.lblBarLeft.Location = New System.Drawing.Point(0, 0)
        Me.lblBarLeft.Name = "lblBarLeft"
        Me.lblBarLeft.Size = New System.Drawing.Size(3, 106)
        Me.lblBarLeft.TabIndex = 9
        Me.lblBarLeft.Visible = False
        '
        'lblBarUp
        '
        Me.lblBarUp.BackColor = System.Drawing.Color.LightGreen
        Me.lblBarUp.Location = New System.Drawing.Point(0, 0)
        Me.lblBarUp.Name = "lblBarUp"
        Me.lblBarUp.Size = New System.Drawing.Size(158, 3)
        Me.lblBarUp.TabIndex = 7
        Me.lblBarUp.Visible = False
        '
        'btnUpKey
        '
        Me.btnUpKey.BackColor = System.Drawing.Color.Transparent
        Me.btnUpKey.FlatAppearance.BorderSize = 0
        Me.btnUpKey.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightGreen
        Me.btnUpKey.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnUpKey.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnUpKey.Font = New System.Drawing.Font("Algerian", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUpKey.ForeColor = System.Drawing.Color.Aquamarine
        Me.btnUpKey.Location = New System.Drawing.Point(3, 1)
        Me.btnUpKey.Name = "btnUpKey"
        Me.btnUpKey.Size = New System.Drawing.Size(152, 20)
        Me.btnUpKey.TabIndex = 0
        Me.btnUpKey.Text = "■■■■■■■■■■□▷"
        Me.btnUpKey.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.ttpMain.SetToolTip(Me.btnUpKey, "上辺に整列" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Shift+Alt 上キーでショートカット")
        Me.btnUpKey.UseVisualStyleBackColor = False
        '
        'lblBarRight
        '
        Me.lblBarRight.BackColor = System.Drawing.Color.LightGreen
        Me.lblBarRight.Location = New System.Drawing.Point(156, 0)
        Me.lblBarRight.Name = "lblBarRight"
        Me.lblBarRight.Size = New System.Drawing.Size(3, 106)
        Me.lblBarRight.TabIndex = 10
        Me.lblBarRight.Visible = False
        '
        'lblBarLow
        '
        Me.lblBarLow.BackColor = System.Drawing.Color.LightGreen
        Me.lblBarLow.Location = New System.Drawing.Point(0, 103)
        Me.lblBarLow.Name = "lblBarLow"
        Me.lblBarLow.Size = New System.Drawing.Size(158, 3)
        Me.lblBarLow.TabIndex = 8
        Me.lblBarLow.Visible = False
        '
        'btnBig
        '
        Me.btnBig.BackColor = System.Drawing.Color.Transparent
        Me.btnBig.BackgroundImage = My.Resources.Resources.Large_16x
        Me.btnBig.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnBig.FlatAppearance.BorderSize = 0
        Me.btnBig.FlatAppearance.MouseDownBackColor = System.Drawing.Color.PaleGreen
        Me.btnBig.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Honeydew
        Me.btnBig.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBig.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.btnBig.Location = New System.Drawing.Point(92, 59)
        Me.btnBig.Name = "btnBig"
        Me.btnBig.Size = New System.Drawing.Size(17, 17)
        Me.btnBig.TabIndex = 6
        Me.ttpMain.SetToolTip(Me.btnBig, "非表示のタイマを再表示")
        Me.btnBig.UseVisualStyleBackColor = False
        '
        'btnSmall
        '
        Me.btnSmall.BackColor = System.Drawing.Color.Transparent
        Me.btnSmall.BackgroundImage = My.Resources.Resources.Minimize_16x
        Me.btnSmall.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnSmall.FlatAppearance.BorderSize = 0
        Me.btnSmall.FlatAppearance.MouseDownBackColor = System.Drawing.Color.PaleGreen
        Me.btnSmall.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Honeydew
        Me.btnSmall.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSmall.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.btnSmall.Location = New System.Drawing.Point(54, 55)
        Me.btnSmall.Name = "btnSmall"
        Me.btnSmall.Size = New System.Drawing.Size(17, 17)
        Me.btnSmall.TabIndex = 4
        Me.ttpMain.SetToolTip(Me.btnSmall, "全タイマを非表示")
        Me.btnSmall.UseVisualStyleBackColor = False
        '
        'btnDownKey
        '
        Me.btnDownKey.BackColor = System.Drawing.Color.Transparent
        Me.btnDownKey.FlatAppearance.BorderSize = 0
        Me.btnDownKey.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightGreen
        Me.btnDownKey.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnDownKey.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDownKey.Font = New System.Drawing.Font("Algerian", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDownKey.ForeColor = System.Drawing.Color.Aquamarine
        Me.btnDownKey.Location = New System.Drawing.Point(4, 81)
        Me.btnDownKey.Name = "btnDownKey"
        Me.btnDownKey.Size = New System.Drawing.Size(152, 20)
        Me.btnDownKey.TabIndex = 3
        Me.btnDownKey.Text = "■■■■■■■■■■□▷"
        Me.btnDownKey.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.ttpMain.SetToolTip(Me.btnDownKey, "下辺に整列" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Shift+Alt 下キーでショートカット")
        Me.btnDownKey.UseVisualStyleBackColor = False
        '
        'cbxTightDisplay
        '
        Me.cbxTightDisplay.AutoSize = True
        Me.cbxTightDisplay.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cbxTightDisplay.ForeColor = System.Drawing.Color.Ivory
        Me.cbxTightDisplay.Location = New System.Drawing.Point(27, 126)
        Me.cbxTightDisplay.Name = "cbxTightDisplay"
        Me.cbxTightDisplay.Size = New System.Drawing.Size(96, 16)
        Me.cbxTightDisplay.TabIndex = 8
        Me.cbxTightDisplay.Text = "詰めて並べる"
        Me.ttpMain.SetToolTip(Me.cbxTightDisplay, "値エリアとタイマ名が見える程度に" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "詰めて表示します")
        Me.cbxTightDisplay.UseVisualStyleBackColor = True
        Me.cbxTightDisplay.Visible = False
        '
        'lblTitle2
        '
        Me.lblTitle2.AutoSize = True
        Me.lblTitle2.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle2.Font = New System.Drawing.Font("Algerian", 36.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle2.ForeColor = System.Drawing.Color.Goldenrod
        Me.lblTitle2.Location = New System.Drawing.Point(189, -5)
        Me.lblTitle2.Name = "lblTitle2"
        Me.lblTitle2.Size = New System.Drawing.Size(71, 54)
        Me.lblTitle2.TabIndex = 3
        Me.lblTitle2.Text = "III"
        '
        'ntfMain
        '
        Me.ntfMain.ContextMenuStrip = Me.cmsTray
        Me.ntfMain.Icon = CType(resources.GetObject("ntfMain.Icon"), System.Drawing.Icon)
        Me.ntfMain.Text = "マルチタイマIII"
        Me.ntfMain.Visible = True
        '
        'cmsTray
        '
        Me.cmsTray.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmsTray.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ttmCMVisible, Me.ttmCMUnVisible, Me.ttmCMExit})
        Me.cmsTray.Name = "cmsTray"
        Me.cmsTray.Size = New System.Drawing.Size(107, 70)
        Me.cmsTray.Text = "マルチタイマIII"
        '
        'ttmCMVisible
        '
        Me.ttmCMVisible.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ttmVSelf, Me.ttmVTimer, Me.ttmVAll})
        Me.ttmCMVisible.Name = "ttmCMVisible"
        Me.ttmCMVisible.Size = New System.Drawing.Size(106, 22)
        Me.ttmCMVisible.Text = "表示"
        '
        'ttmVSelf
        '
        Me.ttmVSelf.Name = "ttmVSelf"
        Me.ttmVSelf.Size = New System.Drawing.Size(166, 22)
        Me.ttmVSelf.Text = "マネジャのみ"
        '
        'ttmVTimer
        '
        Me.ttmVTimer.Name = "ttmVTimer"
        Me.ttmVTimer.Size = New System.Drawing.Size(166, 22)
        Me.ttmVTimer.Text = "タイマのみ"
        '
        'ttmVAll
        '
        Me.ttmVAll.Name = "ttmVAll"
        Me.ttmVAll.Size = New System.Drawing.Size(166, 22)
        Me.ttmVAll.Text = "マネジャ＋タイマ"
        '
        'ttmCMUnVisible
        '
        Me.ttmCMUnVisible.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ttmUVSelf, Me.ttmUVTimer, Me.ttmUVAll})
        Me.ttmCMUnVisible.Name = "ttmCMUnVisible"
        Me.ttmCMUnVisible.Size = New System.Drawing.Size(106, 22)
        Me.ttmCMUnVisible.Text = "非表示"
        '
        'ttmUVSelf
        '
        Me.ttmUVSelf.Name = "ttmUVSelf"
        Me.ttmUVSelf.Size = New System.Drawing.Size(166, 22)
        Me.ttmUVSelf.Text = "マネジャのみ"
        '
        'ttmUVTimer
        '
        Me.ttmUVTimer.Name = "ttmUVTimer"
        Me.ttmUVTimer.Size = New System.Drawing.Size(166, 22)
        Me.ttmUVTimer.Text = "タイマのみ"
        '
        'ttmUVAll
        '
        Me.ttmUVAll.Name = "ttmUVAll"
        Me.ttmUVAll.Size = New System.Drawing.Size(166, 22)
        Me.ttmUVAll.Text = "マネジャ＋タイマ"
        '
        'ttmCMExit
        '
        Me.ttmCMExit.Name = "ttmCMExit"
        Me.ttmCMExit.Size = New System.Drawing.Size(106, 22)
        Me.ttmCMExit.Text = "終了"
        '
        'btnNowAddStartUp
        '
        Me.btnNowAddStartUp.ForeColor = System.Drawing.SystemColors.WindowText
        Me.btnNowAddStartUp.Location = New System.Drawing.Point(619, 47)
        Me.btnNowAddStartUp.Name = "btnNowAddStartUp"
        Me.btnNowAddStartUp.Size = New System.Drawing.Size(82, 23)
        Me.btnNowAddStartUp.TabIndex = 8
        Me.btnNowAddStartUp.Text = "今、登録"
        Me.ttpMain.SetToolTip(Me.btnNowAddStartUp, "プログラム終了時に、チェックがあれば自動で登録しますが" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "このボタンで今、登録もでき" & _
                "ます（自動でチェックが入ります）")
        Me.btnNowAddStartUp.UseVisualStyleBackColor = True
        Me.btnNowAddStartUp.Visible = False
        '
        'btnSaveConfig
        '
        Me.btnSaveConfig.FlatAppearance.BorderSize = 0
        Me.btnSaveConfig.Location = New System.Drawing.Point(615, 367)
        Me.btnSaveConfig.Margin = New System.Windows.Forms.Padding(1)
        Me.btnSaveConfig.Name = "btnSaveConfig"
        Me.btnSaveConfig.Size = New System.Drawing.Size(108, 23)
        Me.btnSaveConfig.TabIndex = 15
        Me.btnSaveConfig.Text = "設定を保存"
        Me.ttpMain.SetToolTip(Me.btnSaveConfig, "全ての設定はアプリケーション終了時に保存しますが" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "このボタンは、『起動設定・バック" & _
                "アップ』の項目だけを保存します")
        Me.btnSaveConfig.UseVisualStyleBackColor = True
        '
        'btnLinkOn
        '
        Me.btnLinkOn.ForeColor = System.Drawing.SystemColors.WindowText
        Me.btnLinkOn.Location = New System.Drawing.Point(619, 19)
        Me.btnLinkOn.Name = "btnLinkOn"
        Me.btnLinkOn.Size = New System.Drawing.Size(82, 23)
        Me.btnLinkOn.TabIndex = 19
        Me.btnLinkOn.Text = "今、連動"
        Me.ttpMain.SetToolTip(Me.btnLinkOn, "プログラム終了時に、チェックがあれば自動で設定しますが" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "このボタンで今、連動設定します")
        Me.btnLinkOn.UseVisualStyleBackColor = True
        Me.btnLinkOn.Visible = False
        '
        'btnLinkOff
        '
        Me.btnLinkOff.ForeColor = System.Drawing.SystemColors.WindowText
        Me.btnLinkOff.Location = New System.Drawing.Point(620, 49)
        Me.btnLinkOff.Name = "btnLinkOff"
        Me.btnLinkOff.Size = New System.Drawing.Size(82, 23)
        Me.btnLinkOff.TabIndex = 21
        Me.btnLinkOff.Text = "今、解除"
        Me.ttpMain.SetToolTip(Me.btnLinkOff, "プログラム終了時に、チェックがあれば自動で解除しますが" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "このボタンで今、連動解除します")
        Me.btnLinkOff.UseVisualStyleBackColor = True
        Me.btnLinkOff.Visible = False
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.dgvApl)
        Me.GroupBox8.Controls.Add(Me.txtAplName)
        Me.GroupBox8.Controls.Add(Me.cbxSelectLinkApl)
        Me.GroupBox8.Controls.Add(Me.btnAddApl)
        Me.GroupBox8.Controls.Add(Me.btnDelApl)
        Me.GroupBox8.Controls.Add(Me.txtAplFile)
        Me.GroupBox8.Controls.Add(Me.btnSelectFile)
        Me.GroupBox8.Controls.Add(Me.Panel2)
        Me.GroupBox8.ForeColor = System.Drawing.Color.Aquamarine
        Me.GroupBox8.Location = New System.Drawing.Point(288, 209)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(423, 171)
        Me.GroupBox8.TabIndex = 10
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "リンク先のアプリケーション"
        Me.ttpMain.SetToolTip(Me.GroupBox8, "タイムアウト時に実行するアプリケーションを選択")
        '
        'dgvApl
        '
        Me.dgvApl.AllowUserToAddRows = False
        Me.dgvApl.AllowUserToDeleteRows = False
        Me.dgvApl.AllowUserToResizeRows = False
        Me.dgvApl.BackgroundColor = System.Drawing.Color.DarkSlateGray
        Me.dgvApl.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvApl.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvApl.Location = New System.Drawing.Point(6, 39)
        Me.dgvApl.MultiSelect = False
        Me.dgvApl.Name = "dgvApl"
        Me.dgvApl.ReadOnly = True
        Me.dgvApl.RowTemplate.Height = 21
        Me.dgvApl.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvApl.Size = New System.Drawing.Size(382, 95)
        Me.dgvApl.TabIndex = 17
        '
        'txtAplName
        '
        Me.txtAplName.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtAplName.Location = New System.Drawing.Point(9, 141)
        Me.txtAplName.Name = "txtAplName"
        Me.txtAplName.Size = New System.Drawing.Size(115, 23)
        Me.txtAplName.TabIndex = 16
        Me.ttpMain.SetToolTip(Me.txtAplName, "アプリケーションタイトル等の説明")
        '
        'cbxSelectLinkApl
        '
        Me.cbxSelectLinkApl.AutoSize = True
        Me.cbxSelectLinkApl.ForeColor = System.Drawing.Color.Ivory
        Me.cbxSelectLinkApl.Location = New System.Drawing.Point(6, 18)
        Me.cbxSelectLinkApl.Name = "cbxSelectLinkApl"
        Me.cbxSelectLinkApl.Size = New System.Drawing.Size(251, 20)
        Me.cbxSelectLinkApl.TabIndex = 8
        Me.cbxSelectLinkApl.Text = "アプリケーションをリンク対象"
        Me.ttpMain.SetToolTip(Me.cbxSelectLinkApl, "アプリケーションをリンクする場合にチェック")
        Me.cbxSelectLinkApl.UseVisualStyleBackColor = True
        '
        'btnAddApl
        '
        Me.btnAddApl.BackColor = System.Drawing.Color.SteelBlue
        Me.btnAddApl.BackgroundImage = My.Resources.Resources.AddDataItem_16x
        Me.btnAddApl.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnAddApl.FlatAppearance.BorderSize = 0
        Me.btnAddApl.FlatAppearance.MouseDownBackColor = System.Drawing.Color.PaleGreen
        Me.btnAddApl.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Honeydew
        Me.btnAddApl.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAddApl.ForeColor = System.Drawing.SystemColors.WindowText
        Me.btnAddApl.Location = New System.Drawing.Point(387, 141)
        Me.btnAddApl.Name = "btnAddApl"
        Me.btnAddApl.Size = New System.Drawing.Size(31, 23)
        Me.btnAddApl.TabIndex = 15
        Me.ttpMain.SetToolTip(Me.btnAddApl, "リストに追加")
        Me.btnAddApl.UseVisualStyleBackColor = False
        '
        'btnDelApl
        '
        Me.btnDelApl.BackColor = System.Drawing.Color.SteelBlue
        Me.btnDelApl.BackgroundImage = My.Resources.Resources.trush
        Me.btnDelApl.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnDelApl.FlatAppearance.BorderSize = 0
        Me.btnDelApl.FlatAppearance.MouseDownBackColor = System.Drawing.Color.PaleGreen
        Me.btnDelApl.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Honeydew
        Me.btnDelApl.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDelApl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnDelApl.Location = New System.Drawing.Point(389, 40)
        Me.btnDelApl.Name = "btnDelApl"
        Me.btnDelApl.Size = New System.Drawing.Size(29, 23)
        Me.btnDelApl.TabIndex = 14
        Me.ttpMain.SetToolTip(Me.btnDelApl, "選択したアプリケーションをリストから削除")
        Me.btnDelApl.UseVisualStyleBackColor = False
        '
        'txtAplFile
        '
        Me.txtAplFile.Location = New System.Drawing.Point(126, 141)
        Me.txtAplFile.Name = "txtAplFile"
        Me.txtAplFile.Size = New System.Drawing.Size(236, 23)
        Me.txtAplFile.TabIndex = 13
        Me.ttpMain.SetToolTip(Me.txtAplFile, "アプリケーションへのフルパス")
        '
        'btnSelectFile
        '
        Me.btnSelectFile.BackColor = System.Drawing.Color.SteelBlue
        Me.btnSelectFile.BackgroundImage = My.Resources.Resources.OpenfileDialog_16x
        Me.btnSelectFile.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnSelectFile.FlatAppearance.BorderSize = 0
        Me.btnSelectFile.FlatAppearance.MouseDownBackColor = System.Drawing.Color.PaleGreen
        Me.btnSelectFile.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Honeydew
        Me.btnSelectFile.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSelectFile.ForeColor = System.Drawing.SystemColors.WindowText
        Me.btnSelectFile.Location = New System.Drawing.Point(360, 141)
        Me.btnSelectFile.Name = "btnSelectFile"
        Me.btnSelectFile.Size = New System.Drawing.Size(31, 23)
        Me.btnSelectFile.TabIndex = 11
        Me.ttpMain.SetToolTip(Me.btnSelectFile, "リストに追加するアプリケーションを選択")
        Me.btnSelectFile.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.SteelBlue
        Me.Panel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Panel2.Location = New System.Drawing.Point(6, 136)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(417, 32)
        Me.Panel2.TabIndex = 18
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.dgvLink)
        Me.GroupBox4.Controls.Add(Me.cbxSelectLinkTimer)
        Me.GroupBox4.Controls.Add(Me.rdoF)
        Me.GroupBox4.Controls.Add(Me.rdoN)
        Me.GroupBox4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox4.ForeColor = System.Drawing.Color.Aquamarine
        Me.GroupBox4.Location = New System.Drawing.Point(288, 49)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(423, 157)
        Me.GroupBox4.TabIndex = 7
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "リンク先のタイマ"
        Me.ttpMain.SetToolTip(Me.GroupBox4, "タイムアウト後に開始するタイマを選択" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        '
        'dgvLink
        '
        Me.dgvLink.AllowUserToAddRows = False
        Me.dgvLink.AllowUserToDeleteRows = False
        Me.dgvLink.AllowUserToResizeRows = False
        Me.dgvLink.BackgroundColor = System.Drawing.Color.DarkSlateGray
        Me.dgvLink.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvLink.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvLink.Location = New System.Drawing.Point(6, 48)
        Me.dgvLink.MultiSelect = False
        Me.dgvLink.Name = "dgvLink"
        Me.dgvLink.ReadOnly = True
        Me.dgvLink.RowTemplate.Height = 21
        Me.dgvLink.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvLink.Size = New System.Drawing.Size(382, 103)
        Me.dgvLink.TabIndex = 8
        '
        'cbxSelectLinkTimer
        '
        Me.cbxSelectLinkTimer.AutoSize = True
        Me.cbxSelectLinkTimer.ForeColor = System.Drawing.Color.Ivory
        Me.cbxSelectLinkTimer.Location = New System.Drawing.Point(6, 23)
        Me.cbxSelectLinkTimer.Name = "cbxSelectLinkTimer"
        Me.cbxSelectLinkTimer.Size = New System.Drawing.Size(171, 20)
        Me.cbxSelectLinkTimer.TabIndex = 7
        Me.cbxSelectLinkTimer.Text = "タイマをリンク対象"
        Me.ttpMain.SetToolTip(Me.cbxSelectLinkTimer, "タイマをリンクする場合にチェック")
        Me.cbxSelectLinkTimer.UseVisualStyleBackColor = True
        '
        'rdoF
        '
        Me.rdoF.AutoSize = True
        Me.rdoF.ForeColor = System.Drawing.Color.Ivory
        Me.rdoF.Location = New System.Drawing.Point(103, 22)
        Me.rdoF.Name = "rdoF"
        Me.rdoF.Size = New System.Drawing.Size(58, 20)
        Me.rdoF.TabIndex = 5
        Me.rdoF.TabStop = True
        Me.rdoF.Text = "前に"
        Me.rdoF.UseVisualStyleBackColor = True
        Me.rdoF.Visible = False
        '
        'rdoN
        '
        Me.rdoN.AutoSize = True
        Me.rdoN.ForeColor = System.Drawing.Color.Ivory
        Me.rdoN.Location = New System.Drawing.Point(167, 22)
        Me.rdoN.Name = "rdoN"
        Me.rdoN.Size = New System.Drawing.Size(58, 20)
        Me.rdoN.TabIndex = 6
        Me.rdoN.TabStop = True
        Me.rdoN.Text = "後に"
        Me.rdoN.UseVisualStyleBackColor = True
        Me.rdoN.Visible = False
        '
        'cbxSetStartup
        '
        Me.cbxSetStartup.AutoSize = True
        Me.cbxSetStartup.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!)
        Me.cbxSetStartup.ForeColor = System.Drawing.Color.Ivory
        Me.cbxSetStartup.Location = New System.Drawing.Point(9, 22)
        Me.cbxSetStartup.Name = "cbxSetStartup"
        Me.cbxSetStartup.Size = New System.Drawing.Size(187, 20)
        Me.cbxSetStartup.TabIndex = 7
        Me.cbxSetStartup.Text = "スタートアップに登録"
        Me.ttpMain.SetToolTip(Me.cbxSetStartup, "ショートカットをスタートアップフォルダに配置すると" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ログオン時に自動起動します")
        Me.cbxSetStartup.UseVisualStyleBackColor = True
        '
        'btnSaveConfigVC
        '
        Me.btnSaveConfigVC.FlatAppearance.BorderSize = 0
        Me.btnSaveConfigVC.Location = New System.Drawing.Point(608, 360)
        Me.btnSaveConfigVC.Margin = New System.Windows.Forms.Padding(1)
        Me.btnSaveConfigVC.Name = "btnSaveConfigVC"
        Me.btnSaveConfigVC.Size = New System.Drawing.Size(108, 23)
        Me.btnSaveConfigVC.TabIndex = 29
        Me.btnSaveConfigVC.Text = "設定を保存"
        Me.ttpMain.SetToolTip(Me.btnSaveConfigVC, "全ての設定はアプリケーション終了時に保存しますが" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "このボタンは、『音声制御』の項目だけを" & _
                "保存します")
        Me.btnSaveConfigVC.UseVisualStyleBackColor = True
        '
        'txtUserVC
        '
        Me.txtUserVC.Location = New System.Drawing.Point(268, 235)
        Me.txtUserVC.Name = "txtUserVC"
        Me.txtUserVC.Size = New System.Drawing.Size(331, 23)
        Me.txtUserVC.TabIndex = 36
        Me.ttpMain.SetToolTip(Me.txtUserVC, "かな・カナ・英字を使うと誤認識しにくいです" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "単語の末尾で認識開始となるので、スタート" & _
                "などの即時用は" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "なるべく短音にすると遅延の影響が少なくなります")
        '
        'pnlVoiceStatus
        '
        Me.pnlVoiceStatus.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlVoiceStatus.Controls.Add(Me.picGW)
        Me.pnlVoiceStatus.Controls.Add(Me.picTW)
        Me.pnlVoiceStatus.Controls.Add(Me.picWW)
        Me.pnlVoiceStatus.Controls.Add(Me.picCV)
        Me.pnlVoiceStatus.Controls.Add(Me.picMT)
        Me.pnlVoiceStatus.Controls.Add(Me.picVC)
        Me.pnlVoiceStatus.Location = New System.Drawing.Point(659, 8)
        Me.pnlVoiceStatus.Name = "pnlVoiceStatus"
        Me.pnlVoiceStatus.Size = New System.Drawing.Size(171, 32)
        Me.pnlVoiceStatus.TabIndex = 30
        Me.ttpMain.SetToolTip(Me.pnlVoiceStatus, "VCステータスインジケータ")
        '
        'picGW
        '
        Me.picGW.BackColor = System.Drawing.Color.Transparent
        Me.picGW.BackgroundImage = CType(resources.GetObject("picGW.BackgroundImage"), System.Drawing.Image)
        Me.picGW.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.picGW.Location = New System.Drawing.Point(138, 3)
        Me.picGW.Name = "picGW"
        Me.picGW.Size = New System.Drawing.Size(19, 22)
        Me.picGW.TabIndex = 34
        Me.picGW.TabStop = False
        Me.ttpMain.SetToolTip(Me.picGW, "アサインモード")
        '
        'picTW
        '
        Me.picTW.BackColor = System.Drawing.Color.Transparent
        Me.picTW.BackgroundImage = CType(resources.GetObject("picTW.BackgroundImage"), System.Drawing.Image)
        Me.picTW.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.picTW.Location = New System.Drawing.Point(112, 2)
        Me.picTW.Name = "picTW"
        Me.picTW.Size = New System.Drawing.Size(19, 22)
        Me.picTW.TabIndex = 33
        Me.picTW.TabStop = False
        Me.ttpMain.SetToolTip(Me.picTW, "オペレーションモード")
        '
        'picWW
        '
        Me.picWW.BackColor = System.Drawing.Color.Transparent
        Me.picWW.BackgroundImage = CType(resources.GetObject("picWW.BackgroundImage"), System.Drawing.Image)
        Me.picWW.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.picWW.Location = New System.Drawing.Point(87, 2)
        Me.picWW.Name = "picWW"
        Me.picWW.Size = New System.Drawing.Size(19, 22)
        Me.picWW.TabIndex = 32
        Me.picWW.TabStop = False
        Me.ttpMain.SetToolTip(Me.picWW, "ウェイクモード")
        '
        'picCV
        '
        Me.picCV.BackColor = System.Drawing.Color.Transparent
        Me.picCV.BackgroundImage = CType(resources.GetObject("picCV.BackgroundImage"), System.Drawing.Image)
        Me.picCV.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.picCV.Location = New System.Drawing.Point(62, 2)
        Me.picCV.Name = "picCV"
        Me.picCV.Size = New System.Drawing.Size(19, 22)
        Me.picCV.TabIndex = 31
        Me.picCV.TabStop = False
        Me.ttpMain.SetToolTip(Me.picCV, "タイマ値入力モード")
        '
        'picMT
        '
        Me.picMT.BackColor = System.Drawing.Color.Transparent
        Me.picMT.BackgroundImage = CType(resources.GetObject("picMT.BackgroundImage"), System.Drawing.Image)
        Me.picMT.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.picMT.Location = New System.Drawing.Point(37, 2)
        Me.picMT.Name = "picMT"
        Me.picMT.Size = New System.Drawing.Size(19, 22)
        Me.picMT.TabIndex = 30
        Me.picMT.TabStop = False
        Me.ttpMain.SetToolTip(Me.picMT, "メイクタイマモード")
        '
        'picVC
        '
        Me.picVC.BackColor = System.Drawing.Color.Transparent
        Me.picVC.BackgroundImage = My.Resources.Resources._12
        Me.picVC.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.picVC.Location = New System.Drawing.Point(12, 2)
        Me.picVC.Name = "picVC"
        Me.picVC.Size = New System.Drawing.Size(19, 22)
        Me.picVC.TabIndex = 29
        Me.picVC.TabStop = False
        Me.ttpMain.SetToolTip(Me.picVC, "ボイスコントロールモード（通常）")
        '
        'cmbTimerID
        '
        Me.cmbTimerID.FormattingEnabled = True
        Me.cmbTimerID.Location = New System.Drawing.Point(82, 59)
        Me.cmbTimerID.Name = "cmbTimerID"
        Me.cmbTimerID.Size = New System.Drawing.Size(60, 24)
        Me.cmbTimerID.TabIndex = 29
        Me.cmbTimerID.Text = "9999"
        Me.ttpMain.SetToolTip(Me.cmbTimerID, "取込・削除対象のタイマIDを選択します" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "対象を共通データとする場合は、99" & _
                "99を選択します")
        '
        'btnCheckReset
        '
        Me.btnCheckReset.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCheckReset.BackColor = System.Drawing.Color.SlateGray
        Me.btnCheckReset.FlatAppearance.BorderSize = 0
        Me.btnCheckReset.FlatAppearance.MouseDownBackColor = System.Drawing.Color.PaleGreen
        Me.btnCheckReset.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Honeydew
        Me.btnCheckReset.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCheckReset.Image = My.Resources.Resources.CheckboxClearAll_16x
        Me.btnCheckReset.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCheckReset.Location = New System.Drawing.Point(676, 2)
        Me.btnCheckReset.Name = "btnCheckReset"
        Me.btnCheckReset.Size = New System.Drawing.Size(24, 23)
        Me.btnCheckReset.TabIndex = 6
        Me.btnCheckReset.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ttpMain.SetToolTip(Me.btnCheckReset, "指示チェックの全解除")
        Me.btnCheckReset.UseVisualStyleBackColor = False
        '
        'cbxQuickStart
        '
        Me.cbxQuickStart.BackColor = System.Drawing.Color.SlateGray
        Me.cbxQuickStart.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cbxQuickStart.Image = My.Resources.Resources.ダッシュのピクトグラム1
        Me.cbxQuickStart.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cbxQuickStart.Location = New System.Drawing.Point(572, 3)
        Me.cbxQuickStart.Name = "cbxQuickStart"
        Me.cbxQuickStart.Size = New System.Drawing.Size(35, 24)
        Me.cbxQuickStart.TabIndex = 26
        Me.cbxQuickStart.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ttpMain.SetToolTip(Me.cbxQuickStart, "起動と同時にタイマを作動")
        Me.cbxQuickStart.UseVisualStyleBackColor = False
        '
        'cbxCopyStartNow
        '
        Me.cbxCopyStartNow.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbxCopyStartNow.AutoSize = True
        Me.cbxCopyStartNow.BackColor = System.Drawing.Color.SlateGray
        Me.cbxCopyStartNow.BackgroundImage = My.Resources.Resources.StartTime_16x
        Me.cbxCopyStartNow.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cbxCopyStartNow.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cbxCopyStartNow.ForeColor = System.Drawing.Color.Ivory
        Me.cbxCopyStartNow.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cbxCopyStartNow.Location = New System.Drawing.Point(643, 6)
        Me.cbxCopyStartNow.Name = "cbxCopyStartNow"
        Me.cbxCopyStartNow.Size = New System.Drawing.Size(48, 16)
        Me.cbxCopyStartNow.TabIndex = 9
        Me.cbxCopyStartNow.Text = "　　"
        Me.ttpMain.SetToolTip(Me.cbxCopyStartNow, "複写したタイマをすぐに起動")
        Me.cbxCopyStartNow.UseVisualStyleBackColor = False
        '
        'btnRemoveLink
        '
        Me.btnRemoveLink.BackgroundImage = My.Resources.Resources.LinkRemoved_16x
        Me.btnRemoveLink.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnRemoveLink.ForeColor = System.Drawing.SystemColors.WindowText
        Me.btnRemoveLink.Location = New System.Drawing.Point(243, 227)
        Me.btnRemoveLink.Name = "btnRemoveLink"
        Me.btnRemoveLink.Size = New System.Drawing.Size(39, 66)
        Me.btnRemoveLink.TabIndex = 11
        Me.ttpMain.SetToolTip(Me.btnRemoveLink, "選択したタイマのリンクを解除します" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "リンク先・元のリンクが自身と一致する場" & _
                "合はそちらも解除します")
        Me.btnRemoveLink.UseVisualStyleBackColor = True
        '
        'btnSetLink
        '
        Me.btnSetLink.BackgroundImage = My.Resources.Resources.ASX_Link_blue_16x
        Me.btnSetLink.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnSetLink.ForeColor = System.Drawing.SystemColors.WindowText
        Me.btnSetLink.Location = New System.Drawing.Point(243, 134)
        Me.btnSetLink.Name = "btnSetLink"
        Me.btnSetLink.Size = New System.Drawing.Size(39, 66)
        Me.btnSetLink.TabIndex = 8
        Me.ttpMain.SetToolTip(Me.btnSetLink, "選択した「リンク先のタイマ」「リンク先のアプリケーション」を、リンク設定します" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "")
        Me.btnSetLink.UseVisualStyleBackColor = True
        '
        'btnRestartVE
        '
        Me.btnRestartVE.BackColor = System.Drawing.Color.SteelBlue
        Me.btnRestartVE.BackgroundImage = My.Resources.Resources._36748
        Me.btnRestartVE.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnRestartVE.Enabled = False
        Me.btnRestartVE.FlatAppearance.BorderSize = 0
        Me.btnRestartVE.FlatAppearance.MouseDownBackColor = System.Drawing.Color.PaleGreen
        Me.btnRestartVE.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Honeydew
        Me.btnRestartVE.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRestartVE.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnRestartVE.Location = New System.Drawing.Point(166, 54)
        Me.btnRestartVE.Name = "btnRestartVE"
        Me.btnRestartVE.Size = New System.Drawing.Size(26, 23)
        Me.btnRestartVE.TabIndex = 44
        Me.ttpMain.SetToolTip(Me.btnRestartVE, "ユーザ定義の変更をした場合は、認識エンジンの再起動が必要になります" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "このボタンを押すか、音声制御チェック" & _
                "のOFF/ONをしてください")
        Me.btnRestartVE.UseVisualStyleBackColor = False
        '
        'btnDelUVC
        '
        Me.btnDelUVC.BackColor = System.Drawing.Color.SteelBlue
        Me.btnDelUVC.BackgroundImage = My.Resources.Resources.trush
        Me.btnDelUVC.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnDelUVC.FlatAppearance.BorderSize = 0
        Me.btnDelUVC.FlatAppearance.CheckedBackColor = System.Drawing.Color.PaleGreen
        Me.btnDelUVC.FlatAppearance.MouseDownBackColor = System.Drawing.Color.PaleGreen
        Me.btnDelUVC.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Honeydew
        Me.btnDelUVC.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDelUVC.Location = New System.Drawing.Point(671, 234)
        Me.btnDelUVC.Name = "btnDelUVC"
        Me.btnDelUVC.Size = New System.Drawing.Size(24, 24)
        Me.btnDelUVC.TabIndex = 39
        Me.ttpMain.SetToolTip(Me.btnDelUVC, "このコマンドを削除")
        Me.btnDelUVC.UseVisualStyleBackColor = False
        '
        'btnUpdUVC
        '
        Me.btnUpdUVC.BackColor = System.Drawing.Color.SteelBlue
        Me.btnUpdUVC.BackgroundImage = My.Resources.Resources.UpdateDatabase_16x
        Me.btnUpdUVC.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnUpdUVC.FlatAppearance.BorderSize = 0
        Me.btnUpdUVC.FlatAppearance.CheckedBackColor = System.Drawing.Color.PaleGreen
        Me.btnUpdUVC.FlatAppearance.MouseDownBackColor = System.Drawing.Color.PaleGreen
        Me.btnUpdUVC.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Honeydew
        Me.btnUpdUVC.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnUpdUVC.Location = New System.Drawing.Point(635, 234)
        Me.btnUpdUVC.Name = "btnUpdUVC"
        Me.btnUpdUVC.Size = New System.Drawing.Size(24, 24)
        Me.btnUpdUVC.TabIndex = 38
        Me.ttpMain.SetToolTip(Me.btnUpdUVC, "このコマンドを更新")
        Me.btnUpdUVC.UseVisualStyleBackColor = False
        '
        'btnAddUVC
        '
        Me.btnAddUVC.BackColor = System.Drawing.Color.SteelBlue
        Me.btnAddUVC.BackgroundImage = My.Resources.Resources.AddDataItem_16x
        Me.btnAddUVC.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnAddUVC.FlatAppearance.BorderSize = 0
        Me.btnAddUVC.FlatAppearance.CheckedBackColor = System.Drawing.Color.PaleGreen
        Me.btnAddUVC.FlatAppearance.MouseDownBackColor = System.Drawing.Color.PaleGreen
        Me.btnAddUVC.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Honeydew
        Me.btnAddUVC.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAddUVC.Location = New System.Drawing.Point(605, 234)
        Me.btnAddUVC.Name = "btnAddUVC"
        Me.btnAddUVC.Size = New System.Drawing.Size(24, 24)
        Me.btnAddUVC.TabIndex = 37
        Me.ttpMain.SetToolTip(Me.btnAddUVC, "このコマンドをユーザ定義に追加")
        Me.btnAddUVC.UseVisualStyleBackColor = False
        '
        'cbxVoiceCom
        '
        Me.cbxVoiceCom.BackColor = System.Drawing.Color.Ivory
        Me.cbxVoiceCom.BackgroundImage = My.Resources.Resources._27982
        Me.cbxVoiceCom.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.cbxVoiceCom.Location = New System.Drawing.Point(7, 54)
        Me.cbxVoiceCom.Name = "cbxVoiceCom"
        Me.cbxVoiceCom.Size = New System.Drawing.Size(52, 25)
        Me.cbxVoiceCom.TabIndex = 27
        Me.cbxVoiceCom.Text = "　　"
        Me.cbxVoiceCom.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ttpMain.SetToolTip(Me.cbxVoiceCom, "音声認識によるタイマ操作をします" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.cbxVoiceCom.UseVisualStyleBackColor = False
        '
        'pbxDropCSV2
        '
        Me.pbxDropCSV2.BackgroundImage = My.Resources.Resources.シンプルなダウンロードマークのアイコン素材_1
        Me.pbxDropCSV2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pbxDropCSV2.Location = New System.Drawing.Point(2, 74)
        Me.pbxDropCSV2.Name = "pbxDropCSV2"
        Me.pbxDropCSV2.Size = New System.Drawing.Size(151, 62)
        Me.pbxDropCSV2.TabIndex = 0
        Me.pbxDropCSV2.TabStop = False
        Me.ttpMain.SetToolTip(Me.pbxDropCSV2, "ラップデータCSVファイルを、ここにドロップします" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "複数まとめてドロップできます" & _
                "（ファイルごとにグループ分け）" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        '
        'pbxDropCSV1
        '
        Me.pbxDropCSV1.BackgroundImage = My.Resources.Resources.CSVファイルの無料アイコン素材_1_
        Me.pbxDropCSV1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pbxDropCSV1.Location = New System.Drawing.Point(2, 2)
        Me.pbxDropCSV1.Name = "pbxDropCSV1"
        Me.pbxDropCSV1.Size = New System.Drawing.Size(151, 74)
        Me.pbxDropCSV1.TabIndex = 1
        Me.pbxDropCSV1.TabStop = False
        Me.ttpMain.SetToolTip(Me.pbxDropCSV1, "ラップデータCSVファイルを、ここにドロップします" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "複数まとめてドロップできます（ファイルごと" & _
                "にグループ分け）")
        '
        'btnSelectFolderCSVOutput
        '
        Me.btnSelectFolderCSVOutput.BackColor = System.Drawing.Color.SteelBlue
        Me.btnSelectFolderCSVOutput.BackgroundImage = My.Resources.Resources.FolderBrowserDialogControl_16x
        Me.btnSelectFolderCSVOutput.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnSelectFolderCSVOutput.FlatAppearance.BorderSize = 0
        Me.btnSelectFolderCSVOutput.FlatAppearance.MouseDownBackColor = System.Drawing.Color.PaleGreen
        Me.btnSelectFolderCSVOutput.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Honeydew
        Me.btnSelectFolderCSVOutput.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSelectFolderCSVOutput.Location = New System.Drawing.Point(6, 22)
        Me.btnSelectFolderCSVOutput.Name = "btnSelectFolderCSVOutput"
        Me.btnSelectFolderCSVOutput.Size = New System.Drawing.Size(34, 37)
        Me.btnSelectFolderCSVOutput.TabIndex = 37
        Me.ttpMain.SetToolTip(Me.btnSelectFolderCSVOutput, "出力先の選択")
        Me.btnSelectFolderCSVOutput.UseVisualStyleBackColor = False
        '
        'btnTempCSVOut
        '
        Me.btnTempCSVOut.BackColor = System.Drawing.Color.SteelBlue
        Me.btnTempCSVOut.BackgroundImage = My.Resources.Resources.CSVファイルの無料アイコン素材_2_
        Me.btnTempCSVOut.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnTempCSVOut.FlatAppearance.BorderSize = 0
        Me.btnTempCSVOut.FlatAppearance.MouseDownBackColor = System.Drawing.Color.PaleGreen
        Me.btnTempCSVOut.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Honeydew
        Me.btnTempCSVOut.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTempCSVOut.Location = New System.Drawing.Point(46, 21)
        Me.btnTempCSVOut.Name = "btnTempCSVOut"
        Me.btnTempCSVOut.Size = New System.Drawing.Size(34, 37)
        Me.btnTempCSVOut.TabIndex = 36
        Me.ttpMain.SetToolTip(Me.btnTempCSVOut, "出力")
        Me.btnTempCSVOut.UseVisualStyleBackColor = False
        '
        'btnShowView
        '
        Me.btnShowView.BackColor = System.Drawing.Color.SteelBlue
        Me.btnShowView.BackgroundImage = My.Resources.Resources.Log_16x_32
        Me.btnShowView.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnShowView.FlatAppearance.BorderSize = 0
        Me.btnShowView.FlatAppearance.MouseDownBackColor = System.Drawing.Color.PaleGreen
        Me.btnShowView.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Honeydew
        Me.btnShowView.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnShowView.Location = New System.Drawing.Point(679, 87)
        Me.btnShowView.Name = "btnShowView"
        Me.btnShowView.Size = New System.Drawing.Size(32, 23)
        Me.btnShowView.TabIndex = 33
        Me.ttpMain.SetToolTip(Me.btnShowView, "ラップデータ管理を開きます" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "個別タイマのものとほぼ同等です" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
                "（共通データの単独処理が可能）")
        Me.btnShowView.UseVisualStyleBackColor = False
        '
        'btnDelGrp
        '
        Me.btnDelGrp.BackColor = System.Drawing.Color.SteelBlue
        Me.btnDelGrp.BackgroundImage = My.Resources.Resources.trush
        Me.btnDelGrp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnDelGrp.FlatAppearance.BorderSize = 0
        Me.btnDelGrp.FlatAppearance.MouseDownBackColor = System.Drawing.Color.PaleGreen
        Me.btnDelGrp.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Honeydew
        Me.btnDelGrp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDelGrp.Location = New System.Drawing.Point(679, 116)
        Me.btnDelGrp.Name = "btnDelGrp"
        Me.btnDelGrp.Size = New System.Drawing.Size(33, 23)
        Me.btnDelGrp.TabIndex = 32
        Me.ttpMain.SetToolTip(Me.btnDelGrp, "削除" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "複数選択可能")
        Me.btnDelGrp.UseVisualStyleBackColor = False
        '
        'btnGetBackUpPath
        '
        Me.btnGetBackUpPath.BackColor = System.Drawing.Color.SteelBlue
        Me.btnGetBackUpPath.BackgroundImage = My.Resources.Resources.FolderBrowserDialogControl_16x
        Me.btnGetBackUpPath.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnGetBackUpPath.FlatAppearance.BorderSize = 0
        Me.btnGetBackUpPath.FlatAppearance.MouseDownBackColor = System.Drawing.Color.PaleGreen
        Me.btnGetBackUpPath.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Honeydew
        Me.btnGetBackUpPath.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnGetBackUpPath.Location = New System.Drawing.Point(616, 22)
        Me.btnGetBackUpPath.Name = "btnGetBackUpPath"
        Me.btnGetBackUpPath.Size = New System.Drawing.Size(24, 24)
        Me.btnGetBackUpPath.TabIndex = 12
        Me.ttpMain.SetToolTip(Me.btnGetBackUpPath, "バックアップ先のフォルダ選択")
        Me.btnGetBackUpPath.UseVisualStyleBackColor = False
        '
        'btnDBBackUp
        '
        Me.btnDBBackUp.BackColor = System.Drawing.Color.SteelBlue
        Me.btnDBBackUp.BackgroundImage = My.Resources.Resources._26423
        Me.btnDBBackUp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnDBBackUp.FlatAppearance.BorderSize = 0
        Me.btnDBBackUp.FlatAppearance.MouseDownBackColor = System.Drawing.Color.PaleGreen
        Me.btnDBBackUp.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Honeydew
        Me.btnDBBackUp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDBBackUp.ForeColor = System.Drawing.SystemColors.WindowText
        Me.btnDBBackUp.Location = New System.Drawing.Point(646, 33)
        Me.btnDBBackUp.Name = "btnDBBackUp"
        Me.btnDBBackUp.Size = New System.Drawing.Size(48, 31)
        Me.btnDBBackUp.TabIndex = 16
        Me.ttpMain.SetToolTip(Me.btnDBBackUp, "バックアップを実行")
        Me.btnDBBackUp.UseVisualStyleBackColor = False
        '
        'btnDBRestore
        '
        Me.btnDBRestore.BackColor = System.Drawing.Color.SteelBlue
        Me.btnDBRestore.BackgroundImage = My.Resources.Resources._37062
        Me.btnDBRestore.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnDBRestore.FlatAppearance.BorderSize = 0
        Me.btnDBRestore.FlatAppearance.MouseDownBackColor = System.Drawing.Color.PaleGreen
        Me.btnDBRestore.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Honeydew
        Me.btnDBRestore.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDBRestore.ForeColor = System.Drawing.SystemColors.WindowText
        Me.btnDBRestore.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDBRestore.Location = New System.Drawing.Point(291, 33)
        Me.btnDBRestore.Name = "btnDBRestore"
        Me.btnDBRestore.Size = New System.Drawing.Size(48, 48)
        Me.btnDBRestore.TabIndex = 17
        Me.btnDBRestore.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ttpMain.SetToolTip(Me.btnDBRestore, "選択したバックアップファイルでリストアします" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "現DBは自動でバックアップします")
        Me.btnDBRestore.UseVisualStyleBackColor = False
        '
        'btnReloadBackUpList
        '
        Me.btnReloadBackUpList.BackColor = System.Drawing.Color.SteelBlue
        Me.btnReloadBackUpList.BackgroundImage = My.Resources.Resources.Refresh_grey_16x
        Me.btnReloadBackUpList.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnReloadBackUpList.FlatAppearance.BorderSize = 0
        Me.btnReloadBackUpList.FlatAppearance.MouseDownBackColor = System.Drawing.Color.PaleGreen
        Me.btnReloadBackUpList.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Honeydew
        Me.btnReloadBackUpList.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnReloadBackUpList.Location = New System.Drawing.Point(261, 53)
        Me.btnReloadBackUpList.Name = "btnReloadBackUpList"
        Me.btnReloadBackUpList.Size = New System.Drawing.Size(24, 24)
        Me.btnReloadBackUpList.TabIndex = 19
        Me.ttpMain.SetToolTip(Me.btnReloadBackUpList, "リストの更新")
        Me.btnReloadBackUpList.UseVisualStyleBackColor = False
        '
        'btnExploler
        '
        Me.btnExploler.BackColor = System.Drawing.Color.SteelBlue
        Me.btnExploler.BackgroundImage = My.Resources.Resources.Folder_16x_Green24
        Me.btnExploler.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnExploler.FlatAppearance.BorderSize = 0
        Me.btnExploler.FlatAppearance.MouseDownBackColor = System.Drawing.Color.PaleGreen
        Me.btnExploler.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Honeydew
        Me.btnExploler.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExploler.Location = New System.Drawing.Point(0, 1)
        Me.btnExploler.Name = "btnExploler"
        Me.btnExploler.Size = New System.Drawing.Size(24, 24)
        Me.btnExploler.TabIndex = 19
        Me.ttpMain.SetToolTip(Me.btnExploler, "バックアップ先をエクスプローラまたは、フォルダを関連付けたファイラーで開きます")
        Me.btnExploler.UseVisualStyleBackColor = False
        '
        'btnUpdateRegKey
        '
        Me.btnUpdateRegKey.BackColor = System.Drawing.Color.Pink
        Me.btnUpdateRegKey.BackgroundImage = My.Resources.Resources.license_icon_icons_com_48276
        Me.btnUpdateRegKey.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnUpdateRegKey.FlatAppearance.BorderSize = 0
        Me.btnUpdateRegKey.FlatAppearance.MouseDownBackColor = System.Drawing.Color.PaleGreen
        Me.btnUpdateRegKey.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Honeydew
        Me.btnUpdateRegKey.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnUpdateRegKey.Location = New System.Drawing.Point(471, 1)
        Me.btnUpdateRegKey.Name = "btnUpdateRegKey"
        Me.btnUpdateRegKey.Size = New System.Drawing.Size(37, 31)
        Me.btnUpdateRegKey.TabIndex = 2
        Me.ttpMain.SetToolTip(Me.btnUpdateRegKey, "登録/削除" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "キーを入力した場合は、登録" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
                "空欄にした場合は、削除")
        Me.btnUpdateRegKey.UseVisualStyleBackColor = False
        '
        'btnHelp
        '
        Me.btnHelp.BackgroundImage = My.Resources.Resources.F1Help_16x_32
        Me.btnHelp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnHelp.FlatAppearance.BorderSize = 0
        Me.btnHelp.Location = New System.Drawing.Point(2, 3)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(27, 28)
        Me.btnHelp.TabIndex = 24
        Me.ttpMain.SetToolTip(Me.btnHelp, "ヘルプ")
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'btnAboutMe
        '
        Me.btnAboutMe.BackColor = System.Drawing.Color.Gainsboro
        Me.btnAboutMe.BackgroundImage = My.Resources.Resources.help_icon
        Me.btnAboutMe.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnAboutMe.FlatAppearance.BorderSize = 0
        Me.btnAboutMe.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAboutMe.Location = New System.Drawing.Point(29, 5)
        Me.btnAboutMe.Name = "btnAboutMe"
        Me.btnAboutMe.Size = New System.Drawing.Size(24, 24)
        Me.btnAboutMe.TabIndex = 8
        Me.ttpMain.SetToolTip(Me.btnAboutMe, "このアプリについて")
        Me.btnAboutMe.UseVisualStyleBackColor = False
        '
        'btnSmallManager
        '
        Me.btnSmallManager.BackColor = System.Drawing.Color.Transparent
        Me.btnSmallManager.BackgroundImage = My.Resources.Resources.Minimize_16x
        Me.btnSmallManager.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnSmallManager.FlatAppearance.BorderSize = 0
        Me.btnSmallManager.FlatAppearance.MouseDownBackColor = System.Drawing.Color.PaleGreen
        Me.btnSmallManager.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Honeydew
        Me.btnSmallManager.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSmallManager.Location = New System.Drawing.Point(59, 3)
        Me.btnSmallManager.Name = "btnSmallManager"
        Me.btnSmallManager.Size = New System.Drawing.Size(27, 28)
        Me.btnSmallManager.TabIndex = 7
        Me.ttpMain.SetToolTip(Me.btnSmallManager, "非表示")
        Me.btnSmallManager.UseVisualStyleBackColor = False
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.BackgroundImage = My.Resources.Resources.Close_WhiteNoHalo_12x_16x_24
        Me.btnClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnClose.FlatAppearance.BorderSize = 0
        Me.btnClose.FlatAppearance.MouseDownBackColor = System.Drawing.Color.PaleGreen
        Me.btnClose.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Honeydew
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Location = New System.Drawing.Point(90, 3)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(27, 28)
        Me.btnClose.TabIndex = 6
        Me.ttpMain.SetToolTip(Me.btnClose, "マネジャを終了します" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "連動していれば各タイマも終了します（カウントは継続）")
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'tabMenu
        '
        Me.tabMenu.Controls.Add(Me.tabList)
        Me.tabMenu.Controls.Add(Me.tabLink)
        Me.tabMenu.Controls.Add(Me.tabVoiceCtrl)
        Me.tabMenu.Controls.Add(Me.tabLapData)
        Me.tabMenu.Controls.Add(Me.tabConfig)
        Me.tabMenu.Controls.Add(Me.tabLisence)
        Me.tabMenu.Location = New System.Drawing.Point(218, 44)
        Me.tabMenu.Margin = New System.Windows.Forms.Padding(1)
        Me.tabMenu.Multiline = True
        Me.tabMenu.Name = "tabMenu"
        Me.tabMenu.SelectedIndex = 0
        Me.tabMenu.Size = New System.Drawing.Size(734, 427)
        Me.tabMenu.TabIndex = 5
        '
        'tabList
        '
        Me.tabList.BackColor = System.Drawing.Color.DarkSlateGray
        Me.tabList.Controls.Add(Me.lblActCnt)
        Me.tabList.Controls.Add(Me.lblRegCnt)
        Me.tabList.Controls.Add(Me.Label5)
        Me.tabList.Controls.Add(Me.Label2)
        Me.tabList.Controls.Add(Me.dgvList)
        Me.tabList.Controls.Add(Me.Panel1)
        Me.tabList.Location = New System.Drawing.Point(4, 26)
        Me.tabList.Margin = New System.Windows.Forms.Padding(0)
        Me.tabList.Name = "tabList"
        Me.tabList.Size = New System.Drawing.Size(726, 397)
        Me.tabList.TabIndex = 0
        Me.tabList.Text = "稼働状態"
        '
        'lblActCnt
        '
        Me.lblActCnt.AutoSize = True
        Me.lblActCnt.BackColor = System.Drawing.Color.SlateGray
        Me.lblActCnt.ForeColor = System.Drawing.Color.LightGreen
        Me.lblActCnt.Location = New System.Drawing.Point(187, 7)
        Me.lblActCnt.Name = "lblActCnt"
        Me.lblActCnt.Size = New System.Drawing.Size(32, 16)
        Me.lblActCnt.TabIndex = 5
        Me.lblActCnt.Text = "000"
        '
        'lblRegCnt
        '
        Me.lblRegCnt.AutoSize = True
        Me.lblRegCnt.BackColor = System.Drawing.Color.SlateGray
        Me.lblRegCnt.ForeColor = System.Drawing.Color.Orange
        Me.lblRegCnt.Location = New System.Drawing.Point(68, 7)
        Me.lblRegCnt.Name = "lblRegCnt"
        Me.lblRegCnt.Size = New System.Drawing.Size(32, 16)
        Me.lblRegCnt.TabIndex = 4
        Me.lblRegCnt.Text = "000"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.SlateGray
        Me.Label5.ForeColor = System.Drawing.Color.LightGreen
        Me.Label5.Location = New System.Drawing.Point(125, 7)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 16)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "稼働数"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.SlateGray
        Me.Label2.ForeColor = System.Drawing.Color.Orange
        Me.Label2.Location = New System.Drawing.Point(6, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "登録数"
        '
        'dgvList
        '
        Me.dgvList.AllowUserToAddRows = False
        Me.dgvList.AllowUserToDeleteRows = False
        Me.dgvList.AllowUserToResizeRows = False
        Me.dgvList.BackgroundColor = System.Drawing.Color.DarkSlateGray
        Me.dgvList.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvList.GridColor = System.Drawing.Color.Gainsboro
        Me.dgvList.Location = New System.Drawing.Point(2, 28)
        Me.dgvList.Name = "dgvList"
        Me.dgvList.ReadOnly = True
        Me.dgvList.RowTemplate.Height = 21
        Me.dgvList.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgvList.Size = New System.Drawing.Size(721, 366)
        Me.dgvList.TabIndex = 1
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.SlateGray
        Me.Panel1.Controls.Add(Me.btnCheckReset)
        Me.Panel1.Controls.Add(Me.cbxQuickStart)
        Me.Panel1.Controls.Add(Me.cbxCopyStartNow)
        Me.Panel1.Location = New System.Drawing.Point(-4, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(730, 29)
        Me.Panel1.TabIndex = 27
        '
        'tabLink
        '
        Me.tabLink.BackColor = System.Drawing.Color.DarkSlateGray
        Me.tabLink.Controls.Add(Me.pnlLinkTAB)
        Me.tabLink.ForeColor = System.Drawing.Color.Ivory
        Me.tabLink.Location = New System.Drawing.Point(4, 26)
        Me.tabLink.Name = "tabLink"
        Me.tabLink.Padding = New System.Windows.Forms.Padding(3)
        Me.tabLink.Size = New System.Drawing.Size(726, 397)
        Me.tabLink.TabIndex = 1
        Me.tabLink.Text = "タイマリンク"
        '
        'pnlLinkTAB
        '
        Me.pnlLinkTAB.Controls.Add(Me.pbxL_MarkTLink)
        Me.pnlLinkTAB.Controls.Add(Me.btnRemoveLink)
        Me.pnlLinkTAB.Controls.Add(Me.GroupBox8)
        Me.pnlLinkTAB.Controls.Add(Me.GroupBox7)
        Me.pnlLinkTAB.Controls.Add(Me.btnSetLink)
        Me.pnlLinkTAB.Controls.Add(Me.GroupBox4)
        Me.pnlLinkTAB.Controls.Add(Me.Label11)
        Me.pnlLinkTAB.Location = New System.Drawing.Point(6, 6)
        Me.pnlLinkTAB.Name = "pnlLinkTAB"
        Me.pnlLinkTAB.Size = New System.Drawing.Size(717, 383)
        Me.pnlLinkTAB.TabIndex = 0
        '
        'pbxL_MarkTLink
        '
        Me.pbxL_MarkTLink.BackColor = System.Drawing.Color.LightSkyBlue
        Me.pbxL_MarkTLink.BackgroundImage = My.Resources.Resources.license_icon_icons_com_48276
        Me.pbxL_MarkTLink.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pbxL_MarkTLink.Location = New System.Drawing.Point(6, 8)
        Me.pbxL_MarkTLink.Name = "pbxL_MarkTLink"
        Me.pbxL_MarkTLink.Size = New System.Drawing.Size(34, 34)
        Me.pbxL_MarkTLink.TabIndex = 24
        Me.pbxL_MarkTLink.TabStop = False
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.dgvBase)
        Me.GroupBox7.ForeColor = System.Drawing.Color.Aquamarine
        Me.GroupBox7.Location = New System.Drawing.Point(6, 49)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(231, 331)
        Me.GroupBox7.TabIndex = 9
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "対象カウントダウンタイマ"
        '
        'dgvBase
        '
        Me.dgvBase.AllowUserToAddRows = False
        Me.dgvBase.AllowUserToDeleteRows = False
        Me.dgvBase.AllowUserToResizeRows = False
        Me.dgvBase.BackgroundColor = System.Drawing.Color.DarkSlateGray
        Me.dgvBase.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvBase.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvBase.Location = New System.Drawing.Point(6, 28)
        Me.dgvBase.MultiSelect = False
        Me.dgvBase.Name = "dgvBase"
        Me.dgvBase.ReadOnly = True
        Me.dgvBase.RowTemplate.Height = 21
        Me.dgvBase.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvBase.Size = New System.Drawing.Size(219, 300)
        Me.dgvBase.TabIndex = 0
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Ivory
        Me.Label11.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label11.Image = My.Resources.Resources.license_icon_icons_com_48276
        Me.Label11.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label11.Location = New System.Drawing.Point(4, 4)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(708, 40)
        Me.Label11.TabIndex = 4
        Me.Label11.Text = "　　　カウントダウンタイマにリンクする、タイマとアプリケーションのリンク・解除をします" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　　　　※起動中のタイマに設定すると同期の為" & _
            "、再起動します"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tabVoiceCtrl
        '
        Me.tabVoiceCtrl.BackColor = System.Drawing.Color.DarkSlateGray
        Me.tabVoiceCtrl.Controls.Add(Me.pnlVoiceCtrl)
        Me.tabVoiceCtrl.Location = New System.Drawing.Point(4, 26)
        Me.tabVoiceCtrl.Name = "tabVoiceCtrl"
        Me.tabVoiceCtrl.Padding = New System.Windows.Forms.Padding(3)
        Me.tabVoiceCtrl.Size = New System.Drawing.Size(726, 397)
        Me.tabVoiceCtrl.TabIndex = 4
        Me.tabVoiceCtrl.Text = "音声制御"
        '
        'pnlVoiceCtrl
        '
        Me.pnlVoiceCtrl.Controls.Add(Me.btnRestartVE)
        Me.pnlVoiceCtrl.Controls.Add(Me.pnlUserVCEdit)
        Me.pnlVoiceCtrl.Controls.Add(Me.pbxL_MarkVC)
        Me.pnlVoiceCtrl.Controls.Add(Me.btnSaveConfigVC)
        Me.pnlVoiceCtrl.Controls.Add(Me.Label1)
        Me.pnlVoiceCtrl.Controls.Add(Me.cbxVoiceCom)
        Me.pnlVoiceCtrl.Controls.Add(Me.Label3)
        Me.pnlVoiceCtrl.Location = New System.Drawing.Point(6, 6)
        Me.pnlVoiceCtrl.Name = "pnlVoiceCtrl"
        Me.pnlVoiceCtrl.Size = New System.Drawing.Size(724, 385)
        Me.pnlVoiceCtrl.TabIndex = 0
        '
        'pnlUserVCEdit
        '
        Me.pnlUserVCEdit.Controls.Add(Me.Label10)
        Me.pnlUserVCEdit.Controls.Add(Me.lblVoiceStatusName)
        Me.pnlUserVCEdit.Controls.Add(Me.Label14)
        Me.pnlUserVCEdit.Controls.Add(Me.btnDelUVC)
        Me.pnlUserVCEdit.Controls.Add(Me.Label16)
        Me.pnlUserVCEdit.Controls.Add(Me.btnUpdUVC)
        Me.pnlUserVCEdit.Controls.Add(Me.dgvDefinableVCList)
        Me.pnlUserVCEdit.Controls.Add(Me.btnAddUVC)
        Me.pnlUserVCEdit.Controls.Add(Me.Label15)
        Me.pnlUserVCEdit.Controls.Add(Me.txtUserVC)
        Me.pnlUserVCEdit.Controls.Add(Me.lblVCId)
        Me.pnlUserVCEdit.Controls.Add(Me.dgvUserVCList)
        Me.pnlUserVCEdit.Controls.Add(Me.lblStatus)
        Me.pnlUserVCEdit.Controls.Add(Me.Label17)
        Me.pnlUserVCEdit.Location = New System.Drawing.Point(3, 85)
        Me.pnlUserVCEdit.Name = "pnlUserVCEdit"
        Me.pnlUserVCEdit.Size = New System.Drawing.Size(709, 271)
        Me.pnlUserVCEdit.TabIndex = 43
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.DarkSlateGray
        Me.Label10.ForeColor = System.Drawing.Color.Ivory
        Me.Label10.Location = New System.Drawing.Point(14, 7)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(248, 16)
        Me.Label10.TabIndex = 31
        Me.Label10.Text = "ユーザ定義可能なボイスコマンド"
        '
        'lblVoiceStatusName
        '
        Me.lblVoiceStatusName.BackColor = System.Drawing.Color.SteelBlue
        Me.lblVoiceStatusName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblVoiceStatusName.ForeColor = System.Drawing.Color.Aquamarine
        Me.lblVoiceStatusName.Location = New System.Drawing.Point(60, 238)
        Me.lblVoiceStatusName.Name = "lblVoiceStatusName"
        Me.lblVoiceStatusName.Size = New System.Drawing.Size(129, 20)
        Me.lblVoiceStatusName.TabIndex = 42
        Me.lblVoiceStatusName.Text = "モード"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.DarkSlateGray
        Me.Label14.ForeColor = System.Drawing.Color.Ivory
        Me.Label14.Location = New System.Drawing.Point(464, 7)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(200, 16)
        Me.Label14.TabIndex = 32
        Me.Label14.Text = "ユーザ定義ボイスコマンド"
        '
        'Label16
        '
        Me.Label16.ForeColor = System.Drawing.Color.Ivory
        Me.Label16.Location = New System.Drawing.Point(457, 162)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(249, 42)
        Me.Label16.TabIndex = 41
        Me.Label16.Text = "ユーザ定義コマンドのリストから" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "更新・削除したいコマンドを選択"
        '
        'dgvDefinableVCList
        '
        Me.dgvDefinableVCList.AllowUserToAddRows = False
        Me.dgvDefinableVCList.AllowUserToDeleteRows = False
        Me.dgvDefinableVCList.AllowUserToResizeRows = False
        Me.dgvDefinableVCList.BackgroundColor = System.Drawing.Color.DarkSlateGray
        Me.dgvDefinableVCList.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvDefinableVCList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDefinableVCList.Location = New System.Drawing.Point(6, 26)
        Me.dgvDefinableVCList.MultiSelect = False
        Me.dgvDefinableVCList.Name = "dgvDefinableVCList"
        Me.dgvDefinableVCList.ReadOnly = True
        Me.dgvDefinableVCList.RowTemplate.Height = 21
        Me.dgvDefinableVCList.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvDefinableVCList.Size = New System.Drawing.Size(448, 125)
        Me.dgvDefinableVCList.TabIndex = 30
        '
        'Label15
        '
        Me.Label15.ForeColor = System.Drawing.Color.Ivory
        Me.Label15.Location = New System.Drawing.Point(14, 162)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(317, 42)
        Me.Label15.TabIndex = 40
        Me.Label15.Text = "ユーザ定義可能コマンドのリストから" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ユーザ定義したいコマンドを選択"
        '
        'lblVCId
        '
        Me.lblVCId.BackColor = System.Drawing.Color.SteelBlue
        Me.lblVCId.ForeColor = System.Drawing.Color.Aquamarine
        Me.lblVCId.Location = New System.Drawing.Point(197, 238)
        Me.lblVCId.Name = "lblVCId"
        Me.lblVCId.Size = New System.Drawing.Size(65, 16)
        Me.lblVCId.TabIndex = 35
        Me.lblVCId.Text = "9999000"
        '
        'dgvUserVCList
        '
        Me.dgvUserVCList.AllowUserToAddRows = False
        Me.dgvUserVCList.AllowUserToDeleteRows = False
        Me.dgvUserVCList.AllowUserToResizeRows = False
        Me.dgvUserVCList.BackgroundColor = System.Drawing.Color.DarkSlateGray
        Me.dgvUserVCList.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvUserVCList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvUserVCList.Location = New System.Drawing.Point(460, 26)
        Me.dgvUserVCList.MultiSelect = False
        Me.dgvUserVCList.Name = "dgvUserVCList"
        Me.dgvUserVCList.ReadOnly = True
        Me.dgvUserVCList.RowTemplate.Height = 21
        Me.dgvUserVCList.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvUserVCList.Size = New System.Drawing.Size(244, 125)
        Me.dgvUserVCList.TabIndex = 33
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.Color.SteelBlue
        Me.lblStatus.ForeColor = System.Drawing.Color.Aquamarine
        Me.lblStatus.Location = New System.Drawing.Point(14, 238)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(40, 16)
        Me.lblStatus.TabIndex = 34
        Me.lblStatus.Text = "9999"
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.SteelBlue
        Me.Label17.ForeColor = System.Drawing.Color.Ivory
        Me.Label17.Location = New System.Drawing.Point(3, 212)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(701, 53)
        Me.Label17.TabIndex = 43
        Me.Label17.Text = "使用するモード　　　　　ID　　　　コマンド　"
        '
        'pbxL_MarkVC
        '
        Me.pbxL_MarkVC.BackColor = System.Drawing.Color.Ivory
        Me.pbxL_MarkVC.BackgroundImage = My.Resources.Resources.license_icon_icons_com_48276
        Me.pbxL_MarkVC.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pbxL_MarkVC.Location = New System.Drawing.Point(6, 8)
        Me.pbxL_MarkVC.Name = "pbxL_MarkVC"
        Me.pbxL_MarkVC.Size = New System.Drawing.Size(34, 34)
        Me.pbxL_MarkVC.TabIndex = 25
        Me.pbxL_MarkVC.TabStop = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Ivory
        Me.Label1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label1.Location = New System.Drawing.Point(4, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(708, 40)
        Me.Label1.TabIndex = 26
        Me.Label1.Text = "　　　マネージャによるタイマ操作の音声制御を設定します" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　　　音声コマンドはユーザ定義を追" & _
            "加することができます"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Ivory
        Me.Label3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label3.Location = New System.Drawing.Point(4, 52)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(708, 27)
        Me.Label3.TabIndex = 28
        Me.Label3.Text = "　 　　音声制御する"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tabLapData
        '
        Me.tabLapData.BackColor = System.Drawing.Color.DarkSlateGray
        Me.tabLapData.Controls.Add(Me.pnlLapData)
        Me.tabLapData.Location = New System.Drawing.Point(4, 26)
        Me.tabLapData.Name = "tabLapData"
        Me.tabLapData.Size = New System.Drawing.Size(726, 397)
        Me.tabLapData.TabIndex = 5
        Me.tabLapData.Text = "ラップデータ"
        '
        'pnlLapData
        '
        Me.pnlLapData.Controls.Add(Me.Label21)
        Me.pnlLapData.Controls.Add(Me.GroupBox15)
        Me.pnlLapData.Controls.Add(Me.GroupBox14)
        Me.pnlLapData.Controls.Add(Me.btnShowView)
        Me.pnlLapData.Controls.Add(Me.btnDelGrp)
        Me.pnlLapData.Controls.Add(Me.dgvGrpList)
        Me.pnlLapData.Controls.Add(Me.Label19)
        Me.pnlLapData.Controls.Add(Me.cmbTimerID)
        Me.pnlLapData.Controls.Add(Me.pbxL_MarkLD)
        Me.pnlLapData.Controls.Add(Me.Label18)
        Me.pnlLapData.Location = New System.Drawing.Point(6, 6)
        Me.pnlLapData.Name = "pnlLapData"
        Me.pnlLapData.Size = New System.Drawing.Size(720, 383)
        Me.pnlLapData.TabIndex = 0
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.ForeColor = System.Drawing.Color.Ivory
        Me.Label21.Location = New System.Drawing.Point(148, 62)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(184, 16)
        Me.Label21.TabIndex = 44
        Me.Label21.Text = "：ラップグループリスト"
        '
        'GroupBox15
        '
        Me.GroupBox15.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox15.Controls.Add(Me.pnlCSVDropZone)
        Me.GroupBox15.ForeColor = System.Drawing.Color.Aquamarine
        Me.GroupBox15.Location = New System.Drawing.Point(493, 215)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(180, 160)
        Me.GroupBox15.TabIndex = 43
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "ラップデータCSV取込"
        '
        'pnlCSVDropZone
        '
        Me.pnlCSVDropZone.AllowDrop = True
        Me.pnlCSVDropZone.BackColor = System.Drawing.Color.Ivory
        Me.pnlCSVDropZone.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pnlCSVDropZone.Controls.Add(Me.pbxDropCSV2)
        Me.pnlCSVDropZone.Controls.Add(Me.pbxDropCSV1)
        Me.pnlCSVDropZone.Location = New System.Drawing.Point(12, 16)
        Me.pnlCSVDropZone.Name = "pnlCSVDropZone"
        Me.pnlCSVDropZone.Size = New System.Drawing.Size(157, 138)
        Me.pnlCSVDropZone.TabIndex = 34
        '
        'GroupBox14
        '
        Me.GroupBox14.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox14.Controls.Add(Me.Label20)
        Me.GroupBox14.Controls.Add(Me.txtTempCSVOutFolder)
        Me.GroupBox14.Controls.Add(Me.btnSelectFolderCSVOutput)
        Me.GroupBox14.Controls.Add(Me.btnTempCSVOut)
        Me.GroupBox14.ForeColor = System.Drawing.Color.Aquamarine
        Me.GroupBox14.Location = New System.Drawing.Point(7, 215)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(480, 160)
        Me.GroupBox14.TabIndex = 42
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Text = "取込用ラップデータテンプレートCSV出力"
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.Ivory
        Me.Label20.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label20.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label20.Location = New System.Drawing.Point(6, 95)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(468, 59)
        Me.Label20.TabIndex = 39
        Me.Label20.Text = "　※テンプレート内には項目の説明がありますが" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　　実際のデータには不要なので削除してくださ" & _
            "い"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTempCSVOutFolder
        '
        Me.txtTempCSVOutFolder.Location = New System.Drawing.Point(6, 64)
        Me.txtTempCSVOutFolder.Name = "txtTempCSVOutFolder"
        Me.txtTempCSVOutFolder.Size = New System.Drawing.Size(468, 23)
        Me.txtTempCSVOutFolder.TabIndex = 38
        '
        'dgvGrpList
        '
        Me.dgvGrpList.AllowUserToAddRows = False
        Me.dgvGrpList.AllowUserToDeleteRows = False
        Me.dgvGrpList.BackgroundColor = System.Drawing.Color.DarkSlateGray
        Me.dgvGrpList.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvGrpList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvGrpList.Location = New System.Drawing.Point(7, 89)
        Me.dgvGrpList.Name = "dgvGrpList"
        Me.dgvGrpList.ReadOnly = True
        Me.dgvGrpList.RowTemplate.Height = 21
        Me.dgvGrpList.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvGrpList.Size = New System.Drawing.Size(666, 114)
        Me.dgvGrpList.TabIndex = 31
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.ForeColor = System.Drawing.Color.Ivory
        Me.Label19.Location = New System.Drawing.Point(4, 62)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(72, 16)
        Me.Label19.TabIndex = 30
        Me.Label19.Text = "タイマID"
        '
        'pbxL_MarkLD
        '
        Me.pbxL_MarkLD.BackColor = System.Drawing.Color.Ivory
        Me.pbxL_MarkLD.BackgroundImage = My.Resources.Resources.license_icon_icons_com_48276
        Me.pbxL_MarkLD.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pbxL_MarkLD.Location = New System.Drawing.Point(6, 8)
        Me.pbxL_MarkLD.Name = "pbxL_MarkLD"
        Me.pbxL_MarkLD.Size = New System.Drawing.Size(34, 34)
        Me.pbxL_MarkLD.TabIndex = 28
        Me.pbxL_MarkLD.TabStop = False
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.Ivory
        Me.Label18.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label18.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label18.Location = New System.Drawing.Point(4, 4)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(708, 40)
        Me.Label18.TabIndex = 27
        Me.Label18.Text = "　　　ラップデータを整理します"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tabConfig
        '
        Me.tabConfig.BackColor = System.Drawing.Color.DarkSlateGray
        Me.tabConfig.Controls.Add(Me.GroupBox11)
        Me.tabConfig.Controls.Add(Me.GroupBox10)
        Me.tabConfig.Controls.Add(Me.GroupBox9)
        Me.tabConfig.Controls.Add(Me.btnSaveConfig)
        Me.tabConfig.Location = New System.Drawing.Point(4, 26)
        Me.tabConfig.Name = "tabConfig"
        Me.tabConfig.Size = New System.Drawing.Size(726, 397)
        Me.tabConfig.TabIndex = 2
        Me.tabConfig.Text = "起動設定・バックアップ"
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.GroupBox13)
        Me.GroupBox11.Controls.Add(Me.GroupBox12)
        Me.GroupBox11.Controls.Add(Me.gbxTimerInport)
        Me.GroupBox11.ForeColor = System.Drawing.Color.Ivory
        Me.GroupBox11.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(712, 210)
        Me.GroupBox11.TabIndex = 23
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "バックアップ・リストア"
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.btnGetBackUpPath)
        Me.GroupBox13.Controls.Add(Me.txtBackUpFolder)
        Me.GroupBox13.Controls.Add(Me.btnDBBackUp)
        Me.GroupBox13.ForeColor = System.Drawing.Color.Ivory
        Me.GroupBox13.Location = New System.Drawing.Point(6, 22)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(700, 79)
        Me.GroupBox13.TabIndex = 23
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "バックアップ先"
        '
        'txtBackUpFolder
        '
        Me.txtBackUpFolder.Location = New System.Drawing.Point(6, 21)
        Me.txtBackUpFolder.Multiline = True
        Me.txtBackUpFolder.Name = "txtBackUpFolder"
        Me.txtBackUpFolder.Size = New System.Drawing.Size(604, 51)
        Me.txtBackUpFolder.TabIndex = 11
        Me.txtBackUpFolder.Text = "あああああああああああああああああああああああああああああああああああああああああああああああああああ"
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.btnDBRestore)
        Me.GroupBox12.Controls.Add(Me.btnReloadBackUpList)
        Me.GroupBox12.Controls.Add(Me.lbxRestoreList)
        Me.GroupBox12.Controls.Add(Me.Panel3)
        Me.GroupBox12.ForeColor = System.Drawing.Color.Ivory
        Me.GroupBox12.Location = New System.Drawing.Point(6, 107)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(348, 97)
        Me.GroupBox12.TabIndex = 22
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "バックアップリスト"
        '
        'lbxRestoreList
        '
        Me.lbxRestoreList.FormattingEnabled = True
        Me.lbxRestoreList.ItemHeight = 16
        Me.lbxRestoreList.Location = New System.Drawing.Point(6, 22)
        Me.lbxRestoreList.Name = "lbxRestoreList"
        Me.lbxRestoreList.Size = New System.Drawing.Size(249, 68)
        Me.lbxRestoreList.TabIndex = 18
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Controls.Add(Me.btnExploler)
        Me.Panel3.Location = New System.Drawing.Point(261, 22)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(81, 23)
        Me.Panel3.TabIndex = 20
        '
        'gbxTimerInport
        '
        Me.gbxTimerInport.Controls.Add(Me.pbxL_MarkBU)
        Me.gbxTimerInport.Controls.Add(Me.Label13)
        Me.gbxTimerInport.Controls.Add(Me.Panel4)
        Me.gbxTimerInport.ForeColor = System.Drawing.Color.Aquamarine
        Me.gbxTimerInport.Location = New System.Drawing.Point(360, 107)
        Me.gbxTimerInport.Name = "gbxTimerInport"
        Me.gbxTimerInport.Size = New System.Drawing.Size(346, 97)
        Me.gbxTimerInport.TabIndex = 21
        Me.gbxTimerInport.TabStop = False
        Me.gbxTimerInport.Text = "個別タイマのデータ取込"
        '
        'pbxL_MarkBU
        '
        Me.pbxL_MarkBU.BackColor = System.Drawing.Color.Ivory
        Me.pbxL_MarkBU.BackgroundImage = My.Resources.Resources.license_icon_icons_com_48276
        Me.pbxL_MarkBU.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pbxL_MarkBU.Location = New System.Drawing.Point(6, 22)
        Me.pbxL_MarkBU.Name = "pbxL_MarkBU"
        Me.pbxL_MarkBU.Size = New System.Drawing.Size(34, 34)
        Me.pbxL_MarkBU.TabIndex = 24
        Me.pbxL_MarkBU.TabStop = False
        '
        'Label13
        '
        Me.Label13.ForeColor = System.Drawing.Color.Ivory
        Me.Label13.Location = New System.Drawing.Point(55, 22)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(285, 40)
        Me.Label13.TabIndex = 1
        Me.Label13.Text = "バックアップファイルから個々の" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "タイマを現DBへ取り込みます"
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.Transparent
        Me.Panel4.Controls.Add(Me.btnOpenInport)
        Me.Panel4.Location = New System.Drawing.Point(6, 68)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(335, 23)
        Me.Panel4.TabIndex = 25
        '
        'btnOpenInport
        '
        Me.btnOpenInport.BackColor = System.Drawing.Color.SteelBlue
        Me.btnOpenInport.BackgroundImage = My.Resources.Resources.WindowsForm_16x_32
        Me.btnOpenInport.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnOpenInport.FlatAppearance.BorderSize = 0
        Me.btnOpenInport.FlatAppearance.MouseDownBackColor = System.Drawing.Color.PaleGreen
        Me.btnOpenInport.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Honeydew
        Me.btnOpenInport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOpenInport.Location = New System.Drawing.Point(157, -4)
        Me.btnOpenInport.Name = "btnOpenInport"
        Me.btnOpenInport.Size = New System.Drawing.Size(24, 24)
        Me.btnOpenInport.TabIndex = 0
        Me.btnOpenInport.UseVisualStyleBackColor = False
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.Label6)
        Me.GroupBox10.Controls.Add(Me.cbxSetStartup)
        Me.GroupBox10.Controls.Add(Me.btnNowAddStartUp)
        Me.GroupBox10.Controls.Add(Me.Label8)
        Me.GroupBox10.Controls.Add(Me.lblShortcutPath)
        Me.GroupBox10.ForeColor = System.Drawing.Color.Ivory
        Me.GroupBox10.Location = New System.Drawing.Point(3, 271)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(712, 89)
        Me.GroupBox10.TabIndex = 22
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "スタートアップ"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Ivory
        Me.Label6.Location = New System.Drawing.Point(202, 47)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(328, 16)
        Me.Label6.TabIndex = 21
        Me.Label6.Text = "ログオン時に、自動でマネジャを起動します"
        Me.Label6.Visible = False
        '
        'Label8
        '
        Me.Label8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label8.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!)
        Me.Label8.ForeColor = System.Drawing.Color.OrangeRed
        Me.Label8.Location = New System.Drawing.Point(202, 47)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(386, 22)
        Me.Label8.TabIndex = 10
        Me.Label8.Text = "※チェックを外し、マネジャを終了すると解除"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label8.Visible = False
        '
        'lblShortcutPath
        '
        Me.lblShortcutPath.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblShortcutPath.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblShortcutPath.ForeColor = System.Drawing.Color.Ivory
        Me.lblShortcutPath.Location = New System.Drawing.Point(9, 45)
        Me.lblShortcutPath.Name = "lblShortcutPath"
        Me.lblShortcutPath.Size = New System.Drawing.Size(697, 38)
        Me.lblShortcutPath.TabIndex = 9
        Me.lblShortcutPath.Text = "あああああああああ" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "あああああああああ"
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.btnLinkOff)
        Me.GroupBox9.Controls.Add(Me.Label12)
        Me.GroupBox9.Controls.Add(Me.btnLinkOn)
        Me.GroupBox9.Controls.Add(Me.cbxLinkWakeUp)
        Me.GroupBox9.Controls.Add(Me.Label7)
        Me.GroupBox9.ForeColor = System.Drawing.Color.Ivory
        Me.GroupBox9.Location = New System.Drawing.Point(3, 219)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(712, 46)
        Me.GroupBox9.TabIndex = 21
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "連動"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.Color.Ivory
        Me.Label12.Location = New System.Drawing.Point(10, 50)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(472, 16)
        Me.Label12.TabIndex = 20
        Me.Label12.Text = "起動及び稼働中のタイマを対象に、マネジャ起動に連動して起動"
        Me.Label12.Visible = False
        '
        'cbxLinkWakeUp
        '
        Me.cbxLinkWakeUp.AutoSize = True
        Me.cbxLinkWakeUp.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!)
        Me.cbxLinkWakeUp.ForeColor = System.Drawing.Color.Ivory
        Me.cbxLinkWakeUp.Location = New System.Drawing.Point(9, 21)
        Me.cbxLinkWakeUp.Name = "cbxLinkWakeUp"
        Me.cbxLinkWakeUp.Size = New System.Drawing.Size(427, 20)
        Me.cbxLinkWakeUp.TabIndex = 14
        Me.cbxLinkWakeUp.Text = "稼働中のタイマを対象に、マネジャ起動に連動して起動"
        Me.cbxLinkWakeUp.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label7.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!)
        Me.Label7.ForeColor = System.Drawing.Color.OrangeRed
        Me.Label7.Location = New System.Drawing.Point(202, 47)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(381, 22)
        Me.Label7.TabIndex = 22
        Me.Label7.Text = "※チェックを外し、マネジャを終了すると解除"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label7.Visible = False
        '
        'tabLisence
        '
        Me.tabLisence.BackColor = System.Drawing.Color.Ivory
        Me.tabLisence.Controls.Add(Me.llbVectorURL)
        Me.tabLisence.Controls.Add(Me.Label9)
        Me.tabLisence.Controls.Add(Me.lblLicense)
        Me.tabLisence.Controls.Add(Me.Panel6)
        Me.tabLisence.ForeColor = System.Drawing.Color.Ivory
        Me.tabLisence.Location = New System.Drawing.Point(4, 26)
        Me.tabLisence.Name = "tabLisence"
        Me.tabLisence.Size = New System.Drawing.Size(726, 397)
        Me.tabLisence.TabIndex = 3
        Me.tabLisence.Text = "ライセンスキー"
        '
        'llbVectorURL
        '
        Me.llbVectorURL.AutoSize = True
        Me.llbVectorURL.ForeColor = System.Drawing.Color.Navy
        Me.llbVectorURL.LinkArea = New System.Windows.Forms.LinkArea(10, 6)
        Me.llbVectorURL.LinkColor = System.Drawing.Color.SkyBlue
        Me.llbVectorURL.Location = New System.Drawing.Point(143, 355)
        Me.llbVectorURL.Name = "llbVectorURL"
        Me.llbVectorURL.Size = New System.Drawing.Size(467, 37)
        Me.llbVectorURL.TabIndex = 6
        Me.llbVectorURL.TabStop = True
        Me.llbVectorURL.Text = "※ライセンスキーは、Vectorよりお求めいただけます" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　リンクをクリックするとデフォルトのブラ" & _
            "ウザが開きます" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.llbVectorURL.UseCompatibleTextRendering = True
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Ivory
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(4, 4)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(719, 52)
        Me.Label9.TabIndex = 5
        Me.Label9.Text = "ライセンスキーの管理" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　本ソフトウェアはライセンスキーがなくても利用可能ですが" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　ライセンスキーを登録することで、" & _
            "有効になる機能があります"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblLicense
        '
        Me.lblLicense.AutoSize = True
        Me.lblLicense.ForeColor = System.Drawing.Color.Navy
        Me.lblLicense.LinkArea = New System.Windows.Forms.LinkArea(0, 0)
        Me.lblLicense.LinkColor = System.Drawing.Color.SkyBlue
        Me.lblLicense.Location = New System.Drawing.Point(6, 63)
        Me.lblLicense.Name = "lblLicense"
        Me.lblLicense.Size = New System.Drawing.Size(520, 240)
        Me.lblLicense.TabIndex = 3
        Me.lblLicense.Text = resources.GetString("lblLicense.Text")
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.SteelBlue
        Me.Panel6.Controls.Add(Me.txtRegKey)
        Me.Panel6.Controls.Add(Me.btnUpdateRegKey)
        Me.Panel6.Location = New System.Drawing.Point(3, 310)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(720, 33)
        Me.Panel6.TabIndex = 7
        '
        'txtRegKey
        '
        Me.txtRegKey.BackColor = System.Drawing.Color.RoyalBlue
        Me.txtRegKey.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtRegKey.ForeColor = System.Drawing.Color.Gold
        Me.txtRegKey.Location = New System.Drawing.Point(186, 1)
        Me.txtRegKey.Name = "txtRegKey"
        Me.txtRegKey.Size = New System.Drawing.Size(279, 31)
        Me.txtRegKey.TabIndex = 1
        Me.txtRegKey.Text = "ライセンスキー"
        Me.txtRegKey.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ofdApl
        '
        Me.ofdApl.Filter = "exe|*.exe|バッチ|*.bat|すべてのファイル|*.*"
        Me.ofdApl.Title = "リンクするアプリケーションの選択"
        '
        'lblTitle3
        '
        Me.lblTitle3.AutoSize = True
        Me.lblTitle3.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle3.Font = New System.Drawing.Font("AR JULIAN", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblTitle3.Location = New System.Drawing.Point(261, 5)
        Me.lblTitle3.Name = "lblTitle3"
        Me.lblTitle3.Size = New System.Drawing.Size(70, 19)
        Me.lblTitle3.TabIndex = 9
        Me.lblTitle3.Text = "Manager"
        '
        'pnlMainCtrl
        '
        Me.pnlMainCtrl.BackColor = System.Drawing.Color.Transparent
        Me.pnlMainCtrl.Controls.Add(Me.btnHelp)
        Me.pnlMainCtrl.Controls.Add(Me.btnAboutMe)
        Me.pnlMainCtrl.Controls.Add(Me.btnSmallManager)
        Me.pnlMainCtrl.Controls.Add(Me.btnClose)
        Me.pnlMainCtrl.Location = New System.Drawing.Point(836, 5)
        Me.pnlMainCtrl.Name = "pnlMainCtrl"
        Me.pnlMainCtrl.Size = New System.Drawing.Size(124, 35)
        Me.pnlMainCtrl.TabIndex = 28
        '
        'F_Main
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(964, 485)
        Me.Controls.Add(Me.pnlVoiceStatus)
        Me.Controls.Add(Me.lblTitle3)
        Me.Controls.Add(Me.tabMenu)
        Me.Controls.Add(Me.lblTitle2)
        Me.Controls.Add(Me.lblTitle1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblVer)
        Me.Controls.Add(Me.pnlMainCtrl)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "F_Main"
        Me.Text = "マルチタイマIIIマネージャ"
        Me.GroupBox1.ResumeLayout(False)
        Me.gbxTimerCtrl.ResumeLayout(False)
        Me.gbxTimerCtrl.PerformLayout()
        Me.pnlMakeTimer.ResumeLayout(False)
        Me.pnlMakeTimer.PerformLayout()
        CType(Me.nudQTValue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxWakeTimer.ResumeLayout(False)
        Me.gbxWakeTimer.PerformLayout()
        Me.gbxOperationTimer.ResumeLayout(False)
        Me.gbxOperationTimer.PerformLayout()
        Me.gbxViewCtrl.ResumeLayout(False)
        Me.gbxViewCtrl.PerformLayout()
        Me.pnlArrows.ResumeLayout(False)
        Me.cmsTray.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        CType(Me.dgvApl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.dgvLink, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlVoiceStatus.ResumeLayout(False)
        CType(Me.picGW, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picTW, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picWW, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picCV, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picMT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picVC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxDropCSV2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxDropCSV1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabMenu.ResumeLayout(False)
        Me.tabList.ResumeLayout(False)
        Me.tabList.PerformLayout()
        CType(Me.dgvList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.tabLink.ResumeLayout(False)
        Me.pnlLinkTAB.ResumeLayout(False)
        CType(Me.pbxL_MarkTLink, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox7.ResumeLayout(False)
        CType(Me.dgvBase, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabVoiceCtrl.ResumeLayout(False)
        Me.pnlVoiceCtrl.ResumeLayout(False)
        Me.pnlUserVCEdit.ResumeLayout(False)
        Me.pnlUserVCEdit.PerformLayout()
        CType(Me.dgvDefinableVCList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvUserVCList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxL_MarkVC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabLapData.ResumeLayout(False)
        Me.pnlLapData.ResumeLayout(False)
        Me.pnlLapData.PerformLayout()
        Me.GroupBox15.ResumeLayout(False)
        Me.pnlCSVDropZone.ResumeLayout(False)
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        CType(Me.dgvGrpList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxL_MarkLD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabConfig.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.GroupBox12.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.gbxTimerInport.ResumeLayout(False)
        CType(Me.pbxL_MarkBU, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.tabLisence.ResumeLayout(False)
        Me.tabLisence.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.pnlMainCtrl.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class

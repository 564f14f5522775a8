Partial Class F_Main
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(F_Main))
        Me.pnlSW = New System.Windows.Forms.Panel()
        Me.gbxCtrl = New System.Windows.Forms.GroupBox()
        Me.btnSCchange = New System.Windows.Forms.Button()
        Me.cbxHiPrecision = New System.Windows.Forms.CheckBox()
        Me.btnReset = New System.Windows.Forms.Button()
        Me.btnConfigSetting = New System.Windows.Forms.Button()
        Me.btnMinimize = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.gbxMain = New System.Windows.Forms.GroupBox()
        Me.pnlSSP = New System.Windows.Forms.Panel()
        Me.btnLapPause = New System.Windows.Forms.Button()
        Me.btnStartStop = New System.Windows.Forms.Button()
        Me.pnlEzCalc = New System.Windows.Forms.Panel()
        Me.btnClearInput = New System.Windows.Forms.Button()
        Me.btnHour = New System.Windows.Forms.Button()
        Me.btnMin = New System.Windows.Forms.Button()
        Me.pnlPauseMode = New System.Windows.Forms.Panel()
        Me.btnLapData = New System.Windows.Forms.Button()
        Me.rdoLap = New System.Windows.Forms.RadioButton()
        Me.rdoPause = New System.Windows.Forms.RadioButton()
        Me.txtComment = New System.Windows.Forms.TextBox()
        Me.pnlCDInput = New System.Windows.Forms.Panel()
        Me.nudInputTime = New System.Windows.Forms.NumericUpDown()
        Me.btnTimeConvert = New System.Windows.Forms.Button()
        Me.lblDisplayTime = New System.Windows.Forms.Label()
        Me.lblDisplayMsec = New System.Windows.Forms.Label()
        Me.gbxLap = New System.Windows.Forms.GroupBox()
        Me.btnCloseLap = New System.Windows.Forms.Button()
        Me.btnSaveLap = New System.Windows.Forms.Button()
        Me.lblAvgStk = New System.Windows.Forms.Label()
        Me.lblLapAvgStk = New System.Windows.Forms.Label()
        Me.lbxLapList = New System.Windows.Forms.ListBox()
        Me.btnOutputLap = New System.Windows.Forms.Button()
        Me.pnlCD = New System.Windows.Forms.Panel()
        Me.bwtSW = New System.ComponentModel.BackgroundWorker()
        Me.gbxConfig = New System.Windows.Forms.GroupBox()
        Me.btnHelpF1 = New System.Windows.Forms.Button()
        Me.pbxL_Mark = New System.Windows.Forms.PictureBox()
        Me.btnCloseConfig = New System.Windows.Forms.Button()
        Me.txtLinkAplName = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnShortcut = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.cbxVoiceCom = New System.Windows.Forms.CheckBox()
        Me.txtNextTimer = New System.Windows.Forms.TextBox()
        Me.btnAlarmConfig = New System.Windows.Forms.Button()
        Me.txtPrevTimer = New System.Windows.Forms.TextBox()
        Me.lblTimerNo = New System.Windows.Forms.Label()
        Me.btnDropMe = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbxQuickStart = New System.Windows.Forms.CheckBox()
        Me.cbxAutoRestart = New System.Windows.Forms.CheckBox()
        Me.ttpMain = New System.Windows.Forms.ToolTip(Me.components)
        Me.nudInterval = New System.Windows.Forms.NumericUpDown()
        Me.cmbVoiceName = New System.Windows.Forms.ComboBox()
        Me.txtSoundFile = New System.Windows.Forms.TextBox()
        Me.lbxSysAlarm = New System.Windows.Forms.ListBox()
        Me.cbx543 = New System.Windows.Forms.CheckBox()
        Me.btnCloseAlarm = New System.Windows.Forms.Button()
        Me.cbxUseAutoRepeat = New System.Windows.Forms.CheckBox()
        Me.cbxUseVoice = New System.Windows.Forms.CheckBox()
        Me.btnSaveSound = New System.Windows.Forms.Button()
        Me.btnAlarmSelect = New System.Windows.Forms.Button()
        Me.btnStopPlay = New System.Windows.Forms.Button()
        Me.btnTestPlay = New System.Windows.Forms.Button()
        Me.cbxUseAlarm = New System.Windows.Forms.CheckBox()
        Me.gbxSound = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ofdMain = New System.Windows.Forms.OpenFileDialog()
        Me.bwtCD = New System.ComponentModel.BackgroundWorker()
        Me.bwt543 = New System.ComponentModel.BackgroundWorker()
        Me.pnlSW.SuspendLayout()
        Me.gbxCtrl.SuspendLayout()
        Me.gbxMain.SuspendLayout()
        Me.pnlSSP.SuspendLayout()
        Me.pnlEzCalc.SuspendLayout()
        Me.pnlPauseMode.SuspendLayout()
        Me.pnlCDInput.SuspendLayout()
        CType(Me.nudInputTime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxLap.SuspendLayout()
        Me.gbxConfig.SuspendLayout()
        CType(Me.pbxL_Mark, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudInterval, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxSound.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlSW
        '
        Me.pnlSW.BackColor = System.Drawing.Color.LightSkyBlue
        Me.pnlSW.Controls.Add(Me.gbxCtrl)
        Me.pnlSW.Controls.Add(Me.gbxMain)
        Me.pnlSW.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pnlSW.Location = New System.Drawing.Point(0, 0)
        Me.pnlSW.Name = "pnlSW"
        Me.pnlSW.Size = New System.Drawing.Size(234, 139)
        Me.pnlSW.TabIndex = 0
        '
        'gbxCtrl
        '
        Me.gbxCtrl.BackColor = System.Drawing.Color.Gainsboro
        Me.gbxCtrl.Controls.Add(Me.btnSCchange)
        Me.gbxCtrl.Controls.Add(Me.cbxHiPrecision)
        Me.gbxCtrl.Controls.Add(Me.btnReset)
        Me.gbxCtrl.Controls.Add(Me.btnConfigSetting)
        Me.gbxCtrl.Controls.Add(Me.btnMinimize)
        Me.gbxCtrl.Controls.Add(Me.btnClose)
        Me.gbxCtrl.Location = New System.Drawing.Point(190, 1)
        Me.gbxCtrl.Name = "gbxCtrl"
        Me.gbxCtrl.Size = New System.Drawing.Size(41, 136)
        Me.gbxCtrl.TabIndex = 19
        Me.gbxCtrl.TabStop = False
        '
        'btnSCchange
        '
        Me.btnSCchange.BackgroundImage = My.Resources.Resources.cd_timer
        Me.btnSCchange.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnSCchange.FlatAppearance.BorderSize = 0
        Me.btnSCchange.Location = New System.Drawing.Point(2, 77)
        Me.btnSCchange.Name = "btnSCchange"
        Me.btnSCchange.Size = New System.Drawing.Size(36, 39)
        Me.btnSCchange.TabIndex = 4
        Me.ttpMain.SetToolTip(Me.btnSCchange, "StopWatch <=> CountDown" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "VC：Change Countdown" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　　" &
                "Change Stopwatch")
        Me.btnSCchange.UseVisualStyleBackColor = True
        '
        'cbxHiPrecision
        '
        Me.cbxHiPrecision.BackColor = System.Drawing.Color.AliceBlue
        Me.cbxHiPrecision.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cbxHiPrecision.Location = New System.Drawing.Point(2, 118)
        Me.cbxHiPrecision.Name = "cbxHiPrecision"
        Me.cbxHiPrecision.Size = New System.Drawing.Size(36, 14)
        Me.cbxHiPrecision.TabIndex = 5
        Me.cbxHiPrecision.Text = "Hi"
        Me.cbxHiPrecision.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ttpMain.SetToolTip(Me.cbxHiPrecision, "高精度タイマを使用" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "VC：highpre mode / normal mode")
        Me.cbxHiPrecision.UseVisualStyleBackColor = False
        '
        'btnReset
        '
        Me.btnReset.BackgroundImage = My.Resources.Resources.CleanData_16x
        Me.btnReset.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnReset.FlatAppearance.BorderSize = 0
        Me.btnReset.Location = New System.Drawing.Point(2, 37)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(36, 22)
        Me.btnReset.TabIndex = 2
        Me.ttpMain.SetToolTip(Me.btnReset, "タイマをリセットします" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "VC：reset / clear")
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'btnConfigSetting
        '
        Me.btnConfigSetting.BackgroundImage = CType(resources.GetObject("btnConfigSetting.BackgroundImage"), System.Drawing.Image)
        Me.btnConfigSetting.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnConfigSetting.FlatAppearance.BorderSize = 0
        Me.btnConfigSetting.Location = New System.Drawing.Point(2, 57)
        Me.btnConfigSetting.Name = "btnConfigSetting"
        Me.btnConfigSetting.Size = New System.Drawing.Size(36, 22)
        Me.btnConfigSetting.TabIndex = 3
        Me.ttpMain.SetToolTip(Me.btnConfigSetting, "環境設定をします" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(トグル式開閉)")
        Me.btnConfigSetting.UseVisualStyleBackColor = True
        '
        'btnMinimize
        '
        Me.btnMinimize.BackgroundImage = CType(resources.GetObject("btnMinimize.BackgroundImage"), System.Drawing.Image)
        Me.btnMinimize.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnMinimize.FlatAppearance.BorderSize = 0
        Me.btnMinimize.Location = New System.Drawing.Point(2, 19)
        Me.btnMinimize.Name = "btnMinimize"
        Me.btnMinimize.Size = New System.Drawing.Size(36, 20)
        Me.btnMinimize.TabIndex = 1
        Me.ttpMain.SetToolTip(Me.btnMinimize, "最小化" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "VC：timerXX　(XX=0~99)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "XXは他のタイマID、" &
                "自分のタイマIDの場合は、他のタイマが最小化して自分を表示" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "なお、「全部」、「alltimers」の場合は全" &
                "て表示")
        Me.btnMinimize.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnClose.FlatAppearance.BorderSize = 0
        Me.btnClose.Location = New System.Drawing.Point(2, 1)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(36, 20)
        Me.btnClose.TabIndex = 0
        Me.ttpMain.SetToolTip(Me.btnClose, "終了します" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "VC：close")
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'gbxMain
        '
        Me.gbxMain.BackColor = System.Drawing.Color.Gainsboro
        Me.gbxMain.Controls.Add(Me.pnlSSP)
        Me.gbxMain.Controls.Add(Me.pnlEzCalc)
        Me.gbxMain.Controls.Add(Me.pnlPauseMode)
        Me.gbxMain.Controls.Add(Me.txtComment)
        Me.gbxMain.Controls.Add(Me.pnlCDInput)
        Me.gbxMain.Controls.Add(Me.lblDisplayTime)
        Me.gbxMain.Controls.Add(Me.lblDisplayMsec)
        Me.gbxMain.Location = New System.Drawing.Point(1, 1)
        Me.gbxMain.Name = "gbxMain"
        Me.gbxMain.Size = New System.Drawing.Size(188, 136)
        Me.gbxMain.TabIndex = 0
        Me.gbxMain.TabStop = False
        Me.ttpMain.SetToolTip(Me.gbxMain, "余白部分をダブルクリックすると表示サイズが変わります" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　標準 《＝》 縮小")
        '
        'pnlSSP
        '
        Me.pnlSSP.BackColor = System.Drawing.Color.AliceBlue
        Me.pnlSSP.Controls.Add(Me.btnLapPause)
        Me.pnlSSP.Controls.Add(Me.btnStartStop)
        Me.pnlSSP.Location = New System.Drawing.Point(3, 86)
        Me.pnlSSP.Name = "pnlSSP"
        Me.pnlSSP.Size = New System.Drawing.Size(102, 47)
        Me.pnlSSP.TabIndex = 4
        '
        'btnLapPause
        '
        Me.btnLapPause.BackColor = System.Drawing.Color.Transparent
        Me.btnLapPause.BackgroundImage = My.Resources.Resources.pause
        Me.btnLapPause.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnLapPause.FlatAppearance.BorderSize = 0
        Me.btnLapPause.FlatAppearance.MouseDownBackColor = System.Drawing.Color.DeepSkyBlue
        Me.btnLapPause.FlatAppearance.MouseOverBackColor = System.Drawing.Color.AliceBlue
        Me.btnLapPause.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLapPause.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnLapPause.Location = New System.Drawing.Point(54, 1)
        Me.btnLapPause.Name = "btnLapPause"
        Me.btnLapPause.Size = New System.Drawing.Size(43, 43)
        Me.btnLapPause.TabIndex = 17
        Me.btnLapPause.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ttpMain.SetToolTip(Me.btnLapPause, "LAP/PAUSEをとります" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "VC：lap/pause")
        Me.btnLapPause.UseVisualStyleBackColor = False
        '
        'btnStartStop
        '
        Me.btnStartStop.BackColor = System.Drawing.Color.Transparent
        Me.btnStartStop.BackgroundImage = My.Resources.Resources.start
        Me.btnStartStop.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnStartStop.FlatAppearance.BorderSize = 0
        Me.btnStartStop.FlatAppearance.MouseDownBackColor = System.Drawing.Color.DeepSkyBlue
        Me.btnStartStop.FlatAppearance.MouseOverBackColor = System.Drawing.Color.AliceBlue
        Me.btnStartStop.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnStartStop.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnStartStop.Location = New System.Drawing.Point(5, 1)
        Me.btnStartStop.Name = "btnStartStop"
        Me.btnStartStop.Size = New System.Drawing.Size(43, 43)
        Me.btnStartStop.TabIndex = 16
        Me.ttpMain.SetToolTip(Me.btnStartStop, "スタート・ストップ" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "VC：go / stop (done)")
        Me.btnStartStop.UseVisualStyleBackColor = False
        '
        'pnlEzCalc
        '
        Me.pnlEzCalc.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.pnlEzCalc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlEzCalc.Controls.Add(Me.btnClearInput)
        Me.pnlEzCalc.Controls.Add(Me.btnHour)
        Me.pnlEzCalc.Controls.Add(Me.btnMin)
        Me.pnlEzCalc.Location = New System.Drawing.Point(37, 44)
        Me.pnlEzCalc.Name = "pnlEzCalc"
        Me.pnlEzCalc.Size = New System.Drawing.Size(99, 26)
        Me.pnlEzCalc.TabIndex = 14
        '
        'btnClearInput
        '
        Me.btnClearInput.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.btnClearInput.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClearInput.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnClearInput.ForeColor = System.Drawing.Color.Orange
        Me.btnClearInput.Location = New System.Drawing.Point(70, 1)
        Me.btnClearInput.Name = "btnClearInput"
        Me.btnClearInput.Size = New System.Drawing.Size(27, 23)
        Me.btnClearInput.TabIndex = 13
        Me.btnClearInput.Text = "C"
        Me.ttpMain.SetToolTip(Me.btnClearInput, "0クリアします" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "VC：clear")
        Me.btnClearInput.UseVisualStyleBackColor = False
        '
        'btnHour
        '
        Me.btnHour.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.btnHour.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHour.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnHour.ForeColor = System.Drawing.Color.Orange
        Me.btnHour.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnHour.Location = New System.Drawing.Point(0, 1)
        Me.btnHour.Name = "btnHour"
        Me.btnHour.Size = New System.Drawing.Size(36, 23)
        Me.btnHour.TabIndex = 11
        Me.btnHour.Text = "h±"
        Me.ttpMain.SetToolTip(Me.btnHour, "±1時間(3600)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ーは、Shift併用")
        Me.btnHour.UseVisualStyleBackColor = False
        '
        'btnMin
        '
        Me.btnMin.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.btnMin.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMin.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnMin.ForeColor = System.Drawing.Color.Orange
        Me.btnMin.Location = New System.Drawing.Point(35, 1)
        Me.btnMin.Name = "btnMin"
        Me.btnMin.Size = New System.Drawing.Size(36, 23)
        Me.btnMin.TabIndex = 12
        Me.btnMin.Text = "m±"
        Me.ttpMain.SetToolTip(Me.btnMin, "±1分(60)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "±10分(600)  Ctrl併用" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ーは、Shift併用")
        Me.btnMin.UseVisualStyleBackColor = False
        '
        'pnlPauseMode
        '
        Me.pnlPauseMode.BackColor = System.Drawing.Color.Transparent
        Me.pnlPauseMode.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlPauseMode.Controls.Add(Me.btnLapData)
        Me.pnlPauseMode.Controls.Add(Me.rdoLap)
        Me.pnlPauseMode.Controls.Add(Me.rdoPause)
        Me.pnlPauseMode.Location = New System.Drawing.Point(108, 87)
        Me.pnlPauseMode.Name = "pnlPauseMode"
        Me.pnlPauseMode.Size = New System.Drawing.Size(78, 43)
        Me.pnlPauseMode.TabIndex = 18
        '
        'btnLapData
        '
        Me.btnLapData.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnLapData.BackgroundImage = My.Resources.Resources.Log_16x_32
        Me.btnLapData.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnLapData.Location = New System.Drawing.Point(36, 4)
        Me.btnLapData.Name = "btnLapData"
        Me.btnLapData.Size = New System.Drawing.Size(32, 32)
        Me.btnLapData.TabIndex = 10
        Me.ttpMain.SetToolTip(Me.btnLapData, "ラップデータ管理を開きます")
        Me.btnLapData.UseVisualStyleBackColor = False
        '
        'rdoLap
        '
        Me.rdoLap.Location = New System.Drawing.Point(7, 4)
        Me.rdoLap.Name = "rdoLap"
        Me.rdoLap.Size = New System.Drawing.Size(29, 16)
        Me.rdoLap.TabIndex = 1
        Me.rdoLap.TabStop = True
        Me.rdoLap.Text = "L"
        Me.ttpMain.SetToolTip(Me.rdoLap, "ラップモード")
        Me.rdoLap.UseVisualStyleBackColor = True
        '
        'rdoPause
        '
        Me.rdoPause.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rdoPause.Location = New System.Drawing.Point(7, 20)
        Me.rdoPause.Name = "rdoPause"
        Me.rdoPause.Size = New System.Drawing.Size(29, 16)
        Me.rdoPause.TabIndex = 5
        Me.rdoPause.TabStop = True
        Me.rdoPause.Text = "P"
        Me.ttpMain.SetToolTip(Me.rdoPause, "ポーズモード")
        Me.rdoPause.UseVisualStyleBackColor = True
        '
        'txtComment
        '
        Me.txtComment.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtComment.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtComment.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtComment.Location = New System.Drawing.Point(2, 57)
        Me.txtComment.Name = "txtComment"
        Me.txtComment.Size = New System.Drawing.Size(184, 26)
        Me.txtComment.TabIndex = 15
        Me.txtComment.Text = "あああaaa"
        '
        'pnlCDInput
        '
        Me.pnlCDInput.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.pnlCDInput.Controls.Add(Me.nudInputTime)
        Me.pnlCDInput.Controls.Add(Me.btnTimeConvert)
        Me.pnlCDInput.Location = New System.Drawing.Point(2, 10)
        Me.pnlCDInput.Name = "pnlCDInput"
        Me.pnlCDInput.Size = New System.Drawing.Size(184, 37)
        Me.pnlCDInput.TabIndex = 7
        Me.pnlCDInput.Visible = False
        '
        'nudInputTime
        '
        Me.nudInputTime.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.nudInputTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudInputTime.ForeColor = System.Drawing.Color.Orange
        Me.nudInputTime.Location = New System.Drawing.Point(1, 2)
        Me.nudInputTime.Maximum = New Decimal(New Integer() {31536000, 0, 0, 0})
        Me.nudInputTime.Name = "nudInputTime"
        Me.nudInputTime.Size = New System.Drawing.Size(149, 35)
        Me.nudInputTime.TabIndex = 10
        Me.nudInputTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudInputTime.ThousandsSeparator = True
        Me.ttpMain.SetToolTip(Me.nudInputTime, "秒を入力" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "クリックすると時間と分の入力支援パネルを下部に表示" &
                Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "VC：「入力」で、数値入力受付を開始" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　" &
                "１(ichi)，２(ni)、0(zero)と単数字で入力 結果->120(ひゃくにじゅう）" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　「No」又は「違う」で、直前の入力1桁を削除" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　「クリア」で0クリア" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　「以上」で、入力受付を終" &
                "了し、通常コマンドの受け付けを再開")
        '
        'btnTimeConvert
        '
        Me.btnTimeConvert.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.btnTimeConvert.BackgroundImage = My.Resources.Resources.Calculator_16x
        Me.btnTimeConvert.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnTimeConvert.Location = New System.Drawing.Point(150, 2)
        Me.btnTimeConvert.Name = "btnTimeConvert"
        Me.btnTimeConvert.Size = New System.Drawing.Size(32, 33)
        Me.btnTimeConvert.TabIndex = 13
        Me.ttpMain.SetToolTip(Me.btnTimeConvert, "時間変換画面を開きます")
        Me.btnTimeConvert.UseVisualStyleBackColor = False
        '
        'lblDisplayTime
        '
        Me.lblDisplayTime.BackColor = System.Drawing.Color.MidnightBlue
        Me.lblDisplayTime.Font = New System.Drawing.Font("Arial Narrow", 20.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDisplayTime.ForeColor = System.Drawing.Color.AliceBlue
        Me.lblDisplayTime.Location = New System.Drawing.Point(2, 10)
        Me.lblDisplayTime.Name = "lblDisplayTime"
        Me.lblDisplayTime.Size = New System.Drawing.Size(144, 37)
        Me.lblDisplayTime.TabIndex = 0
        Me.lblDisplayTime.Text = "99.99:99:99"
        Me.lblDisplayTime.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ttpMain.SetToolTip(Me.lblDisplayTime, "VC：on your marks  --> command OK" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "VC：set --> 0 rese" &
                "t" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ボイス受信の確認なので、使わなくても可")
        '
        'lblDisplayMsec
        '
        Me.lblDisplayMsec.BackColor = System.Drawing.Color.Crimson
        Me.lblDisplayMsec.Font = New System.Drawing.Font("Arial Narrow", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDisplayMsec.ForeColor = System.Drawing.Color.Orange
        Me.lblDisplayMsec.Location = New System.Drawing.Point(134, 10)
        Me.lblDisplayMsec.Name = "lblDisplayMsec"
        Me.lblDisplayMsec.Size = New System.Drawing.Size(52, 37)
        Me.lblDisplayMsec.TabIndex = 1
        Me.lblDisplayMsec.Text = ".000"
        Me.lblDisplayMsec.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ttpMain.SetToolTip(Me.lblDisplayMsec, "カウントダウン中のクリックで" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "コンマ以下のカウント表示の有無を切替（トグル）")
        '
        'gbxLap
        '
        Me.gbxLap.BackColor = System.Drawing.Color.Gainsboro
        Me.gbxLap.Controls.Add(Me.btnCloseLap)
        Me.gbxLap.Controls.Add(Me.btnSaveLap)
        Me.gbxLap.Controls.Add(Me.lblAvgStk)
        Me.gbxLap.Controls.Add(Me.lblLapAvgStk)
        Me.gbxLap.Controls.Add(Me.lbxLapList)
        Me.gbxLap.Controls.Add(Me.btnOutputLap)
        Me.gbxLap.Location = New System.Drawing.Point(233, 1)
        Me.gbxLap.Name = "gbxLap"
        Me.gbxLap.Size = New System.Drawing.Size(181, 136)
        Me.gbxLap.TabIndex = 12
        Me.gbxLap.TabStop = False
        '
        'btnCloseLap
        '
        Me.btnCloseLap.BackgroundImage = My.Resources.Resources.CloseLog_16x
        Me.btnCloseLap.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnCloseLap.Location = New System.Drawing.Point(150, 1)
        Me.btnCloseLap.Name = "btnCloseLap"
        Me.btnCloseLap.Size = New System.Drawing.Size(30, 24)
        Me.btnCloseLap.TabIndex = 25
        Me.ttpMain.SetToolTip(Me.btnCloseLap, "ラップを閉じます" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "（この時点では自動保存しません）")
        Me.btnCloseLap.UseVisualStyleBackColor = True
        '
        'btnSaveLap
        '
        Me.btnSaveLap.BackgroundImage = My.Resources.Resources.SaveStatusBar4_16x
        Me.btnSaveLap.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnSaveLap.Location = New System.Drawing.Point(150, 79)
        Me.btnSaveLap.Name = "btnSaveLap"
        Me.btnSaveLap.Size = New System.Drawing.Size(30, 24)
        Me.btnSaveLap.TabIndex = 27
        Me.ttpMain.SetToolTip(Me.btnSaveLap, "ラップを保存します")
        Me.btnSaveLap.UseVisualStyleBackColor = True
        '
        'lblAvgStk
        '
        Me.lblAvgStk.BackColor = System.Drawing.Color.LightGray
        Me.lblAvgStk.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblAvgStk.ForeColor = System.Drawing.Color.DarkMagenta
        Me.lblAvgStk.Location = New System.Drawing.Point(150, 104)
        Me.lblAvgStk.Name = "lblAvgStk"
        Me.lblAvgStk.Size = New System.Drawing.Size(30, 28)
        Me.lblAvgStk.TabIndex = 0
        Me.lblAvgStk.Text = "Avg."
        Me.lblAvgStk.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ttpMain.SetToolTip(Me.lblAvgStk, "ここをクリックすると" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "平均と累計を交" &
                "互に表示します")
        '
        'lblLapAvgStk
        '
        Me.lblLapAvgStk.BackColor = System.Drawing.Color.DarkSlateGray
        Me.lblLapAvgStk.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLapAvgStk.Font = New System.Drawing.Font("Arial Narrow", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLapAvgStk.ForeColor = System.Drawing.Color.Gold
        Me.lblLapAvgStk.Location = New System.Drawing.Point(0, 110)
        Me.lblLapAvgStk.Name = "lblLapAvgStk"
        Me.lblLapAvgStk.Size = New System.Drawing.Size(150, 24)
        Me.lblLapAvgStk.TabIndex = 9
        Me.lblLapAvgStk.Text = "00.00:00:00.000"
        '
        'lbxLapList
        '
        Me.lbxLapList.BackColor = System.Drawing.Color.DarkSlateGray
        Me.lbxLapList.Font = New System.Drawing.Font("Arial", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbxLapList.ForeColor = System.Drawing.Color.Orange
        Me.lbxLapList.FormattingEnabled = True
        Me.lbxLapList.IntegralHeight = False
        Me.lbxLapList.ItemHeight = 18
        Me.lbxLapList.Location = New System.Drawing.Point(0, 0)
        Me.lbxLapList.Margin = New System.Windows.Forms.Padding(0)
        Me.lbxLapList.Name = "lbxLapList"
        Me.lbxLapList.Size = New System.Drawing.Size(150, 109)
        Me.lbxLapList.TabIndex = 2
        Me.lbxLapList.TabStop = False
        '
        'btnOutputLap
        '
        Me.btnOutputLap.BackgroundImage = My.Resources.Resources.Output_16x
        Me.btnOutputLap.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnOutputLap.Location = New System.Drawing.Point(150, 58)
        Me.btnOutputLap.Name = "btnOutputLap"
        Me.btnOutputLap.Size = New System.Drawing.Size(30, 24)
        Me.btnOutputLap.TabIndex = 26
        Me.ttpMain.SetToolTip(Me.btnOutputLap, "ラップデータ参照")
        Me.btnOutputLap.UseVisualStyleBackColor = True
        '
        'pnlCD
        '
        Me.pnlCD.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pnlCD.Location = New System.Drawing.Point(0, 0)
        Me.pnlCD.Name = "pnlCD"
        Me.pnlCD.Size = New System.Drawing.Size(234, 139)
        Me.pnlCD.TabIndex = 1
        Me.pnlCD.Visible = False
        '
        'bwtSW
        '
        Me.bwtSW.WorkerReportsProgress = True
        Me.bwtSW.WorkerSupportsCancellation = True
        '
        'gbxConfig
        '
        Me.gbxConfig.BackColor = System.Drawing.Color.Gainsboro
        Me.gbxConfig.Controls.Add(Me.btnHelpF1)
        Me.gbxConfig.Controls.Add(Me.pbxL_Mark)
        Me.gbxConfig.Controls.Add(Me.btnCloseConfig)
        Me.gbxConfig.Controls.Add(Me.txtLinkAplName)
        Me.gbxConfig.Controls.Add(Me.Label2)
        Me.gbxConfig.Controls.Add(Me.btnShortcut)
        Me.gbxConfig.Controls.Add(Me.btnHelp)
        Me.gbxConfig.Controls.Add(Me.cbxVoiceCom)
        Me.gbxConfig.Controls.Add(Me.txtNextTimer)
        Me.gbxConfig.Controls.Add(Me.btnAlarmConfig)
        Me.gbxConfig.Controls.Add(Me.txtPrevTimer)
        Me.gbxConfig.Controls.Add(Me.lblTimerNo)
        Me.gbxConfig.Controls.Add(Me.btnDropMe)
        Me.gbxConfig.Controls.Add(Me.btnSave)
        Me.gbxConfig.Controls.Add(Me.Label3)
        Me.gbxConfig.Controls.Add(Me.Label1)
        Me.gbxConfig.Controls.Add(Me.cbxQuickStart)
        Me.gbxConfig.Controls.Add(Me.cbxAutoRestart)
        Me.gbxConfig.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.gbxConfig.Location = New System.Drawing.Point(233, 1)
        Me.gbxConfig.Name = "gbxConfig"
        Me.gbxConfig.Size = New System.Drawing.Size(181, 136)
        Me.gbxConfig.TabIndex = 2
        Me.gbxConfig.TabStop = False
        Me.ttpMain.SetToolTip(Me.gbxConfig, "余白にカーソルをあわせ" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ハンドアイコンの場所は" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ドラッグで" &
                "移動できます")
        '
        'btnHelpF1
        '
        Me.btnHelpF1.BackgroundImage = My.Resources.Resources.F1Help_16x_32
        Me.btnHelpF1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnHelpF1.FlatAppearance.BorderSize = 0
        Me.btnHelpF1.Location = New System.Drawing.Point(120, 1)
        Me.btnHelpF1.Name = "btnHelpF1"
        Me.btnHelpF1.Size = New System.Drawing.Size(30, 24)
        Me.btnHelpF1.TabIndex = 54
        Me.ttpMain.SetToolTip(Me.btnHelpF1, "ReadMeを表示します")
        Me.btnHelpF1.UseVisualStyleBackColor = True
        '
        'pbxL_Mark
        '
        Me.pbxL_Mark.BackgroundImage = My.Resources.Resources.license_icon_icons_com_48276
        Me.pbxL_Mark.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pbxL_Mark.Location = New System.Drawing.Point(4, 1)
        Me.pbxL_Mark.Name = "pbxL_Mark"
        Me.pbxL_Mark.Size = New System.Drawing.Size(34, 34)
        Me.pbxL_Mark.TabIndex = 53
        Me.pbxL_Mark.TabStop = False
        '
        'btnCloseConfig
        '
        Me.btnCloseConfig.BackColor = System.Drawing.Color.Transparent
        Me.btnCloseConfig.BackgroundImage = My.Resources.Resources.Return_16x
        Me.btnCloseConfig.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnCloseConfig.FlatAppearance.BorderSize = 0
        Me.btnCloseConfig.Location = New System.Drawing.Point(150, 23)
        Me.btnCloseConfig.Name = "btnCloseConfig"
        Me.btnCloseConfig.Size = New System.Drawing.Size(30, 24)
        Me.btnCloseConfig.TabIndex = 52
        Me.ttpMain.SetToolTip(Me.btnCloseConfig, "環境設定を終了します" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "保存はしません")
        Me.btnCloseConfig.UseVisualStyleBackColor = False
        '
        'txtLinkAplName
        '
        Me.txtLinkAplName.Location = New System.Drawing.Point(47, 107)
        Me.txtLinkAplName.Name = "txtLinkAplName"
        Me.txtLinkAplName.ReadOnly = True
        Me.txtLinkAplName.Size = New System.Drawing.Size(99, 20)
        Me.txtLinkAplName.TabIndex = 47
        Me.txtLinkAplName.TabStop = False
        Me.ttpMain.SetToolTip(Me.txtLinkAplName, "カウントダウンタイムアウト時に起動するアプリ" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "※要、MT-IIIマネジ" &
                "ャ＆ライセンス")
        '
        'Label2
        '
        Me.Label2.Image = My.Resources.Resources.Next_grey_16x
        Me.Label2.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label2.Location = New System.Drawing.Point(1, 104)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(51, 24)
        Me.Label2.TabIndex = 46
        Me.Label2.Text = "Link" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "APL"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnShortcut
        '
        Me.btnShortcut.BackgroundImage = My.Resources.Resources.Shortcut_16x
        Me.btnShortcut.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnShortcut.FlatAppearance.BorderSize = 0
        Me.btnShortcut.Location = New System.Drawing.Point(150, 45)
        Me.btnShortcut.Name = "btnShortcut"
        Me.btnShortcut.Size = New System.Drawing.Size(30, 24)
        Me.btnShortcut.TabIndex = 21
        Me.ttpMain.SetToolTip(Me.btnShortcut, "このタイマのショートカットを作成します")
        Me.btnShortcut.UseVisualStyleBackColor = True
        '
        'btnHelp
        '
        Me.btnHelp.BackgroundImage = My.Resources.Resources.help_icon
        Me.btnHelp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnHelp.FlatAppearance.BorderSize = 0
        Me.btnHelp.Location = New System.Drawing.Point(150, 89)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(30, 26)
        Me.btnHelp.TabIndex = 23
        Me.ttpMain.SetToolTip(Me.btnHelp, "このアプリケーションについて")
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'cbxVoiceCom
        '
        Me.cbxVoiceCom.AutoSize = True
        Me.cbxVoiceCom.BackgroundImage = My.Resources.Resources.vcom
        Me.cbxVoiceCom.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.cbxVoiceCom.Location = New System.Drawing.Point(93, 24)
        Me.cbxVoiceCom.Name = "cbxVoiceCom"
        Me.cbxVoiceCom.Size = New System.Drawing.Size(54, 17)
        Me.cbxVoiceCom.TabIndex = 26
        Me.cbxVoiceCom.Text = "　　"
        Me.ttpMain.SetToolTip(Me.cbxVoiceCom, "音声認識によるタイマ操作をします" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "対応可能コントロールの背景色が替わります")
        Me.cbxVoiceCom.UseVisualStyleBackColor = True
        '
        'txtNextTimer
        '
        Me.txtNextTimer.Location = New System.Drawing.Point(47, 77)
        Me.txtNextTimer.Name = "txtNextTimer"
        Me.txtNextTimer.ReadOnly = True
        Me.txtNextTimer.Size = New System.Drawing.Size(99, 20)
        Me.txtNextTimer.TabIndex = 12
        Me.txtNextTimer.TabStop = False
        Me.ttpMain.SetToolTip(Me.txtNextTimer, "カウントダウンタイムアウト時に起動するタイマ" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "※要、MT-IIIマネジャ＆ライセンス" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        '
        'btnAlarmConfig
        '
        Me.btnAlarmConfig.BackgroundImage = CType(resources.GetObject("btnAlarmConfig.BackgroundImage"), System.Drawing.Image)
        Me.btnAlarmConfig.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnAlarmConfig.FlatAppearance.BorderSize = 0
        Me.btnAlarmConfig.Location = New System.Drawing.Point(150, 67)
        Me.btnAlarmConfig.Name = "btnAlarmConfig"
        Me.btnAlarmConfig.Size = New System.Drawing.Size(30, 24)
        Me.btnAlarmConfig.TabIndex = 22
        Me.ttpMain.SetToolTip(Me.btnAlarmConfig, "インターバルやタイムアウト時の" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "サウンド設定をします" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(トグル式開閉)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.btnAlarmConfig.UseVisualStyleBackColor = True
        '
        'txtPrevTimer
        '
        Me.txtPrevTimer.Location = New System.Drawing.Point(47, 48)
        Me.txtPrevTimer.Name = "txtPrevTimer"
        Me.txtPrevTimer.ReadOnly = True
        Me.txtPrevTimer.Size = New System.Drawing.Size(99, 20)
        Me.txtPrevTimer.TabIndex = 11
        Me.txtPrevTimer.TabStop = False
        Me.ttpMain.SetToolTip(Me.txtPrevTimer, "起動元のタイマ" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "※要、MT-IIIマネジャ＆ライセンス")
        '
        'lblTimerNo
        '
        Me.lblTimerNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTimerNo.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTimerNo.ForeColor = System.Drawing.Color.Blue
        Me.lblTimerNo.Location = New System.Drawing.Point(47, 6)
        Me.lblTimerNo.Name = "lblTimerNo"
        Me.lblTimerNo.Size = New System.Drawing.Size(58, 13)
        Me.lblTimerNo.TabIndex = 10
        Me.lblTimerNo.Text = "999-999"
        Me.lblTimerNo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ttpMain.SetToolTip(Me.lblTimerNo, "タイマID-プロセスID")
        '
        'btnDropMe
        '
        Me.btnDropMe.BackgroundImage = My.Resources.Resources.trush
        Me.btnDropMe.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnDropMe.FlatAppearance.BorderSize = 0
        Me.btnDropMe.Location = New System.Drawing.Point(150, 1)
        Me.btnDropMe.Name = "btnDropMe"
        Me.btnDropMe.Size = New System.Drawing.Size(30, 24)
        Me.btnDropMe.TabIndex = 20
        Me.ttpMain.SetToolTip(Me.btnDropMe, "このタイマを削除します")
        Me.btnDropMe.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.BackgroundImage = My.Resources.Resources.SaveStatusBar4_16x
        Me.btnSave.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnSave.FlatAppearance.BorderSize = 0
        Me.btnSave.Location = New System.Drawing.Point(150, 113)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(30, 23)
        Me.btnSave.TabIndex = 24
        Me.ttpMain.SetToolTip(Me.btnSave, "設定を保存します")
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Image = My.Resources.Resources.Next_grey_16x
        Me.Label3.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label3.Location = New System.Drawing.Point(1, 74)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(51, 24)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Next" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "TMR"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Image = My.Resources.Resources.Previous_grey_16x
        Me.Label1.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label1.Location = New System.Drawing.Point(1, 41)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(51, 32)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Prev" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "TMR"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbxQuickStart
        '
        Me.cbxQuickStart.AutoSize = True
        Me.cbxQuickStart.BackgroundImage = My.Resources.Resources.dashman
        Me.cbxQuickStart.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cbxQuickStart.Location = New System.Drawing.Point(47, 24)
        Me.cbxQuickStart.Name = "cbxQuickStart"
        Me.cbxQuickStart.Size = New System.Drawing.Size(54, 17)
        Me.cbxQuickStart.TabIndex = 25
        Me.cbxQuickStart.Text = "　　"
        Me.ttpMain.SetToolTip(Me.cbxQuickStart, "アプリ起動と同時にタイマをかけます")
        Me.cbxQuickStart.UseVisualStyleBackColor = True
        '
        'cbxAutoRestart
        '
        Me.cbxAutoRestart.AutoSize = True
        Me.cbxAutoRestart.Location = New System.Drawing.Point(48, 26)
        Me.cbxAutoRestart.Name = "cbxAutoRestart"
        Me.cbxAutoRestart.Size = New System.Drawing.Size(82, 30)
        Me.cbxAutoRestart.TabIndex = 0
        Me.cbxAutoRestart.Text = "Auto" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " Restart"
        Me.ttpMain.SetToolTip(Me.cbxAutoRestart, "STOPと同時にタイマをかけなおします")
        Me.cbxAutoRestart.UseVisualStyleBackColor = True
        Me.cbxAutoRestart.Visible = False
        '
        'nudInterval
        '
        Me.nudInterval.Location = New System.Drawing.Point(2, 114)
        Me.nudInterval.Maximum = New Decimal(New Integer() {3600, 0, 0, 0})
        Me.nudInterval.Name = "nudInterval"
        Me.nudInterval.Size = New System.Drawing.Size(50, 20)
        Me.nudInterval.TabIndex = 41
        Me.nudInterval.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ttpMain.SetToolTip(Me.nudInterval, "インターバル値を設定します" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "0=インターバルを使用しません" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "1-3" &
                "600=インターバル時のサウンド再生間隔（秒）" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "※音声指定の場合は残り時間を秒で報告" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　5秒以下の場合は、極短なサ" &
                "ウンドにしないと再生不良になります")
        '
        'cmbVoiceName
        '
        Me.cmbVoiceName.FormattingEnabled = True
        Me.cmbVoiceName.ItemHeight = 13
        Me.cmbVoiceName.Location = New System.Drawing.Point(2, 69)
        Me.cmbVoiceName.Name = "cmbVoiceName"
        Me.cmbVoiceName.Size = New System.Drawing.Size(192, 21)
        Me.cmbVoiceName.TabIndex = 12
        Me.ttpMain.SetToolTip(Me.cmbVoiceName, "インストールされている音声合成ライブラリ" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "※日本語のみ対応")
        '
        'txtSoundFile
        '
        Me.txtSoundFile.BackColor = System.Drawing.SystemColors.Window
        Me.txtSoundFile.Location = New System.Drawing.Point(2, 91)
        Me.txtSoundFile.Name = "txtSoundFile"
        Me.txtSoundFile.Size = New System.Drawing.Size(192, 20)
        Me.txtSoundFile.TabIndex = 34
        Me.ttpMain.SetToolTip(Me.txtSoundFile, "選択した任意のサウンドファイルのパス")
        '
        'lbxSysAlarm
        '
        Me.lbxSysAlarm.BackColor = System.Drawing.SystemColors.Window
        Me.lbxSysAlarm.FormattingEnabled = True
        Me.lbxSysAlarm.IntegralHeight = False
        Me.lbxSysAlarm.Location = New System.Drawing.Point(2, 27)
        Me.lbxSysAlarm.Name = "lbxSysAlarm"
        Me.lbxSysAlarm.Size = New System.Drawing.Size(192, 41)
        Me.lbxSysAlarm.TabIndex = 3
        Me.ttpMain.SetToolTip(Me.lbxSysAlarm, "システムのサウンド")
        '
        'cbx543
        '
        Me.cbx543.Location = New System.Drawing.Point(130, -1)
        Me.cbx543.Name = "cbx543"
        Me.cbx543.Size = New System.Drawing.Size(48, 30)
        Me.cbx543.TabIndex = 33
        Me.cbx543.Text = "5.43…"
        Me.cbx543.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.ttpMain.SetToolTip(Me.cbx543, "カウントダウンの残り5秒から" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "秒カウントする")
        Me.cbx543.UseVisualStyleBackColor = True
        '
        'btnCloseAlarm
        '
        Me.btnCloseAlarm.BackColor = System.Drawing.Color.Transparent
        Me.btnCloseAlarm.BackgroundImage = My.Resources.Resources.Return_16x
        Me.btnCloseAlarm.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnCloseAlarm.FlatAppearance.BorderSize = 0
        Me.btnCloseAlarm.Location = New System.Drawing.Point(200, 1)
        Me.btnCloseAlarm.Name = "btnCloseAlarm"
        Me.btnCloseAlarm.Size = New System.Drawing.Size(30, 24)
        Me.btnCloseAlarm.TabIndex = 51
        Me.ttpMain.SetToolTip(Me.btnCloseAlarm, "アラーム設定を終了し、環境設定に戻ります" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "保存はしません")
        Me.btnCloseAlarm.UseVisualStyleBackColor = False
        '
        'cbxUseAutoRepeat
        '
        Me.cbxUseAutoRepeat.BackgroundImage = My.Resources.Resources.autorepeat
        Me.cbxUseAutoRepeat.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.cbxUseAutoRepeat.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cbxUseAutoRepeat.Location = New System.Drawing.Point(85, 6)
        Me.cbxUseAutoRepeat.Name = "cbxUseAutoRepeat"
        Me.cbxUseAutoRepeat.Size = New System.Drawing.Size(50, 16)
        Me.cbxUseAutoRepeat.TabIndex = 32
        Me.cbxUseAutoRepeat.Text = "　　　"
        Me.cbxUseAutoRepeat.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cbxUseAutoRepeat.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.ttpMain.SetToolTip(Me.cbxUseAutoRepeat, "タイムアウト時のサウンドをリピートします" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "タイマの停止ボタン[▶]でストップします")
        Me.cbxUseAutoRepeat.UseVisualStyleBackColor = True
        '
        'cbxUseVoice
        '
        Me.cbxUseVoice.AutoSize = True
        Me.cbxUseVoice.BackgroundImage = My.Resources.Resources.talk
        Me.cbxUseVoice.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.cbxUseVoice.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cbxUseVoice.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbxUseVoice.Location = New System.Drawing.Point(42, 6)
        Me.cbxUseVoice.Name = "cbxUseVoice"
        Me.cbxUseVoice.Size = New System.Drawing.Size(48, 16)
        Me.cbxUseVoice.TabIndex = 31
        Me.cbxUseVoice.Text = "　　"
        Me.cbxUseVoice.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.ttpMain.SetToolTip(Me.cbxUseVoice, "タイムアウト時に、入力コメントを読み上げます（カウントダウンのみ）" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "インターバ" &
                "ル設定時は、インターバル毎に発声します" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "SW：経過時間" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "CD：残り時間")
        Me.cbxUseVoice.UseVisualStyleBackColor = True
        '
        'btnSaveSound
        '
        Me.btnSaveSound.BackgroundImage = My.Resources.Resources.SaveStatusBar4_16x
        Me.btnSaveSound.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnSaveSound.FlatAppearance.BorderSize = 0
        Me.btnSaveSound.Location = New System.Drawing.Point(200, 111)
        Me.btnSaveSound.Name = "btnSaveSound"
        Me.btnSaveSound.Size = New System.Drawing.Size(30, 24)
        Me.btnSaveSound.TabIndex = 50
        Me.ttpMain.SetToolTip(Me.btnSaveSound, "設定を保存し、環境設定に戻ります")
        Me.btnSaveSound.UseVisualStyleBackColor = True
        '
        'btnAlarmSelect
        '
        Me.btnAlarmSelect.BackgroundImage = My.Resources.Resources.OpenfileDialog_grey_16x
        Me.btnAlarmSelect.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnAlarmSelect.FlatAppearance.BorderSize = 0
        Me.btnAlarmSelect.Location = New System.Drawing.Point(200, 89)
        Me.btnAlarmSelect.Name = "btnAlarmSelect"
        Me.btnAlarmSelect.Size = New System.Drawing.Size(30, 24)
        Me.btnAlarmSelect.TabIndex = 35
        Me.ttpMain.SetToolTip(Me.btnAlarmSelect, "任意のサウンドファイルを選択します。")
        Me.btnAlarmSelect.UseVisualStyleBackColor = True
        '
        'btnStopPlay
        '
        Me.btnStopPlay.BackgroundImage = My.Resources.Resources.Stop_grey_16x
        Me.btnStopPlay.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnStopPlay.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnStopPlay.Location = New System.Drawing.Point(162, 112)
        Me.btnStopPlay.Name = "btnStopPlay"
        Me.btnStopPlay.Size = New System.Drawing.Size(32, 23)
        Me.btnStopPlay.TabIndex = 43
        Me.btnStopPlay.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ttpMain.SetToolTip(Me.btnStopPlay, "テスト再生の停止")
        Me.btnStopPlay.UseVisualStyleBackColor = True
        '
        'btnTestPlay
        '
        Me.btnTestPlay.BackgroundImage = My.Resources.Resources.SoundFile_16x
        Me.btnTestPlay.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnTestPlay.Location = New System.Drawing.Point(134, 112)
        Me.btnTestPlay.Name = "btnTestPlay"
        Me.btnTestPlay.Size = New System.Drawing.Size(30, 23)
        Me.btnTestPlay.TabIndex = 42
        Me.ttpMain.SetToolTip(Me.btnTestPlay, "テスト再生")
        Me.btnTestPlay.UseVisualStyleBackColor = True
        '
        'cbxUseAlarm
        '
        Me.cbxUseAlarm.BackgroundImage = My.Resources.Resources.alarm_clock
        Me.cbxUseAlarm.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.cbxUseAlarm.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cbxUseAlarm.Location = New System.Drawing.Point(5, 6)
        Me.cbxUseAlarm.Name = "cbxUseAlarm"
        Me.cbxUseAlarm.Size = New System.Drawing.Size(48, 16)
        Me.cbxUseAlarm.TabIndex = 30
        Me.cbxUseAlarm.Text = "　　"
        Me.cbxUseAlarm.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cbxUseAlarm.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.ttpMain.SetToolTip(Me.cbxUseAlarm, "サウンドを使用します")
        Me.cbxUseAlarm.UseVisualStyleBackColor = True
        '
        'gbxSound
        '
        Me.gbxSound.BackColor = System.Drawing.Color.Gainsboro
        Me.gbxSound.Controls.Add(Me.btnCloseAlarm)
        Me.gbxSound.Controls.Add(Me.lbxSysAlarm)
        Me.gbxSound.Controls.Add(Me.cbx543)
        Me.gbxSound.Controls.Add(Me.cbxUseAutoRepeat)
        Me.gbxSound.Controls.Add(Me.cbxUseVoice)
        Me.gbxSound.Controls.Add(Me.Label4)
        Me.gbxSound.Controls.Add(Me.nudInterval)
        Me.gbxSound.Controls.Add(Me.cmbVoiceName)
        Me.gbxSound.Controls.Add(Me.btnSaveSound)
        Me.gbxSound.Controls.Add(Me.btnAlarmSelect)
        Me.gbxSound.Controls.Add(Me.btnStopPlay)
        Me.gbxSound.Controls.Add(Me.txtSoundFile)
        Me.gbxSound.Controls.Add(Me.btnTestPlay)
        Me.gbxSound.Controls.Add(Me.cbxUseAlarm)
        Me.gbxSound.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.gbxSound.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gbxSound.Location = New System.Drawing.Point(1, 139)
        Me.gbxSound.Name = "gbxSound"
        Me.gbxSound.Size = New System.Drawing.Size(230, 136)
        Me.gbxSound.TabIndex = 3
        Me.gbxSound.TabStop = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(53, 118)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(63, 13)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "Interval"
        '
        'ofdMain
        '
        Me.ofdMain.FileName = "ofdMain"
        '
        'bwtCD
        '
        Me.bwtCD.WorkerReportsProgress = True
        Me.bwtCD.WorkerSupportsCancellation = True
        '
        'bwt543
        '
        Me.bwt543.WorkerReportsProgress = True
        Me.bwt543.WorkerSupportsCancellation = True
        '
        'F_Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightGray
        Me.ClientSize = New System.Drawing.Size(418, 278)
        Me.Controls.Add(Me.pnlSW)
        Me.Controls.Add(Me.gbxSound)
        Me.Controls.Add(Me.pnlCD)
        Me.Controls.Add(Me.gbxConfig)
        Me.Controls.Add(Me.gbxLap)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "F_Main"
        Me.Text = "Form1"
        Me.pnlSW.ResumeLayout(False)
        Me.gbxCtrl.ResumeLayout(False)
        Me.gbxMain.ResumeLayout(False)
        Me.gbxMain.PerformLayout()
        Me.pnlSSP.ResumeLayout(False)
        Me.pnlEzCalc.ResumeLayout(False)
        Me.pnlPauseMode.ResumeLayout(False)
        Me.pnlCDInput.ResumeLayout(False)
        CType(Me.nudInputTime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxLap.ResumeLayout(False)
        Me.gbxConfig.ResumeLayout(False)
        Me.gbxConfig.PerformLayout()
        CType(Me.pbxL_Mark, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudInterval, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxSound.ResumeLayout(False)
        Me.gbxSound.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class

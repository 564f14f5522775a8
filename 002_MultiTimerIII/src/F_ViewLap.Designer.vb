Partial Class F_ViewLap
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend1 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Title1 As System.Windows.Forms.DataVisualization.Charting.Title = New System.Windows.Forms.DataVisualization.Charting.Title()
        Dim ChartArea2 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend2 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series2 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Title2 As System.Windows.Forms.DataVisualization.Charting.Title = New System.Windows.Forms.DataVisualization.Charting.Title()
        Dim ChartArea3 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend3 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series3 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim DataPoint1 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(10.0R, 123456.0R)
        Dim Title3 As System.Windows.Forms.DataVisualization.Charting.Title = New System.Windows.Forms.DataVisualization.Charting.Title()
        Me.chtLap = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.tabCtrl = New System.Windows.Forms.TabControl()
        Me.tabLapLog = New System.Windows.Forms.TabPage()
        Me.btnDeleteLap = New System.Windows.Forms.Button()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.rdoAutoUpdate = New System.Windows.Forms.RadioButton()
        Me.rdoUserUpdate = New System.Windows.Forms.RadioButton()
        Me.btnDeleteGrp = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dgvLapGrp = New System.Windows.Forms.DataGridView()
        Me.lblText = New System.Windows.Forms.Label()
        Me.lblTimerId = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dgvLap = New System.Windows.Forms.DataGridView()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.chtSelected = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.tabCompAvg = New System.Windows.Forms.TabPage()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.cmbGraphUnit = New System.Windows.Forms.ComboBox()
        Me.pnlLisenceGrphItem = New System.Windows.Forms.Panel()
        Me.pbxL_MarkGrph = New System.Windows.Forms.PictureBox()
        Me.cbxInComAvg = New System.Windows.Forms.CheckBox()
        Me.cbxOtherTimer = New System.Windows.Forms.CheckBox()
        Me.btnChartA = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblOwn = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbxAvgAll = New System.Windows.Forms.CheckBox()
        Me.cbxAvg = New System.Windows.Forms.CheckBox()
        Me.clxLapGrpNo = New System.Windows.Forms.CheckedListBox()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cbxPLAvgVisible = New System.Windows.Forms.CheckBox()
        Me.tabCompTotal = New System.Windows.Forms.TabPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.pnlLisenceAllGrphItem = New System.Windows.Forms.Panel()
        Me.pbxL_MarkAllGrph = New System.Windows.Forms.PictureBox()
        Me.cbxOtherTimerTotal = New System.Windows.Forms.CheckBox()
        Me.cbxIsComTotalLap = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmbGraph = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.clxLapGrpNo2 = New System.Windows.Forms.CheckedListBox()
        Me.btnChartB = New System.Windows.Forms.Button()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.cbxPLSumVisible = New System.Windows.Forms.CheckBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.chtTotal = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.tabInput = New System.Windows.Forms.TabPage()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.pbxL_MarkCSVIn = New System.Windows.Forms.PictureBox()
        Me.rdoComData = New System.Windows.Forms.RadioButton()
        Me.rdoThisTimer = New System.Windows.Forms.RadioButton()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtFile = New System.Windows.Forms.TextBox()
        Me.btnOprnFile = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.pnlTimeStamp = New System.Windows.Forms.Panel()
        Me.nudYear = New System.Windows.Forms.NumericUpDown()
        Me.nudDay = New System.Windows.Forms.NumericUpDown()
        Me.nudMs = New System.Windows.Forms.NumericUpDown()
        Me.nudMonth = New System.Windows.Forms.NumericUpDown()
        Me.nudH = New System.Windows.Forms.NumericUpDown()
        Me.nudM = New System.Windows.Forms.NumericUpDown()
        Me.nudS = New System.Windows.Forms.NumericUpDown()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.cbxAutoStamp = New System.Windows.Forms.CheckBox()
        Me.lblLapNo = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtGrpTitle = New System.Windows.Forms.TextBox()
        Me.btnInsert = New System.Windows.Forms.Button()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.nudSec = New System.Windows.Forms.NumericUpDown()
        Me.nudMin = New System.Windows.Forms.NumericUpDown()
        Me.nudHour = New System.Windows.Forms.NumericUpDown()
        Me.nudMsec = New System.Windows.Forms.NumericUpDown()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lblGrpID = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.btnNewGroup = New System.Windows.Forms.Button()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.tabOutput = New System.Windows.Forms.TabPage()
        Me.pbxL_MarkCVSOut = New System.Windows.Forms.PictureBox()
        Me.btnSelectOutputFolder = New System.Windows.Forms.Button()
        Me.cbxAllIn1 = New System.Windows.Forms.CheckBox()
        Me.txtOutputFile = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cbxIsComOut = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.rdoCom = New System.Windows.Forms.RadioButton()
        Me.rdoDNet = New System.Windows.Forms.RadioButton()
        Me.rdoExcel = New System.Windows.Forms.RadioButton()
        Me.rdoSql = New System.Windows.Forms.RadioButton()
        Me.cbxTimeFormat = New System.Windows.Forms.CheckBox()
        Me.cbxTimeStamp = New System.Windows.Forms.CheckBox()
        Me.rdoClearSelect = New System.Windows.Forms.RadioButton()
        Me.cbxGrp = New System.Windows.Forms.CheckBox()
        Me.rdoAllSelect = New System.Windows.Forms.RadioButton()
        Me.clxLapGrpNo3 = New System.Windows.Forms.CheckedListBox()
        Me.cbxLapNo = New System.Windows.Forms.CheckBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.btnOutput = New System.Windows.Forms.Button()
        Me.ttpLapData = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnWindowReset = New System.Windows.Forms.Button()
        Me.ofdLap = New System.Windows.Forms.OpenFileDialog()
        Me.fbdCsv = New System.Windows.Forms.FolderBrowserDialog()
        Me.tmrAutoUpdateInterval = New System.Windows.Forms.Timer(Me.components)
        CType(Me.chtLap, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabCtrl.SuspendLayout()
        Me.tabLapLog.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.dgvLapGrp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvLap, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
        CType(Me.chtSelected, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabCompAvg.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.pnlLisenceGrphItem.SuspendLayout()
        CType(Me.pbxL_MarkGrph, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel6.SuspendLayout()
        Me.tabCompTotal.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.pnlLisenceAllGrphItem.SuspendLayout()
        CType(Me.pbxL_MarkAllGrph, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel7.SuspendLayout()
        CType(Me.chtTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabInput.SuspendLayout()
        CType(Me.pbxL_MarkCSVIn, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.pnlTimeStamp.SuspendLayout()
        CType(Me.nudYear, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMonth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudH, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudSec, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudHour, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMsec, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabOutput.SuspendLayout()
        CType(Me.pbxL_MarkCVSOut, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'chtLap
        '
        Me.chtLap.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.chtLap.BackColor = System.Drawing.Color.Ivory
        Me.chtLap.BorderlineColor = System.Drawing.Color.Black
        Me.chtLap.BorderlineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea1.Name = "ChartArea1"
        Me.chtLap.ChartAreas.Add(ChartArea1)
        Legend1.Name = "Legend1"
        Me.chtLap.Legends.Add(Legend1)
        Me.chtLap.Location = New System.Drawing.Point(0, 0)
        Me.chtLap.Name = "chtLap"
        Series1.ChartArea = "ChartArea1"
        Series1.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series1.Legend = "Legend1"
        Series1.Name = "Series1"
        Me.chtLap.Series.Add(Series1)
        Me.chtLap.Size = New System.Drawing.Size(739, 358)
        Me.chtLap.TabIndex = 0
        Me.chtLap.Text = "Chart1"
        Title1.Name = "ラップ毎比較"
        Me.chtLap.Titles.Add(Title1)
        '
        'tabCtrl
        '
        Me.tabCtrl.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tabCtrl.Controls.Add(Me.tabLapLog)
        Me.tabCtrl.Controls.Add(Me.tabCompAvg)
        Me.tabCtrl.Controls.Add(Me.tabCompTotal)
        Me.tabCtrl.Controls.Add(Me.tabInput)
        Me.tabCtrl.Controls.Add(Me.tabOutput)
        Me.tabCtrl.Location = New System.Drawing.Point(0, 2)
        Me.tabCtrl.Name = "tabCtrl"
        Me.tabCtrl.SelectedIndex = 0
        Me.tabCtrl.Size = New System.Drawing.Size(762, 512)
        Me.tabCtrl.TabIndex = 1
        '
        'tabLapLog
        '
        Me.tabLapLog.BackColor = System.Drawing.Color.LightYellow
        Me.tabLapLog.Controls.Add(Me.btnDeleteLap)
        Me.tabLapLog.Controls.Add(Me.GroupBox5)
        Me.tabLapLog.Controls.Add(Me.btnDeleteGrp)
        Me.tabLapLog.Controls.Add(Me.Label4)
        Me.tabLapLog.Controls.Add(Me.Label3)
        Me.tabLapLog.Controls.Add(Me.dgvLapGrp)
        Me.tabLapLog.Controls.Add(Me.lblText)
        Me.tabLapLog.Controls.Add(Me.lblTimerId)
        Me.tabLapLog.Controls.Add(Me.Label2)
        Me.tabLapLog.Controls.Add(Me.dgvLap)
        Me.tabLapLog.Controls.Add(Me.Panel3)
        Me.tabLapLog.Controls.Add(Me.Panel4)
        Me.tabLapLog.Controls.Add(Me.Panel5)
        Me.tabLapLog.Location = New System.Drawing.Point(4, 26)
        Me.tabLapLog.Name = "tabLapLog"
        Me.tabLapLog.Padding = New System.Windows.Forms.Padding(3)
        Me.tabLapLog.Size = New System.Drawing.Size(754, 482)
        Me.tabLapLog.TabIndex = 0
        Me.tabLapLog.Text = "ラップログ"
        '
        'btnDeleteLap
        '
        Me.btnDeleteLap.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteLap.BackColor = System.Drawing.Color.Crimson
        Me.btnDeleteLap.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnDeleteLap.FlatAppearance.BorderSize = 0
        Me.btnDeleteLap.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnDeleteLap.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnDeleteLap.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDeleteLap.Image = My.Resources.Resources.DeleteQuery_16x
        Me.btnDeleteLap.Location = New System.Drawing.Point(664, 179)
        Me.btnDeleteLap.Name = "btnDeleteLap"
        Me.btnDeleteLap.Size = New System.Drawing.Size(34, 23)
        Me.btnDeleteLap.TabIndex = 13
        Me.ttpLapData.SetToolTip(Me.btnDeleteLap, "選択したグループを削除します" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "DELキーでも削除できます")
        Me.btnDeleteLap.UseVisualStyleBackColor = False
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox5.Controls.Add(Me.rdoAutoUpdate)
        Me.GroupBox5.Controls.Add(Me.rdoUserUpdate)
        Me.GroupBox5.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(554, 5)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(189, 47)
        Me.GroupBox5.TabIndex = 12
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "グラフ表示モード"
        Me.GroupBox5.Visible = False
        '
        'rdoAutoUpdate
        '
        Me.rdoAutoUpdate.AutoSize = True
        Me.rdoAutoUpdate.Location = New System.Drawing.Point(70, 19)
        Me.rdoAutoUpdate.Name = "rdoAutoUpdate"
        Me.rdoAutoUpdate.Size = New System.Drawing.Size(122, 20)
        Me.rdoAutoUpdate.TabIndex = 1
        Me.rdoAutoUpdate.Text = "リアルタイム"
        Me.rdoAutoUpdate.UseVisualStyleBackColor = True
        '
        'rdoUserUpdate
        '
        Me.rdoUserUpdate.AutoSize = True
        Me.rdoUserUpdate.Checked = True
        Me.rdoUserUpdate.Location = New System.Drawing.Point(6, 19)
        Me.rdoUserUpdate.Name = "rdoUserUpdate"
        Me.rdoUserUpdate.Size = New System.Drawing.Size(58, 20)
        Me.rdoUserUpdate.TabIndex = 0
        Me.rdoUserUpdate.TabStop = True
        Me.rdoUserUpdate.Text = "手動"
        Me.rdoUserUpdate.UseVisualStyleBackColor = True
        '
        'btnDeleteGrp
        '
        Me.btnDeleteGrp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteGrp.BackColor = System.Drawing.Color.Crimson
        Me.btnDeleteGrp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnDeleteGrp.FlatAppearance.BorderSize = 0
        Me.btnDeleteGrp.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnDeleteGrp.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnDeleteGrp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDeleteGrp.Image = My.Resources.Resources.DeleteQuery_16x
        Me.btnDeleteGrp.Location = New System.Drawing.Point(664, 63)
        Me.btnDeleteGrp.Name = "btnDeleteGrp"
        Me.btnDeleteGrp.Size = New System.Drawing.Size(34, 23)
        Me.btnDeleteGrp.TabIndex = 9
        Me.ttpLapData.SetToolTip(Me.btnDeleteGrp, "選択したグループを削除します" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "DELキーでも削除できます")
        Me.btnDeleteGrp.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 5)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 16)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "タイマID"
        '
        'Label3
        '
        Me.Label3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 155)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 16)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "ラップ"
        '
        'dgvLapGrp
        '
        Me.dgvLapGrp.AllowUserToAddRows = False
        Me.dgvLapGrp.AllowUserToDeleteRows = False
        Me.dgvLapGrp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvLapGrp.BackgroundColor = System.Drawing.Color.Ivory
        Me.dgvLapGrp.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvLapGrp.Location = New System.Drawing.Point(8, 58)
        Me.dgvLapGrp.MultiSelect = False
        Me.dgvLapGrp.Name = "dgvLapGrp"
        Me.dgvLapGrp.ReadOnly = True
        Me.dgvLapGrp.RowTemplate.Height = 21
        Me.dgvLapGrp.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvLapGrp.Size = New System.Drawing.Size(648, 86)
        Me.dgvLapGrp.TabIndex = 5
        '
        'lblText
        '
        Me.lblText.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblText.Location = New System.Drawing.Point(148, 5)
        Me.lblText.Name = "lblText"
        Me.lblText.Size = New System.Drawing.Size(400, 16)
        Me.lblText.TabIndex = 4
        Me.lblText.Text = "タイマテキスト"
        '
        'lblTimerId
        '
        Me.lblTimerId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTimerId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTimerId.Location = New System.Drawing.Point(84, 5)
        Me.lblTimerId.Name = "lblTimerId"
        Me.lblTimerId.Size = New System.Drawing.Size(58, 16)
        Me.lblTimerId.TabIndex = 3
        Me.lblTimerId.Text = "9999"
        Me.lblTimerId.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(5, 39)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(120, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "ラップグループ"
        '
        'dgvLap
        '
        Me.dgvLap.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvLap.BackgroundColor = System.Drawing.Color.Ivory
        Me.dgvLap.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvLap.Location = New System.Drawing.Point(9, 174)
        Me.dgvLap.MultiSelect = False
        Me.dgvLap.Name = "dgvLap"
        Me.dgvLap.ReadOnly = True
        Me.dgvLap.RowTemplate.Height = 21
        Me.dgvLap.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvLap.Size = New System.Drawing.Size(647, 88)
        Me.dgvLap.TabIndex = 0
        '
        'Panel3
        '
        Me.Panel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel3.BackColor = System.Drawing.Color.DarkSlateGray
        Me.Panel3.Location = New System.Drawing.Point(13, 179)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(645, 85)
        Me.Panel3.TabIndex = 10
        '
        'Panel4
        '
        Me.Panel4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel4.BackColor = System.Drawing.Color.DarkSlateGray
        Me.Panel4.Location = New System.Drawing.Point(11, 63)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(647, 83)
        Me.Panel4.TabIndex = 11
        '
        'Panel5
        '
        Me.Panel5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Panel5.BackColor = System.Drawing.Color.DarkSlateGray
        Me.Panel5.Controls.Add(Me.chtSelected)
        Me.Panel5.Location = New System.Drawing.Point(9, 272)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(739, 200)
        Me.Panel5.TabIndex = 11
        '
        'chtSelected
        '
        Me.chtSelected.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.chtSelected.BackColor = System.Drawing.Color.Ivory
        Me.chtSelected.BorderlineColor = System.Drawing.Color.Black
        Me.chtSelected.BorderlineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea2.Name = "ChartArea1"
        Me.chtSelected.ChartAreas.Add(ChartArea2)
        Legend2.Name = "Legend1"
        Me.chtSelected.Legends.Add(Legend2)
        Me.chtSelected.Location = New System.Drawing.Point(0, 0)
        Me.chtSelected.Name = "chtSelected"
        Series2.ChartArea = "ChartArea1"
        Series2.Legend = "Legend1"
        Series2.Name = "Series1"
        Me.chtSelected.Series.Add(Series2)
        Me.chtSelected.Size = New System.Drawing.Size(736, 197)
        Me.chtSelected.TabIndex = 8
        Me.chtSelected.Text = "Chart1"
        Title2.Name = "ラップ毎比較"
        Me.chtSelected.Titles.Add(Title2)
        '
        'tabCompAvg
        '
        Me.tabCompAvg.BackColor = System.Drawing.Color.LightYellow
        Me.tabCompAvg.Controls.Add(Me.Panel1)
        Me.tabCompAvg.Controls.Add(Me.Panel6)
        Me.tabCompAvg.Location = New System.Drawing.Point(4, 26)
        Me.tabCompAvg.Name = "tabCompAvg"
        Me.tabCompAvg.Padding = New System.Windows.Forms.Padding(3)
        Me.tabCompAvg.Size = New System.Drawing.Size(754, 482)
        Me.tabCompAvg.TabIndex = 1
        Me.tabCompAvg.Text = "比較グラフ（個別/平均）"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Ivory
        Me.Panel1.Controls.Add(Me.Label32)
        Me.Panel1.Controls.Add(Me.cmbGraphUnit)
        Me.Panel1.Controls.Add(Me.pnlLisenceGrphItem)
        Me.Panel1.Controls.Add(Me.btnChartA)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.lblOwn)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.cbxAvgAll)
        Me.Panel1.Controls.Add(Me.cbxAvg)
        Me.Panel1.Controls.Add(Me.clxLapGrpNo)
        Me.Panel1.Location = New System.Drawing.Point(6, 6)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(737, 103)
        Me.Panel1.TabIndex = 22
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(3, 48)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(104, 16)
        Me.Label32.TabIndex = 32
        Me.Label32.Text = "グラフの種類"
        '
        'cmbGraphUnit
        '
        Me.cmbGraphUnit.FormattingEnabled = True
        Me.cmbGraphUnit.Location = New System.Drawing.Point(6, 67)
        Me.cmbGraphUnit.Name = "cmbGraphUnit"
        Me.cmbGraphUnit.Size = New System.Drawing.Size(197, 24)
        Me.cmbGraphUnit.TabIndex = 31
        '
        'pnlLisenceGrphItem
        '
        Me.pnlLisenceGrphItem.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlLisenceGrphItem.Controls.Add(Me.pbxL_MarkGrph)
        Me.pnlLisenceGrphItem.Controls.Add(Me.cbxInComAvg)
        Me.pnlLisenceGrphItem.Controls.Add(Me.cbxOtherTimer)
        Me.pnlLisenceGrphItem.Location = New System.Drawing.Point(575, 3)
        Me.pnlLisenceGrphItem.Name = "pnlLisenceGrphItem"
        Me.pnlLisenceGrphItem.Size = New System.Drawing.Size(159, 97)
        Me.pnlLisenceGrphItem.TabIndex = 24
        Me.ttpLapData.SetToolTip(Me.pnlLisenceGrphItem, "ライセンス有効化で比較可能になります" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "※タイママネジャで登録します")
        '
        'pbxL_MarkGrph
        '
        Me.pbxL_MarkGrph.BackgroundImage = My.Resources.Resources.license_icon_icons_com_48276
        Me.pbxL_MarkGrph.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pbxL_MarkGrph.Location = New System.Drawing.Point(3, 4)
        Me.pbxL_MarkGrph.Name = "pbxL_MarkGrph"
        Me.pbxL_MarkGrph.Size = New System.Drawing.Size(34, 34)
        Me.pbxL_MarkGrph.TabIndex = 23
        Me.pbxL_MarkGrph.TabStop = False
        '
        'cbxInComAvg
        '
        Me.cbxInComAvg.AutoSize = True
        Me.cbxInComAvg.BackColor = System.Drawing.Color.Ivory
        Me.cbxInComAvg.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cbxInComAvg.Location = New System.Drawing.Point(3, 44)
        Me.cbxInComAvg.Name = "cbxInComAvg"
        Me.cbxInComAvg.Size = New System.Drawing.Size(155, 20)
        Me.cbxInComAvg.TabIndex = 21
        Me.cbxInComAvg.Text = "共通データと比較"
        Me.ttpLapData.SetToolTip(Me.cbxInComAvg, "参照共通LAPデータ（CSV取込データ）と比較表示します" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "LAPグループから表示するラップを選択します")
        Me.cbxInComAvg.UseVisualStyleBackColor = False
        '
        'cbxOtherTimer
        '
        Me.cbxOtherTimer.BackColor = System.Drawing.Color.Ivory
        Me.cbxOtherTimer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cbxOtherTimer.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cbxOtherTimer.Location = New System.Drawing.Point(3, 72)
        Me.cbxOtherTimer.Name = "cbxOtherTimer"
        Me.cbxOtherTimer.Size = New System.Drawing.Size(157, 20)
        Me.cbxOtherTimer.TabIndex = 22
        Me.cbxOtherTimer.Text = "他のタイマと比較"
        Me.cbxOtherTimer.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.ttpLapData.SetToolTip(Me.cbxOtherTimer, "他のタイマと比較表示します" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "LAPグループから表示するラップを選択します" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "※要ライセンスキー")
        Me.cbxOtherTimer.UseVisualStyleBackColor = False
        '
        'btnChartA
        '
        Me.btnChartA.BackColor = System.Drawing.Color.LimeGreen
        Me.btnChartA.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnChartA.FlatAppearance.BorderSize = 0
        Me.btnChartA.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnChartA.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnChartA.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnChartA.Image = My.Resources.Resources.ChartFilter_16x
        Me.btnChartA.Location = New System.Drawing.Point(535, 48)
        Me.btnChartA.Name = "btnChartA"
        Me.btnChartA.Size = New System.Drawing.Size(34, 23)
        Me.btnChartA.TabIndex = 15
        Me.ttpLapData.SetToolTip(Me.btnChartA, "反映")
        Me.btnChartA.UseVisualStyleBackColor = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(213, 7)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(96, 16)
        Me.Label7.TabIndex = 20
        Me.Label7.Text = "LAPグループ"
        '
        'lblOwn
        '
        Me.lblOwn.AutoSize = True
        Me.lblOwn.Location = New System.Drawing.Point(3, 7)
        Me.lblOwn.Name = "lblOwn"
        Me.lblOwn.Size = New System.Drawing.Size(72, 16)
        Me.lblOwn.TabIndex = 6
        Me.lblOwn.Text = "タイマ別"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(113, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 16)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "全タイマ"
        '
        'cbxAvgAll
        '
        Me.cbxAvgAll.AutoSize = True
        Me.cbxAvgAll.Location = New System.Drawing.Point(126, 25)
        Me.cbxAvgAll.Name = "cbxAvgAll"
        Me.cbxAvgAll.Size = New System.Drawing.Size(59, 20)
        Me.cbxAvgAll.TabIndex = 19
        Me.cbxAvgAll.Text = "平均"
        Me.cbxAvgAll.UseVisualStyleBackColor = True
        '
        'cbxAvg
        '
        Me.cbxAvg.AutoSize = True
        Me.cbxAvg.Location = New System.Drawing.Point(16, 25)
        Me.cbxAvg.Name = "cbxAvg"
        Me.cbxAvg.Size = New System.Drawing.Size(59, 20)
        Me.cbxAvg.TabIndex = 12
        Me.cbxAvg.Text = "平均"
        Me.cbxAvg.UseVisualStyleBackColor = True
        '
        'clxLapGrpNo
        '
        Me.clxLapGrpNo.BackColor = System.Drawing.Color.Ivory
        Me.clxLapGrpNo.CheckOnClick = True
        Me.clxLapGrpNo.FormattingEnabled = True
        Me.clxLapGrpNo.Location = New System.Drawing.Point(216, 25)
        Me.clxLapGrpNo.Name = "clxLapGrpNo"
        Me.clxLapGrpNo.Size = New System.Drawing.Size(313, 76)
        Me.clxLapGrpNo.TabIndex = 17
        '
        'Panel6
        '
        Me.Panel6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Panel6.BackColor = System.Drawing.Color.DarkSlateGray
        Me.Panel6.Controls.Add(Me.Label6)
        Me.Panel6.Controls.Add(Me.cbxPLAvgVisible)
        Me.Panel6.Controls.Add(Me.chtLap)
        Me.Panel6.Location = New System.Drawing.Point(8, 115)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(742, 361)
        Me.Panel6.TabIndex = 24
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Ivory
        Me.Label6.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.Location = New System.Drawing.Point(3, 3)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(121, 29)
        Me.Label6.TabIndex = 21
        Me.Label6.Text = "※画面の拡大/縮小で" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　グラフも拡大/縮小"
        '
        'cbxPLAvgVisible
        '
        Me.cbxPLAvgVisible.AutoSize = True
        Me.cbxPLAvgVisible.BackColor = System.Drawing.Color.Ivory
        Me.cbxPLAvgVisible.Location = New System.Drawing.Point(354, 3)
        Me.cbxPLAvgVisible.Name = "cbxPLAvgVisible"
        Me.cbxPLAvgVisible.Size = New System.Drawing.Size(227, 20)
        Me.cbxPLAvgVisible.TabIndex = 23
        Me.cbxPLAvgVisible.Text = "ポイントラベル表示/非表示"
        Me.ttpLapData.SetToolTip(Me.cbxPLAvgVisible, "ポイントにラップ値を表示/非表示します")
        Me.cbxPLAvgVisible.UseVisualStyleBackColor = False
        '
        'tabCompTotal
        '
        Me.tabCompTotal.BackColor = System.Drawing.Color.LightYellow
        Me.tabCompTotal.Controls.Add(Me.Panel2)
        Me.tabCompTotal.Controls.Add(Me.Panel7)
        Me.tabCompTotal.Location = New System.Drawing.Point(4, 26)
        Me.tabCompTotal.Name = "tabCompTotal"
        Me.tabCompTotal.Size = New System.Drawing.Size(754, 482)
        Me.tabCompTotal.TabIndex = 2
        Me.tabCompTotal.Text = "比較グラフ（総合タイム）"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Ivory
        Me.Panel2.Controls.Add(Me.pnlLisenceAllGrphItem)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.cmbGraph)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.clxLapGrpNo2)
        Me.Panel2.Controls.Add(Me.btnChartB)
        Me.Panel2.Location = New System.Drawing.Point(6, 6)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(737, 103)
        Me.Panel2.TabIndex = 25
        '
        'pnlLisenceAllGrphItem
        '
        Me.pnlLisenceAllGrphItem.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlLisenceAllGrphItem.Controls.Add(Me.pbxL_MarkAllGrph)
        Me.pnlLisenceAllGrphItem.Controls.Add(Me.cbxOtherTimerTotal)
        Me.pnlLisenceAllGrphItem.Controls.Add(Me.cbxIsComTotalLap)
        Me.pnlLisenceAllGrphItem.Location = New System.Drawing.Point(575, 3)
        Me.pnlLisenceAllGrphItem.Name = "pnlLisenceAllGrphItem"
        Me.pnlLisenceAllGrphItem.Size = New System.Drawing.Size(159, 97)
        Me.pnlLisenceAllGrphItem.TabIndex = 34
        Me.ttpLapData.SetToolTip(Me.pnlLisenceAllGrphItem, "ライセンス有効化で比較可能になります" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "※タイママネジャで登録します")
        '
        'pbxL_MarkAllGrph
        '
        Me.pbxL_MarkAllGrph.BackColor = System.Drawing.Color.AliceBlue
        Me.pbxL_MarkAllGrph.BackgroundImage = My.Resources.Resources.license_icon_icons_com_48276
        Me.pbxL_MarkAllGrph.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pbxL_MarkAllGrph.Location = New System.Drawing.Point(3, 4)
        Me.pbxL_MarkAllGrph.Name = "pbxL_MarkAllGrph"
        Me.pbxL_MarkAllGrph.Size = New System.Drawing.Size(34, 34)
        Me.pbxL_MarkAllGrph.TabIndex = 33
        Me.pbxL_MarkAllGrph.TabStop = False
        '
        'cbxOtherTimerTotal
        '
        Me.cbxOtherTimerTotal.AutoSize = True
        Me.cbxOtherTimerTotal.BackColor = System.Drawing.Color.Ivory
        Me.cbxOtherTimerTotal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cbxOtherTimerTotal.Location = New System.Drawing.Point(3, 72)
        Me.cbxOtherTimerTotal.Name = "cbxOtherTimerTotal"
        Me.cbxOtherTimerTotal.Size = New System.Drawing.Size(155, 20)
        Me.cbxOtherTimerTotal.TabIndex = 31
        Me.cbxOtherTimerTotal.Text = "他のタイマと比較"
        Me.cbxOtherTimerTotal.UseVisualStyleBackColor = False
        '
        'cbxIsComTotalLap
        '
        Me.cbxIsComTotalLap.AutoSize = True
        Me.cbxIsComTotalLap.BackColor = System.Drawing.Color.Ivory
        Me.cbxIsComTotalLap.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cbxIsComTotalLap.Location = New System.Drawing.Point(3, 44)
        Me.cbxIsComTotalLap.Name = "cbxIsComTotalLap"
        Me.cbxIsComTotalLap.Size = New System.Drawing.Size(155, 20)
        Me.cbxIsComTotalLap.TabIndex = 28
        Me.cbxIsComTotalLap.Text = "共通データと比較"
        Me.cbxIsComTotalLap.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(3, 7)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(104, 16)
        Me.Label5.TabIndex = 30
        Me.Label5.Text = "グラフの種類"
        '
        'cmbGraph
        '
        Me.cmbGraph.FormattingEnabled = True
        Me.cmbGraph.Location = New System.Drawing.Point(6, 26)
        Me.cmbGraph.Name = "cmbGraph"
        Me.cmbGraph.Size = New System.Drawing.Size(197, 24)
        Me.cmbGraph.TabIndex = 29
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(213, 7)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(96, 16)
        Me.Label8.TabIndex = 27
        Me.Label8.Text = "LAPグループ"
        '
        'clxLapGrpNo2
        '
        Me.clxLapGrpNo2.BackColor = System.Drawing.Color.Ivory
        Me.clxLapGrpNo2.CheckOnClick = True
        Me.clxLapGrpNo2.FormattingEnabled = True
        Me.clxLapGrpNo2.Location = New System.Drawing.Point(216, 25)
        Me.clxLapGrpNo2.Name = "clxLapGrpNo2"
        Me.clxLapGrpNo2.Size = New System.Drawing.Size(313, 76)
        Me.clxLapGrpNo2.TabIndex = 26
        '
        'btnChartB
        '
        Me.btnChartB.BackColor = System.Drawing.Color.LimeGreen
        Me.btnChartB.FlatAppearance.BorderSize = 0
        Me.btnChartB.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnChartB.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnChartB.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnChartB.Image = My.Resources.Resources.ChartFilter_16x
        Me.btnChartB.Location = New System.Drawing.Point(535, 48)
        Me.btnChartB.Name = "btnChartB"
        Me.btnChartB.Size = New System.Drawing.Size(34, 23)
        Me.btnChartB.TabIndex = 22
        Me.btnChartB.UseVisualStyleBackColor = False
        '
        'Panel7
        '
        Me.Panel7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Panel7.BackColor = System.Drawing.Color.DarkSlateGray
        Me.Panel7.Controls.Add(Me.cbxPLSumVisible)
        Me.Panel7.Controls.Add(Me.Label18)
        Me.Panel7.Controls.Add(Me.chtTotal)
        Me.Panel7.Location = New System.Drawing.Point(8, 115)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(737, 360)
        Me.Panel7.TabIndex = 27
        '
        'cbxPLSumVisible
        '
        Me.cbxPLSumVisible.AutoSize = True
        Me.cbxPLSumVisible.BackColor = System.Drawing.Color.Ivory
        Me.cbxPLSumVisible.Location = New System.Drawing.Point(354, 3)
        Me.cbxPLSumVisible.Name = "cbxPLSumVisible"
        Me.cbxPLSumVisible.Size = New System.Drawing.Size(227, 20)
        Me.cbxPLSumVisible.TabIndex = 26
        Me.cbxPLSumVisible.Text = "ポイントラベル表示/非表示"
        Me.ttpLapData.SetToolTip(Me.cbxPLSumVisible, "ポイントにラップ値を表示/非表示します")
        Me.cbxPLSumVisible.UseVisualStyleBackColor = False
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.Ivory
        Me.Label18.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label18.Location = New System.Drawing.Point(3, 3)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(121, 29)
        Me.Label18.TabIndex = 32
        Me.Label18.Text = "※画面の拡大/縮小で" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　グラフも拡大/縮小"
        '
        'chtTotal
        '
        Me.chtTotal.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.chtTotal.BackColor = System.Drawing.Color.Ivory
        Me.chtTotal.BorderlineColor = System.Drawing.Color.Black
        Me.chtTotal.BorderlineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        ChartArea3.Name = "ChartArea1"
        Me.chtTotal.ChartAreas.Add(ChartArea3)
        Legend3.Name = "Legend1"
        Me.chtTotal.Legends.Add(Legend3)
        Me.chtTotal.Location = New System.Drawing.Point(0, 0)
        Me.chtTotal.Name = "chtTotal"
        Me.chtTotal.Palette = System.Windows.Forms.DataVisualization.Charting.ChartColorPalette.Light
        Series3.ChartArea = "ChartArea1"
        Series3.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.StackedBar
        Series3.Label = "#VAL"
        Series3.LabelFormat = "HH:mm:ss.fff"
        Series3.Legend = "Legend1"
        Series3.Name = "Series1"
        DataPoint1.Label = ""
        DataPoint1.LabelFormat = ""
        Series3.Points.Add(DataPoint1)
        Me.chtTotal.Series.Add(Series3)
        Me.chtTotal.Size = New System.Drawing.Size(734, 357)
        Me.chtTotal.TabIndex = 24
        Me.chtTotal.Text = "Chart1"
        Title3.Name = "積算比較"
        Me.chtTotal.Titles.Add(Title3)
        '
        'tabInput
        '
        Me.tabInput.BackColor = System.Drawing.Color.Ivory
        Me.tabInput.Controls.Add(Me.Label30)
        Me.tabInput.Controls.Add(Me.pbxL_MarkCSVIn)
        Me.tabInput.Controls.Add(Me.rdoComData)
        Me.tabInput.Controls.Add(Me.rdoThisTimer)
        Me.tabInput.Controls.Add(Me.GroupBox4)
        Me.tabInput.Controls.Add(Me.GroupBox3)
        Me.tabInput.Controls.Add(Me.Label19)
        Me.tabInput.Location = New System.Drawing.Point(4, 26)
        Me.tabInput.Name = "tabInput"
        Me.tabInput.Size = New System.Drawing.Size(754, 482)
        Me.tabInput.TabIndex = 3
        Me.tabInput.Text = "CSV取込/入力"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label30.ForeColor = System.Drawing.Color.Red
        Me.Label30.Location = New System.Drawing.Point(355, 48)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(389, 12)
        Me.Label30.TabIndex = 43
        Me.Label30.Text = "※直接入力で追加中に切り替えると、グループIDが新規になるので注意"
        Me.Label30.Visible = False
        '
        'pbxL_MarkCSVIn
        '
        Me.pbxL_MarkCSVIn.BackgroundImage = My.Resources.Resources.license_icon_icons_com_48276
        Me.pbxL_MarkCSVIn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pbxL_MarkCSVIn.Location = New System.Drawing.Point(3, 3)
        Me.pbxL_MarkCSVIn.Name = "pbxL_MarkCSVIn"
        Me.pbxL_MarkCSVIn.Size = New System.Drawing.Size(34, 34)
        Me.pbxL_MarkCSVIn.TabIndex = 42
        Me.pbxL_MarkCSVIn.TabStop = False
        '
        'rdoComData
        '
        Me.rdoComData.AutoSize = True
        Me.rdoComData.Location = New System.Drawing.Point(168, 42)
        Me.rdoComData.Name = "rdoComData"
        Me.rdoComData.Size = New System.Drawing.Size(186, 20)
        Me.rdoComData.TabIndex = 41
        Me.rdoComData.TabStop = True
        Me.rdoComData.Text = "共通データとして追加"
        Me.ttpLapData.SetToolTip(Me.rdoComData, "共通データを表示中は、どちらを選んでも共通データへ追加となります")
        Me.rdoComData.UseVisualStyleBackColor = True
        Me.rdoComData.Visible = False
        '
        'rdoThisTimer
        '
        Me.rdoThisTimer.AutoSize = True
        Me.rdoThisTimer.Location = New System.Drawing.Point(8, 42)
        Me.rdoThisTimer.Name = "rdoThisTimer"
        Me.rdoThisTimer.Size = New System.Drawing.Size(154, 20)
        Me.rdoThisTimer.TabIndex = 40
        Me.rdoThisTimer.TabStop = True
        Me.rdoThisTimer.Text = "このタイマへ追加"
        Me.ttpLapData.SetToolTip(Me.rdoThisTimer, "共通データを表示中は、どちらを選んでも共通データへ追加となります")
        Me.rdoThisTimer.UseVisualStyleBackColor = True
        Me.rdoThisTimer.Visible = False
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.LightYellow
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.Controls.Add(Me.txtFile)
        Me.GroupBox4.Controls.Add(Me.btnOprnFile)
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Controls.Add(Me.Label12)
        Me.GroupBox4.Location = New System.Drawing.Point(3, 68)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(743, 185)
        Me.GroupBox4.TabIndex = 39
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "ファイルから取込"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(6, 150)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(144, 16)
        Me.Label10.TabIndex = 4
        Me.Label10.Text = "CSVファイルの選択"
        '
        'txtFile
        '
        Me.txtFile.Location = New System.Drawing.Point(150, 147)
        Me.txtFile.Name = "txtFile"
        Me.txtFile.Size = New System.Drawing.Size(538, 23)
        Me.txtFile.TabIndex = 3
        '
        'btnOprnFile
        '
        Me.btnOprnFile.BackColor = System.Drawing.Color.LimeGreen
        Me.btnOprnFile.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnOprnFile.FlatAppearance.BorderSize = 0
        Me.btnOprnFile.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnOprnFile.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnOprnFile.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOprnFile.Image = My.Resources.Resources.OpenfileDialog_grey_16x
        Me.btnOprnFile.Location = New System.Drawing.Point(694, 147)
        Me.btnOprnFile.Name = "btnOprnFile"
        Me.btnOprnFile.Size = New System.Drawing.Size(34, 23)
        Me.btnOprnFile.TabIndex = 5
        Me.btnOprnFile.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ttpLapData.SetToolTip(Me.btnOprnFile, "取り込むCSVファイルを選択します" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "※取込は自動で行います")
        Me.btnOprnFile.UseVisualStyleBackColor = False
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(6, 19)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(710, 38)
        Me.Label11.TabIndex = 7
        Me.Label11.Text = "CSVファイルのフォーマット（Shift-JIS）" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "順番,ラップ時間" &
    ",分,秒,ｍ秒,タイムスタンプ年,月,日,時間,分,秒,ｍ秒,""グループタイトル"""
        '
        'Label12
        '
        Me.Label12.ForeColor = System.Drawing.Color.Red
        Me.Label12.Location = New System.Drawing.Point(6, 57)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(624, 87)
        Me.Label12.TabIndex = 8
        Me.Label12.Text = "※順番・タイムスタンプ年月日データに0を入力すればシステム側で自動付与します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "※ラップの時間は、日数x" &
    "24+時間で入力します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "※グループタイトルは1番のみで、他は""""のみでもよいです。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "※.NE" &
    "T系の出力であれば、ラップ時間はTimeSpan.Ticksの1項目になります。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "    メイン画面よりテンプレートを出力してご利用ください。"
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.LightYellow
        Me.GroupBox3.Controls.Add(Me.Label31)
        Me.GroupBox3.Controls.Add(Me.pnlTimeStamp)
        Me.GroupBox3.Controls.Add(Me.cbxAutoStamp)
        Me.GroupBox3.Controls.Add(Me.lblLapNo)
        Me.GroupBox3.Controls.Add(Me.Label29)
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Controls.Add(Me.txtGrpTitle)
        Me.GroupBox3.Controls.Add(Me.btnInsert)
        Me.GroupBox3.Controls.Add(Me.Label21)
        Me.GroupBox3.Controls.Add(Me.Label17)
        Me.GroupBox3.Controls.Add(Me.nudSec)
        Me.GroupBox3.Controls.Add(Me.nudMin)
        Me.GroupBox3.Controls.Add(Me.nudHour)
        Me.GroupBox3.Controls.Add(Me.nudMsec)
        Me.GroupBox3.Controls.Add(Me.Label16)
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Controls.Add(Me.Label14)
        Me.GroupBox3.Controls.Add(Me.lblGrpID)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.btnNewGroup)
        Me.GroupBox3.Location = New System.Drawing.Point(3, 254)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(743, 222)
        Me.GroupBox3.TabIndex = 38
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "直接入力"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.Label31.Location = New System.Drawing.Point(427, 100)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(251, 12)
        Me.Label31.TabIndex = 72
        Me.Label31.Text = "μ秒以下を持つデータは、CSVファイルで追加"
        '
        'pnlTimeStamp
        '
        Me.pnlTimeStamp.Controls.Add(Me.nudYear)
        Me.pnlTimeStamp.Controls.Add(Me.nudDay)
        Me.pnlTimeStamp.Controls.Add(Me.nudMs)
        Me.pnlTimeStamp.Controls.Add(Me.nudMonth)
        Me.pnlTimeStamp.Controls.Add(Me.nudH)
        Me.pnlTimeStamp.Controls.Add(Me.nudM)
        Me.pnlTimeStamp.Controls.Add(Me.nudS)
        Me.pnlTimeStamp.Controls.Add(Me.Label27)
        Me.pnlTimeStamp.Controls.Add(Me.Label28)
        Me.pnlTimeStamp.Controls.Add(Me.Label26)
        Me.pnlTimeStamp.Controls.Add(Me.Label24)
        Me.pnlTimeStamp.Controls.Add(Me.Label23)
        Me.pnlTimeStamp.Controls.Add(Me.Label22)
        Me.pnlTimeStamp.Location = New System.Drawing.Point(186, 151)
        Me.pnlTimeStamp.Name = "pnlTimeStamp"
        Me.pnlTimeStamp.Size = New System.Drawing.Size(442, 28)
        Me.pnlTimeStamp.TabIndex = 71
        '
        'nudYear
        '
        Me.nudYear.Location = New System.Drawing.Point(3, 3)
        Me.nudYear.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.nudYear.Name = "nudYear"
        Me.nudYear.Size = New System.Drawing.Size(55, 23)
        Me.nudYear.TabIndex = 58
        Me.nudYear.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ttpLapData.SetToolTip(Me.nudYear, "西暦")
        '
        'nudDay
        '
        Me.nudDay.Location = New System.Drawing.Point(144, 3)
        Me.nudDay.Maximum = New Decimal(New Integer() {31, 0, 0, 0})
        Me.nudDay.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudDay.Name = "nudDay"
        Me.nudDay.Size = New System.Drawing.Size(43, 23)
        Me.nudDay.TabIndex = 60
        Me.nudDay.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ttpLapData.SetToolTip(Me.nudDay, "閏年はチェックしていないので適宜入力してください")
        Me.nudDay.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'nudMs
        '
        Me.nudMs.Location = New System.Drawing.Point(381, 4)
        Me.nudMs.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.nudMs.Name = "nudMs"
        Me.nudMs.Size = New System.Drawing.Size(49, 23)
        Me.nudMs.TabIndex = 53
        Me.nudMs.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'nudMonth
        '
        Me.nudMonth.Location = New System.Drawing.Point(78, 3)
        Me.nudMonth.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
        Me.nudMonth.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudMonth.Name = "nudMonth"
        Me.nudMonth.Size = New System.Drawing.Size(44, 23)
        Me.nudMonth.TabIndex = 59
        Me.nudMonth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudMonth.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'nudH
        '
        Me.nudH.Location = New System.Drawing.Point(209, 3)
        Me.nudH.Maximum = New Decimal(New Integer() {23, 0, 0, 0})
        Me.nudH.Name = "nudH"
        Me.nudH.Size = New System.Drawing.Size(47, 23)
        Me.nudH.TabIndex = 50
        Me.nudH.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'nudM
        '
        Me.nudM.Location = New System.Drawing.Point(269, 3)
        Me.nudM.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.nudM.Name = "nudM"
        Me.nudM.Size = New System.Drawing.Size(43, 23)
        Me.nudM.TabIndex = 51
        Me.nudM.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'nudS
        '
        Me.nudS.Location = New System.Drawing.Point(325, 3)
        Me.nudS.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.nudS.Name = "nudS"
        Me.nudS.Size = New System.Drawing.Size(41, 23)
        Me.nudS.TabIndex = 52
        Me.nudS.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(124, 6)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(24, 16)
        Me.Label27.TabIndex = 62
        Me.Label27.Text = "月"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(189, 7)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(24, 16)
        Me.Label28.TabIndex = 63
        Me.Label28.Text = "日"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(58, 8)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(24, 16)
        Me.Label26.TabIndex = 61
        Me.Label26.Text = "年"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(252, 7)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(24, 16)
        Me.Label24.TabIndex = 54
        Me.Label24.Text = "："
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(308, 7)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(24, 16)
        Me.Label23.TabIndex = 55
        Me.Label23.Text = "："
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(369, 8)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(24, 16)
        Me.Label22.TabIndex = 56
        Me.Label22.Text = "．"
        '
        'cbxAutoStamp
        '
        Me.cbxAutoStamp.AutoSize = True
        Me.cbxAutoStamp.Location = New System.Drawing.Point(11, 155)
        Me.cbxAutoStamp.Name = "cbxAutoStamp"
        Me.cbxAutoStamp.Size = New System.Drawing.Size(171, 20)
        Me.cbxAutoStamp.TabIndex = 70
        Me.cbxAutoStamp.Text = "追加時間で自動付与"
        Me.cbxAutoStamp.UseVisualStyleBackColor = True
        '
        'lblLapNo
        '
        Me.lblLapNo.AutoSize = True
        Me.lblLapNo.Location = New System.Drawing.Point(118, 74)
        Me.lblLapNo.Name = "lblLapNo"
        Me.lblLapNo.Size = New System.Drawing.Size(16, 16)
        Me.lblLapNo.TabIndex = 68
        Me.lblLapNo.Text = "1"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(8, 74)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(88, 16)
        Me.Label29.TabIndex = 66
        Me.Label29.Text = "新ラップNo"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(185, 19)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(136, 16)
        Me.Label13.TabIndex = 65
        Me.Label13.Text = "グループタイトル"
        '
        'txtGrpTitle
        '
        Me.txtGrpTitle.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtGrpTitle.Location = New System.Drawing.Point(186, 38)
        Me.txtGrpTitle.Name = "txtGrpTitle"
        Me.txtGrpTitle.Size = New System.Drawing.Size(502, 23)
        Me.txtGrpTitle.TabIndex = 64
        '
        'btnInsert
        '
        Me.btnInsert.BackColor = System.Drawing.Color.LimeGreen
        Me.btnInsert.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnInsert.FlatAppearance.BorderSize = 0
        Me.btnInsert.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInsert.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnInsert.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnInsert.Image = My.Resources.Resources.Import_grey_16x
        Me.btnInsert.Location = New System.Drawing.Point(11, 181)
        Me.btnInsert.Name = "btnInsert"
        Me.btnInsert.Size = New System.Drawing.Size(57, 35)
        Me.btnInsert.TabIndex = 38
        Me.btnInsert.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ttpLapData.SetToolTip(Me.btnInsert, "１クリックで１件入力します" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "入力順が、ラップ順になります" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "別なラップにする場合は、新グループをクリックします")
        Me.btnInsert.UseVisualStyleBackColor = False
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(8, 128)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(248, 16)
        Me.Label21.TabIndex = 57
        Me.Label21.Text = "タイムスタンプ（必要なら入力）"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(185, 74)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(72, 16)
        Me.Label17.TabIndex = 48
        Me.Label17.Text = "ラップ値"
        '
        'nudSec
        '
        Me.nudSec.Location = New System.Drawing.Point(316, 93)
        Me.nudSec.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.nudSec.Name = "nudSec"
        Me.nudSec.Size = New System.Drawing.Size(41, 23)
        Me.nudSec.TabIndex = 41
        Me.nudSec.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ttpLapData.SetToolTip(Me.nudSec, "1～59秒")
        '
        'nudMin
        '
        Me.nudMin.Location = New System.Drawing.Point(257, 93)
        Me.nudMin.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.nudMin.Name = "nudMin"
        Me.nudMin.Size = New System.Drawing.Size(43, 23)
        Me.nudMin.TabIndex = 40
        Me.nudMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ttpLapData.SetToolTip(Me.nudMin, "1～59分")
        '
        'nudHour
        '
        Me.nudHour.Location = New System.Drawing.Point(186, 93)
        Me.nudHour.Maximum = New Decimal(New Integer() {8759, 0, 0, 0})
        Me.nudHour.Name = "nudHour"
        Me.nudHour.Size = New System.Drawing.Size(55, 23)
        Me.nudHour.TabIndex = 39
        Me.nudHour.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ttpLapData.SetToolTip(Me.nudHour, "1～365日までの時間")
        '
        'nudMsec
        '
        Me.nudMsec.Location = New System.Drawing.Point(372, 93)
        Me.nudMsec.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.nudMsec.Name = "nudMsec"
        Me.nudMsec.Size = New System.Drawing.Size(49, 23)
        Me.nudMsec.TabIndex = 42
        Me.nudMsec.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ttpLapData.SetToolTip(Me.nudMsec, "1～999ミリ秒")
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(360, 100)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(24, 16)
        Me.Label16.TabIndex = 47
        Me.Label16.Text = "．"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(298, 97)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(24, 16)
        Me.Label15.TabIndex = 46
        Me.Label15.Text = "："
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(240, 97)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(24, 16)
        Me.Label14.TabIndex = 45
        Me.Label14.Text = "："
        '
        'lblGrpID
        '
        Me.lblGrpID.AutoSize = True
        Me.lblGrpID.Location = New System.Drawing.Point(118, 19)
        Me.lblGrpID.Name = "lblGrpID"
        Me.lblGrpID.Size = New System.Drawing.Size(24, 16)
        Me.lblGrpID.TabIndex = 44
        Me.lblGrpID.Text = "99"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(8, 19)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(104, 16)
        Me.Label9.TabIndex = 43
        Me.Label9.Text = "新グループID"
        '
        'btnNewGroup
        '
        Me.btnNewGroup.BackColor = System.Drawing.Color.LimeGreen
        Me.btnNewGroup.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnNewGroup.FlatAppearance.BorderSize = 0
        Me.btnNewGroup.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnNewGroup.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnNewGroup.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNewGroup.Image = My.Resources.Resources.NewListQuery_16x
        Me.btnNewGroup.Location = New System.Drawing.Point(145, 16)
        Me.btnNewGroup.Name = "btnNewGroup"
        Me.btnNewGroup.Size = New System.Drawing.Size(34, 23)
        Me.btnNewGroup.TabIndex = 49
        Me.btnNewGroup.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ttpLapData.SetToolTip(Me.btnNewGroup, "新グループIDに切替")
        Me.btnNewGroup.UseVisualStyleBackColor = False
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.Label19.Location = New System.Drawing.Point(3, 3)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(743, 34)
        Me.Label19.TabIndex = 23
        Me.Label19.Text = "　　 外部計測データや、参考記録などを取り込んで比較できるようにします"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ttpLapData.SetToolTip(Me.Label19, "ライセンス有効化で比較可能になります" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "※タイママネジャで登録します")
        '
        'tabOutput
        '
        Me.tabOutput.BackColor = System.Drawing.Color.Ivory
        Me.tabOutput.Controls.Add(Me.pbxL_MarkCVSOut)
        Me.tabOutput.Controls.Add(Me.btnSelectOutputFolder)
        Me.tabOutput.Controls.Add(Me.cbxAllIn1)
        Me.tabOutput.Controls.Add(Me.txtOutputFile)
        Me.tabOutput.Controls.Add(Me.Label25)
        Me.tabOutput.Controls.Add(Me.GroupBox1)
        Me.tabOutput.Controls.Add(Me.Label20)
        Me.tabOutput.Controls.Add(Me.btnOutput)
        Me.tabOutput.Location = New System.Drawing.Point(4, 26)
        Me.tabOutput.Name = "tabOutput"
        Me.tabOutput.Size = New System.Drawing.Size(754, 482)
        Me.tabOutput.TabIndex = 4
        Me.tabOutput.Text = "CSV出力"
        '
        'pbxL_MarkCVSOut
        '
        Me.pbxL_MarkCVSOut.BackColor = System.Drawing.Color.Pink
        Me.pbxL_MarkCVSOut.BackgroundImage = My.Resources.Resources.license_icon_icons_com_48276
        Me.pbxL_MarkCVSOut.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pbxL_MarkCVSOut.Location = New System.Drawing.Point(3, 3)
        Me.pbxL_MarkCVSOut.Name = "pbxL_MarkCVSOut"
        Me.pbxL_MarkCVSOut.Size = New System.Drawing.Size(34, 34)
        Me.pbxL_MarkCVSOut.TabIndex = 24
        Me.pbxL_MarkCVSOut.TabStop = False
        '
        'btnSelectOutputFolder
        '
        Me.btnSelectOutputFolder.BackColor = System.Drawing.Color.LimeGreen
        Me.btnSelectOutputFolder.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnSelectOutputFolder.FlatAppearance.BorderSize = 0
        Me.btnSelectOutputFolder.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSelectOutputFolder.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnSelectOutputFolder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSelectOutputFolder.Image = My.Resources.Resources.FolderBrowserDialogControl_grey_16x
        Me.btnSelectOutputFolder.Location = New System.Drawing.Point(508, 388)
        Me.btnSelectOutputFolder.Name = "btnSelectOutputFolder"
        Me.btnSelectOutputFolder.Size = New System.Drawing.Size(34, 23)
        Me.btnSelectOutputFolder.TabIndex = 5
        Me.ttpLapData.SetToolTip(Me.btnSelectOutputFolder, "出力先フォルダを選択します")
        Me.btnSelectOutputFolder.UseVisualStyleBackColor = False
        '
        'cbxAllIn1
        '
        Me.cbxAllIn1.AutoSize = True
        Me.cbxAllIn1.Location = New System.Drawing.Point(17, 417)
        Me.cbxAllIn1.Name = "cbxAllIn1"
        Me.cbxAllIn1.Size = New System.Drawing.Size(403, 20)
        Me.cbxAllIn1.TabIndex = 21
        Me.cbxAllIn1.Text = "複数グループ選択時、まとめて1つのファイルに出力"
        Me.cbxAllIn1.UseVisualStyleBackColor = True
        '
        'txtOutputFile
        '
        Me.txtOutputFile.Location = New System.Drawing.Point(17, 388)
        Me.txtOutputFile.Name = "txtOutputFile"
        Me.txtOutputFile.ReadOnly = True
        Me.txtOutputFile.Size = New System.Drawing.Size(485, 23)
        Me.txtOutputFile.TabIndex = 3
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(14, 365)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(56, 16)
        Me.Label25.TabIndex = 4
        Me.Label25.Text = "出力先"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.LightYellow
        Me.GroupBox1.Controls.Add(Me.cbxIsComOut)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.cbxTimeStamp)
        Me.GroupBox1.Controls.Add(Me.rdoClearSelect)
        Me.GroupBox1.Controls.Add(Me.cbxGrp)
        Me.GroupBox1.Controls.Add(Me.rdoAllSelect)
        Me.GroupBox1.Controls.Add(Me.clxLapGrpNo3)
        Me.GroupBox1.Controls.Add(Me.cbxLapNo)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 47)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(739, 315)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "出力対象"
        '
        'cbxIsComOut
        '
        Me.cbxIsComOut.AutoSize = True
        Me.cbxIsComOut.Location = New System.Drawing.Point(356, 240)
        Me.cbxIsComOut.Name = "cbxIsComOut"
        Me.cbxIsComOut.Size = New System.Drawing.Size(139, 20)
        Me.cbxIsComOut.TabIndex = 23
        Me.cbxIsComOut.Text = "含む共通データ"
        Me.cbxIsComOut.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.GroupBox2.Controls.Add(Me.rdoCom)
        Me.GroupBox2.Controls.Add(Me.rdoDNet)
        Me.GroupBox2.Controls.Add(Me.rdoExcel)
        Me.GroupBox2.Controls.Add(Me.rdoSql)
        Me.GroupBox2.Controls.Add(Me.cbxTimeFormat)
        Me.GroupBox2.Location = New System.Drawing.Point(32, 43)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(701, 165)
        Me.GroupBox2.TabIndex = 22
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "時間データのフォーマット"
        '
        'rdoCom
        '
        Me.rdoCom.AutoSize = True
        Me.rdoCom.Location = New System.Drawing.Point(402, 107)
        Me.rdoCom.Name = "rdoCom"
        Me.rdoCom.Size = New System.Drawing.Size(266, 52)
        Me.rdoCom.TabIndex = 25
        Me.rdoCom.TabStop = True
        Me.rdoCom.Text = "汎用(マルチタイマIII可)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　LAP　HHHH,mm,ss,fffffff" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　TS　 yy" &
    "yy,MM,dd,HH,mm,ss,fff"
        Me.rdoCom.UseVisualStyleBackColor = True
        '
        'rdoDNet
        '
        Me.rdoDNet.Location = New System.Drawing.Point(6, 107)
        Me.rdoDNet.Name = "rdoDNet"
        Me.rdoDNet.Size = New System.Drawing.Size(390, 52)
        Me.rdoDNet.TabIndex = 24
        Me.rdoDNet.TabStop = True
        Me.rdoDNet.Text = ".NET系APL向け(マルチタイマIII可)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　LAP(TimeSpan.Ticks) nnnnnnnn(int64)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　TS　　　　       " &
    "　 yyyy,MM,dd,HH,mm,ss,fff"
        Me.rdoDNet.UseVisualStyleBackColor = True
        '
        'rdoExcel
        '
        Me.rdoExcel.AutoSize = True
        Me.rdoExcel.Location = New System.Drawing.Point(402, 48)
        Me.rdoExcel.Name = "rdoExcel"
        Me.rdoExcel.Size = New System.Drawing.Size(282, 52)
        Me.rdoExcel.TabIndex = 23
        Me.rdoExcel.TabStop = True
        Me.rdoExcel.Text = "Excel向け" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　LAP　""hhhh:mm:ss.000""" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　TS　 ""yyyy/" &
    "MM/dd hh:mm:ss.000"""
        Me.rdoExcel.UseVisualStyleBackColor = True
        '
        'rdoSql
        '
        Me.rdoSql.AllowDrop = True
        Me.rdoSql.Location = New System.Drawing.Point(6, 42)
        Me.rdoSql.Name = "rdoSql"
        Me.rdoSql.Size = New System.Drawing.Size(390, 65)
        Me.rdoSql.TabIndex = 22
        Me.rdoSql.TabStop = True
        Me.rdoSql.Text = "SQLサーバー向け" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　LAP(TIME)　　　""HHHH:mm:ss.fffffff""" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　TS(DATETI" &
    "ME2)  ""yyyy-MM-dd HH:mm:ss.fff"""
        Me.rdoSql.UseVisualStyleBackColor = True
        '
        'cbxTimeFormat
        '
        Me.cbxTimeFormat.AutoSize = True
        Me.cbxTimeFormat.Location = New System.Drawing.Point(6, 22)
        Me.cbxTimeFormat.Name = "cbxTimeFormat"
        Me.cbxTimeFormat.Size = New System.Drawing.Size(427, 20)
        Me.cbxTimeFormat.TabIndex = 21
        Me.cbxTimeFormat.Text = "ラップ・タイムスタンプの形式を取り込み先に合わせる"
        Me.cbxTimeFormat.UseVisualStyleBackColor = True
        '
        'cbxTimeStamp
        '
        Me.cbxTimeStamp.AutoSize = True
        Me.cbxTimeStamp.Location = New System.Drawing.Point(218, 22)
        Me.cbxTimeStamp.Name = "cbxTimeStamp"
        Me.cbxTimeStamp.Size = New System.Drawing.Size(139, 20)
        Me.cbxTimeStamp.TabIndex = 2
        Me.cbxTimeStamp.Text = "タイムスタンプ"
        Me.cbxTimeStamp.UseVisualStyleBackColor = True
        '
        'rdoClearSelect
        '
        Me.rdoClearSelect.AutoSize = True
        Me.rdoClearSelect.Location = New System.Drawing.Point(500, 214)
        Me.rdoClearSelect.Name = "rdoClearSelect"
        Me.rdoClearSelect.Size = New System.Drawing.Size(74, 20)
        Me.rdoClearSelect.TabIndex = 20
        Me.rdoClearSelect.TabStop = True
        Me.rdoClearSelect.Text = "全解除"
        Me.rdoClearSelect.UseVisualStyleBackColor = True
        '
        'cbxGrp
        '
        Me.cbxGrp.AutoSize = True
        Me.cbxGrp.Location = New System.Drawing.Point(16, 22)
        Me.cbxGrp.Name = "cbxGrp"
        Me.cbxGrp.Size = New System.Drawing.Size(107, 20)
        Me.cbxGrp.TabIndex = 0
        Me.cbxGrp.Text = "グループID"
        Me.ttpLapData.SetToolTip(Me.cbxGrp, "チェック時、汎用は選択できません")
        Me.cbxGrp.UseVisualStyleBackColor = True
        '
        'rdoAllSelect
        '
        Me.rdoAllSelect.AutoSize = True
        Me.rdoAllSelect.Location = New System.Drawing.Point(356, 214)
        Me.rdoAllSelect.Name = "rdoAllSelect"
        Me.rdoAllSelect.Size = New System.Drawing.Size(138, 20)
        Me.rdoAllSelect.TabIndex = 19
        Me.rdoAllSelect.TabStop = True
        Me.rdoAllSelect.Text = "全グループ選択"
        Me.rdoAllSelect.UseVisualStyleBackColor = True
        '
        'clxLapGrpNo3
        '
        Me.clxLapGrpNo3.CheckOnClick = True
        Me.clxLapGrpNo3.FormattingEnabled = True
        Me.clxLapGrpNo3.Location = New System.Drawing.Point(16, 214)
        Me.clxLapGrpNo3.Name = "clxLapGrpNo3"
        Me.clxLapGrpNo3.Size = New System.Drawing.Size(334, 94)
        Me.clxLapGrpNo3.TabIndex = 18
        '
        'cbxLapNo
        '
        Me.cbxLapNo.AutoSize = True
        Me.cbxLapNo.Location = New System.Drawing.Point(143, 22)
        Me.cbxLapNo.Name = "cbxLapNo"
        Me.cbxLapNo.Size = New System.Drawing.Size(59, 20)
        Me.cbxLapNo.TabIndex = 1
        Me.cbxLapNo.Text = "順番"
        Me.cbxLapNo.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.Label20.Location = New System.Drawing.Point(3, 3)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(743, 34)
        Me.Label20.TabIndex = 0
        Me.Label20.Text = "　　 ラップデータをCSVファイルに出力します"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ttpLapData.SetToolTip(Me.Label20, "ライセンス有効化で比較可能になります" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "※タイママネジャで登録します")
        '
        'btnOutput
        '
        Me.btnOutput.BackColor = System.Drawing.Color.LimeGreen
        Me.btnOutput.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnOutput.FlatAppearance.BorderSize = 0
        Me.btnOutput.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnOutput.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnOutput.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOutput.Image = My.Resources.Resources.FileDestination_16x
        Me.btnOutput.Location = New System.Drawing.Point(8, 444)
        Me.btnOutput.Name = "btnOutput"
        Me.btnOutput.Size = New System.Drawing.Size(62, 32)
        Me.btnOutput.TabIndex = 2
        Me.ttpLapData.SetToolTip(Me.btnOutput, "ファイルに出力します")
        Me.btnOutput.UseVisualStyleBackColor = False
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackgroundImage = My.Resources.Resources.Close_red_16x
        Me.btnClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnClose.Location = New System.Drawing.Point(722, 4)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(34, 23)
        Me.btnClose.TabIndex = 3
        Me.ttpLapData.SetToolTip(Me.btnClose, "閉じる")
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnWindowReset
        '
        Me.btnWindowReset.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnWindowReset.BackgroundImage = My.Resources.Resources.View_16x_32
        Me.btnWindowReset.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnWindowReset.Location = New System.Drawing.Point(682, 4)
        Me.btnWindowReset.Name = "btnWindowReset"
        Me.btnWindowReset.Size = New System.Drawing.Size(34, 23)
        Me.btnWindowReset.TabIndex = 2
        Me.ttpLapData.SetToolTip(Me.btnWindowReset, "画面サイズを元に戻す")
        Me.btnWindowReset.UseVisualStyleBackColor = True
        '
        'ofdLap
        '
        Me.ofdLap.FileName = "OpenFileDialog1"
        '
        'tmrAutoUpdateInterval
        '
        Me.tmrAutoUpdateInterval.Interval = 1000
        '
        'F_ViewLap
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gainsboro
        Me.ClientSize = New System.Drawing.Size(762, 519)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnWindowReset)
        Me.Controls.Add(Me.tabCtrl)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "F_ViewLap"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "LAPデータ管理"
        Me.ttpLapData.SetToolTip(Me, "指定しない場合は、.NETのTicksなので、DateTimeで取り込めます")
        CType(Me.chtLap, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabCtrl.ResumeLayout(False)
        Me.tabLapLog.ResumeLayout(False)
        Me.tabLapLog.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.dgvLapGrp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvLap, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel5.ResumeLayout(False)
        CType(Me.chtSelected, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabCompAvg.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.pnlLisenceGrphItem.ResumeLayout(False)
        Me.pnlLisenceGrphItem.PerformLayout()
        CType(Me.pbxL_MarkGrph, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.tabCompTotal.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.pnlLisenceAllGrphItem.ResumeLayout(False)
        Me.pnlLisenceAllGrphItem.PerformLayout()
        CType(Me.pbxL_MarkAllGrph, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        CType(Me.chtTotal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabInput.ResumeLayout(False)
        Me.tabInput.PerformLayout()
        CType(Me.pbxL_MarkCSVIn, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.pnlTimeStamp.ResumeLayout(False)
        Me.pnlTimeStamp.PerformLayout()
        CType(Me.nudYear, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMonth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudH, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudSec, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudHour, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMsec, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabOutput.ResumeLayout(False)
        Me.tabOutput.PerformLayout()
        CType(Me.pbxL_MarkCVSOut, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class

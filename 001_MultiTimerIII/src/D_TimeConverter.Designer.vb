<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class D_TimeConverter
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.rdoCount = New System.Windows.Forms.RadioButton()
        Me.rdoPoint = New System.Windows.Forms.RadioButton()
        Me.nudInputTime = New System.Windows.Forms.NumericUpDown()
        Me.dtpEndTime = New System.Windows.Forms.DateTimePicker()
        Me.cbxCountimmediately = New System.Windows.Forms.CheckBox()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        CType(Me.nudInputTime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'rdoCount
        '
        Me.rdoCount.Checked = True
        Me.rdoCount.Location = New System.Drawing.Point(12, 12)
        Me.rdoCount.Name = "rdoCount"
        Me.rdoCount.Size = New System.Drawing.Size(120, 22)
        Me.rdoCount.TabIndex = 0
        Me.rdoCount.TabStop = True
        Me.rdoCount.Text = "秒数"
        '
        'rdoPoint
        '
        Me.rdoPoint.Location = New System.Drawing.Point(12, 44)
        Me.rdoPoint.Name = "rdoPoint"
        Me.rdoPoint.Size = New System.Drawing.Size(120, 22)
        Me.rdoPoint.TabIndex = 2
        Me.rdoPoint.Text = "終了時刻"
        '
        'nudInputTime
        '
        Me.nudInputTime.Location = New System.Drawing.Point(138, 12)
        Me.nudInputTime.Maximum = New Decimal(New Integer() {31536000, 0, 0, 0})
        Me.nudInputTime.Name = "nudInputTime"
        Me.nudInputTime.Size = New System.Drawing.Size(200, 22)
        Me.nudInputTime.TabIndex = 1
        Me.nudInputTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'dtpEndTime
        '
        Me.dtpEndTime.CustomFormat = "yyyy/MM/dd HH:mm:ss"
        Me.dtpEndTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEndTime.Location = New System.Drawing.Point(138, 44)
        Me.dtpEndTime.Name = "dtpEndTime"
        Me.dtpEndTime.ShowUpDown = True
        Me.dtpEndTime.Size = New System.Drawing.Size(200, 22)
        Me.dtpEndTime.TabIndex = 3
        '
        'cbxCountimmediately
        '
        Me.cbxCountimmediately.Location = New System.Drawing.Point(12, 76)
        Me.cbxCountimmediately.Name = "cbxCountimmediately"
        Me.cbxCountimmediately.Size = New System.Drawing.Size(326, 22)
        Me.cbxCountimmediately.TabIndex = 4
        Me.cbxCountimmediately.Text = "すぐにカウントを開始する"
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(138, 108)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(89, 27)
        Me.OK_Button.TabIndex = 5
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(241, 108)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(97, 27)
        Me.Cancel_Button.TabIndex = 6
        Me.Cancel_Button.Text = "キャンセル"
        '
        'D_TimeConverter
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.GhostWhite
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(350, 146)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.cbxCountimmediately)
        Me.Controls.Add(Me.dtpEndTime)
        Me.Controls.Add(Me.nudInputTime)
        Me.Controls.Add(Me.rdoPoint)
        Me.Controls.Add(Me.rdoCount)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "D_TimeConverter"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "時刻変換"
        CType(Me.nudInputTime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents rdoCount As System.Windows.Forms.RadioButton
    Friend WithEvents rdoPoint As System.Windows.Forms.RadioButton
    Friend WithEvents nudInputTime As System.Windows.Forms.NumericUpDown
    Friend WithEvents dtpEndTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents cbxCountimmediately As System.Windows.Forms.CheckBox
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button

End Class

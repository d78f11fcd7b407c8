<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ColorBalanceConvertForm
    Inherits csEdit.ProcessBaseForm

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.grpCOLOR_BALANCE_CHANGE_RGB = New csCore.Forms.csGroupBox()
        Me.GroupBox6 = New csCore.Forms.csGroupBox()
        Me.rdoCOLOR_BALANCE_CALCTYPE2 = New System.Windows.Forms.RadioButton()
        Me.rdoCOLOR_BALANCE_CALCTYPE1 = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.nudCOLOR_BALANCE_B = New System.Windows.Forms.NumericUpDown()
        Me.nudCOLOR_BALANCE_G = New System.Windows.Forms.NumericUpDown()
        Me.nudCOLOR_BALANCE_R = New System.Windows.Forms.NumericUpDown()
        Me.trkCOLOR_BALANCE_R = New csCore.Forms.csTrackBar()
        Me.trkCOLOR_BALANCE_G = New csCore.Forms.csTrackBar()
        Me.trkCOLOR_BALANCE_B = New csCore.Forms.csTrackBar()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New csCore.Forms.csGroupBox()
        Me.NumericUpDown5 = New System.Windows.Forms.NumericUpDown()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.TrackBar4 = New csCore.Forms.csTrackBar()
        Me.NumericUpDown4 = New System.Windows.Forms.NumericUpDown()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.TrackBar1 = New csCore.Forms.csTrackBar()
        Me.grpCOLOR_BALANCE_CHANGE_RGB.SuspendLayout
        Me.GroupBox6.SuspendLayout
        CType(Me.nudCOLOR_BALANCE_B,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.nudCOLOR_BALANCE_G,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.nudCOLOR_BALANCE_R,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.trkCOLOR_BALANCE_R,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.trkCOLOR_BALANCE_G,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.trkCOLOR_BALANCE_B,System.ComponentModel.ISupportInitialize).BeginInit
        Me.GroupBox1.SuspendLayout
        CType(Me.NumericUpDown5,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.TrackBar4,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.NumericUpDown4,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.TrackBar1,System.ComponentModel.ISupportInitialize).BeginInit
        Me.SuspendLayout
        '
        'pnlPREVIEW
        '
        Me.pnlPREVIEW.Size = New System.Drawing.Size(460, 260)
        '
        'cmdEXEC
        '
        Me.cmdEXEC.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.cmdEXEC.Location = New System.Drawing.Point(310, 430)
        '
        'cmdCANCEL
        '
        Me.cmdCANCEL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.cmdCANCEL.Location = New System.Drawing.Point(392, 430)
        '
        'grpCOLOR_BALANCE_CHANGE_RGB
        '
        Me.grpCOLOR_BALANCE_CHANGE_RGB.Controls.Add(Me.GroupBox6)
        Me.grpCOLOR_BALANCE_CHANGE_RGB.Controls.Add(Me.Label2)
        Me.grpCOLOR_BALANCE_CHANGE_RGB.Controls.Add(Me.nudCOLOR_BALANCE_B)
        Me.grpCOLOR_BALANCE_CHANGE_RGB.Controls.Add(Me.nudCOLOR_BALANCE_G)
        Me.grpCOLOR_BALANCE_CHANGE_RGB.Controls.Add(Me.nudCOLOR_BALANCE_R)
        Me.grpCOLOR_BALANCE_CHANGE_RGB.Controls.Add(Me.trkCOLOR_BALANCE_R)
        Me.grpCOLOR_BALANCE_CHANGE_RGB.Controls.Add(Me.trkCOLOR_BALANCE_G)
        Me.grpCOLOR_BALANCE_CHANGE_RGB.Controls.Add(Me.trkCOLOR_BALANCE_B)
        Me.grpCOLOR_BALANCE_CHANGE_RGB.Controls.Add(Me.Label6)
        Me.grpCOLOR_BALANCE_CHANGE_RGB.Controls.Add(Me.Label28)
        Me.grpCOLOR_BALANCE_CHANGE_RGB.Controls.Add(Me.Label7)
        Me.grpCOLOR_BALANCE_CHANGE_RGB.Location = New System.Drawing.Point(8, 291)
        Me.grpCOLOR_BALANCE_CHANGE_RGB.Name = "grpCOLOR_BALANCE_CHANGE_RGB"
        Me.grpCOLOR_BALANCE_CHANGE_RGB.Size = New System.Drawing.Size(229, 129)
        Me.grpCOLOR_BALANCE_CHANGE_RGB.TabIndex = 60
        Me.grpCOLOR_BALANCE_CHANGE_RGB.TabStop = false
        Me.grpCOLOR_BALANCE_CHANGE_RGB.Text = "基本"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.rdoCOLOR_BALANCE_CALCTYPE2)
        Me.GroupBox6.Controls.Add(Me.rdoCOLOR_BALANCE_CALCTYPE1)
        Me.GroupBox6.Location = New System.Drawing.Point(115, 8)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(107, 31)
        Me.GroupBox6.TabIndex = 62
        Me.GroupBox6.TabStop = false
        '
        'rdoCOLOR_BALANCE_CALCTYPE2
        '
        Me.rdoCOLOR_BALANCE_CALCTYPE2.AutoSize = true
        Me.rdoCOLOR_BALANCE_CALCTYPE2.Location = New System.Drawing.Point(57, 11)
        Me.rdoCOLOR_BALANCE_CALCTYPE2.Name = "rdoCOLOR_BALANCE_CALCTYPE2"
        Me.rdoCOLOR_BALANCE_CALCTYPE2.Size = New System.Drawing.Size(47, 16)
        Me.rdoCOLOR_BALANCE_CALCTYPE2.TabIndex = 60
        Me.rdoCOLOR_BALANCE_CALCTYPE2.TabStop = true
        Me.rdoCOLOR_BALANCE_CALCTYPE2.Text = "乗算"
        Me.rdoCOLOR_BALANCE_CALCTYPE2.UseVisualStyleBackColor = true
        '
        'rdoCOLOR_BALANCE_CALCTYPE1
        '
        Me.rdoCOLOR_BALANCE_CALCTYPE1.AutoSize = true
        Me.rdoCOLOR_BALANCE_CALCTYPE1.Location = New System.Drawing.Point(9, 11)
        Me.rdoCOLOR_BALANCE_CALCTYPE1.Name = "rdoCOLOR_BALANCE_CALCTYPE1"
        Me.rdoCOLOR_BALANCE_CALCTYPE1.Size = New System.Drawing.Size(47, 16)
        Me.rdoCOLOR_BALANCE_CALCTYPE1.TabIndex = 59
        Me.rdoCOLOR_BALANCE_CALCTYPE1.TabStop = true
        Me.rdoCOLOR_BALANCE_CALCTYPE1.Text = "加算"
        Me.rdoCOLOR_BALANCE_CALCTYPE1.UseVisualStyleBackColor = true
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(61, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 23)
        Me.Label2.TabIndex = 61
        Me.Label2.Text = "計算方法"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudCOLOR_BALANCE_B
        '
        Me.nudCOLOR_BALANCE_B.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudCOLOR_BALANCE_B.Location = New System.Drawing.Point(176, 100)
        Me.nudCOLOR_BALANCE_B.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.nudCOLOR_BALANCE_B.Name = "nudCOLOR_BALANCE_B"
        Me.nudCOLOR_BALANCE_B.Size = New System.Drawing.Size(47, 19)
        Me.nudCOLOR_BALANCE_B.TabIndex = 58
        Me.nudCOLOR_BALANCE_B.Value = New Decimal(New Integer() {60, 0, 0, 0})
        '
        'nudCOLOR_BALANCE_G
        '
        Me.nudCOLOR_BALANCE_G.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudCOLOR_BALANCE_G.Location = New System.Drawing.Point(176, 75)
        Me.nudCOLOR_BALANCE_G.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.nudCOLOR_BALANCE_G.Name = "nudCOLOR_BALANCE_G"
        Me.nudCOLOR_BALANCE_G.Size = New System.Drawing.Size(47, 19)
        Me.nudCOLOR_BALANCE_G.TabIndex = 57
        Me.nudCOLOR_BALANCE_G.Value = New Decimal(New Integer() {60, 0, 0, 0})
        '
        'nudCOLOR_BALANCE_R
        '
        Me.nudCOLOR_BALANCE_R.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudCOLOR_BALANCE_R.Location = New System.Drawing.Point(176, 50)
        Me.nudCOLOR_BALANCE_R.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.nudCOLOR_BALANCE_R.Name = "nudCOLOR_BALANCE_R"
        Me.nudCOLOR_BALANCE_R.Size = New System.Drawing.Size(47, 19)
        Me.nudCOLOR_BALANCE_R.TabIndex = 56
        Me.nudCOLOR_BALANCE_R.Value = New Decimal(New Integer() {60, 0, 0, 0})
        '
        'trkCOLOR_BALANCE_R
        '
        Me.trkCOLOR_BALANCE_R.AutoSize = false
        Me.trkCOLOR_BALANCE_R.BackColor = System.Drawing.SystemColors.Control
        Me.trkCOLOR_BALANCE_R.LargeChange = 1
        Me.trkCOLOR_BALANCE_R.Location = New System.Drawing.Point(25, 50)
        Me.trkCOLOR_BALANCE_R.Maximum = 500
        Me.trkCOLOR_BALANCE_R.Name = "trkCOLOR_BALANCE_R"
        Me.trkCOLOR_BALANCE_R.Size = New System.Drawing.Size(146, 19)
        Me.trkCOLOR_BALANCE_R.TabIndex = 49
        Me.trkCOLOR_BALANCE_R.TickFrequency = 50
        Me.trkCOLOR_BALANCE_R.Value = 10
        '
        'trkCOLOR_BALANCE_G
        '
        Me.trkCOLOR_BALANCE_G.AutoSize = false
        Me.trkCOLOR_BALANCE_G.BackColor = System.Drawing.SystemColors.Control
        Me.trkCOLOR_BALANCE_G.LargeChange = 1
        Me.trkCOLOR_BALANCE_G.Location = New System.Drawing.Point(25, 75)
        Me.trkCOLOR_BALANCE_G.Maximum = 500
        Me.trkCOLOR_BALANCE_G.Name = "trkCOLOR_BALANCE_G"
        Me.trkCOLOR_BALANCE_G.Size = New System.Drawing.Size(146, 19)
        Me.trkCOLOR_BALANCE_G.TabIndex = 50
        Me.trkCOLOR_BALANCE_G.TickFrequency = 50
        Me.trkCOLOR_BALANCE_G.Value = 10
        '
        'trkCOLOR_BALANCE_B
        '
        Me.trkCOLOR_BALANCE_B.AutoSize = false
        Me.trkCOLOR_BALANCE_B.BackColor = System.Drawing.SystemColors.Control
        Me.trkCOLOR_BALANCE_B.LargeChange = 1
        Me.trkCOLOR_BALANCE_B.Location = New System.Drawing.Point(25, 100)
        Me.trkCOLOR_BALANCE_B.Maximum = 500
        Me.trkCOLOR_BALANCE_B.Name = "trkCOLOR_BALANCE_B"
        Me.trkCOLOR_BALANCE_B.Size = New System.Drawing.Size(146, 19)
        Me.trkCOLOR_BALANCE_B.TabIndex = 51
        Me.trkCOLOR_BALANCE_B.TickFrequency = 50
        Me.trkCOLOR_BALANCE_B.Value = 10
        '
        'Label6
        '
        Me.Label6.ForeColor = System.Drawing.Color.Red
        Me.Label6.Location = New System.Drawing.Point(8, 50)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(20, 19)
        Me.Label6.TabIndex = 52
        Me.Label6.Text = "R"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label28
        '
        Me.Label28.ForeColor = System.Drawing.Color.Blue
        Me.Label28.Location = New System.Drawing.Point(8, 100)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(20, 19)
        Me.Label28.TabIndex = 55
        Me.Label28.Text = "B"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.ForeColor = System.Drawing.Color.Green
        Me.Label7.Location = New System.Drawing.Point(8, 75)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(20, 19)
        Me.Label7.TabIndex = 53
        Me.Label7.Text = "G"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.NumericUpDown5)
        Me.GroupBox1.Controls.Add(Me.Label30)
        Me.GroupBox1.Controls.Add(Me.TrackBar4)
        Me.GroupBox1.Controls.Add(Me.NumericUpDown4)
        Me.GroupBox1.Controls.Add(Me.Label29)
        Me.GroupBox1.Controls.Add(Me.TrackBar1)
        Me.GroupBox1.Location = New System.Drawing.Point(240, 291)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(229, 129)
        Me.GroupBox1.TabIndex = 59
        Me.GroupBox1.TabStop = false
        Me.GroupBox1.Text = "詳細"
        '
        'NumericUpDown5
        '
        Me.NumericUpDown5.Location = New System.Drawing.Point(176, 43)
        Me.NumericUpDown5.Name = "NumericUpDown5"
        Me.NumericUpDown5.Size = New System.Drawing.Size(47, 19)
        Me.NumericUpDown5.TabIndex = 62
        Me.NumericUpDown5.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'Label30
        '
        Me.Label30.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.Label30.ForeColor = System.Drawing.Color.Black
        Me.Label30.Location = New System.Drawing.Point(8, 42)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(51, 19)
        Me.Label30.TabIndex = 61
        Me.Label30.Text = "ｺﾝﾄﾗｽﾄ"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TrackBar4
        '
        Me.TrackBar4.AutoSize = false
        Me.TrackBar4.LargeChange = 1
        Me.TrackBar4.Location = New System.Drawing.Point(62, 42)
        Me.TrackBar4.Maximum = 100
        Me.TrackBar4.Name = "TrackBar4"
        Me.TrackBar4.Size = New System.Drawing.Size(109, 19)
        Me.TrackBar4.TabIndex = 60
        Me.TrackBar4.TickFrequency = 10
        Me.TrackBar4.Value = 10
        '
        'NumericUpDown4
        '
        Me.NumericUpDown4.Location = New System.Drawing.Point(176, 18)
        Me.NumericUpDown4.Name = "NumericUpDown4"
        Me.NumericUpDown4.Size = New System.Drawing.Size(47, 19)
        Me.NumericUpDown4.TabIndex = 59
        Me.NumericUpDown4.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'Label29
        '
        Me.Label29.ForeColor = System.Drawing.Color.Black
        Me.Label29.Location = New System.Drawing.Point(8, 18)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(40, 19)
        Me.Label29.TabIndex = 58
        Me.Label29.Text = "明るさ"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TrackBar1
        '
        Me.TrackBar1.AutoSize = false
        Me.TrackBar1.LargeChange = 1
        Me.TrackBar1.Location = New System.Drawing.Point(62, 18)
        Me.TrackBar1.Maximum = 100
        Me.TrackBar1.Name = "TrackBar1"
        Me.TrackBar1.Size = New System.Drawing.Size(109, 19)
        Me.TrackBar1.TabIndex = 57
        Me.TrackBar1.TickFrequency = 10
        Me.TrackBar1.Value = 10
        '
        'ColorBalanceConvertForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 12!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(481, 460)
        Me.Controls.Add(Me.grpCOLOR_BALANCE_CHANGE_RGB)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "ColorBalanceConvertForm"
        Me.Text = "色調補正"
        Me.Controls.SetChildIndex(Me.cmdEXEC, 0)
        Me.Controls.SetChildIndex(Me.cmdCANCEL, 0)
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.pnlPREVIEW, 0)
        Me.Controls.SetChildIndex(Me.grpCOLOR_BALANCE_CHANGE_RGB, 0)
        Me.grpCOLOR_BALANCE_CHANGE_RGB.ResumeLayout(false)
        Me.GroupBox6.ResumeLayout(false)
        Me.GroupBox6.PerformLayout
        CType(Me.nudCOLOR_BALANCE_B,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.nudCOLOR_BALANCE_G,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.nudCOLOR_BALANCE_R,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.trkCOLOR_BALANCE_R,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.trkCOLOR_BALANCE_G,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.trkCOLOR_BALANCE_B,System.ComponentModel.ISupportInitialize).EndInit
        Me.GroupBox1.ResumeLayout(false)
        CType(Me.NumericUpDown5,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.TrackBar4,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.NumericUpDown4,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.TrackBar1,System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents grpCOLOR_BALANCE_CHANGE_RGB As csCore.Forms.csGroupBox
    Friend WithEvents GroupBox6 As csCore.Forms.csGroupBox
    Friend WithEvents rdoCOLOR_BALANCE_CALCTYPE2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoCOLOR_BALANCE_CALCTYPE1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents nudCOLOR_BALANCE_B As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudCOLOR_BALANCE_G As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudCOLOR_BALANCE_R As System.Windows.Forms.NumericUpDown
    Friend WithEvents trkCOLOR_BALANCE_R As csCore.Forms.csTrackBar
    Friend WithEvents trkCOLOR_BALANCE_G As csCore.Forms.csTrackBar
    Friend WithEvents trkCOLOR_BALANCE_B As csCore.Forms.csTrackBar
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As csCore.Forms.csGroupBox
    Friend WithEvents NumericUpDown5 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents TrackBar4 As csCore.Forms.csTrackBar
    Friend WithEvents NumericUpDown4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents TrackBar1 As csCore.Forms.csTrackBar

End Class

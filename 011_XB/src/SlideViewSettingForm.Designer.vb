<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SlideViewSettingForm
    Inherits csCore.Forms.csDialogBaseForm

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
        Me.cmdCANCEL = New System.Windows.Forms.Button
        Me.cmdEXPORT = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.rdoEXPORT_FILE_2 = New System.Windows.Forms.RadioButton
        Me.rdoEXPORT_FILE_1 = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblEXPORT_FILE_COUNT = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.rdoANIMATE_OPTION_1 = New System.Windows.Forms.RadioButton
        Me.rdoANIMATE_OPTION_2 = New System.Windows.Forms.RadioButton
        Me.lblHoldTime = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.tckHoldTime = New System.Windows.Forms.TrackBar
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.rdoSCREEN_SIZE_2 = New System.Windows.Forms.RadioButton
        Me.rdoSCREEN_SIZE_3 = New System.Windows.Forms.RadioButton
        Me.rdoSCREEN_SIZE_1 = New System.Windows.Forms.RadioButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.tckHoldTime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdCANCEL
        '
        Me.cmdCANCEL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCANCEL.Location = New System.Drawing.Point(329, 295)
        Me.cmdCANCEL.Name = "cmdCANCEL"
        Me.cmdCANCEL.Size = New System.Drawing.Size(89, 24)
        Me.cmdCANCEL.TabIndex = 5
        Me.cmdCANCEL.Text = "キャンセル"
        Me.cmdCANCEL.UseVisualStyleBackColor = True
        '
        'cmdEXPORT
        '
        Me.cmdEXPORT.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdEXPORT.Location = New System.Drawing.Point(234, 295)
        Me.cmdEXPORT.Name = "cmdEXPORT"
        Me.cmdEXPORT.Size = New System.Drawing.Size(89, 24)
        Me.cmdEXPORT.TabIndex = 4
        Me.cmdEXPORT.Text = "開始"
        Me.cmdEXPORT.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.rdoEXPORT_FILE_2)
        Me.GroupBox3.Controls.Add(Me.rdoEXPORT_FILE_1)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(238, 46)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "スライド対象"
        '
        'rdoEXPORT_FILE_2
        '
        Me.rdoEXPORT_FILE_2.AutoSize = True
        Me.rdoEXPORT_FILE_2.Location = New System.Drawing.Point(130, 18)
        Me.rdoEXPORT_FILE_2.Name = "rdoEXPORT_FILE_2"
        Me.rdoEXPORT_FILE_2.Size = New System.Drawing.Size(93, 16)
        Me.rdoEXPORT_FILE_2.TabIndex = 1
        Me.rdoEXPORT_FILE_2.Text = "選択中の画像"
        Me.rdoEXPORT_FILE_2.UseVisualStyleBackColor = True
        '
        'rdoEXPORT_FILE_1
        '
        Me.rdoEXPORT_FILE_1.AutoSize = True
        Me.rdoEXPORT_FILE_1.Checked = True
        Me.rdoEXPORT_FILE_1.Location = New System.Drawing.Point(20, 18)
        Me.rdoEXPORT_FILE_1.Name = "rdoEXPORT_FILE_1"
        Me.rdoEXPORT_FILE_1.Size = New System.Drawing.Size(93, 16)
        Me.rdoEXPORT_FILE_1.TabIndex = 0
        Me.rdoEXPORT_FILE_1.TabStop = True
        Me.rdoEXPORT_FILE_1.Text = "表示中の画像"
        Me.rdoEXPORT_FILE_1.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(268, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(82, 19)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "出力ファイル数"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblEXPORT_FILE_COUNT
        '
        Me.lblEXPORT_FILE_COUNT.Location = New System.Drawing.Point(356, 27)
        Me.lblEXPORT_FILE_COUNT.Name = "lblEXPORT_FILE_COUNT"
        Me.lblEXPORT_FILE_COUNT.Size = New System.Drawing.Size(60, 19)
        Me.lblEXPORT_FILE_COUNT.TabIndex = 2
        Me.lblEXPORT_FILE_COUNT.Text = "99,999 枚"
        Me.lblEXPORT_FILE_COUNT.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GroupBox4)
        Me.GroupBox1.Controls.Add(Me.lblHoldTime)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.tckHoldTime)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 64)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(404, 188)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "スライド設定"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.rdoANIMATE_OPTION_1)
        Me.GroupBox4.Controls.Add(Me.rdoANIMATE_OPTION_2)
        Me.GroupBox4.Location = New System.Drawing.Point(20, 126)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(262, 46)
        Me.GroupBox4.TabIndex = 7
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "効果"
        Me.GroupBox4.Visible = False
        '
        'rdoANIMATE_OPTION_1
        '
        Me.rdoANIMATE_OPTION_1.AutoSize = True
        Me.rdoANIMATE_OPTION_1.Checked = True
        Me.rdoANIMATE_OPTION_1.Location = New System.Drawing.Point(20, 18)
        Me.rdoANIMATE_OPTION_1.Name = "rdoANIMATE_OPTION_1"
        Me.rdoANIMATE_OPTION_1.Size = New System.Drawing.Size(59, 16)
        Me.rdoANIMATE_OPTION_1.TabIndex = 2
        Me.rdoANIMATE_OPTION_1.TabStop = True
        Me.rdoANIMATE_OPTION_1.Text = "ランダム"
        Me.rdoANIMATE_OPTION_1.UseVisualStyleBackColor = True
        '
        'rdoANIMATE_OPTION_2
        '
        Me.rdoANIMATE_OPTION_2.AutoSize = True
        Me.rdoANIMATE_OPTION_2.Checked = True
        Me.rdoANIMATE_OPTION_2.Location = New System.Drawing.Point(94, 18)
        Me.rdoANIMATE_OPTION_2.Name = "rdoANIMATE_OPTION_2"
        Me.rdoANIMATE_OPTION_2.Size = New System.Drawing.Size(59, 16)
        Me.rdoANIMATE_OPTION_2.TabIndex = 0
        Me.rdoANIMATE_OPTION_2.TabStop = True
        Me.rdoANIMATE_OPTION_2.Text = "カスタム"
        Me.rdoANIMATE_OPTION_2.UseVisualStyleBackColor = True
        '
        'lblHoldTime
        '
        Me.lblHoldTime.Location = New System.Drawing.Point(329, 24)
        Me.lblHoldTime.Name = "lblHoldTime"
        Me.lblHoldTime.Size = New System.Drawing.Size(68, 19)
        Me.lblHoldTime.TabIndex = 2
        Me.lblHoldTime.Text = "999秒"
        Me.lblHoldTime.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(18, 24)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(68, 19)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "切替秒数"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tckHoldTime
        '
        Me.tckHoldTime.AutoSize = False
        Me.tckHoldTime.Location = New System.Drawing.Point(92, 20)
        Me.tckHoldTime.Maximum = 120
        Me.tckHoldTime.Minimum = 5
        Me.tckHoldTime.Name = "tckHoldTime"
        Me.tckHoldTime.Size = New System.Drawing.Size(235, 29)
        Me.tckHoldTime.TabIndex = 1
        Me.tckHoldTime.TickFrequency = 10
        Me.tckHoldTime.Value = 5
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rdoSCREEN_SIZE_2)
        Me.GroupBox2.Controls.Add(Me.rdoSCREEN_SIZE_3)
        Me.GroupBox2.Controls.Add(Me.rdoSCREEN_SIZE_1)
        Me.GroupBox2.Location = New System.Drawing.Point(20, 74)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(262, 46)
        Me.GroupBox2.TabIndex = 6
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "画面サイズ"
        '
        'rdoSCREEN_SIZE_2
        '
        Me.rdoSCREEN_SIZE_2.AutoSize = True
        Me.rdoSCREEN_SIZE_2.Checked = True
        Me.rdoSCREEN_SIZE_2.Location = New System.Drawing.Point(94, 18)
        Me.rdoSCREEN_SIZE_2.Name = "rdoSCREEN_SIZE_2"
        Me.rdoSCREEN_SIZE_2.Size = New System.Drawing.Size(47, 16)
        Me.rdoSCREEN_SIZE_2.TabIndex = 2
        Me.rdoSCREEN_SIZE_2.TabStop = True
        Me.rdoSCREEN_SIZE_2.Text = "６００"
        Me.rdoSCREEN_SIZE_2.UseVisualStyleBackColor = True
        '
        'rdoSCREEN_SIZE_3
        '
        Me.rdoSCREEN_SIZE_3.AutoSize = True
        Me.rdoSCREEN_SIZE_3.Location = New System.Drawing.Point(166, 18)
        Me.rdoSCREEN_SIZE_3.Name = "rdoSCREEN_SIZE_3"
        Me.rdoSCREEN_SIZE_3.Size = New System.Drawing.Size(84, 16)
        Me.rdoSCREEN_SIZE_3.TabIndex = 1
        Me.rdoSCREEN_SIZE_3.Text = "フルスクリーン"
        Me.rdoSCREEN_SIZE_3.UseVisualStyleBackColor = True
        Me.rdoSCREEN_SIZE_3.Visible = False
        '
        'rdoSCREEN_SIZE_1
        '
        Me.rdoSCREEN_SIZE_1.AutoSize = True
        Me.rdoSCREEN_SIZE_1.Checked = True
        Me.rdoSCREEN_SIZE_1.Location = New System.Drawing.Point(20, 18)
        Me.rdoSCREEN_SIZE_1.Name = "rdoSCREEN_SIZE_1"
        Me.rdoSCREEN_SIZE_1.Size = New System.Drawing.Size(47, 16)
        Me.rdoSCREEN_SIZE_1.TabIndex = 0
        Me.rdoSCREEN_SIZE_1.TabStop = True
        Me.rdoSCREEN_SIZE_1.Text = "３００"
        Me.rdoSCREEN_SIZE_1.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(10, 264)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(309, 19)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "※スライドショーを終了する際は「Esc」キーを押してください"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SlideViewSettingForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(430, 331)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblEXPORT_FILE_COUNT)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.cmdCANCEL)
        Me.Controls.Add(Me.cmdEXPORT)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SlideViewSettingForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "スライドショー"
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.tckHoldTime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdCANCEL As System.Windows.Forms.Button
    Friend WithEvents cmdEXPORT As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents rdoEXPORT_FILE_2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoEXPORT_FILE_1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblEXPORT_FILE_COUNT As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents tckHoldTime As System.Windows.Forms.TrackBar
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents lblHoldTime As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rdoSCREEN_SIZE_3 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSCREEN_SIZE_1 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents rdoANIMATE_OPTION_1 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoANIMATE_OPTION_2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSCREEN_SIZE_2 As System.Windows.Forms.RadioButton
End Class

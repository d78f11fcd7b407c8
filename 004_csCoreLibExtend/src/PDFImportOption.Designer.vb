<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PDFImportOption
    Inherits System.Windows.Forms.Form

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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.nudPICTURE_SIZE = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tckPICTURE_SIZE = New System.Windows.Forms.TrackBar()
        Me.nudFILE_QUALITY = New System.Windows.Forms.NumericUpDown()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.tckFILE_QUALITY = New System.Windows.Forms.TrackBar()
        Me.cobFILE_TYPE = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkIMPORT_OUTLINE = New System.Windows.Forms.CheckBox()
        Me.cmdEXEC = New System.Windows.Forms.Button()
        Me.cmdCANCEL = New System.Windows.Forms.Button()
        Me.GroupBox12.SuspendLayout()
        CType(Me.nudPICTURE_SIZE, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tckPICTURE_SIZE, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudFILE_QUALITY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tckFILE_QUALITY, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        ' The track bars get their range before the number boxes, whose ValueChanged handlers set them.
        Me.tckPICTURE_SIZE.Maximum = 100
        Me.tckPICTURE_SIZE.Minimum = 50
        Me.tckFILE_QUALITY.Maximum = 100
        Me.tckFILE_QUALITY.Minimum = 50
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.Label3)
        Me.GroupBox12.Controls.Add(Me.Label2)
        Me.GroupBox12.Controls.Add(Me.nudPICTURE_SIZE)
        Me.GroupBox12.Controls.Add(Me.Label1)
        Me.GroupBox12.Controls.Add(Me.tckPICTURE_SIZE)
        Me.GroupBox12.Controls.Add(Me.nudFILE_QUALITY)
        Me.GroupBox12.Controls.Add(Me.Label8)
        Me.GroupBox12.Controls.Add(Me.tckFILE_QUALITY)
        Me.GroupBox12.Controls.Add(Me.cobFILE_TYPE)
        Me.GroupBox12.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(358, 80)
        Me.GroupBox12.TabIndex = 45
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "画像ファイルの種類"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(336, 23)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(15, 19)
        Me.Label3.TabIndex = 48
        Me.Label3.Text = "%"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(336, 49)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(15, 19)
        Me.Label2.TabIndex = 47
        Me.Label2.Text = "%"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudPICTURE_SIZE
        '
        Me.nudPICTURE_SIZE.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nudPICTURE_SIZE.Location = New System.Drawing.Point(287, 49)
        Me.nudPICTURE_SIZE.Minimum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.nudPICTURE_SIZE.Name = "nudPICTURE_SIZE"
        Me.nudPICTURE_SIZE.Size = New System.Drawing.Size(43, 19)
        Me.nudPICTURE_SIZE.TabIndex = 32
        Me.nudPICTURE_SIZE.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(135, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 19)
        Me.Label1.TabIndex = 31
        Me.Label1.Text = "大きさ"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tckPICTURE_SIZE
        '
        Me.tckPICTURE_SIZE.AutoSize = False
        Me.tckPICTURE_SIZE.Location = New System.Drawing.Point(177, 48)
        Me.tckPICTURE_SIZE.Name = "tckPICTURE_SIZE"
        Me.tckPICTURE_SIZE.Size = New System.Drawing.Size(104, 17)
        Me.tckPICTURE_SIZE.SmallChange = 5
        Me.tckPICTURE_SIZE.TabIndex = 30
        Me.tckPICTURE_SIZE.TickFrequency = 10
        Me.tckPICTURE_SIZE.Value = 100
        '
        'nudFILE_QUALITY
        '
        Me.nudFILE_QUALITY.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nudFILE_QUALITY.Location = New System.Drawing.Point(287, 23)
        Me.nudFILE_QUALITY.Minimum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.nudFILE_QUALITY.Name = "nudFILE_QUALITY"
        Me.nudFILE_QUALITY.Size = New System.Drawing.Size(43, 19)
        Me.nudFILE_QUALITY.TabIndex = 29
        Me.nudFILE_QUALITY.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(135, 22)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(45, 19)
        Me.Label8.TabIndex = 28
        Me.Label8.Text = "品質"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tckFILE_QUALITY
        '
        Me.tckFILE_QUALITY.AutoSize = False
        Me.tckFILE_QUALITY.Location = New System.Drawing.Point(177, 22)
        Me.tckFILE_QUALITY.Name = "tckFILE_QUALITY"
        Me.tckFILE_QUALITY.Size = New System.Drawing.Size(104, 17)
        Me.tckFILE_QUALITY.SmallChange = 5
        Me.tckFILE_QUALITY.TabIndex = 27
        Me.tckFILE_QUALITY.TickFrequency = 10
        Me.tckFILE_QUALITY.Value = 100
        '
        'cobFILE_TYPE
        '
        Me.cobFILE_TYPE.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cobFILE_TYPE.FormattingEnabled = True
        Me.cobFILE_TYPE.Location = New System.Drawing.Point(17, 23)
        Me.cobFILE_TYPE.Name = "cobFILE_TYPE"
        Me.cobFILE_TYPE.Size = New System.Drawing.Size(110, 20)
        Me.cobFILE_TYPE.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkIMPORT_OUTLINE)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 98)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(358, 46)
        Me.GroupBox1.TabIndex = 46
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "その他オプション"
        '
        'chkIMPORT_OUTLINE
        '
        Me.chkIMPORT_OUTLINE.AutoSize = True
        Me.chkIMPORT_OUTLINE.Location = New System.Drawing.Point(17, 20)
        Me.chkIMPORT_OUTLINE.Name = "chkIMPORT_OUTLINE"
        Me.chkIMPORT_OUTLINE.Size = New System.Drawing.Size(127, 16)
        Me.chkIMPORT_OUTLINE.TabIndex = 12
        Me.chkIMPORT_OUTLINE.Text = "アウトラインを取り込む"
        Me.chkIMPORT_OUTLINE.UseVisualStyleBackColor = True
        '
        'cmdEXEC
        '
        Me.cmdEXEC.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdEXEC.Location = New System.Drawing.Point(281, 150)
        Me.cmdEXEC.Name = "cmdEXEC"
        Me.cmdEXEC.Size = New System.Drawing.Size(89, 24)
        Me.cmdEXEC.TabIndex = 47
        Me.cmdEXEC.Text = "インポート"
        Me.cmdEXEC.UseVisualStyleBackColor = True
        '
        'cmdCANCEL
        '
        Me.cmdCANCEL.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCANCEL.Location = New System.Drawing.Point(12, 150)
        Me.cmdCANCEL.Name = "cmdCANCEL"
        Me.cmdCANCEL.Size = New System.Drawing.Size(89, 24)
        Me.cmdCANCEL.TabIndex = 48
        Me.cmdCANCEL.Text = "キャンセル"
        Me.cmdCANCEL.UseVisualStyleBackColor = True
        '
        'PDFImportOption
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(382, 181)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdCANCEL)
        Me.Controls.Add(Me.cmdEXEC)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox12)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "PDFImportOption"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "PDFインポートオプション"
        Me.GroupBox12.ResumeLayout(False)
        CType(Me.nudPICTURE_SIZE, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tckPICTURE_SIZE, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudFILE_QUALITY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tckFILE_QUALITY, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents cobFILE_TYPE As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents tckFILE_QUALITY As System.Windows.Forms.TrackBar
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents nudPICTURE_SIZE As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tckPICTURE_SIZE As System.Windows.Forms.TrackBar
    Friend WithEvents nudFILE_QUALITY As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkIMPORT_OUTLINE As System.Windows.Forms.CheckBox
    Friend WithEvents cmdEXEC As System.Windows.Forms.Button
    Friend WithEvents cmdCANCEL As System.Windows.Forms.Button
End Class

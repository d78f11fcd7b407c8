<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ThumbnailForm
    Inherits csCore.Forms.csOpacityForm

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
        Me.tabPICTURE = New csCore.Forms.csTabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.pbxThumbnailImage = New System.Windows.Forms.PictureBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.pbxHistogramImage = New System.Windows.Forms.PictureBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.pbxMergedImage = New System.Windows.Forms.PictureBox()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.chkSHOWHISTOGRAM_B = New System.Windows.Forms.CheckBox()
        Me.chkSHOWHISTOGRAM_G = New System.Windows.Forms.CheckBox()
        Me.chkHISTOGRAM_FILL = New System.Windows.Forms.CheckBox()
        Me.chkSHOWHISTOGRAM_W = New System.Windows.Forms.CheckBox()
        Me.chkSHOWHISTOGRAM_R = New System.Windows.Forms.CheckBox()
        Me.tabPICTURE.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.pbxThumbnailImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.pbxHistogramImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        CType(Me.pbxMergedImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabPICTURE
        '
        Me.tabPICTURE.ControlColor = System.Drawing.SystemColors.Control
        Me.tabPICTURE.Controls.Add(Me.TabPage1)
        Me.tabPICTURE.Controls.Add(Me.TabPage2)
        Me.tabPICTURE.Controls.Add(Me.TabPage3)
        Me.tabPICTURE.Controls.Add(Me.TabPage4)
        Me.tabPICTURE.ItemSize = New System.Drawing.Size(68, 15)
        Me.tabPICTURE.Location = New System.Drawing.Point(0, 0)
        Me.tabPICTURE.Margin = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.tabPICTURE.Name = "tabPICTURE"
        Me.tabPICTURE.SelectedIndex = 0
        Me.tabPICTURE.Size = New System.Drawing.Size(275, 199)
        Me.tabPICTURE.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.tabPICTURE.TabBackColor = System.Drawing.Color.Gray
        Me.tabPICTURE.TabForeColor = System.Drawing.Color.Red
        Me.tabPICTURE.TabIndex = 2
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.pbxThumbnailImage)
        Me.TabPage1.Location = New System.Drawing.Point(4, 19)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(267, 176)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "サムネイル"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'pbxThumbnailImage
        '
        Me.pbxThumbnailImage.Location = New System.Drawing.Point(3, 3)
        Me.pbxThumbnailImage.Margin = New System.Windows.Forms.Padding(0)
        Me.pbxThumbnailImage.Name = "pbxThumbnailImage"
        Me.pbxThumbnailImage.Size = New System.Drawing.Size(261, 170)
        Me.pbxThumbnailImage.TabIndex = 59
        Me.pbxThumbnailImage.TabStop = False
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.pbxHistogramImage)
        Me.TabPage2.Location = New System.Drawing.Point(4, 19)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(267, 176)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "ヒストグラム"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'pbxHistogramImage
        '
        Me.pbxHistogramImage.Location = New System.Drawing.Point(3, 3)
        Me.pbxHistogramImage.Name = "pbxHistogramImage"
        Me.pbxHistogramImage.Size = New System.Drawing.Size(261, 170)
        Me.pbxHistogramImage.TabIndex = 59
        Me.pbxHistogramImage.TabStop = False
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.pbxMergedImage)
        Me.TabPage3.Location = New System.Drawing.Point(4, 19)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(267, 176)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "合成"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'pbxMergedImage
        '
        Me.pbxMergedImage.Location = New System.Drawing.Point(3, 3)
        Me.pbxMergedImage.Name = "pbxMergedImage"
        Me.pbxMergedImage.Size = New System.Drawing.Size(261, 170)
        Me.pbxMergedImage.TabIndex = 58
        Me.pbxMergedImage.TabStop = False
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.GroupBox7)
        Me.TabPage4.Location = New System.Drawing.Point(4, 19)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(267, 176)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "オプション"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.chkSHOWHISTOGRAM_B)
        Me.GroupBox7.Controls.Add(Me.chkSHOWHISTOGRAM_G)
        Me.GroupBox7.Controls.Add(Me.chkHISTOGRAM_FILL)
        Me.GroupBox7.Controls.Add(Me.chkSHOWHISTOGRAM_W)
        Me.GroupBox7.Controls.Add(Me.chkSHOWHISTOGRAM_R)
        Me.GroupBox7.Location = New System.Drawing.Point(13, 10)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(194, 69)
        Me.GroupBox7.TabIndex = 0
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "ヒストグラム表示値設定"
        '
        'chkSHOWHISTOGRAM_B
        '
        Me.chkSHOWHISTOGRAM_B.AutoSize = True
        Me.chkSHOWHISTOGRAM_B.Location = New System.Drawing.Point(147, 21)
        Me.chkSHOWHISTOGRAM_B.Name = "chkSHOWHISTOGRAM_B"
        Me.chkSHOWHISTOGRAM_B.Size = New System.Drawing.Size(36, 16)
        Me.chkSHOWHISTOGRAM_B.TabIndex = 67
        Me.chkSHOWHISTOGRAM_B.Text = "青"
        Me.chkSHOWHISTOGRAM_B.UseVisualStyleBackColor = True
        '
        'chkSHOWHISTOGRAM_G
        '
        Me.chkSHOWHISTOGRAM_G.AutoSize = True
        Me.chkSHOWHISTOGRAM_G.Location = New System.Drawing.Point(109, 21)
        Me.chkSHOWHISTOGRAM_G.Name = "chkSHOWHISTOGRAM_G"
        Me.chkSHOWHISTOGRAM_G.Size = New System.Drawing.Size(36, 16)
        Me.chkSHOWHISTOGRAM_G.TabIndex = 66
        Me.chkSHOWHISTOGRAM_G.Text = "緑"
        Me.chkSHOWHISTOGRAM_G.UseVisualStyleBackColor = True
        '
        'chkHISTOGRAM_FILL
        '
        Me.chkHISTOGRAM_FILL.AutoSize = True
        Me.chkHISTOGRAM_FILL.Location = New System.Drawing.Point(15, 43)
        Me.chkHISTOGRAM_FILL.Name = "chkHISTOGRAM_FILL"
        Me.chkHISTOGRAM_FILL.Size = New System.Drawing.Size(107, 16)
        Me.chkHISTOGRAM_FILL.TabIndex = 1
        Me.chkHISTOGRAM_FILL.Text = "グラフを塗りつぶす"
        Me.chkHISTOGRAM_FILL.UseVisualStyleBackColor = True
        '
        'chkSHOWHISTOGRAM_W
        '
        Me.chkSHOWHISTOGRAM_W.AutoSize = True
        Me.chkSHOWHISTOGRAM_W.Location = New System.Drawing.Point(15, 21)
        Me.chkSHOWHISTOGRAM_W.Name = "chkSHOWHISTOGRAM_W"
        Me.chkSHOWHISTOGRAM_W.Size = New System.Drawing.Size(48, 16)
        Me.chkSHOWHISTOGRAM_W.TabIndex = 64
        Me.chkSHOWHISTOGRAM_W.Text = "輝度"
        Me.chkSHOWHISTOGRAM_W.UseVisualStyleBackColor = True
        '
        'chkSHOWHISTOGRAM_R
        '
        Me.chkSHOWHISTOGRAM_R.AutoSize = True
        Me.chkSHOWHISTOGRAM_R.Location = New System.Drawing.Point(67, 21)
        Me.chkSHOWHISTOGRAM_R.Name = "chkSHOWHISTOGRAM_R"
        Me.chkSHOWHISTOGRAM_R.Size = New System.Drawing.Size(36, 16)
        Me.chkSHOWHISTOGRAM_R.TabIndex = 65
        Me.chkSHOWHISTOGRAM_R.Text = "赤"
        Me.chkSHOWHISTOGRAM_R.UseVisualStyleBackColor = True
        '
        'ThumbnailForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(275, 199)
        Me.Controls.Add(Me.tabPICTURE)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "ThumbnailForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "サムネイル"
        Me.tabPICTURE.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        CType(Me.pbxThumbnailImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.pbxHistogramImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        CType(Me.pbxMergedImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Public WithEvents tabPICTURE As csCore.Forms.csTabControl
    Public WithEvents pbxThumbnailImage As System.Windows.Forms.PictureBox
    Public WithEvents pbxHistogramImage As System.Windows.Forms.PictureBox
    Public WithEvents pbxMergedImage As System.Windows.Forms.PictureBox
    Public WithEvents chkSHOWHISTOGRAM_B As System.Windows.Forms.CheckBox
    Public WithEvents chkSHOWHISTOGRAM_G As System.Windows.Forms.CheckBox
    Public WithEvents chkHISTOGRAM_FILL As System.Windows.Forms.CheckBox
    Public WithEvents chkSHOWHISTOGRAM_W As System.Windows.Forms.CheckBox
    Public WithEvents chkSHOWHISTOGRAM_R As System.Windows.Forms.CheckBox
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ExportForm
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tabEXPORT = New csCore.Forms.csTabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.txtEXPORT_HTML_THUMBNAIL_SIZE = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtEXPORT_HTML_COLUMN_COUNT = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmdEXPORT_FOLDER_REF = New System.Windows.Forms.Button()
        Me.txtEXPORT_FOLDER = New System.Windows.Forms.TextBox()
        Me.cmdCANCEL = New System.Windows.Forms.Button()
        Me.cmdEXPORT = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.rdoEXPORT_FILE_2 = New System.Windows.Forms.RadioButton()
        Me.rdoEXPORT_FILE_1 = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblEXPORT_FILE_COUNT = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.tabEXPORT.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabEXPORT
        '
        Me.tabEXPORT.ControlColor = System.Drawing.SystemColors.Control
        Me.tabEXPORT.Controls.Add(Me.TabPage1)
        Me.tabEXPORT.Controls.Add(Me.TabPage2)
        Me.tabEXPORT.Location = New System.Drawing.Point(12, 18)
        Me.tabEXPORT.Name = "tabEXPORT"
        Me.tabEXPORT.SelectedIndex = 0
        Me.tabEXPORT.Size = New System.Drawing.Size(491, 177)
        Me.tabEXPORT.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.tabEXPORT.TabBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tabEXPORT.TabForeColor = System.Drawing.Color.Blue
        Me.tabEXPORT.TabIndex = 1
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Location = New System.Drawing.Point(4, 28)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(483, 145)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "標準"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Label5)
        Me.TabPage2.Controls.Add(Me.txtEXPORT_HTML_THUMBNAIL_SIZE)
        Me.TabPage2.Controls.Add(Me.Label3)
        Me.TabPage2.Controls.Add(Me.txtEXPORT_HTML_COLUMN_COUNT)
        Me.TabPage2.Controls.Add(Me.Label2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 28)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(483, 145)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "HTML"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'txtEXPORT_HTML_THUMBNAIL_SIZE
        '
        Me.txtEXPORT_HTML_THUMBNAIL_SIZE.Location = New System.Drawing.Point(113, 51)
        Me.txtEXPORT_HTML_THUMBNAIL_SIZE.Name = "txtEXPORT_HTML_THUMBNAIL_SIZE"
        Me.txtEXPORT_HTML_THUMBNAIL_SIZE.Size = New System.Drawing.Size(73, 19)
        Me.txtEXPORT_HTML_THUMBNAIL_SIZE.TabIndex = 4
        Me.txtEXPORT_HTML_THUMBNAIL_SIZE.Text = "200"
        Me.txtEXPORT_HTML_THUMBNAIL_SIZE.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(12, 51)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(95, 19)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "サムネイルのサイズ"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtEXPORT_HTML_COLUMN_COUNT
        '
        Me.txtEXPORT_HTML_COLUMN_COUNT.Location = New System.Drawing.Point(113, 76)
        Me.txtEXPORT_HTML_COLUMN_COUNT.Name = "txtEXPORT_HTML_COLUMN_COUNT"
        Me.txtEXPORT_HTML_COLUMN_COUNT.Size = New System.Drawing.Size(73, 19)
        Me.txtEXPORT_HTML_COLUMN_COUNT.TabIndex = 2
        Me.txtEXPORT_HTML_COLUMN_COUNT.Text = "5"
        Me.txtEXPORT_HTML_COLUMN_COUNT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 76)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(95, 19)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "列数"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(18, 24)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(67, 19)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "フォルダパス"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdEXPORT_FOLDER_REF
        '
        Me.cmdEXPORT_FOLDER_REF.Location = New System.Drawing.Point(457, 24)
        Me.cmdEXPORT_FOLDER_REF.Name = "cmdEXPORT_FOLDER_REF"
        Me.cmdEXPORT_FOLDER_REF.Size = New System.Drawing.Size(43, 19)
        Me.cmdEXPORT_FOLDER_REF.TabIndex = 2
        Me.cmdEXPORT_FOLDER_REF.Text = "参照"
        Me.cmdEXPORT_FOLDER_REF.UseVisualStyleBackColor = True
        '
        'txtEXPORT_FOLDER
        '
        Me.txtEXPORT_FOLDER.Location = New System.Drawing.Point(91, 24)
        Me.txtEXPORT_FOLDER.Name = "txtEXPORT_FOLDER"
        Me.txtEXPORT_FOLDER.Size = New System.Drawing.Size(360, 19)
        Me.txtEXPORT_FOLDER.TabIndex = 1
        '
        'cmdCANCEL
        '
        Me.cmdCANCEL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCANCEL.Location = New System.Drawing.Point(438, 357)
        Me.cmdCANCEL.Name = "cmdCANCEL"
        Me.cmdCANCEL.Size = New System.Drawing.Size(89, 24)
        Me.cmdCANCEL.TabIndex = 3
        Me.cmdCANCEL.Text = "キャンセル"
        Me.cmdCANCEL.UseVisualStyleBackColor = True
        '
        'cmdEXPORT
        '
        Me.cmdEXPORT.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdEXPORT.Location = New System.Drawing.Point(343, 357)
        Me.cmdEXPORT.Name = "cmdEXPORT"
        Me.cmdEXPORT.Size = New System.Drawing.Size(89, 24)
        Me.cmdEXPORT.TabIndex = 2
        Me.cmdEXPORT.Text = "エクスポート"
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
        Me.GroupBox3.Text = "出力対象"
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
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "出力ファイル数"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblEXPORT_FILE_COUNT
        '
        Me.lblEXPORT_FILE_COUNT.Location = New System.Drawing.Point(356, 27)
        Me.lblEXPORT_FILE_COUNT.Name = "lblEXPORT_FILE_COUNT"
        Me.lblEXPORT_FILE_COUNT.Size = New System.Drawing.Size(60, 19)
        Me.lblEXPORT_FILE_COUNT.TabIndex = 5
        Me.lblEXPORT_FILE_COUNT.Text = "99,999 枚"
        Me.lblEXPORT_FILE_COUNT.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.cmdEXPORT_FOLDER_REF)
        Me.GroupBox1.Controls.Add(Me.txtEXPORT_FOLDER)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 64)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(515, 61)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "保存先"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.tabEXPORT)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 141)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(515, 207)
        Me.GroupBox2.TabIndex = 7
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "出力方法"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(12, 13)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(451, 19)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "保存先フォルダに対し、出力対象となっている画像をエクスポートします"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(12, 13)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(451, 19)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "保存先フォルダに対し、HTMLカタログ形式で対象となっている画像をエクスポートします" & _
            ""
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ExportForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(539, 388)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblEXPORT_FILE_COUNT)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.cmdCANCEL)
        Me.Controls.Add(Me.cmdEXPORT)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ExportForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "エクスポート"
        Me.tabEXPORT.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tabEXPORT As csCore.Forms.csTabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents cmdCANCEL As System.Windows.Forms.Button
    Friend WithEvents cmdEXPORT As System.Windows.Forms.Button
    Friend WithEvents cmdEXPORT_FOLDER_REF As System.Windows.Forms.Button
    Friend WithEvents txtEXPORT_FOLDER As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents rdoEXPORT_FILE_2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoEXPORT_FILE_1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblEXPORT_FILE_COUNT As System.Windows.Forms.Label
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtEXPORT_HTML_COLUMN_COUNT As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtEXPORT_HTML_THUMBNAIL_SIZE As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FilterForm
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
        Me.cmdEXEC = New System.Windows.Forms.Button
        Me.cmdCANCEL = New System.Windows.Forms.Button
        Me.cmdRESET = New System.Windows.Forms.Button
        Me.lsvJOKEN1 = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader
        Me.cmdADDFILTER_FILENAME = New System.Windows.Forms.Button
        Me.cmdADDFILTER_TAG = New System.Windows.Forms.Button
        Me.cmdADDFILTER_KEYWORD = New System.Windows.Forms.Button
        Me.cmdADDFILTER_EXTENSION = New System.Windows.Forms.Button
        Me.cmdADDFILTER_IMAGEWIDTH = New System.Windows.Forms.Button
        Me.cmdADDFILTER_FILESIZE = New System.Windows.Forms.Button
        Me.tabJOKEN = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmdADDFILTER_TAGCOUNT = New System.Windows.Forms.Button
        Me.cmdADDFILTER_PRIORITY = New System.Windows.Forms.Button
        Me.cmdADDFILTER_IMAGEHEIGHT = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.cobTAG = New System.Windows.Forms.ComboBox
        Me.lblFILTER_NAME = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.cmdADDFILTER_MEMO = New System.Windows.Forms.Button
        Me.tabJOKEN.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdEXEC
        '
        Me.cmdEXEC.Location = New System.Drawing.Point(236, 259)
        Me.cmdEXEC.Name = "cmdEXEC"
        Me.cmdEXEC.Size = New System.Drawing.Size(89, 24)
        Me.cmdEXEC.TabIndex = 2
        Me.cmdEXEC.Text = "設定"
        Me.cmdEXEC.UseVisualStyleBackColor = True
        '
        'cmdCANCEL
        '
        Me.cmdCANCEL.Location = New System.Drawing.Point(331, 259)
        Me.cmdCANCEL.Name = "cmdCANCEL"
        Me.cmdCANCEL.Size = New System.Drawing.Size(89, 24)
        Me.cmdCANCEL.TabIndex = 3
        Me.cmdCANCEL.Text = "キャンセル"
        Me.cmdCANCEL.UseVisualStyleBackColor = True
        '
        'cmdRESET
        '
        Me.cmdRESET.Location = New System.Drawing.Point(8, 259)
        Me.cmdRESET.Name = "cmdRESET"
        Me.cmdRESET.Size = New System.Drawing.Size(89, 24)
        Me.cmdRESET.TabIndex = 4
        Me.cmdRESET.TabStop = False
        Me.cmdRESET.Text = "フィルタ初期化"
        Me.cmdRESET.UseVisualStyleBackColor = True
        '
        'lsvJOKEN1
        '
        Me.lsvJOKEN1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lsvJOKEN1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader7})
        Me.lsvJOKEN1.FullRowSelect = True
        Me.lsvJOKEN1.Location = New System.Drawing.Point(6, 6)
        Me.lsvJOKEN1.Name = "lsvJOKEN1"
        Me.lsvJOKEN1.Size = New System.Drawing.Size(393, 109)
        Me.lsvJOKEN1.TabIndex = 0
        Me.lsvJOKEN1.TabStop = False
        Me.lsvJOKEN1.UseCompatibleStateImageBehavior = False
        Me.lsvJOKEN1.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "種類"
        Me.ColumnHeader1.Width = 88
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "値"
        Me.ColumnHeader2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader2.Width = 144
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "条件"
        Me.ColumnHeader7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader7.Width = 155
        '
        'cmdADDFILTER_FILENAME
        '
        Me.cmdADDFILTER_FILENAME.Location = New System.Drawing.Point(10, 18)
        Me.cmdADDFILTER_FILENAME.Name = "cmdADDFILTER_FILENAME"
        Me.cmdADDFILTER_FILENAME.Size = New System.Drawing.Size(97, 22)
        Me.cmdADDFILTER_FILENAME.TabIndex = 0
        Me.cmdADDFILTER_FILENAME.TabStop = False
        Me.cmdADDFILTER_FILENAME.Text = "ファイル名"
        Me.cmdADDFILTER_FILENAME.UseVisualStyleBackColor = True
        '
        'cmdADDFILTER_TAG
        '
        Me.cmdADDFILTER_TAG.Location = New System.Drawing.Point(10, 41)
        Me.cmdADDFILTER_TAG.Name = "cmdADDFILTER_TAG"
        Me.cmdADDFILTER_TAG.Size = New System.Drawing.Size(97, 22)
        Me.cmdADDFILTER_TAG.TabIndex = 4
        Me.cmdADDFILTER_TAG.TabStop = False
        Me.cmdADDFILTER_TAG.Text = "タグ"
        Me.cmdADDFILTER_TAG.UseVisualStyleBackColor = True
        '
        'cmdADDFILTER_KEYWORD
        '
        Me.cmdADDFILTER_KEYWORD.Enabled = False
        Me.cmdADDFILTER_KEYWORD.Location = New System.Drawing.Point(108, 41)
        Me.cmdADDFILTER_KEYWORD.Name = "cmdADDFILTER_KEYWORD"
        Me.cmdADDFILTER_KEYWORD.Size = New System.Drawing.Size(97, 22)
        Me.cmdADDFILTER_KEYWORD.TabIndex = 5
        Me.cmdADDFILTER_KEYWORD.TabStop = False
        Me.cmdADDFILTER_KEYWORD.Text = "キーワード"
        Me.cmdADDFILTER_KEYWORD.UseVisualStyleBackColor = True
        '
        'cmdADDFILTER_EXTENSION
        '
        Me.cmdADDFILTER_EXTENSION.Location = New System.Drawing.Point(108, 18)
        Me.cmdADDFILTER_EXTENSION.Name = "cmdADDFILTER_EXTENSION"
        Me.cmdADDFILTER_EXTENSION.Size = New System.Drawing.Size(97, 22)
        Me.cmdADDFILTER_EXTENSION.TabIndex = 1
        Me.cmdADDFILTER_EXTENSION.TabStop = False
        Me.cmdADDFILTER_EXTENSION.Text = "拡張子"
        Me.cmdADDFILTER_EXTENSION.UseVisualStyleBackColor = True
        '
        'cmdADDFILTER_IMAGEWIDTH
        '
        Me.cmdADDFILTER_IMAGEWIDTH.Location = New System.Drawing.Point(206, 18)
        Me.cmdADDFILTER_IMAGEWIDTH.Name = "cmdADDFILTER_IMAGEWIDTH"
        Me.cmdADDFILTER_IMAGEWIDTH.Size = New System.Drawing.Size(97, 22)
        Me.cmdADDFILTER_IMAGEWIDTH.TabIndex = 2
        Me.cmdADDFILTER_IMAGEWIDTH.TabStop = False
        Me.cmdADDFILTER_IMAGEWIDTH.Text = "画像幅"
        Me.cmdADDFILTER_IMAGEWIDTH.UseVisualStyleBackColor = True
        '
        'cmdADDFILTER_FILESIZE
        '
        Me.cmdADDFILTER_FILESIZE.Enabled = False
        Me.cmdADDFILTER_FILESIZE.Location = New System.Drawing.Point(206, 41)
        Me.cmdADDFILTER_FILESIZE.Name = "cmdADDFILTER_FILESIZE"
        Me.cmdADDFILTER_FILESIZE.Size = New System.Drawing.Size(97, 22)
        Me.cmdADDFILTER_FILESIZE.TabIndex = 6
        Me.cmdADDFILTER_FILESIZE.TabStop = False
        Me.cmdADDFILTER_FILESIZE.Text = "ファイルサイズ"
        Me.cmdADDFILTER_FILESIZE.UseVisualStyleBackColor = True
        '
        'tabJOKEN
        '
        Me.tabJOKEN.Controls.Add(Me.TabPage1)
        Me.tabJOKEN.Location = New System.Drawing.Point(8, 107)
        Me.tabJOKEN.Name = "tabJOKEN"
        Me.tabJOKEN.SelectedIndex = 0
        Me.tabJOKEN.Size = New System.Drawing.Size(412, 146)
        Me.tabJOKEN.TabIndex = 1
        Me.tabJOKEN.TabStop = False
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.lsvJOKEN1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(404, 120)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "条件1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmdADDFILTER_MEMO)
        Me.GroupBox1.Controls.Add(Me.cmdADDFILTER_TAGCOUNT)
        Me.GroupBox1.Controls.Add(Me.cmdADDFILTER_PRIORITY)
        Me.GroupBox1.Controls.Add(Me.cmdADDFILTER_IMAGEHEIGHT)
        Me.GroupBox1.Controls.Add(Me.cmdADDFILTER_FILENAME)
        Me.GroupBox1.Controls.Add(Me.cmdADDFILTER_TAG)
        Me.GroupBox1.Controls.Add(Me.cmdADDFILTER_FILESIZE)
        Me.GroupBox1.Controls.Add(Me.cmdADDFILTER_KEYWORD)
        Me.GroupBox1.Controls.Add(Me.cmdADDFILTER_IMAGEWIDTH)
        Me.GroupBox1.Controls.Add(Me.cmdADDFILTER_EXTENSION)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(412, 95)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "フィルタ追加"
        '
        'cmdADDFILTER_TAGCOUNT
        '
        Me.cmdADDFILTER_TAGCOUNT.Location = New System.Drawing.Point(10, 64)
        Me.cmdADDFILTER_TAGCOUNT.Name = "cmdADDFILTER_TAGCOUNT"
        Me.cmdADDFILTER_TAGCOUNT.Size = New System.Drawing.Size(97, 22)
        Me.cmdADDFILTER_TAGCOUNT.TabIndex = 8
        Me.cmdADDFILTER_TAGCOUNT.TabStop = False
        Me.cmdADDFILTER_TAGCOUNT.Text = "タグ設定数"
        Me.cmdADDFILTER_TAGCOUNT.UseVisualStyleBackColor = True
        '
        'cmdADDFILTER_PRIORITY
        '
        Me.cmdADDFILTER_PRIORITY.Location = New System.Drawing.Point(304, 41)
        Me.cmdADDFILTER_PRIORITY.Name = "cmdADDFILTER_PRIORITY"
        Me.cmdADDFILTER_PRIORITY.Size = New System.Drawing.Size(97, 22)
        Me.cmdADDFILTER_PRIORITY.TabIndex = 7
        Me.cmdADDFILTER_PRIORITY.TabStop = False
        Me.cmdADDFILTER_PRIORITY.Text = "優先度"
        Me.cmdADDFILTER_PRIORITY.UseVisualStyleBackColor = True
        '
        'cmdADDFILTER_IMAGEHEIGHT
        '
        Me.cmdADDFILTER_IMAGEHEIGHT.Location = New System.Drawing.Point(304, 18)
        Me.cmdADDFILTER_IMAGEHEIGHT.Name = "cmdADDFILTER_IMAGEHEIGHT"
        Me.cmdADDFILTER_IMAGEHEIGHT.Size = New System.Drawing.Size(97, 22)
        Me.cmdADDFILTER_IMAGEHEIGHT.TabIndex = 3
        Me.cmdADDFILTER_IMAGEHEIGHT.TabStop = False
        Me.cmdADDFILTER_IMAGEHEIGHT.Text = "画像高さ"
        Me.cmdADDFILTER_IMAGEHEIGHT.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label7.Location = New System.Drawing.Point(8, 340)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(412, 1)
        Me.Label7.TabIndex = 54
        Me.Label7.Visible = False
        '
        'cobTAG
        '
        Me.cobTAG.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cobTAG.FormattingEnabled = True
        Me.cobTAG.Location = New System.Drawing.Point(59, 312)
        Me.cobTAG.Name = "cobTAG"
        Me.cobTAG.Size = New System.Drawing.Size(202, 20)
        Me.cobTAG.TabIndex = 56
        Me.cobTAG.Visible = False
        '
        'lblFILTER_NAME
        '
        Me.lblFILTER_NAME.Location = New System.Drawing.Point(6, 313)
        Me.lblFILTER_NAME.Name = "lblFILTER_NAME"
        Me.lblFILTER_NAME.Size = New System.Drawing.Size(54, 19)
        Me.lblFILTER_NAME.TabIndex = 55
        Me.lblFILTER_NAME.Text = "フィルタ名"
        Me.lblFILTER_NAME.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblFILTER_NAME.Visible = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(368, 312)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(52, 20)
        Me.Button1.TabIndex = 57
        Me.Button1.Text = "削除"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(315, 312)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(52, 20)
        Me.Button2.TabIndex = 58
        Me.Button2.Text = "保存"
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.Visible = False
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(262, 312)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(52, 20)
        Me.Button4.TabIndex = 60
        Me.Button4.Text = "新規"
        Me.Button4.UseVisualStyleBackColor = True
        Me.Button4.Visible = False
        '
        'cmdADDFILTER_MEMO
        '
        Me.cmdADDFILTER_MEMO.Location = New System.Drawing.Point(108, 64)
        Me.cmdADDFILTER_MEMO.Name = "cmdADDFILTER_MEMO"
        Me.cmdADDFILTER_MEMO.Size = New System.Drawing.Size(97, 22)
        Me.cmdADDFILTER_MEMO.TabIndex = 9
        Me.cmdADDFILTER_MEMO.TabStop = False
        Me.cmdADDFILTER_MEMO.Text = "メモ"
        Me.cmdADDFILTER_MEMO.UseVisualStyleBackColor = True
        '
        'FilterForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(429, 290)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.cobTAG)
        Me.Controls.Add(Me.lblFILTER_NAME)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.tabJOKEN)
        Me.Controls.Add(Me.cmdRESET)
        Me.Controls.Add(Me.cmdCANCEL)
        Me.Controls.Add(Me.cmdEXEC)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FilterForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "フィルタ指定"
        Me.tabJOKEN.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdEXEC As System.Windows.Forms.Button
    Friend WithEvents cmdCANCEL As System.Windows.Forms.Button
    Friend WithEvents cmdRESET As System.Windows.Forms.Button
    Friend WithEvents lsvJOKEN1 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdADDFILTER_FILENAME As System.Windows.Forms.Button
    Friend WithEvents cmdADDFILTER_TAG As System.Windows.Forms.Button
    Friend WithEvents cmdADDFILTER_KEYWORD As System.Windows.Forms.Button
    Friend WithEvents cmdADDFILTER_EXTENSION As System.Windows.Forms.Button
    Friend WithEvents cmdADDFILTER_IMAGEWIDTH As System.Windows.Forms.Button
    Friend WithEvents cmdADDFILTER_FILESIZE As System.Windows.Forms.Button
    Friend WithEvents tabJOKEN As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cobTAG As System.Windows.Forms.ComboBox
    Friend WithEvents lblFILTER_NAME As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents cmdADDFILTER_IMAGEHEIGHT As System.Windows.Forms.Button
    Friend WithEvents cmdADDFILTER_PRIORITY As System.Windows.Forms.Button
    Friend WithEvents cmdADDFILTER_TAGCOUNT As System.Windows.Forms.Button
    Friend WithEvents cmdADDFILTER_MEMO As System.Windows.Forms.Button
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TagOptionForm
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
        Me.cmdCLOSE = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.cmdLINKTAG_DEL = New System.Windows.Forms.Button()
        Me.cmdLINKTAG_ADD = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lstTAGLINK = New System.Windows.Forms.ListBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.chkNoPreview = New System.Windows.Forms.CheckBox()
        Me.picPreview = New csCore.Forms.csPictureBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtALBUMMEMO_UPD = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtALBUMKANA_UPD = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cobALBUMGROUP_UPD = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtALBUMNAME_UPD = New System.Windows.Forms.TextBox()
        Me.txtSEL_ALBUMID = New System.Windows.Forms.TextBox()
        Me.GroupBox3.SuspendLayout()
        CType(Me.picPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdCLOSE
        '
        Me.cmdCLOSE.Location = New System.Drawing.Point(284, 350)
        Me.cmdCLOSE.Name = "cmdCLOSE"
        Me.cmdCLOSE.Size = New System.Drawing.Size(87, 36)
        Me.cmdCLOSE.TabIndex = 2
        Me.cmdCLOSE.Text = "閉じる"
        Me.cmdCLOSE.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cmdLINKTAG_DEL)
        Me.GroupBox3.Controls.Add(Me.cmdLINKTAG_ADD)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.lstTAGLINK)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.chkNoPreview)
        Me.GroupBox3.Controls.Add(Me.picPreview)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.txtALBUMMEMO_UPD)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.txtALBUMKANA_UPD)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.cobALBUMGROUP_UPD)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.txtALBUMNAME_UPD)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 7)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(361, 332)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "全般"
        '
        'cmdLINKTAG_DEL
        '
        Me.cmdLINKTAG_DEL.Location = New System.Drawing.Point(149, 306)
        Me.cmdLINKTAG_DEL.Name = "cmdLINKTAG_DEL"
        Me.cmdLINKTAG_DEL.Size = New System.Drawing.Size(68, 20)
        Me.cmdLINKTAG_DEL.TabIndex = 11
        Me.cmdLINKTAG_DEL.Text = "削除"
        Me.cmdLINKTAG_DEL.UseVisualStyleBackColor = True
        '
        'cmdLINKTAG_ADD
        '
        Me.cmdLINKTAG_ADD.Location = New System.Drawing.Point(76, 306)
        Me.cmdLINKTAG_ADD.Name = "cmdLINKTAG_ADD"
        Me.cmdLINKTAG_ADD.Size = New System.Drawing.Size(68, 20)
        Me.cmdLINKTAG_ADD.TabIndex = 10
        Me.cmdLINKTAG_ADD.Text = "追加"
        Me.cmdLINKTAG_ADD.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(9, 151)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 19)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "リンクタグ"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lstTAGLINK
        '
        Me.lstTAGLINK.FormattingEnabled = True
        Me.lstTAGLINK.ItemHeight = 12
        Me.lstTAGLINK.Location = New System.Drawing.Point(77, 152)
        Me.lstTAGLINK.Name = "lstTAGLINK"
        Me.lstTAGLINK.Size = New System.Drawing.Size(140, 148)
        Me.lstTAGLINK.TabIndex = 9
        Me.lstTAGLINK.TabStop = False
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(228, 288)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(62, 19)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "プレビュー"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label8.Visible = False
        '
        'chkNoPreview
        '
        Me.chkNoPreview.AutoSize = True
        Me.chkNoPreview.Location = New System.Drawing.Point(230, 310)
        Me.chkNoPreview.Name = "chkNoPreview"
        Me.chkNoPreview.Size = New System.Drawing.Size(60, 16)
        Me.chkNoPreview.TabIndex = 13
        Me.chkNoPreview.TabStop = False
        Me.chkNoPreview.Text = "非表示"
        Me.chkNoPreview.UseVisualStyleBackColor = True
        Me.chkNoPreview.Visible = False
        '
        'picPreview
        '
        Me.picPreview.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picPreview.Location = New System.Drawing.Point(296, 288)
        Me.picPreview.Name = "picPreview"
        Me.picPreview.Size = New System.Drawing.Size(59, 38)
        Me.picPreview.TabIndex = 11
        Me.picPreview.TabStop = False
        Me.picPreview.Visible = False
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(9, 98)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(62, 19)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "メモ"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtALBUMMEMO_UPD
        '
        Me.txtALBUMMEMO_UPD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtALBUMMEMO_UPD.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtALBUMMEMO_UPD.Location = New System.Drawing.Point(77, 99)
        Me.txtALBUMMEMO_UPD.Multiline = True
        Me.txtALBUMMEMO_UPD.Name = "txtALBUMMEMO_UPD"
        Me.txtALBUMMEMO_UPD.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtALBUMMEMO_UPD.Size = New System.Drawing.Size(271, 48)
        Me.txtALBUMMEMO_UPD.TabIndex = 7
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(9, 73)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(62, 19)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "カナ"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtALBUMKANA_UPD
        '
        Me.txtALBUMKANA_UPD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtALBUMKANA_UPD.ImeMode = System.Windows.Forms.ImeMode.Katakana
        Me.txtALBUMKANA_UPD.Location = New System.Drawing.Point(77, 74)
        Me.txtALBUMKANA_UPD.Name = "txtALBUMKANA_UPD"
        Me.txtALBUMKANA_UPD.Size = New System.Drawing.Size(271, 19)
        Me.txtALBUMKANA_UPD.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(9, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(62, 19)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "グループ"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cobALBUMGROUP_UPD
        '
        Me.cobALBUMGROUP_UPD.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cobALBUMGROUP_UPD.FormattingEnabled = True
        Me.cobALBUMGROUP_UPD.Location = New System.Drawing.Point(77, 48)
        Me.cobALBUMGROUP_UPD.Name = "cobALBUMGROUP_UPD"
        Me.cobALBUMGROUP_UPD.Size = New System.Drawing.Size(271, 20)
        Me.cobALBUMGROUP_UPD.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(9, 23)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(62, 19)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "タグ"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtALBUMNAME_UPD
        '
        Me.txtALBUMNAME_UPD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtALBUMNAME_UPD.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtALBUMNAME_UPD.Location = New System.Drawing.Point(77, 24)
        Me.txtALBUMNAME_UPD.Name = "txtALBUMNAME_UPD"
        Me.txtALBUMNAME_UPD.Size = New System.Drawing.Size(271, 19)
        Me.txtALBUMNAME_UPD.TabIndex = 1
        '
        'txtSEL_ALBUMID
        '
        Me.txtSEL_ALBUMID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSEL_ALBUMID.ForeColor = System.Drawing.Color.Red
        Me.txtSEL_ALBUMID.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtSEL_ALBUMID.Location = New System.Drawing.Point(8, 345)
        Me.txtSEL_ALBUMID.Name = "txtSEL_ALBUMID"
        Me.txtSEL_ALBUMID.Size = New System.Drawing.Size(50, 19)
        Me.txtSEL_ALBUMID.TabIndex = 1
        Me.txtSEL_ALBUMID.Text = "選択アルバムid"
        Me.txtSEL_ALBUMID.Visible = False
        '
        'TagOptionForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(379, 396)
        Me.Controls.Add(Me.cmdCLOSE)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.txtSEL_ALBUMID)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TagOptionForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "タグオプション"
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.picPreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdCLOSE As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cobALBUMGROUP_UPD As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtALBUMNAME_UPD As System.Windows.Forms.TextBox
    Friend WithEvents txtSEL_ALBUMID As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtALBUMMEMO_UPD As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtALBUMKANA_UPD As System.Windows.Forms.TextBox
    Friend WithEvents picPreview As csCore.Forms.csPictureBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents chkNoPreview As System.Windows.Forms.CheckBox
    Friend WithEvents cmdLINKTAG_DEL As System.Windows.Forms.Button
    Friend WithEvents cmdLINKTAG_ADD As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lstTAGLINK As System.Windows.Forms.ListBox
End Class

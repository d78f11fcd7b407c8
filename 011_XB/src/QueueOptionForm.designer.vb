<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class QueueOptionForm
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
        Me.cmdCLOSE = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtALBUMMEMO_UPD = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtALBUMNAME_UPD = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.cobALBUMGROUP_UPD = New System.Windows.Forms.ComboBox
        Me.txtSEL_ALBUMID = New System.Windows.Forms.TextBox
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdCLOSE
        '
        Me.cmdCLOSE.Location = New System.Drawing.Point(281, 125)
        Me.cmdCLOSE.Name = "cmdCLOSE"
        Me.cmdCLOSE.Size = New System.Drawing.Size(87, 36)
        Me.cmdCLOSE.TabIndex = 2
        Me.cmdCLOSE.Text = "閉じる"
        Me.cmdCLOSE.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.cobALBUMGROUP_UPD)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.txtALBUMMEMO_UPD)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.txtALBUMNAME_UPD)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 7)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(361, 112)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "全般"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(9, 47)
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
        Me.txtALBUMMEMO_UPD.Location = New System.Drawing.Point(77, 48)
        Me.txtALBUMMEMO_UPD.Multiline = True
        Me.txtALBUMMEMO_UPD.Name = "txtALBUMMEMO_UPD"
        Me.txtALBUMMEMO_UPD.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtALBUMMEMO_UPD.Size = New System.Drawing.Size(271, 48)
        Me.txtALBUMMEMO_UPD.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(9, 22)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(62, 19)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "キュー名"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtALBUMNAME_UPD
        '
        Me.txtALBUMNAME_UPD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtALBUMNAME_UPD.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtALBUMNAME_UPD.Location = New System.Drawing.Point(77, 23)
        Me.txtALBUMNAME_UPD.Name = "txtALBUMNAME_UPD"
        Me.txtALBUMNAME_UPD.Size = New System.Drawing.Size(271, 19)
        Me.txtALBUMNAME_UPD.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(9, 64)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(62, 19)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "グループ"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label4.Visible = False
        '
        'cobALBUMGROUP_UPD
        '
        Me.cobALBUMGROUP_UPD.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cobALBUMGROUP_UPD.FormattingEnabled = True
        Me.cobALBUMGROUP_UPD.Location = New System.Drawing.Point(77, 64)
        Me.cobALBUMGROUP_UPD.Name = "cobALBUMGROUP_UPD"
        Me.cobALBUMGROUP_UPD.Size = New System.Drawing.Size(271, 20)
        Me.cobALBUMGROUP_UPD.TabIndex = 1
        Me.cobALBUMGROUP_UPD.Visible = False
        '
        'txtSEL_ALBUMID
        '
        Me.txtSEL_ALBUMID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSEL_ALBUMID.ForeColor = System.Drawing.Color.Red
        Me.txtSEL_ALBUMID.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtSEL_ALBUMID.Location = New System.Drawing.Point(8, 135)
        Me.txtSEL_ALBUMID.Name = "txtSEL_ALBUMID"
        Me.txtSEL_ALBUMID.Size = New System.Drawing.Size(50, 19)
        Me.txtSEL_ALBUMID.TabIndex = 0
        Me.txtSEL_ALBUMID.Text = "選択アルバムid"
        Me.txtSEL_ALBUMID.Visible = False
        '
        'QueueOptionForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(376, 167)
        Me.Controls.Add(Me.cmdCLOSE)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.txtSEL_ALBUMID)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "QueueOptionForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "キューオプション"
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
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
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PicturePicker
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
        Me.pnlVIEWBOARD = New csCore.Forms.csPanel
        Me.Label1 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.cmdCANCEL = New System.Windows.Forms.Button
        Me.cmdSELECT = New System.Windows.Forms.Button
        Me.vsbFLP = New System.Windows.Forms.VScrollBar
        Me.pnlVIEWBOARD.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlVIEWBOARD
        '
        Me.pnlVIEWBOARD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlVIEWBOARD.Controls.Add(Me.vsbFLP)
        Me.pnlVIEWBOARD.Location = New System.Drawing.Point(12, 12)
        Me.pnlVIEWBOARD.Name = "pnlVIEWBOARD"
        Me.pnlVIEWBOARD.Size = New System.Drawing.Size(723, 452)
        Me.pnlVIEWBOARD.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 467)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 23)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "選択ファイル"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(77, 471)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(255, 19)
        Me.TextBox1.TabIndex = 2
        '
        'cmdCANCEL
        '
        Me.cmdCANCEL.Location = New System.Drawing.Point(634, 467)
        Me.cmdCANCEL.Name = "cmdCANCEL"
        Me.cmdCANCEL.Size = New System.Drawing.Size(101, 27)
        Me.cmdCANCEL.TabIndex = 9
        Me.cmdCANCEL.Text = "キャンセル"
        Me.cmdCANCEL.UseVisualStyleBackColor = True
        '
        'cmdSELECT
        '
        Me.cmdSELECT.Location = New System.Drawing.Point(519, 467)
        Me.cmdSELECT.Name = "cmdSELECT"
        Me.cmdSELECT.Size = New System.Drawing.Size(97, 27)
        Me.cmdSELECT.TabIndex = 8
        Me.cmdSELECT.Text = "選択"
        Me.cmdSELECT.UseVisualStyleBackColor = True
        '
        'vsbFLP
        '
        Me.vsbFLP.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.vsbFLP.Location = New System.Drawing.Point(698, 0)
        Me.vsbFLP.Name = "vsbFLP"
        Me.vsbFLP.Size = New System.Drawing.Size(23, 450)
        Me.vsbFLP.TabIndex = 18
        Me.vsbFLP.Visible = False
        '
        'PicturePicker
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(747, 496)
        Me.Controls.Add(Me.cmdCANCEL)
        Me.Controls.Add(Me.cmdSELECT)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.pnlVIEWBOARD)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "PicturePicker"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "画像選択"
        Me.pnlVIEWBOARD.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnlVIEWBOARD As csCore.Forms.csPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents cmdCANCEL As System.Windows.Forms.Button
    Friend WithEvents cmdSELECT As System.Windows.Forms.Button
    Friend WithEvents vsbFLP As System.Windows.Forms.VScrollBar
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TagSelectForm
    Inherits csDialogBaseForm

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
        Me.lblFILTER_NAME = New System.Windows.Forms.Label()
        Me.cobTAG = New System.Windows.Forms.ComboBox()
        Me.cmdCANCEL = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblFILTER_NAME
        '
        Me.lblFILTER_NAME.Location = New System.Drawing.Point(12, 13)
        Me.lblFILTER_NAME.Name = "lblFILTER_NAME"
        Me.lblFILTER_NAME.Size = New System.Drawing.Size(62, 19)
        Me.lblFILTER_NAME.TabIndex = 0
        Me.lblFILTER_NAME.Text = "タグ"
        Me.lblFILTER_NAME.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cobTAG
        '
        Me.cobTAG.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cobTAG.FormattingEnabled = True
        Me.cobTAG.Location = New System.Drawing.Point(80, 12)
        Me.cobTAG.Name = "cobTAG"
        Me.cobTAG.Size = New System.Drawing.Size(240, 20)
        Me.cobTAG.TabIndex = 5
        '
        'cmdCANCEL
        '
        Me.cmdCANCEL.Location = New System.Drawing.Point(231, 50)
        Me.cmdCANCEL.Name = "cmdCANCEL"
        Me.cmdCANCEL.Size = New System.Drawing.Size(89, 24)
        Me.cmdCANCEL.TabIndex = 9
        Me.cmdCANCEL.Text = "キャンセル"
        Me.cmdCANCEL.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(136, 50)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(89, 24)
        Me.cmdOK.TabIndex = 8
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'TagSelectForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(337, 82)
        Me.Controls.Add(Me.cmdCANCEL)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cobTAG)
        Me.Controls.Add(Me.lblFILTER_NAME)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TagSelectForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "タグ選択"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblFILTER_NAME As System.Windows.Forms.Label
    Friend WithEvents cobTAG As System.Windows.Forms.ComboBox
    Friend WithEvents cmdCANCEL As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
End Class

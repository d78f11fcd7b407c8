<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FilterExtensionForm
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
        Me.lblFILTER_NAME = New System.Windows.Forms.Label()
        Me.cobEXT = New System.Windows.Forms.ComboBox()
        Me.cmdCANCEL = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cobMARK = New System.Windows.Forms.ComboBox()
        Me.cmdDELETE = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblFILTER_NAME
        '
        Me.lblFILTER_NAME.Location = New System.Drawing.Point(12, 10)
        Me.lblFILTER_NAME.Name = "lblFILTER_NAME"
        Me.lblFILTER_NAME.Size = New System.Drawing.Size(46, 19)
        Me.lblFILTER_NAME.TabIndex = 0
        Me.lblFILTER_NAME.Text = "拡張子"
        Me.lblFILTER_NAME.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cobEXT
        '
        Me.cobEXT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cobEXT.FormattingEnabled = True
        Me.cobEXT.Location = New System.Drawing.Point(62, 9)
        Me.cobEXT.Name = "cobEXT"
        Me.cobEXT.Size = New System.Drawing.Size(82, 20)
        Me.cobEXT.TabIndex = 1
        '
        'cmdCANCEL
        '
        Me.cmdCANCEL.Location = New System.Drawing.Point(186, 46)
        Me.cmdCANCEL.Name = "cmdCANCEL"
        Me.cmdCANCEL.Size = New System.Drawing.Size(80, 20)
        Me.cmdCANCEL.TabIndex = 4
        Me.cmdCANCEL.Text = "キャンセル"
        Me.cmdCANCEL.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(100, 46)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(80, 20)
        Me.cmdOK.TabIndex = 3
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cobMARK
        '
        Me.cobMARK.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cobMARK.FormattingEnabled = True
        Me.cobMARK.Items.AddRange(New Object() {"", "タグ", "アルバム名", "ファイル名", "拡張子", "ファイルサイズ", "横の大きさ", "縦の大きさ", "作成日", "更新日", "読込日"})
        Me.cobMARK.Location = New System.Drawing.Point(144, 9)
        Me.cobMARK.Name = "cobMARK"
        Me.cobMARK.Size = New System.Drawing.Size(86, 20)
        Me.cobMARK.TabIndex = 2
        '
        'cmdDELETE
        '
        Me.cmdDELETE.Location = New System.Drawing.Point(14, 46)
        Me.cmdDELETE.Name = "cmdDELETE"
        Me.cmdDELETE.Size = New System.Drawing.Size(80, 20)
        Me.cmdDELETE.TabIndex = 5
        Me.cmdDELETE.Text = "削除"
        Me.cmdDELETE.UseVisualStyleBackColor = True
        '
        'FilterExtensionForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(276, 77)
        Me.Controls.Add(Me.cmdDELETE)
        Me.Controls.Add(Me.cobMARK)
        Me.Controls.Add(Me.cmdCANCEL)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cobEXT)
        Me.Controls.Add(Me.lblFILTER_NAME)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FilterExtensionForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "拡張子条件指定"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblFILTER_NAME As System.Windows.Forms.Label
    Friend WithEvents cobEXT As System.Windows.Forms.ComboBox
    Friend WithEvents cmdCANCEL As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cobMARK As System.Windows.Forms.ComboBox
    Friend WithEvents cmdDELETE As System.Windows.Forms.Button
End Class

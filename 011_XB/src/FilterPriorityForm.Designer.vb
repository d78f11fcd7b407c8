<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FilterPriorityForm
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
        Me.cmdCANCEL = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdDELETE = New System.Windows.Forms.Button()
        Me.cobMARK = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cobPRIORITY = New System.Windows.Forms.ComboBox()
        Me.chkDISPIMAGEPRIORITY = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'cmdCANCEL
        '
        Me.cmdCANCEL.Location = New System.Drawing.Point(212, 66)
        Me.cmdCANCEL.Name = "cmdCANCEL"
        Me.cmdCANCEL.Size = New System.Drawing.Size(80, 20)
        Me.cmdCANCEL.TabIndex = 5
        Me.cmdCANCEL.Text = "キャンセル"
        Me.cmdCANCEL.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(126, 66)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(80, 20)
        Me.cmdOK.TabIndex = 4
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdDELETE
        '
        Me.cmdDELETE.Location = New System.Drawing.Point(14, 66)
        Me.cmdDELETE.Name = "cmdDELETE"
        Me.cmdDELETE.Size = New System.Drawing.Size(80, 20)
        Me.cmdDELETE.TabIndex = 6
        Me.cmdDELETE.Text = "削除"
        Me.cmdDELETE.UseVisualStyleBackColor = True
        '
        'cobMARK
        '
        Me.cobMARK.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cobMARK.FormattingEnabled = True
        Me.cobMARK.Items.AddRange(New Object() {"", "タグ", "アルバム名", "ファイル名", "拡張子", "ファイルサイズ", "横の大きさ", "縦の大きさ", "作成日", "更新日", "読込日"})
        Me.cobMARK.Location = New System.Drawing.Point(150, 12)
        Me.cobMARK.Name = "cobMARK"
        Me.cobMARK.Size = New System.Drawing.Size(72, 20)
        Me.cobMARK.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(42, 19)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "優先度"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cobPRIORITY
        '
        Me.cobPRIORITY.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cobPRIORITY.FormattingEnabled = True
        Me.cobPRIORITY.Items.AddRange(New Object() {"", "タグ", "アルバム名", "ファイル名", "拡張子", "ファイルサイズ", "横の大きさ", "縦の大きさ", "作成日", "更新日", "読込日"})
        Me.cobPRIORITY.Location = New System.Drawing.Point(61, 12)
        Me.cobPRIORITY.Name = "cobPRIORITY"
        Me.cobPRIORITY.Size = New System.Drawing.Size(88, 20)
        Me.cobPRIORITY.TabIndex = 1
        '
        'chkDISPIMAGEPRIORITY
        '
        Me.chkDISPIMAGEPRIORITY.AutoSize = True
        Me.chkDISPIMAGEPRIORITY.Location = New System.Drawing.Point(61, 38)
        Me.chkDISPIMAGEPRIORITY.Name = "chkDISPIMAGEPRIORITY"
        Me.chkDISPIMAGEPRIORITY.Size = New System.Drawing.Size(230, 16)
        Me.chkDISPIMAGEPRIORITY.TabIndex = 3
        Me.chkDISPIMAGEPRIORITY.TabStop = False
        Me.chkDISPIMAGEPRIORITY.Text = "画面表示中の画像の優先度をリストに設定"
        Me.chkDISPIMAGEPRIORITY.UseVisualStyleBackColor = True
        '
        'FilterPriorityForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(305, 95)
        Me.Controls.Add(Me.chkDISPIMAGEPRIORITY)
        Me.Controls.Add(Me.cobMARK)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cobPRIORITY)
        Me.Controls.Add(Me.cmdDELETE)
        Me.Controls.Add(Me.cmdCANCEL)
        Me.Controls.Add(Me.cmdOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FilterPriorityForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "優先度条件指定"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdCANCEL As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdDELETE As System.Windows.Forms.Button
    Friend WithEvents cobMARK As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cobPRIORITY As System.Windows.Forms.ComboBox
    Friend WithEvents chkDISPIMAGEPRIORITY As System.Windows.Forms.CheckBox
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FilterTagCountForm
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
        Me.cobTAGCOUNT = New System.Windows.Forms.ComboBox()
        Me.chkDISPTAGCOUNTS = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'cmdCANCEL
        '
        Me.cmdCANCEL.Location = New System.Drawing.Point(249, 66)
        Me.cmdCANCEL.Name = "cmdCANCEL"
        Me.cmdCANCEL.Size = New System.Drawing.Size(80, 20)
        Me.cmdCANCEL.TabIndex = 5
        Me.cmdCANCEL.Text = "キャンセル"
        Me.cmdCANCEL.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(163, 66)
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
        Me.cobMARK.Location = New System.Drawing.Point(169, 12)
        Me.cobMARK.Name = "cobMARK"
        Me.cobMARK.Size = New System.Drawing.Size(72, 20)
        Me.cobMARK.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(62, 19)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "タグ設定数"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cobTAGCOUNT
        '
        Me.cobTAGCOUNT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cobTAGCOUNT.FormattingEnabled = True
        Me.cobTAGCOUNT.Items.AddRange(New Object() {"", "タグ", "アルバム名", "ファイル名", "拡張子", "ファイルサイズ", "横の大きさ", "縦の大きさ", "作成日", "更新日", "読込日"})
        Me.cobTAGCOUNT.Location = New System.Drawing.Point(80, 12)
        Me.cobTAGCOUNT.Name = "cobTAGCOUNT"
        Me.cobTAGCOUNT.Size = New System.Drawing.Size(88, 20)
        Me.cobTAGCOUNT.TabIndex = 1
        '
        'chkDISPTAGCOUNTS
        '
        Me.chkDISPTAGCOUNTS.AutoSize = True
        Me.chkDISPTAGCOUNTS.Location = New System.Drawing.Point(79, 38)
        Me.chkDISPTAGCOUNTS.Name = "chkDISPTAGCOUNTS"
        Me.chkDISPTAGCOUNTS.Size = New System.Drawing.Size(247, 16)
        Me.chkDISPTAGCOUNTS.TabIndex = 3
        Me.chkDISPTAGCOUNTS.TabStop = False
        Me.chkDISPTAGCOUNTS.Text = "画面表示中の画像のタグ設定数をリストに設定"
        Me.chkDISPTAGCOUNTS.UseVisualStyleBackColor = True
        '
        'FilterTagCountForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(340, 95)
        Me.Controls.Add(Me.chkDISPTAGCOUNTS)
        Me.Controls.Add(Me.cobMARK)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cobTAGCOUNT)
        Me.Controls.Add(Me.cmdDELETE)
        Me.Controls.Add(Me.cmdCANCEL)
        Me.Controls.Add(Me.cmdOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FilterTagCountForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "タグ設定数条件指定"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdCANCEL As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdDELETE As System.Windows.Forms.Button
    Friend WithEvents cobMARK As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cobTAGCOUNT As System.Windows.Forms.ComboBox
    Friend WithEvents chkDISPTAGCOUNTS As System.Windows.Forms.CheckBox
End Class

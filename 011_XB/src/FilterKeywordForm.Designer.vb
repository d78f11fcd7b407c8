<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FilterKeywordForm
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
        Me.lblFILTER_NAME = New System.Windows.Forms.Label()
        Me.cobTAG = New System.Windows.Forms.ComboBox()
        Me.cmdCANCEL = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cobMark0 = New System.Windows.Forms.ComboBox()
        Me.chkUSE_MINISLIDEVIEW = New System.Windows.Forms.CheckBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblFILTER_NAME
        '
        Me.lblFILTER_NAME.Location = New System.Drawing.Point(12, 10)
        Me.lblFILTER_NAME.Name = "lblFILTER_NAME"
        Me.lblFILTER_NAME.Size = New System.Drawing.Size(58, 19)
        Me.lblFILTER_NAME.TabIndex = 0
        Me.lblFILTER_NAME.Text = "キーワード"
        Me.lblFILTER_NAME.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cobTAG
        '
        Me.cobTAG.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cobTAG.FormattingEnabled = True
        Me.cobTAG.Location = New System.Drawing.Point(76, 9)
        Me.cobTAG.Name = "cobTAG"
        Me.cobTAG.Size = New System.Drawing.Size(240, 20)
        Me.cobTAG.TabIndex = 1
        '
        'cmdCANCEL
        '
        Me.cmdCANCEL.Location = New System.Drawing.Point(322, 56)
        Me.cmdCANCEL.Name = "cmdCANCEL"
        Me.cmdCANCEL.Size = New System.Drawing.Size(80, 20)
        Me.cmdCANCEL.TabIndex = 5
        Me.cmdCANCEL.Text = "キャンセル"
        Me.cmdCANCEL.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(236, 56)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(80, 20)
        Me.cmdOK.TabIndex = 4
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cobMark0
        '
        Me.cobMark0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cobMark0.FormattingEnabled = True
        Me.cobMark0.Items.AddRange(New Object() {"", "タグ", "アルバム名", "ファイル名", "拡張子", "ファイルサイズ", "横の大きさ", "縦の大きさ", "作成日", "更新日", "読込日"})
        Me.cobMark0.Location = New System.Drawing.Point(316, 9)
        Me.cobMark0.Name = "cobMark0"
        Me.cobMark0.Size = New System.Drawing.Size(86, 20)
        Me.cobMark0.TabIndex = 2
        '
        'chkUSE_MINISLIDEVIEW
        '
        Me.chkUSE_MINISLIDEVIEW.Location = New System.Drawing.Point(76, 35)
        Me.chkUSE_MINISLIDEVIEW.Name = "chkUSE_MINISLIDEVIEW"
        Me.chkUSE_MINISLIDEVIEW.Size = New System.Drawing.Size(142, 19)
        Me.chkUSE_MINISLIDEVIEW.TabIndex = 3
        Me.chkUSE_MINISLIDEVIEW.Text = "全てのキーワードを表示"
        Me.chkUSE_MINISLIDEVIEW.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(14, 56)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(80, 20)
        Me.Button1.TabIndex = 6
        Me.Button1.Text = "削除"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'FilterKeywordForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(413, 82)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.chkUSE_MINISLIDEVIEW)
        Me.Controls.Add(Me.cobMark0)
        Me.Controls.Add(Me.cmdCANCEL)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cobTAG)
        Me.Controls.Add(Me.lblFILTER_NAME)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FilterKeywordForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "キーワード条件指定"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblFILTER_NAME As System.Windows.Forms.Label
    Friend WithEvents cobTAG As System.Windows.Forms.ComboBox
    Friend WithEvents cmdCANCEL As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cobMark0 As System.Windows.Forms.ComboBox
    Friend WithEvents chkUSE_MINISLIDEVIEW As System.Windows.Forms.CheckBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class

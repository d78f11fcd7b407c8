Imports System.ComponentModel
Imports csCore.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AlbumGroupManagerForm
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
        Me.cmdCANCEL = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cobALBUMGROUP = New System.Windows.Forms.ComboBox()
        Me.cmdALBUMGROUP_ADD = New System.Windows.Forms.Button()
        Me.cmdALBUMGROUP_DEL = New System.Windows.Forms.Button()
        Me.cmdALBUMGROUP_RENAME = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'cmdCANCEL
        '
        Me.cmdCANCEL.Location = New System.Drawing.Point(341, 72)
        Me.cmdCANCEL.Name = "cmdCANCEL"
        Me.cmdCANCEL.Size = New System.Drawing.Size(89, 24)
        Me.cmdCANCEL.TabIndex = 7
        Me.cmdCANCEL.Text = "キャンセル"
        Me.cmdCANCEL.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(246, 72)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(89, 24)
        Me.cmdOK.TabIndex = 6
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cobALBUMGROUP
        '
        Me.cobALBUMGROUP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cobALBUMGROUP.FormattingEnabled = True
        Me.cobALBUMGROUP.Location = New System.Drawing.Point(14, 13)
        Me.cobALBUMGROUP.Name = "cobALBUMGROUP"
        Me.cobALBUMGROUP.Size = New System.Drawing.Size(218, 20)
        Me.cobALBUMGROUP.TabIndex = 1
        '
        'cmdALBUMGROUP_ADD
        '
        Me.cmdALBUMGROUP_ADD.Location = New System.Drawing.Point(238, 13)
        Me.cmdALBUMGROUP_ADD.Name = "cmdALBUMGROUP_ADD"
        Me.cmdALBUMGROUP_ADD.Size = New System.Drawing.Size(53, 19)
        Me.cmdALBUMGROUP_ADD.TabIndex = 2
        Me.cmdALBUMGROUP_ADD.TabStop = False
        Me.cmdALBUMGROUP_ADD.Text = "新規"
        Me.cmdALBUMGROUP_ADD.UseVisualStyleBackColor = True
        '
        'cmdALBUMGROUP_DEL
        '
        Me.cmdALBUMGROUP_DEL.Location = New System.Drawing.Point(297, 13)
        Me.cmdALBUMGROUP_DEL.Name = "cmdALBUMGROUP_DEL"
        Me.cmdALBUMGROUP_DEL.Size = New System.Drawing.Size(53, 19)
        Me.cmdALBUMGROUP_DEL.TabIndex = 3
        Me.cmdALBUMGROUP_DEL.TabStop = False
        Me.cmdALBUMGROUP_DEL.Text = "削除"
        Me.cmdALBUMGROUP_DEL.UseVisualStyleBackColor = True
        '
        'cmdALBUMGROUP_RENAME
        '
        Me.cmdALBUMGROUP_RENAME.Location = New System.Drawing.Point(356, 13)
        Me.cmdALBUMGROUP_RENAME.Name = "cmdALBUMGROUP_RENAME"
        Me.cmdALBUMGROUP_RENAME.Size = New System.Drawing.Size(74, 19)
        Me.cmdALBUMGROUP_RENAME.TabIndex = 4
        Me.cmdALBUMGROUP_RENAME.TabStop = False
        Me.cmdALBUMGROUP_RENAME.Text = "名前の変更"
        Me.cmdALBUMGROUP_RENAME.UseVisualStyleBackColor = True
        '
        'AlbumGroupManagerForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(442, 108)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdALBUMGROUP_RENAME)
        Me.Controls.Add(Me.cmdALBUMGROUP_DEL)
        Me.Controls.Add(Me.cmdALBUMGROUP_ADD)
        Me.Controls.Add(Me.cobALBUMGROUP)
        Me.Controls.Add(Me.cmdCANCEL)
        Me.Controls.Add(Me.cmdOK)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AlbumGroupManagerForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "アルバムグループ管理"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdCANCEL As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cobALBUMGROUP As System.Windows.Forms.ComboBox
    Friend WithEvents cmdALBUMGROUP_ADD As System.Windows.Forms.Button
    Friend WithEvents cmdALBUMGROUP_DEL As System.Windows.Forms.Button
    Friend WithEvents cmdALBUMGROUP_RENAME As System.Windows.Forms.Button
End Class

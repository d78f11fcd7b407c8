<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectStackRenameForm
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
        Me.cmdCANCEL = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.Label40 = New System.Windows.Forms.Label
        Me.txtSTACK_NAME_1 = New System.Windows.Forms.TextBox
        Me.cmdSTACK_RESET_1 = New System.Windows.Forms.Button
        Me.cmdSTACK_RESET_2 = New System.Windows.Forms.Button
        Me.txtSTACK_NAME_2 = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmdSTACK_RESET_3 = New System.Windows.Forms.Button
        Me.txtSTACK_NAME_3 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmdSTACK_RESET_4 = New System.Windows.Forms.Button
        Me.txtSTACK_NAME_4 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmdSTACK_RESET_5 = New System.Windows.Forms.Button
        Me.txtSTACK_NAME_5 = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'cmdCANCEL
        '
        Me.cmdCANCEL.Location = New System.Drawing.Point(178, 147)
        Me.cmdCANCEL.Name = "cmdCANCEL"
        Me.cmdCANCEL.Size = New System.Drawing.Size(79, 24)
        Me.cmdCANCEL.TabIndex = 16
        Me.cmdCANCEL.Text = "キャンセル"
        Me.cmdCANCEL.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(96, 147)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(79, 24)
        Me.cmdOK.TabIndex = 15
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'Label40
        '
        Me.Label40.Location = New System.Drawing.Point(13, 16)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(78, 19)
        Me.Label40.TabIndex = 0
        Me.Label40.Text = "選択スタック１"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSTACK_NAME_1
        '
        Me.txtSTACK_NAME_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSTACK_NAME_1.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtSTACK_NAME_1.Location = New System.Drawing.Point(88, 16)
        Me.txtSTACK_NAME_1.Name = "txtSTACK_NAME_1"
        Me.txtSTACK_NAME_1.Size = New System.Drawing.Size(112, 19)
        Me.txtSTACK_NAME_1.TabIndex = 1
        Me.txtSTACK_NAME_1.Text = "１２３４５６７８９０１２"
        '
        'cmdSTACK_RESET_1
        '
        Me.cmdSTACK_RESET_1.Location = New System.Drawing.Point(206, 16)
        Me.cmdSTACK_RESET_1.Name = "cmdSTACK_RESET_1"
        Me.cmdSTACK_RESET_1.Size = New System.Drawing.Size(51, 19)
        Me.cmdSTACK_RESET_1.TabIndex = 2
        Me.cmdSTACK_RESET_1.Text = "リセット"
        Me.cmdSTACK_RESET_1.UseVisualStyleBackColor = True
        '
        'cmdSTACK_RESET_2
        '
        Me.cmdSTACK_RESET_2.Location = New System.Drawing.Point(206, 38)
        Me.cmdSTACK_RESET_2.Name = "cmdSTACK_RESET_2"
        Me.cmdSTACK_RESET_2.Size = New System.Drawing.Size(51, 19)
        Me.cmdSTACK_RESET_2.TabIndex = 5
        Me.cmdSTACK_RESET_2.Text = "リセット"
        Me.cmdSTACK_RESET_2.UseVisualStyleBackColor = True
        '
        'txtSTACK_NAME_2
        '
        Me.txtSTACK_NAME_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSTACK_NAME_2.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtSTACK_NAME_2.Location = New System.Drawing.Point(88, 38)
        Me.txtSTACK_NAME_2.Name = "txtSTACK_NAME_2"
        Me.txtSTACK_NAME_2.Size = New System.Drawing.Size(112, 19)
        Me.txtSTACK_NAME_2.TabIndex = 4
        Me.txtSTACK_NAME_2.Text = "１２３４５６７８９０１２"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(13, 38)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(78, 19)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "選択スタック２"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdSTACK_RESET_3
        '
        Me.cmdSTACK_RESET_3.Location = New System.Drawing.Point(206, 60)
        Me.cmdSTACK_RESET_3.Name = "cmdSTACK_RESET_3"
        Me.cmdSTACK_RESET_3.Size = New System.Drawing.Size(51, 19)
        Me.cmdSTACK_RESET_3.TabIndex = 8
        Me.cmdSTACK_RESET_3.Text = "リセット"
        Me.cmdSTACK_RESET_3.UseVisualStyleBackColor = True
        '
        'txtSTACK_NAME_3
        '
        Me.txtSTACK_NAME_3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSTACK_NAME_3.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtSTACK_NAME_3.Location = New System.Drawing.Point(88, 60)
        Me.txtSTACK_NAME_3.Name = "txtSTACK_NAME_3"
        Me.txtSTACK_NAME_3.Size = New System.Drawing.Size(112, 19)
        Me.txtSTACK_NAME_3.TabIndex = 7
        Me.txtSTACK_NAME_3.Text = "１２３４５６７８９０１２"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(13, 60)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(78, 19)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "選択スタック３"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdSTACK_RESET_4
        '
        Me.cmdSTACK_RESET_4.Location = New System.Drawing.Point(206, 82)
        Me.cmdSTACK_RESET_4.Name = "cmdSTACK_RESET_4"
        Me.cmdSTACK_RESET_4.Size = New System.Drawing.Size(51, 19)
        Me.cmdSTACK_RESET_4.TabIndex = 11
        Me.cmdSTACK_RESET_4.Text = "リセット"
        Me.cmdSTACK_RESET_4.UseVisualStyleBackColor = True
        '
        'txtSTACK_NAME_4
        '
        Me.txtSTACK_NAME_4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSTACK_NAME_4.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtSTACK_NAME_4.Location = New System.Drawing.Point(88, 82)
        Me.txtSTACK_NAME_4.Name = "txtSTACK_NAME_4"
        Me.txtSTACK_NAME_4.Size = New System.Drawing.Size(112, 19)
        Me.txtSTACK_NAME_4.TabIndex = 10
        Me.txtSTACK_NAME_4.Text = "１２３４５６７８９０１２"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(13, 82)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(78, 19)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "選択スタック４"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdSTACK_RESET_5
        '
        Me.cmdSTACK_RESET_5.Location = New System.Drawing.Point(206, 104)
        Me.cmdSTACK_RESET_5.Name = "cmdSTACK_RESET_5"
        Me.cmdSTACK_RESET_5.Size = New System.Drawing.Size(51, 19)
        Me.cmdSTACK_RESET_5.TabIndex = 14
        Me.cmdSTACK_RESET_5.Text = "リセット"
        Me.cmdSTACK_RESET_5.UseVisualStyleBackColor = True
        '
        'txtSTACK_NAME_5
        '
        Me.txtSTACK_NAME_5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSTACK_NAME_5.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtSTACK_NAME_5.Location = New System.Drawing.Point(88, 104)
        Me.txtSTACK_NAME_5.Name = "txtSTACK_NAME_5"
        Me.txtSTACK_NAME_5.Size = New System.Drawing.Size(112, 19)
        Me.txtSTACK_NAME_5.TabIndex = 13
        Me.txtSTACK_NAME_5.Text = "１２３４５６７８９０１２"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(13, 104)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(78, 19)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "選択スタック５"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SelectStackRenameForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(276, 180)
        Me.Controls.Add(Me.cmdSTACK_RESET_5)
        Me.Controls.Add(Me.txtSTACK_NAME_5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cmdSTACK_RESET_4)
        Me.Controls.Add(Me.txtSTACK_NAME_4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmdSTACK_RESET_3)
        Me.Controls.Add(Me.txtSTACK_NAME_3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmdSTACK_RESET_2)
        Me.Controls.Add(Me.txtSTACK_NAME_2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdSTACK_RESET_1)
        Me.Controls.Add(Me.txtSTACK_NAME_1)
        Me.Controls.Add(Me.Label40)
        Me.Controls.Add(Me.cmdCANCEL)
        Me.Controls.Add(Me.cmdOK)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SelectStackRenameForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "選択スタック名の変更"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdCANCEL As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents txtSTACK_NAME_1 As System.Windows.Forms.TextBox
    Friend WithEvents cmdSTACK_RESET_1 As System.Windows.Forms.Button
    Friend WithEvents cmdSTACK_RESET_2 As System.Windows.Forms.Button
    Friend WithEvents txtSTACK_NAME_2 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdSTACK_RESET_3 As System.Windows.Forms.Button
    Friend WithEvents txtSTACK_NAME_3 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdSTACK_RESET_4 As System.Windows.Forms.Button
    Friend WithEvents txtSTACK_NAME_4 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmdSTACK_RESET_5 As System.Windows.Forms.Button
    Friend WithEvents txtSTACK_NAME_5 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
End Class

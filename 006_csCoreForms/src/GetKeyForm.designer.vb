<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GetKeyForm
    Inherits System.Windows.Forms.Form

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
        Me.cmdSET = New System.Windows.Forms.Button()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.lblKeys = New System.Windows.Forms.Label()
        Me.cmdCLEAR = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'cmdCANCEL
        '
        Me.cmdCANCEL.Location = New System.Drawing.Point(228, 46)
        Me.cmdCANCEL.Name = "cmdCANCEL"
        Me.cmdCANCEL.Size = New System.Drawing.Size(89, 24)
        Me.cmdCANCEL.TabIndex = 4
        Me.cmdCANCEL.TabStop = False
        Me.cmdCANCEL.Text = "キャンセル"
        Me.cmdCANCEL.UseVisualStyleBackColor = True
        '
        'cmdSET
        '
        Me.cmdSET.Location = New System.Drawing.Point(133, 46)
        Me.cmdSET.Name = "cmdSET"
        Me.cmdSET.Size = New System.Drawing.Size(89, 24)
        Me.cmdSET.TabIndex = 3
        Me.cmdSET.TabStop = False
        Me.cmdSET.Text = "設定"
        Me.cmdSET.UseVisualStyleBackColor = True
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(10, 12)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(72, 19)
        Me.Label21.TabIndex = 0
        Me.Label21.Text = "押されたキー"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblKeys
        '
        Me.lblKeys.BackColor = System.Drawing.Color.White
        Me.lblKeys.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKeys.Location = New System.Drawing.Point(82, 12)
        Me.lblKeys.Name = "lblKeys"
        Me.lblKeys.Size = New System.Drawing.Size(184, 19)
        Me.lblKeys.TabIndex = 1
        Me.lblKeys.Text = "押されたキー"
        Me.lblKeys.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdCLEAR
        '
        Me.cmdCLEAR.Location = New System.Drawing.Point(270, 12)
        Me.cmdCLEAR.Name = "cmdCLEAR"
        Me.cmdCLEAR.Size = New System.Drawing.Size(48, 19)
        Me.cmdCLEAR.TabIndex = 2
        Me.cmdCLEAR.TabStop = False
        Me.cmdCLEAR.Text = "クリア"
        Me.cmdCLEAR.UseVisualStyleBackColor = True
        '
        'GetKeyForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(324, 82)
        Me.Controls.Add(Me.cmdCLEAR)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.cmdCANCEL)
        Me.Controls.Add(Me.cmdSET)
        Me.Controls.Add(Me.lblKeys)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "GetKeyForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "キー設定"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdCANCEL As System.Windows.Forms.Button
    Friend WithEvents cmdSET As System.Windows.Forms.Button
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents lblKeys As System.Windows.Forms.Label
    Friend WithEvents cmdCLEAR As System.Windows.Forms.Button
End Class

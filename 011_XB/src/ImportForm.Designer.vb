<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ImportForm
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
		Me.cmdEXEC = New System.Windows.Forms.Button()
		Me.txtPATH = New System.Windows.Forms.TextBox()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.SuspendLayout()
		'
		'cmdCANCEL
		'
		Me.cmdCANCEL.Location = New System.Drawing.Point(363, 40)
		Me.cmdCANCEL.Name = "cmdCANCEL"
		Me.cmdCANCEL.Size = New System.Drawing.Size(101, 27)
		Me.cmdCANCEL.TabIndex = 7
		Me.cmdCANCEL.Text = "キャンセル"
		Me.cmdCANCEL.UseVisualStyleBackColor = True
		'
		'cmdEXEC
		'
		Me.cmdEXEC.Location = New System.Drawing.Point(248, 40)
		Me.cmdEXEC.Name = "cmdEXEC"
		Me.cmdEXEC.Size = New System.Drawing.Size(97, 27)
		Me.cmdEXEC.TabIndex = 6
		Me.cmdEXEC.Text = "実行"
		Me.cmdEXEC.UseVisualStyleBackColor = True
		'
		'txtPATH
		'
		Me.txtPATH.ImeMode = System.Windows.Forms.ImeMode.Off
		Me.txtPATH.Location = New System.Drawing.Point(73, 12)
		Me.txtPATH.Name = "txtPATH"
		Me.txtPATH.Size = New System.Drawing.Size(391, 19)
		Me.txtPATH.TabIndex = 5
		'
		'Label1
		'
		Me.Label1.Location = New System.Drawing.Point(7, 12)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(60, 19)
		Me.Label1.TabIndex = 4
		Me.Label1.Text = "対象パス"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'ImportForm
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(476, 77)
		Me.Controls.Add(Me.cmdCANCEL)
		Me.Controls.Add(Me.cmdEXEC)
		Me.Controls.Add(Me.txtPATH)
		Me.Controls.Add(Me.Label1)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = false
		Me.MinimizeBox = false
		Me.Name = "ImportForm"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "インポート"
		Me.ResumeLayout(false)
		Me.PerformLayout

End Sub
	Friend WithEvents cmdCANCEL As System.Windows.Forms.Button
	Friend WithEvents cmdEXEC As System.Windows.Forms.Button
	Friend WithEvents txtPATH As System.Windows.Forms.TextBox
	Friend WithEvents Label1 As System.Windows.Forms.Label
End Class

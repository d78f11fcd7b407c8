<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NetDanbooruSearchOptionForm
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
        Me.cmdCREATE = New System.Windows.Forms.Button()
        Me.txtOptionWord1 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtOptionWord2 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'cmdCANCEL
        '
        Me.cmdCANCEL.Location = New System.Drawing.Point(293, 77)
        Me.cmdCANCEL.Name = "cmdCANCEL"
        Me.cmdCANCEL.Size = New System.Drawing.Size(101, 27)
        Me.cmdCANCEL.TabIndex = 5
        Me.cmdCANCEL.Text = "キャンセル"
        Me.cmdCANCEL.UseVisualStyleBackColor = True
        '
        'cmdCREATE
        '
        Me.cmdCREATE.Location = New System.Drawing.Point(178, 77)
        Me.cmdCREATE.Name = "cmdCREATE"
        Me.cmdCREATE.Size = New System.Drawing.Size(97, 27)
        Me.cmdCREATE.TabIndex = 4
        Me.cmdCREATE.Text = "OK"
        Me.cmdCREATE.UseVisualStyleBackColor = True
        '
        'txtOptionWord1
        '
        Me.txtOptionWord1.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtOptionWord1.Location = New System.Drawing.Point(101, 12)
        Me.txtOptionWord1.Name = "txtOptionWord1"
        Me.txtOptionWord1.Size = New System.Drawing.Size(296, 19)
        Me.txtOptionWord1.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(7, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 19)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "オプションワード１"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtOptionWord2
        '
        Me.txtOptionWord2.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtOptionWord2.Location = New System.Drawing.Point(101, 41)
        Me.txtOptionWord2.Name = "txtOptionWord2"
        Me.txtOptionWord2.Size = New System.Drawing.Size(296, 19)
        Me.txtOptionWord2.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(7, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 19)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "オプションワード２"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NetDanbooruSearchOptionForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(405, 116)
        Me.Controls.Add(Me.txtOptionWord2)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmdCANCEL)
        Me.Controls.Add(Me.cmdCREATE)
        Me.Controls.Add(Me.txtOptionWord1)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "NetDanbooruSearchOptionForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "検索オプション指定"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdCANCEL As System.Windows.Forms.Button
    Friend WithEvents cmdCREATE As System.Windows.Forms.Button
    Friend WithEvents txtOptionWord1 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtOptionWord2 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class

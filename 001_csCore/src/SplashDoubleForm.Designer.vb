<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SplashDoubleForm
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.prgSTATUS = New System.Windows.Forms.ProgressBar
        Me.lblMSG = New System.Windows.Forms.Label
        Me.lblOWNER = New System.Windows.Forms.Label
        Me.prgOWNER = New System.Windows.Forms.ProgressBar
        Me.SuspendLayout()
        '
        'prgSTATUS
        '
        Me.prgSTATUS.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.prgSTATUS.Location = New System.Drawing.Point(4, 56)
        Me.prgSTATUS.Name = "prgSTATUS"
        Me.prgSTATUS.Size = New System.Drawing.Size(385, 23)
        Me.prgSTATUS.Step = 1
        Me.prgSTATUS.TabIndex = 0
        '
        'lblMSG
        '
        Me.lblMSG.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMSG.Location = New System.Drawing.Point(4, 84)
        Me.lblMSG.Name = "lblMSG"
        Me.lblMSG.Size = New System.Drawing.Size(385, 35)
        Me.lblMSG.TabIndex = 1
        Me.lblMSG.Text = "メッセージ"
        Me.lblMSG.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblOWNER
        '
        Me.lblOWNER.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblOWNER.Location = New System.Drawing.Point(4, 32)
        Me.lblOWNER.Name = "lblOWNER"
        Me.lblOWNER.Size = New System.Drawing.Size(385, 21)
        Me.lblOWNER.TabIndex = 3
        Me.lblOWNER.Text = "メッセージ"
        Me.lblOWNER.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'prgOWNER
        '
        Me.prgOWNER.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.prgOWNER.Location = New System.Drawing.Point(4, 4)
        Me.prgOWNER.Name = "prgOWNER"
        Me.prgOWNER.Size = New System.Drawing.Size(385, 23)
        Me.prgOWNER.Step = 1
        Me.prgOWNER.TabIndex = 2
        '
        'SplashDoubleForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(394, 123)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblOWNER)
        Me.Controls.Add(Me.prgOWNER)
        Me.Controls.Add(Me.lblMSG)
        Me.Controls.Add(Me.prgSTATUS)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SplashDoubleForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "スプラッシュ"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents prgSTATUS As System.Windows.Forms.ProgressBar
    Friend WithEvents lblMSG As System.Windows.Forms.Label
    Friend WithEvents lblOWNER As System.Windows.Forms.Label
    Friend WithEvents prgOWNER As System.Windows.Forms.ProgressBar

End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ThumbnailReBuild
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
        Me.prgSTATUS = New System.Windows.Forms.ProgressBar
        Me.lblMSG = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'prgSTATUS
        '
        Me.prgSTATUS.Location = New System.Drawing.Point(12, 12)
        Me.prgSTATUS.Name = "prgSTATUS"
        Me.prgSTATUS.Size = New System.Drawing.Size(292, 23)
        Me.prgSTATUS.TabIndex = 0
        '
        'lblMSG
        '
        Me.lblMSG.Location = New System.Drawing.Point(12, 40)
        Me.lblMSG.Name = "lblMSG"
        Me.lblMSG.Size = New System.Drawing.Size(292, 23)
        Me.lblMSG.TabIndex = 1
        Me.lblMSG.Text = "メッセージ"
        Me.lblMSG.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ThumbnailReBuild
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(318, 72)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblMSG)
        Me.Controls.Add(Me.prgSTATUS)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ThumbnailReBuild"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "サムネイルの再構築"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents prgSTATUS As System.Windows.Forms.ProgressBar
    Friend WithEvents lblMSG As System.Windows.Forms.Label
End Class

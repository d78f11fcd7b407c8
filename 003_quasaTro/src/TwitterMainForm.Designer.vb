<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TwitterMainForm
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
        Me.pnlMAIN = New csCore.Forms.csPanel()
        Me.SuspendLayout()
        '
        'pnlMAIN
        '
        Me.pnlMAIN.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMAIN.Location = New System.Drawing.Point(0, 0)
        Me.pnlMAIN.Name = "pnlMAIN"
        Me.pnlMAIN.Size = New System.Drawing.Size(894, 535)
        Me.pnlMAIN.TabIndex = 0
        '
        'PicasaMainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(894, 535)
        Me.Controls.Add(Me.pnlMAIN)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PicasaMainForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Picasa連携"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlMAIN As csCore.Forms.csPanel
End Class

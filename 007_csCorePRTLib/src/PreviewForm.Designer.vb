<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PreviewForm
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

    'メモ: 以下のプロシージャは Windows フォーム・デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlPREVIEW = New System.Windows.Forms.Panel
        Me.cmdPREV = New System.Windows.Forms.Button
        Me.lblPAGE = New System.Windows.Forms.Label
        Me.cmdNEXT = New System.Windows.Forms.Button
        Me.cmdMARGIN = New System.Windows.Forms.Button
        Me.cmdPRINT = New System.Windows.Forms.Button
        Me.cmdCLOSE = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'pnlPREVIEW
        '
        Me.pnlPREVIEW.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlPREVIEW.BackColor = System.Drawing.Color.DimGray
        Me.pnlPREVIEW.Location = New System.Drawing.Point(8, 8)
        Me.pnlPREVIEW.Name = "pnlPREVIEW"
        Me.pnlPREVIEW.Size = New System.Drawing.Size(404, 500)
        Me.pnlPREVIEW.TabIndex = 0
        '
        'cmdPREV
        '
        Me.cmdPREV.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdPREV.Location = New System.Drawing.Point(8, 516)
        Me.cmdPREV.Name = "cmdPREV"
        Me.cmdPREV.Size = New System.Drawing.Size(30, 24)
        Me.cmdPREV.TabIndex = 1
        Me.cmdPREV.Text = "<"
        Me.cmdPREV.UseVisualStyleBackColor = True
        '
        'lblPAGE
        '
        Me.lblPAGE.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblPAGE.Location = New System.Drawing.Point(40, 516)
        Me.lblPAGE.Name = "lblPAGE"
        Me.lblPAGE.Size = New System.Drawing.Size(60, 24)
        Me.lblPAGE.TabIndex = 2
        Me.lblPAGE.Text = "0 / 0"
        Me.lblPAGE.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdNEXT
        '
        Me.cmdNEXT.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdNEXT.Location = New System.Drawing.Point(102, 516)
        Me.cmdNEXT.Name = "cmdNEXT"
        Me.cmdNEXT.Size = New System.Drawing.Size(30, 24)
        Me.cmdNEXT.TabIndex = 3
        Me.cmdNEXT.Text = ">"
        Me.cmdNEXT.UseVisualStyleBackColor = True
        '
        'cmdMARGIN
        '
        Me.cmdMARGIN.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdMARGIN.Location = New System.Drawing.Point(190, 516)
        Me.cmdMARGIN.Name = "cmdMARGIN"
        Me.cmdMARGIN.Size = New System.Drawing.Size(70, 24)
        Me.cmdMARGIN.TabIndex = 4
        Me.cmdMARGIN.Text = "余白設定"
        Me.cmdMARGIN.UseVisualStyleBackColor = True
        '
        'cmdPRINT
        '
        Me.cmdPRINT.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPRINT.Location = New System.Drawing.Point(266, 516)
        Me.cmdPRINT.Name = "cmdPRINT"
        Me.cmdPRINT.Size = New System.Drawing.Size(70, 24)
        Me.cmdPRINT.TabIndex = 5
        Me.cmdPRINT.Text = "印刷"
        Me.cmdPRINT.UseVisualStyleBackColor = True
        '
        'cmdCLOSE
        '
        Me.cmdCLOSE.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCLOSE.Location = New System.Drawing.Point(342, 516)
        Me.cmdCLOSE.Name = "cmdCLOSE"
        Me.cmdCLOSE.Size = New System.Drawing.Size(70, 24)
        Me.cmdCLOSE.TabIndex = 6
        Me.cmdCLOSE.Text = "閉じる"
        Me.cmdCLOSE.UseVisualStyleBackColor = True
        '
        'PreviewForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(420, 548)
        Me.Controls.Add(Me.pnlPREVIEW)
        Me.Controls.Add(Me.cmdPREV)
        Me.Controls.Add(Me.lblPAGE)
        Me.Controls.Add(Me.cmdNEXT)
        Me.Controls.Add(Me.cmdMARGIN)
        Me.Controls.Add(Me.cmdPRINT)
        Me.Controls.Add(Me.cmdCLOSE)
        Me.DoubleBuffered = True
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(436, 300)
        Me.Name = "PreviewForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "印刷プレビュー"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlPREVIEW As System.Windows.Forms.Panel
    Friend WithEvents cmdPREV As System.Windows.Forms.Button
    Friend WithEvents lblPAGE As System.Windows.Forms.Label
    Friend WithEvents cmdNEXT As System.Windows.Forms.Button
    Friend WithEvents cmdMARGIN As System.Windows.Forms.Button
    Friend WithEvents cmdPRINT As System.Windows.Forms.Button
    Friend WithEvents cmdCLOSE As System.Windows.Forms.Button
End Class

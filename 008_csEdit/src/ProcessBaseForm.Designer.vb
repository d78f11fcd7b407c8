<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProcessBaseForm
    Inherits csCore.Forms.csOpacityForm


    'Form は Dispose をオーバーライドして、コンポーネントの一覧をクリーンアップします。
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
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlPREVIEW = New csCore.Forms.csPanel
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmdEXEC = New System.Windows.Forms.Button
        Me.cmdCANCEL = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'pnlPREVIEW
        '
        Me.pnlPREVIEW.Location = New System.Drawing.Point(8, 20)
        Me.pnlPREVIEW.Name = "pnlPREVIEW"
        Me.pnlPREVIEW.Size = New System.Drawing.Size(460, 260)
        Me.pnlPREVIEW.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 2)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(51, 17)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "プレビュー"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdEXEC
        '
        Me.cmdEXEC.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdEXEC.Location = New System.Drawing.Point(312, 436)
        Me.cmdEXEC.Name = "cmdEXEC"
        Me.cmdEXEC.Size = New System.Drawing.Size(76, 23)
        Me.cmdEXEC.TabIndex = 2
        Me.cmdEXEC.Text = "適用"
        Me.cmdEXEC.UseVisualStyleBackColor = True
        '
        'cmdCANCEL
        '
        Me.cmdCANCEL.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdCANCEL.Location = New System.Drawing.Point(394, 436)
        Me.cmdCANCEL.Name = "cmdCANCEL"
        Me.cmdCANCEL.Size = New System.Drawing.Size(76, 23)
        Me.cmdCANCEL.TabIndex = 3
        Me.cmdCANCEL.Text = "キャンセル"
        Me.cmdCANCEL.UseVisualStyleBackColor = True
        '
        'ProcessBaseForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(481, 471)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdCANCEL)
        Me.Controls.Add(Me.cmdEXEC)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.pnlPREVIEW)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MinimumSize = New System.Drawing.Size(483, 473)
        Me.Name = "ProcessBaseForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ProcessBaseForm"
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents pnlPREVIEW As csCore.Forms.csPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents cmdEXEC As System.Windows.Forms.Button
    Public WithEvents cmdCANCEL As System.Windows.Forms.Button
End Class

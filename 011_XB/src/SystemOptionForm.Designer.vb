<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SystemOptionForm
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmdCANCEL = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.grpFILESELECT = New System.Windows.Forms.GroupBox
        Me.rdoFILESELECT_1 = New System.Windows.Forms.RadioButton
        Me.rdoFILESELECT_2 = New System.Windows.Forms.RadioButton
        Me.grpMIDDLEBUTTON = New System.Windows.Forms.GroupBox
        Me.rdoMIDDLEBUTTON_1 = New System.Windows.Forms.RadioButton
        Me.rdoMIDDLEBUTTON_2 = New System.Windows.Forms.RadioButton
        Me.rdoMIDDLEBUTTON_3 = New System.Windows.Forms.RadioButton
        Me.grpFILESELECT.SuspendLayout()
        Me.grpMIDDLEBUTTON.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpFILESELECT
        '
        Me.grpFILESELECT.Controls.Add(Me.rdoFILESELECT_1)
        Me.grpFILESELECT.Controls.Add(Me.rdoFILESELECT_2)
        Me.grpFILESELECT.Location = New System.Drawing.Point(4, 9)
        Me.grpFILESELECT.Name = "grpFILESELECT"
        Me.grpFILESELECT.Size = New System.Drawing.Size(361, 48)
        Me.grpFILESELECT.TabIndex = 0
        Me.grpFILESELECT.TabStop = False
        Me.grpFILESELECT.Text = "画像の選択方法"
        '
        'rdoFILESELECT_1
        '
        Me.rdoFILESELECT_1.AutoSize = True
        Me.rdoFILESELECT_1.Location = New System.Drawing.Point(18, 22)
        Me.rdoFILESELECT_1.Name = "rdoFILESELECT_1"
        Me.rdoFILESELECT_1.TabIndex = 0
        Me.rdoFILESELECT_1.Text = "単一選択"
        Me.rdoFILESELECT_1.UseVisualStyleBackColor = True
        '
        'rdoFILESELECT_2
        '
        Me.rdoFILESELECT_2.AutoSize = True
        Me.rdoFILESELECT_2.Location = New System.Drawing.Point(130, 22)
        Me.rdoFILESELECT_2.Name = "rdoFILESELECT_2"
        Me.rdoFILESELECT_2.TabIndex = 1
        Me.rdoFILESELECT_2.Text = "複数選択"
        Me.rdoFILESELECT_2.UseVisualStyleBackColor = True
        '
        'grpMIDDLEBUTTON
        '
        Me.grpMIDDLEBUTTON.Controls.Add(Me.rdoMIDDLEBUTTON_1)
        Me.grpMIDDLEBUTTON.Controls.Add(Me.rdoMIDDLEBUTTON_2)
        Me.grpMIDDLEBUTTON.Controls.Add(Me.rdoMIDDLEBUTTON_3)
        Me.grpMIDDLEBUTTON.Location = New System.Drawing.Point(4, 63)
        Me.grpMIDDLEBUTTON.Name = "grpMIDDLEBUTTON"
        Me.grpMIDDLEBUTTON.Size = New System.Drawing.Size(361, 48)
        Me.grpMIDDLEBUTTON.TabIndex = 1
        Me.grpMIDDLEBUTTON.TabStop = False
        Me.grpMIDDLEBUTTON.Text = "マウスの中ボタンクリック時の動作"
        '
        'rdoMIDDLEBUTTON_1
        '
        Me.rdoMIDDLEBUTTON_1.AutoSize = True
        Me.rdoMIDDLEBUTTON_1.Location = New System.Drawing.Point(18, 22)
        Me.rdoMIDDLEBUTTON_1.Name = "rdoMIDDLEBUTTON_1"
        Me.rdoMIDDLEBUTTON_1.TabIndex = 0
        Me.rdoMIDDLEBUTTON_1.Text = "何もしない"
        Me.rdoMIDDLEBUTTON_1.UseVisualStyleBackColor = True
        '
        'rdoMIDDLEBUTTON_2
        '
        Me.rdoMIDDLEBUTTON_2.AutoSize = True
        Me.rdoMIDDLEBUTTON_2.Location = New System.Drawing.Point(130, 22)
        Me.rdoMIDDLEBUTTON_2.Name = "rdoMIDDLEBUTTON_2"
        Me.rdoMIDDLEBUTTON_2.TabIndex = 1
        Me.rdoMIDDLEBUTTON_2.Text = "最小化"
        Me.rdoMIDDLEBUTTON_2.UseVisualStyleBackColor = True
        '
        'rdoMIDDLEBUTTON_3
        '
        Me.rdoMIDDLEBUTTON_3.AutoSize = True
        Me.rdoMIDDLEBUTTON_3.Location = New System.Drawing.Point(242, 22)
        Me.rdoMIDDLEBUTTON_3.Name = "rdoMIDDLEBUTTON_3"
        Me.rdoMIDDLEBUTTON_3.TabIndex = 2
        Me.rdoMIDDLEBUTTON_3.Text = "タスクトレイ"
        Me.rdoMIDDLEBUTTON_3.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.Location = New System.Drawing.Point(181, 117)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(89, 24)
        Me.cmdOK.TabIndex = 2
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdCANCEL
        '
        Me.cmdCANCEL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCANCEL.Location = New System.Drawing.Point(276, 117)
        Me.cmdCANCEL.Name = "cmdCANCEL"
        Me.cmdCANCEL.Size = New System.Drawing.Size(89, 24)
        Me.cmdCANCEL.TabIndex = 3
        Me.cmdCANCEL.Text = "キャンセル"
        Me.cmdCANCEL.UseVisualStyleBackColor = True
        '
        'SystemOptionForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(369, 145)
        Me.Controls.Add(Me.grpFILESELECT)
        Me.Controls.Add(Me.grpMIDDLEBUTTON)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCANCEL)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SystemOptionForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "システムオプション"
        Me.grpFILESELECT.ResumeLayout(False)
        Me.grpFILESELECT.PerformLayout()
        Me.grpMIDDLEBUTTON.ResumeLayout(False)
        Me.grpMIDDLEBUTTON.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdCANCEL As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents grpFILESELECT As System.Windows.Forms.GroupBox
    Friend WithEvents rdoFILESELECT_1 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoFILESELECT_2 As System.Windows.Forms.RadioButton
    Friend WithEvents grpMIDDLEBUTTON As System.Windows.Forms.GroupBox
    Friend WithEvents rdoMIDDLEBUTTON_1 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoMIDDLEBUTTON_2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoMIDDLEBUTTON_3 As System.Windows.Forms.RadioButton
End Class

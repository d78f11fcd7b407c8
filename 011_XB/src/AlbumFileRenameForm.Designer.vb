<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AlbumFileRenameForm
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
        Me.cmdEXEC = New System.Windows.Forms.Button
        Me.cmdCANCEL = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.nudNEWFILEKETA = New System.Windows.Forms.NumericUpDown
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtNEWFILENAME = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblALBUMNAME = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblFILECNT = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.GroupBox3.SuspendLayout()
        CType(Me.nudNEWFILEKETA, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdEXEC
        '
        Me.cmdEXEC.Location = New System.Drawing.Point(178, 130)
        Me.cmdEXEC.Name = "cmdEXEC"
        Me.cmdEXEC.Size = New System.Drawing.Size(89, 24)
        Me.cmdEXEC.TabIndex = 5
        Me.cmdEXEC.Text = "実行"
        Me.cmdEXEC.UseVisualStyleBackColor = True
        '
        'cmdCANCEL
        '
        Me.cmdCANCEL.Location = New System.Drawing.Point(273, 130)
        Me.cmdCANCEL.Name = "cmdCANCEL"
        Me.cmdCANCEL.Size = New System.Drawing.Size(89, 24)
        Me.cmdCANCEL.TabIndex = 6
        Me.cmdCANCEL.Text = "キャンセル"
        Me.cmdCANCEL.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.nudNEWFILEKETA)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.txtNEWFILENAME)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 55)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(354, 69)
        Me.GroupBox3.TabIndex = 4
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "名称設定"
        '
        'nudNEWFILEKETA
        '
        Me.nudNEWFILEKETA.Location = New System.Drawing.Point(87, 42)
        Me.nudNEWFILEKETA.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.nudNEWFILEKETA.Name = "nudNEWFILEKETA"
        Me.nudNEWFILEKETA.Size = New System.Drawing.Size(43, 19)
        Me.nudNEWFILEKETA.TabIndex = 3
        Me.nudNEWFILEKETA.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(14, 42)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(66, 19)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "連番の桁数"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtNEWFILENAME
        '
        Me.txtNEWFILENAME.Location = New System.Drawing.Point(87, 19)
        Me.txtNEWFILENAME.Name = "txtNEWFILENAME"
        Me.txtNEWFILENAME.Size = New System.Drawing.Size(225, 19)
        Me.txtNEWFILENAME.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(13, 19)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(68, 19)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "新ファイル名"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblALBUMNAME
        '
        Me.lblALBUMNAME.Location = New System.Drawing.Point(78, 10)
        Me.lblALBUMNAME.Name = "lblALBUMNAME"
        Me.lblALBUMNAME.Size = New System.Drawing.Size(252, 19)
        Me.lblALBUMNAME.TabIndex = 1
        Me.lblALBUMNAME.Text = "アルバム名"
        Me.lblALBUMNAME.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(10, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 19)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "アルバム"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFILECNT
        '
        Me.lblFILECNT.Location = New System.Drawing.Point(78, 29)
        Me.lblFILECNT.Name = "lblFILECNT"
        Me.lblFILECNT.Size = New System.Drawing.Size(252, 19)
        Me.lblFILECNT.TabIndex = 3
        Me.lblFILECNT.Text = "999，999"
        Me.lblFILECNT.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(10, 29)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(64, 19)
        Me.Label10.TabIndex = 2
        Me.Label10.Text = "ファイル数"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'AlbumFileRenameForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(370, 159)
        Me.Controls.Add(Me.lblFILECNT)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.lblALBUMNAME)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.cmdCANCEL)
        Me.Controls.Add(Me.cmdEXEC)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AlbumFileRenameForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ファイル名の一括変更"
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.nudNEWFILEKETA, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdEXEC As System.Windows.Forms.Button
    Friend WithEvents cmdCANCEL As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtNEWFILENAME As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents nudNEWFILEKETA As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblALBUMNAME As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblFILECNT As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MarginSettingForm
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
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCANCEL = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.nudMARGIN_TOP = New System.Windows.Forms.NumericUpDown
        Me.Label1 = New System.Windows.Forms.Label
        Me.nudMARGIN_LEFT = New System.Windows.Forms.NumericUpDown
        Me.Label3 = New System.Windows.Forms.Label
        Me.nudMARGIN_RIGHT = New System.Windows.Forms.NumericUpDown
        Me.Label4 = New System.Windows.Forms.Label
        Me.nudMARGIN_BOTTOM = New System.Windows.Forms.NumericUpDown
        CType(Me.nudMARGIN_TOP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMARGIN_LEFT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMARGIN_RIGHT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMARGIN_BOTTOM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.Location = New System.Drawing.Point(8, 118)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(70, 24)
        Me.cmdOK.TabIndex = 5
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdCANCEL
        '
        Me.cmdCANCEL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCANCEL.Location = New System.Drawing.Point(84, 118)
        Me.cmdCANCEL.Name = "cmdCANCEL"
        Me.cmdCANCEL.Size = New System.Drawing.Size(70, 24)
        Me.cmdCANCEL.TabIndex = 4
        Me.cmdCANCEL.Text = "キャンセル"
        Me.cmdCANCEL.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(6, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(89, 19)
        Me.Label2.TabIndex = 33
        Me.Label2.Text = "上余白（ミリ）"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudMARGIN_TOP
        '
        Me.nudMARGIN_TOP.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nudMARGIN_TOP.Location = New System.Drawing.Point(111, 12)
        Me.nudMARGIN_TOP.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.nudMARGIN_TOP.Name = "nudMARGIN_TOP"
        Me.nudMARGIN_TOP.Size = New System.Drawing.Size(43, 19)
        Me.nudMARGIN_TOP.TabIndex = 32
        Me.nudMARGIN_TOP.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(6, 37)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(89, 19)
        Me.Label1.TabIndex = 35
        Me.Label1.Text = "左余白（ミリ）"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudMARGIN_LEFT
        '
        Me.nudMARGIN_LEFT.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nudMARGIN_LEFT.Location = New System.Drawing.Point(111, 37)
        Me.nudMARGIN_LEFT.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.nudMARGIN_LEFT.Name = "nudMARGIN_LEFT"
        Me.nudMARGIN_LEFT.Size = New System.Drawing.Size(43, 19)
        Me.nudMARGIN_LEFT.TabIndex = 34
        Me.nudMARGIN_LEFT.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(6, 62)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(89, 19)
        Me.Label3.TabIndex = 37
        Me.Label3.Text = "右余白（ミリ）"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudMARGIN_RIGHT
        '
        Me.nudMARGIN_RIGHT.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nudMARGIN_RIGHT.Location = New System.Drawing.Point(111, 62)
        Me.nudMARGIN_RIGHT.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.nudMARGIN_RIGHT.Name = "nudMARGIN_RIGHT"
        Me.nudMARGIN_RIGHT.Size = New System.Drawing.Size(43, 19)
        Me.nudMARGIN_RIGHT.TabIndex = 36
        Me.nudMARGIN_RIGHT.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(6, 88)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(89, 19)
        Me.Label4.TabIndex = 39
        Me.Label4.Text = "下余白（ミリ）"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudMARGIN_BOTTOM
        '
        Me.nudMARGIN_BOTTOM.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nudMARGIN_BOTTOM.Location = New System.Drawing.Point(111, 88)
        Me.nudMARGIN_BOTTOM.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.nudMARGIN_BOTTOM.Name = "nudMARGIN_BOTTOM"
        Me.nudMARGIN_BOTTOM.Size = New System.Drawing.Size(43, 19)
        Me.nudMARGIN_BOTTOM.TabIndex = 38
        Me.nudMARGIN_BOTTOM.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'MarginSettingForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(163, 149)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.nudMARGIN_BOTTOM)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.nudMARGIN_RIGHT)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.nudMARGIN_LEFT)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.nudMARGIN_TOP)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCANCEL)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MarginSettingForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "余白設定"
        CType(Me.nudMARGIN_TOP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMARGIN_LEFT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMARGIN_RIGHT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMARGIN_BOTTOM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCANCEL As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents nudMARGIN_TOP As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents nudMARGIN_LEFT As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents nudMARGIN_RIGHT As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents nudMARGIN_BOTTOM As System.Windows.Forms.NumericUpDown
End Class

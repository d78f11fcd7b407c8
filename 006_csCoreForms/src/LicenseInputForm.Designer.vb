<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LicenseInputForm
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
        Me.cmdREGISTER_LICENSE = New System.Windows.Forms.Button()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtMAIL_ADDRESS = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtREQUEST_KEY = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtLICENSE_KEY = New System.Windows.Forms.TextBox()
        Me.cmdRUN_EVALUATION_MODE = New System.Windows.Forms.Button()
        Me.lnkMAIL_ADDRESS = New System.Windows.Forms.LinkLabel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmdSETCLIPBOARD_REQUEST_KEY = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtMSG = New System.Windows.Forms.TextBox()
        Me.cmdCLOSE = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'cmdREGISTER_LICENSE
        '
        Me.cmdREGISTER_LICENSE.Location = New System.Drawing.Point(420, 510)
        Me.cmdREGISTER_LICENSE.Name = "cmdREGISTER_LICENSE"
        Me.cmdREGISTER_LICENSE.Size = New System.Drawing.Size(106, 23)
        Me.cmdREGISTER_LICENSE.TabIndex = 16
        Me.cmdREGISTER_LICENSE.Text = "ライセンスの登録"
        Me.cmdREGISTER_LICENSE.UseVisualStyleBackColor = True
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(12, 210)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(94, 19)
        Me.Label21.TabIndex = 2
        Me.Label21.Text = "メールアドレス"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtMAIL_ADDRESS
        '
        Me.txtMAIL_ADDRESS.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtMAIL_ADDRESS.Location = New System.Drawing.Point(107, 210)
        Me.txtMAIL_ADDRESS.Name = "txtMAIL_ADDRESS"
        Me.txtMAIL_ADDRESS.Size = New System.Drawing.Size(420, 19)
        Me.txtMAIL_ADDRESS.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 241)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(94, 19)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "申請キー"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtREQUEST_KEY
        '
        Me.txtREQUEST_KEY.BackColor = System.Drawing.Color.White
        Me.txtREQUEST_KEY.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtREQUEST_KEY.Location = New System.Drawing.Point(107, 241)
        Me.txtREQUEST_KEY.Multiline = True
        Me.txtREQUEST_KEY.Name = "txtREQUEST_KEY"
        Me.txtREQUEST_KEY.ReadOnly = True
        Me.txtREQUEST_KEY.Size = New System.Drawing.Size(420, 47)
        Me.txtREQUEST_KEY.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(10, 452)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(94, 19)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "ライセンスキー"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtLICENSE_KEY
        '
        Me.txtLICENSE_KEY.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtLICENSE_KEY.Location = New System.Drawing.Point(105, 452)
        Me.txtLICENSE_KEY.Multiline = True
        Me.txtLICENSE_KEY.Name = "txtLICENSE_KEY"
        Me.txtLICENSE_KEY.Size = New System.Drawing.Size(420, 47)
        Me.txtLICENSE_KEY.TabIndex = 13
        '
        'cmdRUN_EVALUATION_MODE
        '
        Me.cmdRUN_EVALUATION_MODE.Location = New System.Drawing.Point(10, 510)
        Me.cmdRUN_EVALUATION_MODE.Name = "cmdRUN_EVALUATION_MODE"
        Me.cmdRUN_EVALUATION_MODE.Size = New System.Drawing.Size(106, 23)
        Me.cmdRUN_EVALUATION_MODE.TabIndex = 14
        Me.cmdRUN_EVALUATION_MODE.Text = "評価モードで実行"
        Me.cmdRUN_EVALUATION_MODE.UseVisualStyleBackColor = True
        '
        'lnkMAIL_ADDRESS
        '
        Me.lnkMAIL_ADDRESS.Location = New System.Drawing.Point(103, 407)
        Me.lnkMAIL_ADDRESS.Name = "lnkMAIL_ADDRESS"
        Me.lnkMAIL_ADDRESS.Size = New System.Drawing.Size(125, 19)
        Me.lnkMAIL_ADDRESS.TabIndex = 10
        Me.lnkMAIL_ADDRESS.TabStop = True
        Me.lnkMAIL_ADDRESS.Text = "license-desk@mail.example"
        Me.lnkMAIL_ADDRESS.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(105, 319)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(420, 57)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "入力して頂いた「メールアドレス」及び表示された「申請キー」を" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "下記の「申請先」ま" & _
            "でご連絡お願いします。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "申請内容等の確認が終わり次第、「ライセンスキー」" & _
            "を発行致します。"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(10, 407)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(94, 19)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "申請先"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label5.Location = New System.Drawing.Point(10, 437)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(515, 1)
        Me.Label5.TabIndex = 11
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.ForeColor = System.Drawing.Color.Red
        Me.Label6.Location = New System.Drawing.Point(105, 373)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(420, 27)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "(内容確認及びライセンスキーの発行迄には少々お時間がかかる場合があります)"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdSETCLIPBOARD_REQUEST_KEY
        '
        Me.cmdSETCLIPBOARD_REQUEST_KEY.Location = New System.Drawing.Point(344, 294)
        Me.cmdSETCLIPBOARD_REQUEST_KEY.Name = "cmdSETCLIPBOARD_REQUEST_KEY"
        Me.cmdSETCLIPBOARD_REQUEST_KEY.Size = New System.Drawing.Size(184, 23)
        Me.cmdSETCLIPBOARD_REQUEST_KEY.TabIndex = 6
        Me.cmdSETCLIPBOARD_REQUEST_KEY.Text = "申請キーをクリップボードにコピー"
        Me.cmdSETCLIPBOARD_REQUEST_KEY.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label7.Location = New System.Drawing.Point(12, 198)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(515, 1)
        Me.Label7.TabIndex = 1
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtMSG
        '
        Me.txtMSG.BackColor = System.Drawing.Color.White
        Me.txtMSG.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtMSG.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtMSG.Location = New System.Drawing.Point(12, 12)
        Me.txtMSG.Multiline = True
        Me.txtMSG.Name = "txtMSG"
        Me.txtMSG.ReadOnly = True
        Me.txtMSG.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMSG.Size = New System.Drawing.Size(516, 177)
        Me.txtMSG.TabIndex = 0
        '
        'cmdCLOSE
        '
        Me.cmdCLOSE.Location = New System.Drawing.Point(122, 510)
        Me.cmdCLOSE.Name = "cmdCLOSE"
        Me.cmdCLOSE.Size = New System.Drawing.Size(84, 23)
        Me.cmdCLOSE.TabIndex = 15
        Me.cmdCLOSE.Text = "終了"
        Me.cmdCLOSE.UseVisualStyleBackColor = True
        '
        'LicenseInputForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(539, 541)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdCLOSE)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.cmdSETCLIPBOARD_REQUEST_KEY)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lnkMAIL_ADDRESS)
        Me.Controls.Add(Me.cmdRUN_EVALUATION_MODE)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtLICENSE_KEY)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtREQUEST_KEY)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.txtMAIL_ADDRESS)
        Me.Controls.Add(Me.cmdREGISTER_LICENSE)
        Me.Controls.Add(Me.txtMSG)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "LicenseInputForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ライセンスの登録"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdREGISTER_LICENSE As System.Windows.Forms.Button
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtMAIL_ADDRESS As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtREQUEST_KEY As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtLICENSE_KEY As System.Windows.Forms.TextBox
    Friend WithEvents cmdRUN_EVALUATION_MODE As System.Windows.Forms.Button
    Friend WithEvents lnkMAIL_ADDRESS As System.Windows.Forms.LinkLabel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmdSETCLIPBOARD_REQUEST_KEY As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtMSG As System.Windows.Forms.TextBox
    Friend WithEvents cmdCLOSE As System.Windows.Forms.Button
End Class

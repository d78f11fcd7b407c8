<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LibraryInfo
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

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label16 = New System.Windows.Forms.Label
        Me.lblALBUMCNT_1 = New System.Windows.Forms.Label
        Me.lblALBUMCNT_2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblMSG = New System.Windows.Forms.Label
        Me.cmdALBUMRELOAD = New System.Windows.Forms.Button
        Me.cmdLIBRARYREBUILD = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblFILECNT_2 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblFILECNT_1 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblFILESIZE = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.cmdGETINFO = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(22, 52)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(89, 19)
        Me.Label16.TabIndex = 21
        Me.Label16.Text = "アルバム数"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblALBUMCNT_1
        '
        Me.lblALBUMCNT_1.Location = New System.Drawing.Point(158, 52)
        Me.lblALBUMCNT_1.Name = "lblALBUMCNT_1"
        Me.lblALBUMCNT_1.Size = New System.Drawing.Size(89, 19)
        Me.lblALBUMCNT_1.TabIndex = 22
        Me.lblALBUMCNT_1.Text = "99,999,999個"
        Me.lblALBUMCNT_1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblALBUMCNT_2
        '
        Me.lblALBUMCNT_2.Location = New System.Drawing.Point(158, 71)
        Me.lblALBUMCNT_2.Name = "lblALBUMCNT_2"
        Me.lblALBUMCNT_2.Size = New System.Drawing.Size(89, 19)
        Me.lblALBUMCNT_2.TabIndex = 24
        Me.lblALBUMCNT_2.Text = "99,999,999個"
        Me.lblALBUMCNT_2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(15, 71)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(89, 19)
        Me.Label3.TabIndex = 23
        Me.Label3.Text = "（実アルバム数"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(246, 71)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(13, 19)
        Me.Label4.TabIndex = 25
        Me.Label4.Text = "）"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMSG
        '
        Me.lblMSG.ForeColor = System.Drawing.Color.Red
        Me.lblMSG.Location = New System.Drawing.Point(12, 202)
        Me.lblMSG.Name = "lblMSG"
        Me.lblMSG.Size = New System.Drawing.Size(395, 52)
        Me.lblMSG.TabIndex = 27
        Me.lblMSG.Text = "アルバム情報が不正です" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "「認識していないアルバムの読込」コマンドを実行し再度この画面を確認してください" &
            Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "それでも改善しない場合は「ライブラリの再構築」を実行してください"
        Me.lblMSG.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'cmdALBUMRELOAD
        '
        Me.cmdALBUMRELOAD.Location = New System.Drawing.Point(12, 257)
        Me.cmdALBUMRELOAD.Name = "cmdALBUMRELOAD"
        Me.cmdALBUMRELOAD.Size = New System.Drawing.Size(166, 23)
        Me.cmdALBUMRELOAD.TabIndex = 28
        Me.cmdALBUMRELOAD.Text = "認識していないアルバムの読込"
        Me.cmdALBUMRELOAD.UseVisualStyleBackColor = True
        '
        'cmdLIBRARYREBUILD
        '
        Me.cmdLIBRARYREBUILD.Location = New System.Drawing.Point(179, 257)
        Me.cmdLIBRARYREBUILD.Name = "cmdLIBRARYREBUILD"
        Me.cmdLIBRARYREBUILD.Size = New System.Drawing.Size(116, 23)
        Me.cmdLIBRARYREBUILD.TabIndex = 29
        Me.cmdLIBRARYREBUILD.Text = "ライブラリの再構築"
        Me.cmdLIBRARYREBUILD.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(246, 129)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(13, 19)
        Me.Label1.TabIndex = 34
        Me.Label1.Text = "）"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFILECNT_2
        '
        Me.lblFILECNT_2.Location = New System.Drawing.Point(158, 129)
        Me.lblFILECNT_2.Name = "lblFILECNT_2"
        Me.lblFILECNT_2.Size = New System.Drawing.Size(89, 19)
        Me.lblFILECNT_2.TabIndex = 33
        Me.lblFILECNT_2.Text = "99,999,999個"
        Me.lblFILECNT_2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(15, 129)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(89, 19)
        Me.Label5.TabIndex = 32
        Me.Label5.Text = "（実ファイル数"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFILECNT_1
        '
        Me.lblFILECNT_1.Location = New System.Drawing.Point(158, 110)
        Me.lblFILECNT_1.Name = "lblFILECNT_1"
        Me.lblFILECNT_1.Size = New System.Drawing.Size(89, 19)
        Me.lblFILECNT_1.TabIndex = 31
        Me.lblFILECNT_1.Text = "99,999,999個"
        Me.lblFILECNT_1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(22, 110)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(89, 19)
        Me.Label7.TabIndex = 30
        Me.Label7.Text = "ファイル数"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFILESIZE
        '
        Me.lblFILESIZE.Location = New System.Drawing.Point(158, 158)
        Me.lblFILESIZE.Name = "lblFILESIZE"
        Me.lblFILESIZE.Size = New System.Drawing.Size(89, 19)
        Me.lblFILESIZE.TabIndex = 36
        Me.lblFILESIZE.Text = "99,999,999"
        Me.lblFILESIZE.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(22, 158)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(89, 19)
        Me.Label6.TabIndex = 35
        Me.Label6.Text = "ファイル容量"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdGETINFO
        '
        Me.cmdGETINFO.Location = New System.Drawing.Point(12, 12)
        Me.cmdGETINFO.Name = "cmdGETINFO"
        Me.cmdGETINFO.Size = New System.Drawing.Size(92, 23)
        Me.cmdGETINFO.TabIndex = 37
        Me.cmdGETINFO.Text = "情報取得"
        Me.cmdGETINFO.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.Location = New System.Drawing.Point(14, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(370, 1)
        Me.Label2.TabIndex = 38
        '
        'LibraryInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(402, 284)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmdGETINFO)
        Me.Controls.Add(Me.lblFILESIZE)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblFILECNT_2)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblFILECNT_1)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.cmdLIBRARYREBUILD)
        Me.Controls.Add(Me.cmdALBUMRELOAD)
        Me.Controls.Add(Me.lblMSG)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblALBUMCNT_2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblALBUMCNT_1)
        Me.Controls.Add(Me.Label16)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "LibraryInfo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ライブラリの情報"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents lblALBUMCNT_1 As System.Windows.Forms.Label
    Friend WithEvents lblALBUMCNT_2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblMSG As System.Windows.Forms.Label
    Friend WithEvents cmdALBUMRELOAD As System.Windows.Forms.Button
    Friend WithEvents cmdLIBRARYREBUILD As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblFILECNT_2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblFILECNT_1 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblFILESIZE As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmdGETINFO As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class

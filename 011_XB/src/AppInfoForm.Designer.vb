Imports csCore
Imports csCore.Forms.csBase
Imports csCore.Forms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AppInfoForm
    Inherits csDialogBaseForm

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
        Me.cmdCLOSE = New System.Windows.Forms.Button
        Me.Label16 = New System.Windows.Forms.Label
        Me.lblAPP_NAME = New System.Windows.Forms.Label
        Me.lblVERSION = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblMEMORY_SIZE = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblPRODUCTER = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblCOPYRIGHT = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'cmdCLOSE
        '
        Me.cmdCLOSE.Location = New System.Drawing.Point(288, 170)
        Me.cmdCLOSE.Name = "cmdCLOSE"
        Me.cmdCLOSE.Size = New System.Drawing.Size(90, 24)
        Me.cmdCLOSE.TabIndex = 10
        Me.cmdCLOSE.Text = "閉じる"
        Me.cmdCLOSE.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(12, 18)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(89, 19)
        Me.Label16.TabIndex = 22
        Me.Label16.Text = "製品名"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblAPP_NAME
        '
        Me.lblAPP_NAME.Location = New System.Drawing.Point(127, 18)
        Me.lblAPP_NAME.Name = "lblAPP_NAME"
        Me.lblAPP_NAME.Size = New System.Drawing.Size(251, 19)
        Me.lblAPP_NAME.TabIndex = 25
        Me.lblAPP_NAME.Text = "XB"
        Me.lblAPP_NAME.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblVERSION
        '
        Me.lblVERSION.Location = New System.Drawing.Point(127, 37)
        Me.lblVERSION.Name = "lblVERSION"
        Me.lblVERSION.Size = New System.Drawing.Size(251, 19)
        Me.lblVERSION.TabIndex = 27
        Me.lblVERSION.Text = "1.0.0.0"
        Me.lblVERSION.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 37)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(89, 19)
        Me.Label2.TabIndex = 26
        Me.Label2.Text = "バージョン"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMEMORY_SIZE
        '
        Me.lblMEMORY_SIZE.Location = New System.Drawing.Point(127, 119)
        Me.lblMEMORY_SIZE.Name = "lblMEMORY_SIZE"
        Me.lblMEMORY_SIZE.Size = New System.Drawing.Size(251, 19)
        Me.lblMEMORY_SIZE.TabIndex = 29
        Me.lblMEMORY_SIZE.Text = "9,999GB"
        Me.lblMEMORY_SIZE.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(12, 119)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(89, 19)
        Me.Label4.TabIndex = 28
        Me.Label4.Text = "メモリ使用量"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label5.Location = New System.Drawing.Point(10, 112)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(368, 1)
        Me.Label5.TabIndex = 39
        '
        'lblPRODUCTER
        '
        Me.lblPRODUCTER.Location = New System.Drawing.Point(127, 56)
        Me.lblPRODUCTER.Name = "lblPRODUCTER"
        Me.lblPRODUCTER.Size = New System.Drawing.Size(251, 19)
        Me.lblPRODUCTER.TabIndex = 41
        Me.lblPRODUCTER.Text = "Sample Dev"
        Me.lblPRODUCTER.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(12, 56)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(89, 19)
        Me.Label7.TabIndex = 40
        Me.Label7.Text = "開発"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCOPYRIGHT
        '
        Me.lblCOPYRIGHT.Location = New System.Drawing.Point(127, 75)
        Me.lblCOPYRIGHT.Name = "lblCOPYRIGHT"
        Me.lblCOPYRIGHT.Size = New System.Drawing.Size(251, 19)
        Me.lblCOPYRIGHT.TabIndex = 43
        Me.lblCOPYRIGHT.Text = "Copyright © Sample Dev Project 2013"
        Me.lblCOPYRIGHT.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(12, 75)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(89, 19)
        Me.Label9.TabIndex = 42
        Me.Label9.Text = "著作権"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'AppInfoForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(390, 203)
        Me.Controls.Add(Me.lblCOPYRIGHT)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.lblPRODUCTER)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblMEMORY_SIZE)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblVERSION)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblAPP_NAME)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.cmdCLOSE)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AppInfoForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "アプリケーション情報"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdCLOSE As System.Windows.Forms.Button
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents lblAPP_NAME As System.Windows.Forms.Label
    Friend WithEvents lblVERSION As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblMEMORY_SIZE As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblPRODUCTER As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblCOPYRIGHT As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
End Class

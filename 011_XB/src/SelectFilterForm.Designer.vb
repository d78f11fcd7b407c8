<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class SelectFilterForm
    Inherits csCore.Forms.csDialogBaseForm

    'Form は Dispose をオーバーライドしてコンポーネントの一覧をクリーンアップします。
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
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.lstSELECTTAG = New System.Windows.Forms.ListBox()
        Me.lstTAG = New System.Windows.Forms.ListBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.lstSELECTWIDTH = New System.Windows.Forms.ListBox()
        Me.lstWIDTH = New System.Windows.Forms.ListBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.lstSELECTHEIGHT = New System.Windows.Forms.ListBox()
        Me.lstHEIGHT = New System.Windows.Forms.ListBox()
        Me.cmdREFRESH = New System.Windows.Forms.Button()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(1, 29)
        Me.TabControl1.Multiline = True
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(208, 387)
        Me.TabControl1.TabIndex = 5
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.lstSELECTTAG)
        Me.TabPage1.Controls.Add(Me.lstTAG)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(200, 361)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "タグ"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'lstSELECTTAG
        '
        Me.lstSELECTTAG.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right) _
            , System.Windows.Forms.AnchorStyles)
        Me.lstSELECTTAG.FormattingEnabled = True
        Me.lstSELECTTAG.ItemHeight = 12
        Me.lstSELECTTAG.Location = New System.Drawing.Point(4, 4)
        Me.lstSELECTTAG.Name = "lstSELECTTAG"
        Me.lstSELECTTAG.Size = New System.Drawing.Size(192, 88)
        Me.lstSELECTTAG.TabIndex = 3
        '
        'lstTAG
        '
        Me.lstTAG.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right) _
            , System.Windows.Forms.AnchorStyles)
        Me.lstTAG.FormattingEnabled = True
        Me.lstTAG.ItemHeight = 12
        Me.lstTAG.Location = New System.Drawing.Point(4, 95)
        Me.lstTAG.Name = "lstTAG"
        Me.lstTAG.Size = New System.Drawing.Size(192, 256)
        Me.lstTAG.TabIndex = 2
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.lstSELECTWIDTH)
        Me.TabPage2.Controls.Add(Me.lstWIDTH)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(200, 361)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "画像幅"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'lstSELECTWIDTH
        '
        Me.lstSELECTWIDTH.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right) _
            , System.Windows.Forms.AnchorStyles)
        Me.lstSELECTWIDTH.FormattingEnabled = True
        Me.lstSELECTWIDTH.ItemHeight = 12
        Me.lstSELECTWIDTH.Location = New System.Drawing.Point(4, 4)
        Me.lstSELECTWIDTH.Name = "lstSELECTWIDTH"
        Me.lstSELECTWIDTH.Size = New System.Drawing.Size(192, 88)
        Me.lstSELECTWIDTH.TabIndex = 5
        '
        'lstWIDTH
        '
        Me.lstWIDTH.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right) _
            , System.Windows.Forms.AnchorStyles)
        Me.lstWIDTH.FormattingEnabled = True
        Me.lstWIDTH.ItemHeight = 12
        Me.lstWIDTH.Location = New System.Drawing.Point(4, 95)
        Me.lstWIDTH.Name = "lstWIDTH"
        Me.lstWIDTH.Size = New System.Drawing.Size(192, 256)
        Me.lstWIDTH.TabIndex = 4
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.lstSELECTHEIGHT)
        Me.TabPage3.Controls.Add(Me.lstHEIGHT)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(200, 361)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "画像大きさ"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'lstSELECTHEIGHT
        '
        Me.lstSELECTHEIGHT.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right) _
            , System.Windows.Forms.AnchorStyles)
        Me.lstSELECTHEIGHT.FormattingEnabled = True
        Me.lstSELECTHEIGHT.ItemHeight = 12
        Me.lstSELECTHEIGHT.Location = New System.Drawing.Point(4, 4)
        Me.lstSELECTHEIGHT.Name = "lstSELECTHEIGHT"
        Me.lstSELECTHEIGHT.Size = New System.Drawing.Size(192, 88)
        Me.lstSELECTHEIGHT.TabIndex = 5
        '
        'lstHEIGHT
        '
        Me.lstHEIGHT.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right) _
            , System.Windows.Forms.AnchorStyles)
        Me.lstHEIGHT.FormattingEnabled = True
        Me.lstHEIGHT.ItemHeight = 12
        Me.lstHEIGHT.Location = New System.Drawing.Point(4, 95)
        Me.lstHEIGHT.Name = "lstHEIGHT"
        Me.lstHEIGHT.Size = New System.Drawing.Size(192, 256)
        Me.lstHEIGHT.TabIndex = 4
        '
        'cmdREFRESH
        '
        Me.cmdREFRESH.Location = New System.Drawing.Point(1, 0)
        Me.cmdREFRESH.Name = "cmdREFRESH"
        Me.cmdREFRESH.Size = New System.Drawing.Size(56, 23)
        Me.cmdREFRESH.TabIndex = 6
        Me.cmdREFRESH.Text = "更新"
        Me.cmdREFRESH.UseVisualStyleBackColor = True
        '
        'SelectFilterForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(208, 416)
        Me.Controls.Add(Me.cmdREFRESH)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SelectFilterForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "選択フィルタ"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents lstSELECTTAG As System.Windows.Forms.ListBox
    Friend WithEvents lstTAG As System.Windows.Forms.ListBox
    Friend WithEvents lstSELECTWIDTH As System.Windows.Forms.ListBox
    Friend WithEvents lstWIDTH As System.Windows.Forms.ListBox
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents lstSELECTHEIGHT As System.Windows.Forms.ListBox
    Friend WithEvents lstHEIGHT As System.Windows.Forms.ListBox
    Friend WithEvents cmdREFRESH As System.Windows.Forms.Button
End Class

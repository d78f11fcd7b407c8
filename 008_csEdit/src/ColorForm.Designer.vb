<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ColorForm
    Inherits csCore.Forms.csOpacityForm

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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pnlCOLOR = New csCore.Forms.csPanel()
        Me.lblFORMBACKCOLOR = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tabCOLOR_SEL = New csCore.Forms.csTabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.tabCOLOR_SEL.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(2, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 19)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "プライマリ色"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlCOLOR
        '
        Me.pnlCOLOR.Location = New System.Drawing.Point(136, 29)
        Me.pnlCOLOR.Name = "pnlCOLOR"
        Me.pnlCOLOR.Size = New System.Drawing.Size(200, 200)
        Me.pnlCOLOR.TabIndex = 1
        '
        'lblFORMBACKCOLOR
        '
        Me.lblFORMBACKCOLOR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFORMBACKCOLOR.Location = New System.Drawing.Point(72, 7)
        Me.lblFORMBACKCOLOR.Name = "lblFORMBACKCOLOR"
        Me.lblFORMBACKCOLOR.Size = New System.Drawing.Size(48, 19)
        Me.lblFORMBACKCOLOR.TabIndex = 45
        Me.lblFORMBACKCOLOR.Text = "未選択"
        Me.lblFORMBACKCOLOR.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.Location = New System.Drawing.Point(72, 29)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 19)
        Me.Label2.TabIndex = 47
        Me.Label2.Text = "未選択"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(2, 29)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 19)
        Me.Label3.TabIndex = 46
        Me.Label3.Text = "セカンダリ色"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tabCOLOR_SEL
        '
        Me.tabCOLOR_SEL.ControlColor = System.Drawing.SystemColors.Control
        Me.tabCOLOR_SEL.Controls.Add(Me.TabPage1)
        Me.tabCOLOR_SEL.Controls.Add(Me.TabPage2)
        Me.tabCOLOR_SEL.Controls.Add(Me.TabPage3)
        Me.tabCOLOR_SEL.Controls.Add(Me.TabPage4)
        Me.tabCOLOR_SEL.Controls.Add(Me.TabPage5)
        Me.tabCOLOR_SEL.ItemSize = New System.Drawing.Size(39, 20)
        Me.tabCOLOR_SEL.Location = New System.Drawing.Point(136, 2)
        Me.tabCOLOR_SEL.Margin = New System.Windows.Forms.Padding(0)
        Me.tabCOLOR_SEL.Name = "tabCOLOR_SEL"
        Me.tabCOLOR_SEL.Padding = New System.Drawing.Point(0, 0)
        Me.tabCOLOR_SEL.SelectedIndex = 0
        Me.tabCOLOR_SEL.Size = New System.Drawing.Size(200, 25)
        Me.tabCOLOR_SEL.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.tabCOLOR_SEL.TabBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tabCOLOR_SEL.TabForeColor = System.Drawing.Color.Black
        Me.tabCOLOR_SEL.TabIndex = 48
        '
        'TabPage1
        '
        Me.TabPage1.Location = New System.Drawing.Point(4, 24)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(192, 0)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "カラー"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Location = New System.Drawing.Point(4, 24)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(192, 0)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "赤"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Location = New System.Drawing.Point(4, 24)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(192, 0)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "緑"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'TabPage4
        '
        Me.TabPage4.Location = New System.Drawing.Point(4, 24)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(192, 0)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "青"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'TabPage5
        '
        Me.TabPage5.Location = New System.Drawing.Point(4, 24)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(192, 0)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "モノクロ"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'ColorForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(338, 231)
        Me.Controls.Add(Me.tabCOLOR_SEL)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblFORMBACKCOLOR)
        Me.Controls.Add(Me.pnlCOLOR)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "ColorForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "カラー"
        Me.tabCOLOR_SEL.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pnlCOLOR As csCore.Forms.csPanel
    Public WithEvents lblFORMBACKCOLOR As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents tabCOLOR_SEL As csCore.Forms.csTabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
End Class

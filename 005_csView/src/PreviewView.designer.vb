<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PreviewView
    Inherits System.Windows.Forms.UserControl

    'UserControl はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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
        Me.CsTableLayoutPanel1 = New csCore.Forms.csTableLayoutPanel
        Me.pnlVIEW = New csCore.Forms.csPanel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.cobDISPTYPE = New csCore.Forms.csComboBox
        Me.pnlTHUMBNAIL = New csCore.Forms.csPanel
        Me.vsbFLP_THUMBNAIL = New System.Windows.Forms.VScrollBar
        Me.pnlROOT = New csCore.Forms.csPanel
        Me.vsbFLP_ROOT = New System.Windows.Forms.VScrollBar
        Me.CsTableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.pnlTHUMBNAIL.SuspendLayout()
        Me.pnlROOT.SuspendLayout()
        Me.SuspendLayout()
        '
        'CsTableLayoutPanel1
        '
        Me.CsTableLayoutPanel1.ColumnCount = 3
        Me.CsTableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 200.0!))
        Me.CsTableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 200.0!))
        Me.CsTableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.CsTableLayoutPanel1.Controls.Add(Me.pnlVIEW, 2, 0)
        Me.CsTableLayoutPanel1.Controls.Add(Me.Panel1, 0, 0)
        Me.CsTableLayoutPanel1.Controls.Add(Me.pnlTHUMBNAIL, 1, 0)
        Me.CsTableLayoutPanel1.Controls.Add(Me.pnlROOT, 0, 1)
        Me.CsTableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CsTableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.CsTableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.CsTableLayoutPanel1.Name = "CsTableLayoutPanel1"
        Me.CsTableLayoutPanel1.RowCount = 2
        Me.CsTableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.CsTableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.CsTableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.CsTableLayoutPanel1.Size = New System.Drawing.Size(819, 432)
        Me.CsTableLayoutPanel1.TabIndex = 8
        '
        'pnlVIEW
        '
        Me.pnlVIEW.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlVIEW.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlVIEW.Location = New System.Drawing.Point(400, 0)
        Me.pnlVIEW.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlVIEW.Name = "pnlVIEW"
        Me.CsTableLayoutPanel1.SetRowSpan(Me.pnlVIEW, 2)
        Me.pnlVIEW.Size = New System.Drawing.Size(419, 432)
        Me.pnlVIEW.TabIndex = 4
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.cobDISPTYPE)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(200, 32)
        Me.Panel1.TabIndex = 13
        '
        'cobDISPTYPE
        '
        Me.cobDISPTYPE.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cobDISPTYPE.FormattingEnabled = True
        Me.cobDISPTYPE.Items.AddRange(New Object() {"アルバム", "タグ", "キーワード"})
        Me.cobDISPTYPE.Location = New System.Drawing.Point(6, 5)
        Me.cobDISPTYPE.Name = "cobDISPTYPE"
        Me.cobDISPTYPE.Size = New System.Drawing.Size(189, 20)
        Me.cobDISPTYPE.TabIndex = 0
        '
        'pnlTHUMBNAIL
        '
        Me.pnlTHUMBNAIL.Controls.Add(Me.vsbFLP_THUMBNAIL)
        Me.pnlTHUMBNAIL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTHUMBNAIL.Location = New System.Drawing.Point(200, 0)
        Me.pnlTHUMBNAIL.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlTHUMBNAIL.Name = "pnlTHUMBNAIL"
        Me.CsTableLayoutPanel1.SetRowSpan(Me.pnlTHUMBNAIL, 2)
        Me.pnlTHUMBNAIL.Size = New System.Drawing.Size(200, 432)
        Me.pnlTHUMBNAIL.TabIndex = 10
        '
        'vsbFLP_THUMBNAIL
        '
        Me.vsbFLP_THUMBNAIL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.vsbFLP_THUMBNAIL.Location = New System.Drawing.Point(180, 0)
        Me.vsbFLP_THUMBNAIL.Name = "vsbFLP_THUMBNAIL"
        Me.vsbFLP_THUMBNAIL.Size = New System.Drawing.Size(20, 432)
        Me.vsbFLP_THUMBNAIL.TabIndex = 0
        '
        'pnlROOT
        '
        Me.pnlROOT.Controls.Add(Me.vsbFLP_ROOT)
        Me.pnlROOT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlROOT.Location = New System.Drawing.Point(0, 32)
        Me.pnlROOT.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlROOT.Name = "pnlROOT"
        Me.pnlROOT.Size = New System.Drawing.Size(200, 400)
        Me.pnlROOT.TabIndex = 12
        '
        'vsbFLP_ROOT
        '
        Me.vsbFLP_ROOT.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.vsbFLP_ROOT.Location = New System.Drawing.Point(180, 0)
        Me.vsbFLP_ROOT.Name = "vsbFLP_ROOT"
        Me.vsbFLP_ROOT.Size = New System.Drawing.Size(20, 400)
        Me.vsbFLP_ROOT.TabIndex = 0
        '
        'PreviewView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.CsTableLayoutPanel1)
        Me.DoubleBuffered = True
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "PreviewView"
        Me.Size = New System.Drawing.Size(819, 432)
        Me.CsTableLayoutPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.pnlTHUMBNAIL.ResumeLayout(False)
        Me.pnlROOT.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlVIEW As csCore.Forms.csPanel
    Friend WithEvents CsTableLayoutPanel1 As csCore.Forms.csTableLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cobDISPTYPE As csCore.Forms.csComboBox
    Public WithEvents pnlROOT As csCore.Forms.csPanel
    Public WithEvents vsbFLP_ROOT As System.Windows.Forms.VScrollBar
    Public WithEvents pnlTHUMBNAIL As csCore.Forms.csPanel
    Public WithEvents vsbFLP_THUMBNAIL As System.Windows.Forms.VScrollBar

End Class

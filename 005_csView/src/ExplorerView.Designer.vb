<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ExplorerView
    Inherits System.Windows.Forms.UserControl

    'UserControl は Dispose をオーバーライドしてコンポーネントの一覧をクリーンアップします。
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
        Me.components = New System.ComponentModel.Container()
        Me.CsTableLayoutPanel1 = New csCore.Forms.csTableLayoutPanel()
        Me.pnlVIEW = New csCore.Forms.csPanel()
        Me.vsbFLP = New System.Windows.Forms.VScrollBar()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.trvEXPLORER = New System.Windows.Forms.TreeView()
        Me.pnlTHUMBNAIL = New csCore.Forms.csPanel()
        Me.vsbFLP_THUMBNAIL = New System.Windows.Forms.VScrollBar()
        Me.imlEXPLORER = New System.Windows.Forms.ImageList(Me.components)
        Me.CsTableLayoutPanel1.SuspendLayout()
        Me.pnlVIEW.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.pnlTHUMBNAIL.SuspendLayout()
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
        Me.CsTableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CsTableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.CsTableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.CsTableLayoutPanel1.Name = "CsTableLayoutPanel1"
        Me.CsTableLayoutPanel1.RowCount = 2
        Me.CsTableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.CsTableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.CsTableLayoutPanel1.Size = New System.Drawing.Size(638, 466)
        Me.CsTableLayoutPanel1.TabIndex = 8
        '
        'pnlVIEW
        '
        Me.pnlVIEW.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlVIEW.Controls.Add(Me.vsbFLP)
        Me.pnlVIEW.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlVIEW.Location = New System.Drawing.Point(400, 0)
        Me.pnlVIEW.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlVIEW.Name = "pnlVIEW"
        Me.CsTableLayoutPanel1.SetRowSpan(Me.pnlVIEW, 2)
        Me.pnlVIEW.Size = New System.Drawing.Size(238, 466)
        Me.pnlVIEW.TabIndex = 4
        '
        'vsbFLP
        '
        Me.vsbFLP.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.vsbFLP.Location = New System.Drawing.Point(216, -2)
        Me.vsbFLP.Name = "vsbFLP"
        Me.vsbFLP.Size = New System.Drawing.Size(20, 464)
        Me.vsbFLP.TabIndex = 1
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.trvEXPLORER)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel1.Name = "Panel1"
        Me.CsTableLayoutPanel1.SetRowSpan(Me.Panel1, 2)
        Me.Panel1.Size = New System.Drawing.Size(200, 466)
        Me.Panel1.TabIndex = 13
        '
        'trvEXPLORER
        '
        Me.trvEXPLORER.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.trvEXPLORER.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.trvEXPLORER.HideSelection = False
        Me.trvEXPLORER.Indent = 14
        Me.trvEXPLORER.Location = New System.Drawing.Point(3, 3)
        Me.trvEXPLORER.Name = "trvEXPLORER"
        Me.trvEXPLORER.Size = New System.Drawing.Size(194, 460)
        Me.trvEXPLORER.TabIndex = 1
        '
        'pnlTHUMBNAIL
        '
        Me.pnlTHUMBNAIL.Controls.Add(Me.vsbFLP_THUMBNAIL)
        Me.pnlTHUMBNAIL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTHUMBNAIL.Location = New System.Drawing.Point(200, 0)
        Me.pnlTHUMBNAIL.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlTHUMBNAIL.Name = "pnlTHUMBNAIL"
        Me.CsTableLayoutPanel1.SetRowSpan(Me.pnlTHUMBNAIL, 2)
        Me.pnlTHUMBNAIL.Size = New System.Drawing.Size(200, 466)
        Me.pnlTHUMBNAIL.TabIndex = 10
        '
        'vsbFLP_THUMBNAIL
        '
        Me.vsbFLP_THUMBNAIL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.vsbFLP_THUMBNAIL.Location = New System.Drawing.Point(180, 0)
        Me.vsbFLP_THUMBNAIL.Name = "vsbFLP_THUMBNAIL"
        Me.vsbFLP_THUMBNAIL.Size = New System.Drawing.Size(20, 466)
        Me.vsbFLP_THUMBNAIL.TabIndex = 0
        '
        'imlEXPLORER
        '
        Me.imlEXPLORER.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.imlEXPLORER.ImageSize = New System.Drawing.Size(16, 16)
        Me.imlEXPLORER.TransparentColor = System.Drawing.Color.Transparent
        '
        'ExplorerView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.CsTableLayoutPanel1)
        Me.DoubleBuffered = True
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "ExplorerView"
        Me.Size = New System.Drawing.Size(638, 466)
        Me.CsTableLayoutPanel1.ResumeLayout(False)
        Me.pnlVIEW.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.pnlTHUMBNAIL.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlVIEW As csCore.Forms.csPanel
    Friend WithEvents CsTableLayoutPanel1 As csCore.Forms.csTableLayoutPanel
    Friend WithEvents pnlTHUMBNAIL As csCore.Forms.csPanel
    Friend WithEvents vsbFLP_THUMBNAIL As System.Windows.Forms.VScrollBar
    Friend WithEvents vsbFLP As System.Windows.Forms.VScrollBar
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents trvEXPLORER As System.Windows.Forms.TreeView
    Friend WithEvents imlEXPLORER As System.Windows.Forms.ImageList
End Class

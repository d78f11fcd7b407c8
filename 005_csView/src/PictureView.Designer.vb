<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PictureView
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
        Me.components = New System.ComponentModel.Container
        Dim TreeNode14 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("アウトライン１")
        Dim TreeNode15 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("アウトライン２")
        Dim TreeNode16 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("アウトライン３")
        Me.timActivateTimer = New System.Windows.Forms.Timer(Me.components)
        Me.timDrawBarTimer = New System.Windows.Forms.Timer(Me.components)
        Me.ctmPICTURE = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmPICTURE_PICSIZE_ORIGINAL = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmPICTURE_PICSIZE_WINDOW = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmPICTURE_ZOOM_DRAG_ACTION_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmPICTURE_QUEUE = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmPICTURE_QUEUE_CREATE = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmPICTURE_QUEUE_ADD = New System.Windows.Forms.ToolStripMenuItem()
        Me.CsTableLayoutPanel1 = New csCore.Forms.csTableLayoutPanel()
        Me.pnlBOOKMARK = New csCore.Forms.csPanel()
        Me.CsTreeView1 = New csCore.Forms.csTreeView()
        Me.pnlVIEW = New csCore.Forms.csPanel()
        Me.hsbFLP = New System.Windows.Forms.HScrollBar()
        Me.vsbFLP = New System.Windows.Forms.VScrollBar()
        Me.pnlTHUMBNAIL = New csCore.Forms.csPanel()
        Me.hsbFLP_THUMBNAIL = New System.Windows.Forms.HScrollBar()
        Me.vsbFLP_THUMBNAIL = New System.Windows.Forms.VScrollBar()
        Me.ctmPICTURE.SuspendLayout()
        Me.CsTableLayoutPanel1.SuspendLayout()
        Me.pnlBOOKMARK.SuspendLayout()
        Me.pnlVIEW.SuspendLayout()
        Me.pnlTHUMBNAIL.SuspendLayout()
        Me.SuspendLayout()
        '
        'timActivateTimer
        '
        Me.timActivateTimer.Interval = 10
        '
        'timDrawBarTimer
        '
        Me.timDrawBarTimer.Interval = 1500
        '
        'ctmPICTURE
        '
        Me.ctmPICTURE.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmPICTURE_PICSIZE_ORIGINAL, Me.tsmPICTURE_PICSIZE_WINDOW, Me.ToolStripSeparator1, Me.tsmPICTURE_ZOOM_DRAG_ACTION_1, Me.ToolStripSeparator2, Me.tsmPICTURE_QUEUE})
        Me.ctmPICTURE.Name = "ctmPICTURE"
        Me.ctmPICTURE.Size = New System.Drawing.Size(211, 126)
        '
        'tsmPICTURE_PICSIZE_ORIGINAL
        '
        Me.tsmPICTURE_PICSIZE_ORIGINAL.Name = "tsmPICTURE_PICSIZE_ORIGINAL"
        Me.tsmPICTURE_PICSIZE_ORIGINAL.Size = New System.Drawing.Size(210, 22)
        Me.tsmPICTURE_PICSIZE_ORIGINAL.Text = "画像サイズに合わせる"
        '
        'tsmPICTURE_PICSIZE_WINDOW
        '
        Me.tsmPICTURE_PICSIZE_WINDOW.Name = "tsmPICTURE_PICSIZE_WINDOW"
        Me.tsmPICTURE_PICSIZE_WINDOW.Size = New System.Drawing.Size(210, 22)
        Me.tsmPICTURE_PICSIZE_WINDOW.Text = "ウィンドウに合わせる"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(207, 6)
        '
        'tsmPICTURE_ZOOM_DRAG_ACTION_1
        '
        Me.tsmPICTURE_ZOOM_DRAG_ACTION_1.Name = "tsmPICTURE_ZOOM_DRAG_ACTION_1"
        Me.tsmPICTURE_ZOOM_DRAG_ACTION_1.Size = New System.Drawing.Size(210, 22)
        Me.tsmPICTURE_ZOOM_DRAG_ACTION_1.Text = "ドラッグ移動を反転(ズーム時)"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(207, 6)
        '
        'tsmPICTURE_QUEUE
        '
        Me.tsmPICTURE_QUEUE.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmPICTURE_QUEUE_ADD, Me.tsmPICTURE_QUEUE_CREATE})
        Me.tsmPICTURE_QUEUE.Name = "tsmPICTURE_QUEUE"
        Me.tsmPICTURE_QUEUE.Size = New System.Drawing.Size(210, 22)
        Me.tsmPICTURE_QUEUE.Text = "キュー"
        '
        'tsmPICTURE_QUEUE_CREATE
        '
        Me.tsmPICTURE_QUEUE_CREATE.Name = "tsmPICTURE_QUEUE_CREATE"
        Me.tsmPICTURE_QUEUE_CREATE.Size = New System.Drawing.Size(156, 22)
        Me.tsmPICTURE_QUEUE_CREATE.Text = "新規キューの作成"
        '
        'tsmPICTURE_QUEUE_ADD
        '
        Me.tsmPICTURE_QUEUE_ADD.Name = "tsmPICTURE_QUEUE_ADD"
        Me.tsmPICTURE_QUEUE_ADD.Size = New System.Drawing.Size(156, 22)
        Me.tsmPICTURE_QUEUE_ADD.Text = "既存キューに登録"
        '
        'CsTableLayoutPanel1
        '
        Me.CsTableLayoutPanel1.ColumnCount = 4
        Me.CsTableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 0.0!))
        Me.CsTableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 0.0!))
        Me.CsTableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.CsTableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 0.0!))
        Me.CsTableLayoutPanel1.Controls.Add(Me.pnlBOOKMARK, 0, 0)
        Me.CsTableLayoutPanel1.Controls.Add(Me.pnlVIEW, 2, 0)
        Me.CsTableLayoutPanel1.Controls.Add(Me.pnlTHUMBNAIL, 2, 1)
        Me.CsTableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CsTableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.CsTableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.CsTableLayoutPanel1.Name = "CsTableLayoutPanel1"
        Me.CsTableLayoutPanel1.RowCount = 2
        Me.CsTableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.CsTableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 140.0!))
        Me.CsTableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.CsTableLayoutPanel1.Size = New System.Drawing.Size(819, 432)
        Me.CsTableLayoutPanel1.TabIndex = 8
        '
        'pnlBOOKMARK
        '
        Me.pnlBOOKMARK.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlBOOKMARK.Controls.Add(Me.CsTreeView1)
        Me.pnlBOOKMARK.Location = New System.Drawing.Point(0, 0)
        Me.pnlBOOKMARK.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlBOOKMARK.Name = "pnlBOOKMARK"
        Me.CsTableLayoutPanel1.SetRowSpan(Me.pnlBOOKMARK, 2)
        Me.pnlBOOKMARK.Size = New System.Drawing.Size(1, 432)
        Me.pnlBOOKMARK.TabIndex = 12
        '
        'CsTreeView1
        '
        Me.CsTreeView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CsTreeView1.HideSelection = False
        Me.CsTreeView1.Location = New System.Drawing.Point(3, 29)
        Me.CsTreeView1.Name = "CsTreeView1"
        TreeNode14.Name = "ノード0"
        TreeNode14.Text = "アウトライン１"
        TreeNode15.Name = "ノード1"
        TreeNode15.Text = "アウトライン２"
        TreeNode16.Name = "ノード2"
        TreeNode16.Text = "アウトライン３"
        Me.CsTreeView1.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode14, TreeNode15, TreeNode16})
        Me.CsTreeView1.ShowRootLines = False
        Me.CsTreeView1.Size = New System.Drawing.Size(65535, 400)
        Me.CsTreeView1.TabIndex = 0
        '
        'pnlVIEW
        '
        Me.pnlVIEW.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlVIEW.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlVIEW.Controls.Add(Me.hsbFLP)
        Me.pnlVIEW.Controls.Add(Me.vsbFLP)
        Me.pnlVIEW.Location = New System.Drawing.Point(0, 0)
        Me.pnlVIEW.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlVIEW.Name = "pnlVIEW"
        Me.pnlVIEW.Size = New System.Drawing.Size(819, 292)
        Me.pnlVIEW.TabIndex = 4
        '
        'hsbFLP
        '
        Me.hsbFLP.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.hsbFLP.Location = New System.Drawing.Point(-4, 268)
        Me.hsbFLP.Name = "hsbFLP"
        Me.hsbFLP.Size = New System.Drawing.Size(801, 20)
        Me.hsbFLP.TabIndex = 2
        Me.hsbFLP.Visible = False
        '
        'vsbFLP
        '
        Me.vsbFLP.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.vsbFLP.Location = New System.Drawing.Point(797, -2)
        Me.vsbFLP.Name = "vsbFLP"
        Me.vsbFLP.Size = New System.Drawing.Size(20, 270)
        Me.vsbFLP.TabIndex = 1
        '
        'pnlTHUMBNAIL
        '
        Me.pnlTHUMBNAIL.Controls.Add(Me.hsbFLP_THUMBNAIL)
        Me.pnlTHUMBNAIL.Controls.Add(Me.vsbFLP_THUMBNAIL)
        Me.pnlTHUMBNAIL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTHUMBNAIL.Location = New System.Drawing.Point(0, 292)
        Me.pnlTHUMBNAIL.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlTHUMBNAIL.Name = "pnlTHUMBNAIL"
        Me.pnlTHUMBNAIL.Size = New System.Drawing.Size(819, 140)
        Me.pnlTHUMBNAIL.TabIndex = 10
        '
        'hsbFLP_THUMBNAIL
        '
        Me.hsbFLP_THUMBNAIL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.hsbFLP_THUMBNAIL.Location = New System.Drawing.Point(0, 120)
        Me.hsbFLP_THUMBNAIL.Name = "hsbFLP_THUMBNAIL"
        Me.hsbFLP_THUMBNAIL.Size = New System.Drawing.Size(819, 20)
        Me.hsbFLP_THUMBNAIL.TabIndex = 1
        '
        'vsbFLP_THUMBNAIL
        '
        Me.vsbFLP_THUMBNAIL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.vsbFLP_THUMBNAIL.Location = New System.Drawing.Point(799, 0)
        Me.vsbFLP_THUMBNAIL.Name = "vsbFLP_THUMBNAIL"
        Me.vsbFLP_THUMBNAIL.Size = New System.Drawing.Size(20, 140)
        Me.vsbFLP_THUMBNAIL.TabIndex = 0
        '
        'PictureView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.CsTableLayoutPanel1)
        Me.DoubleBuffered = True
        Me.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "PictureView"
        Me.Size = New System.Drawing.Size(819, 432)
        Me.ctmPICTURE.ResumeLayout(False)
        Me.CsTableLayoutPanel1.ResumeLayout(False)
        Me.pnlBOOKMARK.ResumeLayout(False)
        Me.pnlVIEW.ResumeLayout(False)
        Me.pnlTHUMBNAIL.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlVIEW As csCore.Forms.csPanel
    Friend WithEvents CsTableLayoutPanel1 As csCore.Forms.csTableLayoutPanel
    Friend WithEvents pnlTHUMBNAIL As csCore.Forms.csPanel
    Friend WithEvents vsbFLP_THUMBNAIL As System.Windows.Forms.VScrollBar
    Friend WithEvents hsbFLP_THUMBNAIL As System.Windows.Forms.HScrollBar
    Friend WithEvents vsbFLP As System.Windows.Forms.VScrollBar
    Public WithEvents timActivateTimer As System.Windows.Forms.Timer
    Friend WithEvents pnlBOOKMARK As csCore.Forms.csPanel
    Friend WithEvents CsTreeView1 As csCore.Forms.csTreeView
    Friend WithEvents hsbFLP As System.Windows.Forms.HScrollBar
    Public WithEvents timDrawBarTimer As System.Windows.Forms.Timer
    Friend WithEvents ctmPICTURE As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmPICTURE_PICSIZE_ORIGINAL As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmPICTURE_PICSIZE_WINDOW As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmPICTURE_ZOOM_DRAG_ACTION_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmPICTURE_QUEUE As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmPICTURE_QUEUE_CREATE As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmPICTURE_QUEUE_ADD As System.Windows.Forms.ToolStripMenuItem

End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PictureViewTool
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PictureViewTool))
        Me.tsMAIN = New System.Windows.Forms.ToolStrip()
        Me.tsbVIEWCLOSE = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbVIEWMODE = New System.Windows.Forms.ToolStripSplitButton()
        Me.tsbVIEWMODE_PAGE = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbVIEWMODE_SCROLL = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbVIEWSTYLE = New System.Windows.Forms.ToolStripSplitButton()
        Me.tsbVIEWSTYLE_SINGLE = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbVIEWSTYLE_DOUBLE = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbPAINTCOURCE = New System.Windows.Forms.ToolStripSplitButton()
        Me.tsbPAINTCOURCE_LEFT_TO_RIGHT = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbPAINTCOURCE_RIGHT_TO_LEFT = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbTHUMBNAILDISP = New System.Windows.Forms.ToolStripSplitButton()
        Me.tsbTHUMBNAILDISP_SHOW = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbTHUMBNAILDISP_HIDDEN = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbTHUMBNAILPOSITION = New System.Windows.Forms.ToolStripSplitButton()
        Me.tsbTHUMBNAILPOSITION_BOTTOM = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbTHUMBNAILPOSITION_LEFT = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbTHUMBNAILPOSITION_RIGHT = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbBOOKMARKDISP = New System.Windows.Forms.ToolStripSplitButton()
        Me.tsbBOOKMARKDISP_SHOW = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbBOOKMARKDISP_HIDDEN = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbMOVE_LEFT_MAX = New System.Windows.Forms.ToolStripButton()
        Me.tsbMOVE_LEFT_ONE = New System.Windows.Forms.ToolStripButton()
        Me.tsbMOVE_LEFT = New System.Windows.Forms.ToolStripButton()
        Me.tsbMOVE_RIGHT = New System.Windows.Forms.ToolStripButton()
        Me.tsbMOVE_RIGHT_ONE = New System.Windows.Forms.ToolStripButton()
        Me.tsbMOVE_RIGHT_MAX = New System.Windows.Forms.ToolStripButton()
        Me.tsMAIN.SuspendLayout()
        Me.SuspendLayout()
        '
        'tsMAIN
        '
        Me.tsMAIN.BackColor = System.Drawing.Color.Transparent
        Me.tsMAIN.Dock = System.Windows.Forms.DockStyle.None
        Me.tsMAIN.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsMAIN.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbVIEWCLOSE, Me.ToolStripSeparator5, Me.tsbVIEWMODE, Me.tsbVIEWSTYLE, Me.ToolStripSeparator2, Me.tsbPAINTCOURCE, Me.ToolStripSeparator1, Me.tsbTHUMBNAILDISP, Me.tsbTHUMBNAILPOSITION, Me.ToolStripSeparator3, Me.tsbBOOKMARKDISP, Me.ToolStripSeparator4, Me.tsbMOVE_LEFT_MAX, Me.tsbMOVE_LEFT_ONE, Me.tsbMOVE_LEFT, Me.tsbMOVE_RIGHT, Me.tsbMOVE_RIGHT_ONE, Me.tsbMOVE_RIGHT_MAX})
        Me.tsMAIN.Location = New System.Drawing.Point(0, 0)
        Me.tsMAIN.Name = "tsMAIN"
        Me.tsMAIN.Size = New System.Drawing.Size(804, 53)
        Me.tsMAIN.TabIndex = 30
        Me.tsMAIN.Text = "ToolStrip1"
        '
        'tsbVIEWCLOSE
        '
        Me.tsbVIEWCLOSE.AutoSize = False
        Me.tsbVIEWCLOSE.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbVIEWCLOSE.Image = CType(resources.GetObject("tsbVIEWCLOSE.Image"), System.Drawing.Image)
        Me.tsbVIEWCLOSE.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbVIEWCLOSE.Name = "tsbVIEWCLOSE"
        Me.tsbVIEWCLOSE.Size = New System.Drawing.Size(50, 50)
        Me.tsbVIEWCLOSE.Text = "戻る"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 53)
        '
        'tsbVIEWMODE
        '
        Me.tsbVIEWMODE.AutoSize = False
        Me.tsbVIEWMODE.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbVIEWMODE.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbVIEWMODE_PAGE, Me.tsbVIEWMODE_SCROLL})
        Me.tsbVIEWMODE.Image = CType(resources.GetObject("tsbVIEWMODE.Image"), System.Drawing.Image)
        Me.tsbVIEWMODE.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbVIEWMODE.Margin = New System.Windows.Forms.Padding(0)
        Me.tsbVIEWMODE.Name = "tsbVIEWMODE"
        Me.tsbVIEWMODE.Size = New System.Drawing.Size(65, 50)
        Me.tsbVIEWMODE.Text = "表示モード"
        '
        'tsbVIEWMODE_PAGE
        '
        Me.tsbVIEWMODE_PAGE.AutoSize = False
        Me.tsbVIEWMODE_PAGE.Image = CType(resources.GetObject("tsbVIEWMODE_PAGE.Image"), System.Drawing.Image)
        Me.tsbVIEWMODE_PAGE.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbVIEWMODE_PAGE.Name = "tsbVIEWMODE_PAGE"
        Me.tsbVIEWMODE_PAGE.Size = New System.Drawing.Size(181, 52)
        Me.tsbVIEWMODE_PAGE.Text = "ページ"
        '
        'tsbVIEWMODE_SCROLL
        '
        Me.tsbVIEWMODE_SCROLL.Image = CType(resources.GetObject("tsbVIEWMODE_SCROLL.Image"), System.Drawing.Image)
        Me.tsbVIEWMODE_SCROLL.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbVIEWMODE_SCROLL.Name = "tsbVIEWMODE_SCROLL"
        Me.tsbVIEWMODE_SCROLL.Size = New System.Drawing.Size(181, 52)
        Me.tsbVIEWMODE_SCROLL.Text = "スクロール"
        '
        'tsbVIEWSTYLE
        '
        Me.tsbVIEWSTYLE.AutoSize = False
        Me.tsbVIEWSTYLE.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbVIEWSTYLE.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbVIEWSTYLE_SINGLE, Me.tsbVIEWSTYLE_DOUBLE})
        Me.tsbVIEWSTYLE.Image = CType(resources.GetObject("tsbVIEWSTYLE.Image"), System.Drawing.Image)
        Me.tsbVIEWSTYLE.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbVIEWSTYLE.Margin = New System.Windows.Forms.Padding(0)
        Me.tsbVIEWSTYLE.Name = "tsbVIEWSTYLE"
        Me.tsbVIEWSTYLE.Size = New System.Drawing.Size(65, 50)
        Me.tsbVIEWSTYLE.Text = "表示方法"
        '
        'tsbVIEWSTYLE_SINGLE
        '
        Me.tsbVIEWSTYLE_SINGLE.Image = CType(resources.GetObject("tsbVIEWSTYLE_SINGLE.Image"), System.Drawing.Image)
        Me.tsbVIEWSTYLE_SINGLE.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbVIEWSTYLE_SINGLE.Name = "tsbVIEWSTYLE_SINGLE"
        Me.tsbVIEWSTYLE_SINGLE.Size = New System.Drawing.Size(141, 52)
        Me.tsbVIEWSTYLE_SINGLE.Text = "単独"
        '
        'tsbVIEWSTYLE_DOUBLE
        '
        Me.tsbVIEWSTYLE_DOUBLE.Image = CType(resources.GetObject("tsbVIEWSTYLE_DOUBLE.Image"), System.Drawing.Image)
        Me.tsbVIEWSTYLE_DOUBLE.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbVIEWSTYLE_DOUBLE.Name = "tsbVIEWSTYLE_DOUBLE"
        Me.tsbVIEWSTYLE_DOUBLE.Size = New System.Drawing.Size(141, 52)
        Me.tsbVIEWSTYLE_DOUBLE.Text = "見開き"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 53)
        '
        'tsbPAINTCOURCE
        '
        Me.tsbPAINTCOURCE.AutoSize = False
        Me.tsbPAINTCOURCE.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbPAINTCOURCE.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbPAINTCOURCE_LEFT_TO_RIGHT, Me.tsbPAINTCOURCE_RIGHT_TO_LEFT})
        Me.tsbPAINTCOURCE.Image = CType(resources.GetObject("tsbPAINTCOURCE.Image"), System.Drawing.Image)
        Me.tsbPAINTCOURCE.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbPAINTCOURCE.Margin = New System.Windows.Forms.Padding(0)
        Me.tsbPAINTCOURCE.Name = "tsbPAINTCOURCE"
        Me.tsbPAINTCOURCE.Size = New System.Drawing.Size(65, 50)
        Me.tsbPAINTCOURCE.Text = "表示方向"
        '
        'tsbPAINTCOURCE_LEFT_TO_RIGHT
        '
        Me.tsbPAINTCOURCE_LEFT_TO_RIGHT.AutoSize = False
        Me.tsbPAINTCOURCE_LEFT_TO_RIGHT.Image = CType(resources.GetObject("tsbPAINTCOURCE_LEFT_TO_RIGHT.Image"), System.Drawing.Image)
        Me.tsbPAINTCOURCE_LEFT_TO_RIGHT.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbPAINTCOURCE_LEFT_TO_RIGHT.Name = "tsbPAINTCOURCE_LEFT_TO_RIGHT"
        Me.tsbPAINTCOURCE_LEFT_TO_RIGHT.Size = New System.Drawing.Size(181, 52)
        Me.tsbPAINTCOURCE_LEFT_TO_RIGHT.Text = "左から右に描画"
        Me.tsbPAINTCOURCE_LEFT_TO_RIGHT.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'tsbPAINTCOURCE_RIGHT_TO_LEFT
        '
        Me.tsbPAINTCOURCE_RIGHT_TO_LEFT.Image = CType(resources.GetObject("tsbPAINTCOURCE_RIGHT_TO_LEFT.Image"), System.Drawing.Image)
        Me.tsbPAINTCOURCE_RIGHT_TO_LEFT.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbPAINTCOURCE_RIGHT_TO_LEFT.Name = "tsbPAINTCOURCE_RIGHT_TO_LEFT"
        Me.tsbPAINTCOURCE_RIGHT_TO_LEFT.Size = New System.Drawing.Size(189, 52)
        Me.tsbPAINTCOURCE_RIGHT_TO_LEFT.Text = "右から左に描画"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 53)
        '
        'tsbTHUMBNAILDISP
        '
        Me.tsbTHUMBNAILDISP.AutoSize = False
        Me.tsbTHUMBNAILDISP.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbTHUMBNAILDISP.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbTHUMBNAILDISP_SHOW, Me.tsbTHUMBNAILDISP_HIDDEN})
        Me.tsbTHUMBNAILDISP.Image = CType(resources.GetObject("tsbTHUMBNAILDISP.Image"), System.Drawing.Image)
        Me.tsbTHUMBNAILDISP.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbTHUMBNAILDISP.Margin = New System.Windows.Forms.Padding(0)
        Me.tsbTHUMBNAILDISP.Name = "tsbTHUMBNAILDISP"
        Me.tsbTHUMBNAILDISP.Size = New System.Drawing.Size(65, 50)
        Me.tsbTHUMBNAILDISP.Text = "サムネイル表示切替"
        '
        'tsbTHUMBNAILDISP_SHOW
        '
        Me.tsbTHUMBNAILDISP_SHOW.AutoSize = False
        Me.tsbTHUMBNAILDISP_SHOW.Image = CType(resources.GetObject("tsbTHUMBNAILDISP_SHOW.Image"), System.Drawing.Image)
        Me.tsbTHUMBNAILDISP_SHOW.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbTHUMBNAILDISP_SHOW.Name = "tsbTHUMBNAILDISP_SHOW"
        Me.tsbTHUMBNAILDISP_SHOW.Size = New System.Drawing.Size(181, 52)
        Me.tsbTHUMBNAILDISP_SHOW.Text = "表示"
        '
        'tsbTHUMBNAILDISP_HIDDEN
        '
        Me.tsbTHUMBNAILDISP_HIDDEN.AutoSize = False
        Me.tsbTHUMBNAILDISP_HIDDEN.BackColor = System.Drawing.Color.Transparent
        Me.tsbTHUMBNAILDISP_HIDDEN.Image = CType(resources.GetObject("tsbTHUMBNAILDISP_HIDDEN.Image"), System.Drawing.Image)
        Me.tsbTHUMBNAILDISP_HIDDEN.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbTHUMBNAILDISP_HIDDEN.Name = "tsbTHUMBNAILDISP_HIDDEN"
        Me.tsbTHUMBNAILDISP_HIDDEN.Size = New System.Drawing.Size(181, 52)
        Me.tsbTHUMBNAILDISP_HIDDEN.Text = "非表示"
        '
        'tsbTHUMBNAILPOSITION
        '
        Me.tsbTHUMBNAILPOSITION.AutoSize = False
        Me.tsbTHUMBNAILPOSITION.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbTHUMBNAILPOSITION.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbTHUMBNAILPOSITION_BOTTOM, Me.tsbTHUMBNAILPOSITION_LEFT, Me.tsbTHUMBNAILPOSITION_RIGHT})
        Me.tsbTHUMBNAILPOSITION.Image = CType(resources.GetObject("tsbTHUMBNAILPOSITION.Image"), System.Drawing.Image)
        Me.tsbTHUMBNAILPOSITION.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbTHUMBNAILPOSITION.Margin = New System.Windows.Forms.Padding(0)
        Me.tsbTHUMBNAILPOSITION.Name = "tsbTHUMBNAILPOSITION"
        Me.tsbTHUMBNAILPOSITION.Size = New System.Drawing.Size(65, 50)
        Me.tsbTHUMBNAILPOSITION.Text = "サムネイル表示位置切替"
        '
        'tsbTHUMBNAILPOSITION_BOTTOM
        '
        Me.tsbTHUMBNAILPOSITION_BOTTOM.AutoSize = False
        Me.tsbTHUMBNAILPOSITION_BOTTOM.Image = CType(resources.GetObject("tsbTHUMBNAILPOSITION_BOTTOM.Image"), System.Drawing.Image)
        Me.tsbTHUMBNAILPOSITION_BOTTOM.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbTHUMBNAILPOSITION_BOTTOM.Name = "tsbTHUMBNAILPOSITION_BOTTOM"
        Me.tsbTHUMBNAILPOSITION_BOTTOM.Size = New System.Drawing.Size(181, 52)
        Me.tsbTHUMBNAILPOSITION_BOTTOM.Text = "下に表示"
        '
        'tsbTHUMBNAILPOSITION_LEFT
        '
        Me.tsbTHUMBNAILPOSITION_LEFT.AutoSize = False
        Me.tsbTHUMBNAILPOSITION_LEFT.Image = CType(resources.GetObject("tsbTHUMBNAILPOSITION_LEFT.Image"), System.Drawing.Image)
        Me.tsbTHUMBNAILPOSITION_LEFT.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbTHUMBNAILPOSITION_LEFT.Name = "tsbTHUMBNAILPOSITION_LEFT"
        Me.tsbTHUMBNAILPOSITION_LEFT.Size = New System.Drawing.Size(181, 52)
        Me.tsbTHUMBNAILPOSITION_LEFT.Text = "左に表示"
        '
        'tsbTHUMBNAILPOSITION_RIGHT
        '
        Me.tsbTHUMBNAILPOSITION_RIGHT.AutoSize = False
        Me.tsbTHUMBNAILPOSITION_RIGHT.Image = CType(resources.GetObject("tsbTHUMBNAILPOSITION_RIGHT.Image"), System.Drawing.Image)
        Me.tsbTHUMBNAILPOSITION_RIGHT.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbTHUMBNAILPOSITION_RIGHT.Name = "tsbTHUMBNAILPOSITION_RIGHT"
        Me.tsbTHUMBNAILPOSITION_RIGHT.Size = New System.Drawing.Size(181, 52)
        Me.tsbTHUMBNAILPOSITION_RIGHT.Text = "右に表示"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 53)
        '
        'tsbBOOKMARKDISP
        '
        Me.tsbBOOKMARKDISP.AutoSize = False
        Me.tsbBOOKMARKDISP.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbBOOKMARKDISP.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbBOOKMARKDISP_SHOW, Me.tsbBOOKMARKDISP_HIDDEN})
        Me.tsbBOOKMARKDISP.Image = CType(resources.GetObject("tsbBOOKMARKDISP.Image"), System.Drawing.Image)
        Me.tsbBOOKMARKDISP.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbBOOKMARKDISP.Margin = New System.Windows.Forms.Padding(0)
        Me.tsbBOOKMARKDISP.Name = "tsbBOOKMARKDISP"
        Me.tsbBOOKMARKDISP.Size = New System.Drawing.Size(65, 50)
        Me.tsbBOOKMARKDISP.Text = "ブックマーク表示切替"
        Me.tsbBOOKMARKDISP.Visible = False
        '
        'tsbBOOKMARKDISP_SHOW
        '
        Me.tsbBOOKMARKDISP_SHOW.AutoSize = False
        Me.tsbBOOKMARKDISP_SHOW.Image = CType(resources.GetObject("tsbBOOKMARKDISP_SHOW.Image"), System.Drawing.Image)
        Me.tsbBOOKMARKDISP_SHOW.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbBOOKMARKDISP_SHOW.Name = "tsbBOOKMARKDISP_SHOW"
        Me.tsbBOOKMARKDISP_SHOW.Size = New System.Drawing.Size(181, 52)
        Me.tsbBOOKMARKDISP_SHOW.Text = "表示"
        '
        'tsbBOOKMARKDISP_HIDDEN
        '
        Me.tsbBOOKMARKDISP_HIDDEN.AutoSize = False
        Me.tsbBOOKMARKDISP_HIDDEN.Image = CType(resources.GetObject("tsbBOOKMARKDISP_HIDDEN.Image"), System.Drawing.Image)
        Me.tsbBOOKMARKDISP_HIDDEN.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbBOOKMARKDISP_HIDDEN.Name = "tsbBOOKMARKDISP_HIDDEN"
        Me.tsbBOOKMARKDISP_HIDDEN.Size = New System.Drawing.Size(181, 52)
        Me.tsbBOOKMARKDISP_HIDDEN.Text = "非表示"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 53)
        Me.ToolStripSeparator4.Visible = False
        '
        'tsbMOVE_LEFT_MAX
        '
        Me.tsbMOVE_LEFT_MAX.AutoSize = False
        Me.tsbMOVE_LEFT_MAX.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbMOVE_LEFT_MAX.Image = CType(resources.GetObject("tsbMOVE_LEFT_MAX.Image"), System.Drawing.Image)
        Me.tsbMOVE_LEFT_MAX.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbMOVE_LEFT_MAX.Margin = New System.Windows.Forms.Padding(0)
        Me.tsbMOVE_LEFT_MAX.Name = "tsbMOVE_LEFT_MAX"
        Me.tsbMOVE_LEFT_MAX.Size = New System.Drawing.Size(50, 50)
        Me.tsbMOVE_LEFT_MAX.Text = "1番左のページへ移動"
        '
        'tsbMOVE_LEFT_ONE
        '
        Me.tsbMOVE_LEFT_ONE.AutoSize = False
        Me.tsbMOVE_LEFT_ONE.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbMOVE_LEFT_ONE.Image = CType(resources.GetObject("tsbMOVE_LEFT_ONE.Image"), System.Drawing.Image)
        Me.tsbMOVE_LEFT_ONE.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbMOVE_LEFT_ONE.Margin = New System.Windows.Forms.Padding(0)
        Me.tsbMOVE_LEFT_ONE.Name = "tsbMOVE_LEFT_ONE"
        Me.tsbMOVE_LEFT_ONE.Size = New System.Drawing.Size(50, 50)
        Me.tsbMOVE_LEFT_ONE.Text = "1枚左へ移動"
        '
        'tsbMOVE_LEFT
        '
        Me.tsbMOVE_LEFT.AutoSize = False
        Me.tsbMOVE_LEFT.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbMOVE_LEFT.Image = CType(resources.GetObject("tsbMOVE_LEFT.Image"), System.Drawing.Image)
        Me.tsbMOVE_LEFT.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbMOVE_LEFT.Margin = New System.Windows.Forms.Padding(0)
        Me.tsbMOVE_LEFT.Name = "tsbMOVE_LEFT"
        Me.tsbMOVE_LEFT.Size = New System.Drawing.Size(50, 50)
        Me.tsbMOVE_LEFT.Text = "1ページ左へ移動"
        '
        'tsbMOVE_RIGHT
        '
        Me.tsbMOVE_RIGHT.AutoSize = False
        Me.tsbMOVE_RIGHT.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbMOVE_RIGHT.Image = CType(resources.GetObject("tsbMOVE_RIGHT.Image"), System.Drawing.Image)
        Me.tsbMOVE_RIGHT.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbMOVE_RIGHT.Margin = New System.Windows.Forms.Padding(0)
        Me.tsbMOVE_RIGHT.Name = "tsbMOVE_RIGHT"
        Me.tsbMOVE_RIGHT.Size = New System.Drawing.Size(50, 50)
        Me.tsbMOVE_RIGHT.Text = "1ページ右へ移動"
        '
        'tsbMOVE_RIGHT_ONE
        '
        Me.tsbMOVE_RIGHT_ONE.AutoSize = False
        Me.tsbMOVE_RIGHT_ONE.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbMOVE_RIGHT_ONE.Image = CType(resources.GetObject("tsbMOVE_RIGHT_ONE.Image"), System.Drawing.Image)
        Me.tsbMOVE_RIGHT_ONE.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbMOVE_RIGHT_ONE.Margin = New System.Windows.Forms.Padding(0)
        Me.tsbMOVE_RIGHT_ONE.Name = "tsbMOVE_RIGHT_ONE"
        Me.tsbMOVE_RIGHT_ONE.Size = New System.Drawing.Size(50, 50)
        Me.tsbMOVE_RIGHT_ONE.Text = "1枚右へ移動"
        '
        'tsbMOVE_RIGHT_MAX
        '
        Me.tsbMOVE_RIGHT_MAX.AutoSize = False
        Me.tsbMOVE_RIGHT_MAX.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbMOVE_RIGHT_MAX.Image = CType(resources.GetObject("tsbMOVE_RIGHT_MAX.Image"), System.Drawing.Image)
        Me.tsbMOVE_RIGHT_MAX.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbMOVE_RIGHT_MAX.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbMOVE_RIGHT_MAX.Margin = New System.Windows.Forms.Padding(0)
        Me.tsbMOVE_RIGHT_MAX.Name = "tsbMOVE_RIGHT_MAX"
        Me.tsbMOVE_RIGHT_MAX.Size = New System.Drawing.Size(50, 50)
        Me.tsbMOVE_RIGHT_MAX.Text = "1番右のページへ移動"
        '
        'PictureViewTool
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.Controls.Add(Me.tsMAIN)
        Me.DoubleBuffered = True
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "PictureViewTool"
        Me.Size = New System.Drawing.Size(701, 49)
        Me.tsMAIN.ResumeLayout(False)
        Me.tsMAIN.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents tsMAIN As System.Windows.Forms.ToolStrip
    Public WithEvents tsbVIEWCLOSE As System.Windows.Forms.ToolStripButton
    Public WithEvents tsbVIEWSTYLE As System.Windows.Forms.ToolStripSplitButton
    Public WithEvents tsbVIEWSTYLE_SINGLE As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents tsbVIEWSTYLE_DOUBLE As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents tsbPAINTCOURCE As System.Windows.Forms.ToolStripSplitButton
    Public WithEvents tsbTHUMBNAILDISP As System.Windows.Forms.ToolStripSplitButton
    Public WithEvents tsbPAINTCOURCE_LEFT_TO_RIGHT As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents tsbPAINTCOURCE_RIGHT_TO_LEFT As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents tsbTHUMBNAILDISP_SHOW As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents tsbTHUMBNAILDISP_HIDDEN As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents tsbTHUMBNAILPOSITION As System.Windows.Forms.ToolStripSplitButton
    Public WithEvents tsbTHUMBNAILPOSITION_BOTTOM As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents tsbTHUMBNAILPOSITION_LEFT As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents tsbTHUMBNAILPOSITION_RIGHT As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents tsbBOOKMARKDISP As System.Windows.Forms.ToolStripSplitButton
    Public WithEvents tsbBOOKMARKDISP_SHOW As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents tsbBOOKMARKDISP_HIDDEN As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents tsbMOVE_LEFT_MAX As System.Windows.Forms.ToolStripButton
    Public WithEvents tsbMOVE_LEFT_ONE As System.Windows.Forms.ToolStripButton
    Public WithEvents tsbMOVE_LEFT As System.Windows.Forms.ToolStripButton
    Public WithEvents tsbMOVE_RIGHT As System.Windows.Forms.ToolStripButton
    Public WithEvents tsbMOVE_RIGHT_ONE As System.Windows.Forms.ToolStripButton
    Public WithEvents tsbMOVE_RIGHT_MAX As System.Windows.Forms.ToolStripButton
    Public WithEvents tsbVIEWMODE As System.Windows.Forms.ToolStripSplitButton
    Public WithEvents tsbVIEWMODE_PAGE As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents tsbVIEWMODE_SCROLL As System.Windows.Forms.ToolStripMenuItem

End Class

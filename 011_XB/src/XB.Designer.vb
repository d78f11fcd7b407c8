Partial Public Class XB
    Inherits csCore.Forms.csXBForm

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(XB))
        '
        'NetDanbooruView1
        '
        Me.NetDanbooruView1.OptionWord1 = Nothing
        Me.NetDanbooruView1.OptionWord2 = Nothing
        Me.NetDanbooruView1.ReadEncoding = Nothing
        Me.NetDanbooruView1.Size = New System.Drawing.Size(14, 249)
        Me.NetDanbooruView1.Suspend = False
        Me.NetDanbooruView1.TabIndex = 21
        '
        'ExplorerView1
        '
        Me.ExplorerView1.BackColor = System.Drawing.Color.Transparent
        Me.ExplorerView1.ContainerBmp = Nothing
        Me.ExplorerView1.ContainerDim = Nothing
        Me.ExplorerView1.FormSize = New System.Drawing.Size(10, 142)
        Me.ExplorerView1.hasBmpRect = Nothing
        Me.ExplorerView1.IMVBackColor = System.Drawing.Color.Empty
        Me.ExplorerView1.IMVBackColorOpacityOption = Nothing
        Me.ExplorerView1.IMVBackColorOpacityValue = 0
        Me.ExplorerView1.IMVBackColorOption = Nothing
        Me.ExplorerView1.Index = 0
        Me.ExplorerView1.LibraryPath = Nothing
        Me.ExplorerView1.Location = New System.Drawing.Point(115, 36)
        Me.ExplorerView1.Margin = New System.Windows.Forms.Padding(0)
        Me.ExplorerView1.Name = "ExplorerView1"
        Me.ExplorerView1.OriginalBmp = Nothing
        Me.ExplorerView1.OwnerForm = Nothing
        Me.ExplorerView1.Processing = False
        Me.ExplorerView1.Size = New System.Drawing.Size(10, 142)
        Me.ExplorerView1.Suspend = False
        Me.ExplorerView1.TabIndex = 20
        Me.ExplorerView1.Visible = False
        '
        'PreviewView1
        '
        Me.PreviewView1.BackColor = System.Drawing.Color.Transparent
        Me.PreviewView1.FormSize = New System.Drawing.Size(10, 142)
        Me.PreviewView1.hasBmpRect = Nothing
        Me.PreviewView1.Index = 0
        Me.PreviewView1.Location = New System.Drawing.Point(101, 36)
        Me.PreviewView1.Margin = New System.Windows.Forms.Padding(0)
        Me.PreviewView1.Name = "PreviewView1"
        Me.PreviewView1.OriginalBmp = Nothing
        Me.PreviewView1.Processing = False
        Me.PreviewView1.Size = New System.Drawing.Size(10, 142)
        Me.PreviewView1.Suspend = False
        Me.PreviewView1.TabIndex = 19
        Me.PreviewView1.Visible = False
        '
        'lsvMAIN
        '
        Me.lsvMAIN.AllowColumnReorder = True
        Me.lsvMAIN.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lsvMAIN.ContextMenuStrip = Me.ctmPICTURE
        Me.lsvMAIN.FullRowSelect = True
        Me.lsvMAIN.HideSelection = False
        Me.lsvMAIN.Location = New System.Drawing.Point(85, 36)
        Me.lsvMAIN.Name = "lsvMAIN"
        Me.lsvMAIN.Size = New System.Drawing.Size(1001, 0)
        Me.lsvMAIN.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lsvMAIN.TabIndex = 18
        Me.lsvMAIN.UseCompatibleStateImageBehavior = False
        Me.lsvMAIN.Visible = False
        '
        'ctmPICTURE
        '
        Me.ctmPICTURE.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem4, Me.ToolStripSeparator10, Me.tsmPICTURE_OPEN_ALBUM, Me.tsmPICTURE_OPEN_TAG, Me.ToolStripSeparator69, Me.tsmiNEWALBUM, Me.tsmPICTURE_MOVE_ALBUM, Me.ToolStripSeparator74, Me.tsmPICTURE_QUEUE, Me.ToolStripSeparator78, Me.tsmPICTURE_PRIORITY, Me.tsmPICTURE_HIDE_SETTING, Me.tsmPICTURE_MEMO_SET, Me.ToolStripSeparator70, Me.tsmPIC_ALLPICSELSET, Me.tsmPIC_ALLPICSELCLR, Me.ToolStripSeparator21, Me.tsmiPICTURE_CONVERT, Me.tsmiTHUMBNAIL_UPD, Me.ToolStripSeparator52, Me.tsmPICTURE_FINDDUPLICATIONFILE, Me.tsmPICTURE_FINDSIMILARFILE, Me.ToolStripSeparator31, Me.tsmiJACKETSET, Me.ToolStripSeparator17, Me.tsmiPICTUREDEL, Me.tsmPICTURE_QUEUE_DEL, Me.ToolStripSeparator53, Me.ToolStripMenuItem1, Me.プロパティToolStripMenuItem1})
        Me.ctmPICTURE.Name = "ctmPICTURE"
        Me.ctmPICTURE.Size = New System.Drawing.Size(201, 504)
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmPICTURE_OPEN_APP_ALL, Me.tsmPICTURE_OPEN_APP_SELECT})
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(200, 22)
        Me.ToolStripMenuItem4.Text = "外部プログラムで開く"
        '
        'tsmPICTURE_OPEN_APP_ALL
        '
        Me.tsmPICTURE_OPEN_APP_ALL.Name = "tsmPICTURE_OPEN_APP_ALL"
        Me.tsmPICTURE_OPEN_APP_ALL.Size = New System.Drawing.Size(167, 22)
        Me.tsmPICTURE_OPEN_APP_ALL.Text = "表示中の画像を開く"
        '
        'tsmPICTURE_OPEN_APP_SELECT
        '
        Me.tsmPICTURE_OPEN_APP_SELECT.Name = "tsmPICTURE_OPEN_APP_SELECT"
        Me.tsmPICTURE_OPEN_APP_SELECT.Size = New System.Drawing.Size(167, 22)
        Me.tsmPICTURE_OPEN_APP_SELECT.Text = "選択中の画像を開く"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(197, 6)
        '
        'tsmPICTURE_OPEN_ALBUM
        '
        Me.tsmPICTURE_OPEN_ALBUM.Name = "tsmPICTURE_OPEN_ALBUM"
        Me.tsmPICTURE_OPEN_ALBUM.Size = New System.Drawing.Size(200, 22)
        Me.tsmPICTURE_OPEN_ALBUM.Text = "アルバムを開く"
        '
        'tsmPICTURE_OPEN_TAG
        '
        Me.tsmPICTURE_OPEN_TAG.Name = "tsmPICTURE_OPEN_TAG"
        Me.tsmPICTURE_OPEN_TAG.Size = New System.Drawing.Size(200, 22)
        Me.tsmPICTURE_OPEN_TAG.Text = "タグを開く"
        '
        'ToolStripSeparator69
        '
        Me.ToolStripSeparator69.Name = "ToolStripSeparator69"
        Me.ToolStripSeparator69.Size = New System.Drawing.Size(197, 6)
        '
        'tsmiNEWALBUM
        '
        Me.tsmiNEWALBUM.Name = "tsmiNEWALBUM"
        Me.tsmiNEWALBUM.Size = New System.Drawing.Size(200, 22)
        Me.tsmiNEWALBUM.Text = "新規アルバムへ画像を移動"
        '
        'tsmPICTURE_MOVE_ALBUM
        '
        Me.tsmPICTURE_MOVE_ALBUM.Name = "tsmPICTURE_MOVE_ALBUM"
        Me.tsmPICTURE_MOVE_ALBUM.Size = New System.Drawing.Size(200, 22)
        Me.tsmPICTURE_MOVE_ALBUM.Text = "既存アルバムへ画像を移動"
        '
        'ToolStripSeparator74
        '
        Me.ToolStripSeparator74.Name = "ToolStripSeparator74"
        Me.ToolStripSeparator74.Size = New System.Drawing.Size(197, 6)
        '
        'tsmPICTURE_QUEUE
        '
        Me.tsmPICTURE_QUEUE.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmPICTURE_QUEUE_ADD, Me.tsmPICTURE_QUEUE_CREATE})
        Me.tsmPICTURE_QUEUE.Name = "tsmPICTURE_QUEUE"
        Me.tsmPICTURE_QUEUE.Size = New System.Drawing.Size(200, 22)
        Me.tsmPICTURE_QUEUE.Text = "キュー"
        '
        'tsmPICTURE_QUEUE_ADD
        '
        Me.tsmPICTURE_QUEUE_ADD.Name = "tsmPICTURE_QUEUE_ADD"
        Me.tsmPICTURE_QUEUE_ADD.Size = New System.Drawing.Size(156, 22)
        Me.tsmPICTURE_QUEUE_ADD.Text = "既存キューに登録"
        '
        'tsmPICTURE_QUEUE_CREATE
        '
        Me.tsmPICTURE_QUEUE_CREATE.Name = "tsmPICTURE_QUEUE_CREATE"
        Me.tsmPICTURE_QUEUE_CREATE.Size = New System.Drawing.Size(156, 22)
        Me.tsmPICTURE_QUEUE_CREATE.Text = "新規キューの作成"
        '
        'ToolStripSeparator78
        '
        Me.ToolStripSeparator78.Name = "ToolStripSeparator78"
        Me.ToolStripSeparator78.Size = New System.Drawing.Size(197, 6)
        '
        'tsmPICTURE_PRIORITY
        '
        Me.tsmPICTURE_PRIORITY.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmPICTURE_PRIORITY_UP, Me.tsmPICTURE_PRIORITY_DOWN, Me.tsmPICTURE_PRIORITY_SPECIFIED, Me.ToolStripSeparator79, Me.tsmPICTURE_PRIORITY_RESET})
        Me.tsmPICTURE_PRIORITY.Name = "tsmPICTURE_PRIORITY"
        Me.tsmPICTURE_PRIORITY.Size = New System.Drawing.Size(200, 22)
        Me.tsmPICTURE_PRIORITY.Text = "優先度"
        '
        'tsmPICTURE_PRIORITY_UP
        '
        Me.tsmPICTURE_PRIORITY_UP.Name = "tsmPICTURE_PRIORITY_UP"
        Me.tsmPICTURE_PRIORITY_UP.Size = New System.Drawing.Size(118, 22)
        Me.tsmPICTURE_PRIORITY_UP.Text = "上げる"
        '
        'tsmPICTURE_PRIORITY_DOWN
        '
        Me.tsmPICTURE_PRIORITY_DOWN.Name = "tsmPICTURE_PRIORITY_DOWN"
        Me.tsmPICTURE_PRIORITY_DOWN.Size = New System.Drawing.Size(118, 22)
        Me.tsmPICTURE_PRIORITY_DOWN.Text = "下げる"
        '
        'tsmPICTURE_PRIORITY_SPECIFIED
        '
        Me.tsmPICTURE_PRIORITY_SPECIFIED.Name = "tsmPICTURE_PRIORITY_SPECIFIED"
        Me.tsmPICTURE_PRIORITY_SPECIFIED.Size = New System.Drawing.Size(118, 22)
        Me.tsmPICTURE_PRIORITY_SPECIFIED.Text = "任意指定"
        '
        'ToolStripSeparator79
        '
        Me.ToolStripSeparator79.Name = "ToolStripSeparator79"
        Me.ToolStripSeparator79.Size = New System.Drawing.Size(115, 6)
        '
        'tsmPICTURE_PRIORITY_RESET
        '
        Me.tsmPICTURE_PRIORITY_RESET.Name = "tsmPICTURE_PRIORITY_RESET"
        Me.tsmPICTURE_PRIORITY_RESET.Size = New System.Drawing.Size(118, 22)
        Me.tsmPICTURE_PRIORITY_RESET.Text = "リセット"
        '
        'tsmPICTURE_HIDE_SETTING
        '
        Me.tsmPICTURE_HIDE_SETTING.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmPICTURE_HIDE_SETTING_HIDE, Me.tsmPICTURE_HIDE_SETTING_SHOW})
        Me.tsmPICTURE_HIDE_SETTING.Name = "tsmPICTURE_HIDE_SETTING"
        Me.tsmPICTURE_HIDE_SETTING.Size = New System.Drawing.Size(200, 22)
        Me.tsmPICTURE_HIDE_SETTING.Text = "表示設定"
        '
        'tsmPICTURE_HIDE_SETTING_HIDE
        '
        Me.tsmPICTURE_HIDE_SETTING_HIDE.Name = "tsmPICTURE_HIDE_SETTING_HIDE"
        Me.tsmPICTURE_HIDE_SETTING_HIDE.Size = New System.Drawing.Size(139, 22)
        Me.tsmPICTURE_HIDE_SETTING_HIDE.Text = "非可視に変更"
        '
        'tsmPICTURE_HIDE_SETTING_SHOW
        '
        Me.tsmPICTURE_HIDE_SETTING_SHOW.Name = "tsmPICTURE_HIDE_SETTING_SHOW"
        Me.tsmPICTURE_HIDE_SETTING_SHOW.Size = New System.Drawing.Size(139, 22)
        Me.tsmPICTURE_HIDE_SETTING_SHOW.Text = "可視に変更"
        '
        'tsmPICTURE_MEMO_SET
        '
        Me.tsmPICTURE_MEMO_SET.Name = "tsmPICTURE_MEMO_SET"
        Me.tsmPICTURE_MEMO_SET.Size = New System.Drawing.Size(200, 22)
        Me.tsmPICTURE_MEMO_SET.Text = "メモ設定"
        '
        'ToolStripSeparator70
        '
        Me.ToolStripSeparator70.Name = "ToolStripSeparator70"
        Me.ToolStripSeparator70.Size = New System.Drawing.Size(197, 6)
        Me.ToolStripSeparator70.Visible = False
        '
        'tsmPIC_ALLPICSELSET
        '
        Me.tsmPIC_ALLPICSELSET.Enabled = False
        Me.tsmPIC_ALLPICSELSET.Name = "tsmPIC_ALLPICSELSET"
        Me.tsmPIC_ALLPICSELSET.Size = New System.Drawing.Size(200, 22)
        Me.tsmPIC_ALLPICSELSET.Text = "全て選択"
        Me.tsmPIC_ALLPICSELSET.Visible = False
        '
        'tsmPIC_ALLPICSELCLR
        '
        Me.tsmPIC_ALLPICSELCLR.Enabled = False
        Me.tsmPIC_ALLPICSELCLR.Name = "tsmPIC_ALLPICSELCLR"
        Me.tsmPIC_ALLPICSELCLR.Size = New System.Drawing.Size(200, 22)
        Me.tsmPIC_ALLPICSELCLR.Text = "全て解除"
        Me.tsmPIC_ALLPICSELCLR.Visible = False
        '
        'ToolStripSeparator21
        '
        Me.ToolStripSeparator21.Name = "ToolStripSeparator21"
        Me.ToolStripSeparator21.Size = New System.Drawing.Size(197, 6)
        '
        'tsmiPICTURE_CONVERT
        '
        Me.tsmiPICTURE_CONVERT.Name = "tsmiPICTURE_CONVERT"
        Me.tsmiPICTURE_CONVERT.Size = New System.Drawing.Size(200, 22)
        Me.tsmiPICTURE_CONVERT.Text = "画像の変換"
        Me.tsmiPICTURE_CONVERT.Visible = False
        '
        'tsmiTHUMBNAIL_UPD
        '
        Me.tsmiTHUMBNAIL_UPD.Name = "tsmiTHUMBNAIL_UPD"
        Me.tsmiTHUMBNAIL_UPD.Size = New System.Drawing.Size(200, 22)
        Me.tsmiTHUMBNAIL_UPD.Text = "サムネイルの更新"
        '
        'ToolStripSeparator52
        '
        Me.ToolStripSeparator52.Name = "ToolStripSeparator52"
        Me.ToolStripSeparator52.Size = New System.Drawing.Size(197, 6)
        Me.ToolStripSeparator52.Visible = False
        '
        'tsmPICTURE_FINDDUPLICATIONFILE
        '
        Me.tsmPICTURE_FINDDUPLICATIONFILE.Enabled = False
        Me.tsmPICTURE_FINDDUPLICATIONFILE.Name = "tsmPICTURE_FINDDUPLICATIONFILE"
        Me.tsmPICTURE_FINDDUPLICATIONFILE.Size = New System.Drawing.Size(200, 22)
        Me.tsmPICTURE_FINDDUPLICATIONFILE.Text = "重複画像検索"
        Me.tsmPICTURE_FINDDUPLICATIONFILE.Visible = False
        '
        'tsmPICTURE_FINDSIMILARFILE
        '
        Me.tsmPICTURE_FINDSIMILARFILE.Enabled = False
        Me.tsmPICTURE_FINDSIMILARFILE.Name = "tsmPICTURE_FINDSIMILARFILE"
        Me.tsmPICTURE_FINDSIMILARFILE.Size = New System.Drawing.Size(200, 22)
        Me.tsmPICTURE_FINDSIMILARFILE.Text = "類似画像検索"
        Me.tsmPICTURE_FINDSIMILARFILE.Visible = False
        '
        'ToolStripSeparator31
        '
        Me.ToolStripSeparator31.Name = "ToolStripSeparator31"
        Me.ToolStripSeparator31.Size = New System.Drawing.Size(197, 6)
        '
        'tsmiJACKETSET
        '
        Me.tsmiJACKETSET.Name = "tsmiJACKETSET"
        Me.tsmiJACKETSET.Size = New System.Drawing.Size(200, 22)
        Me.tsmiJACKETSET.Text = "ジャケット画像に設定"
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.ToolStripSeparator17.Size = New System.Drawing.Size(197, 6)
        '
        'tsmiPICTUREDEL
        '
        Me.tsmiPICTUREDEL.Name = "tsmiPICTUREDEL"
        Me.tsmiPICTUREDEL.Size = New System.Drawing.Size(200, 22)
        Me.tsmiPICTUREDEL.Text = "削除"
        '
        'tsmPICTURE_QUEUE_DEL
        '
        Me.tsmPICTURE_QUEUE_DEL.Name = "tsmPICTURE_QUEUE_DEL"
        Me.tsmPICTURE_QUEUE_DEL.Size = New System.Drawing.Size(200, 22)
        Me.tsmPICTURE_QUEUE_DEL.Text = "キューから削除"
        '
        'ToolStripSeparator53
        '
        Me.ToolStripSeparator53.Name = "ToolStripSeparator53"
        Me.ToolStripSeparator53.Size = New System.Drawing.Size(197, 6)
        Me.ToolStripSeparator53.Visible = False
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Enabled = False
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(200, 22)
        Me.ToolStripMenuItem1.Text = "名前の変更"
        Me.ToolStripMenuItem1.Visible = False
        '
        'プロパティToolStripMenuItem1
        '
        Me.プロパティToolStripMenuItem1.Enabled = False
        Me.プロパティToolStripMenuItem1.Name = "プロパティToolStripMenuItem1"
        Me.プロパティToolStripMenuItem1.Size = New System.Drawing.Size(200, 22)
        Me.プロパティToolStripMenuItem1.Text = "プロパティ"
        Me.プロパティToolStripMenuItem1.Visible = False
        '
        'vsbFLP
        '
        Me.vsbFLP.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.vsbFLP.LargeChange = 9
        Me.vsbFLP.Location = New System.Drawing.Point(455, 1)
        Me.vsbFLP.Name = "vsbFLP"
        Me.vsbFLP.Size = New System.Drawing.Size(17, 333)
        Me.vsbFLP.SmallChange = 9
        Me.vsbFLP.TabIndex = 17
        Me.vsbFLP.Value = 90
        Me.vsbFLP.Visible = False
        '
        'PictureView
        '
        Me.PictureView.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.PictureView.BackColor = System.Drawing.Color.Transparent
        Me.PictureView.BookmarkDisp = False
        Me.PictureView.ContainerBmp = Nothing
        Me.PictureView.ContainerDim = Nothing
        Me.PictureView.ContainerIndexs = Nothing
        Me.PictureView.DispTagInfo = False
        Me.PictureView.FormSize = New System.Drawing.Size(988, 0)
        Me.PictureView.hasBmpRect = CType(resources.GetObject("PictureView.hasBmpRect"), System.Collections.Hashtable)
        Me.PictureView.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.PictureView.IMVBackColor = System.Drawing.Color.Empty
        Me.PictureView.IMVBackColorOpacityOption = Nothing
        Me.PictureView.IMVBackColorOpacityValue = 0
        Me.PictureView.IMVBackColorOption = Nothing
        Me.PictureView.Index = 0
        Me.PictureView.isAnimate = False
        Me.PictureView.Location = New System.Drawing.Point(19, 42)
        Me.PictureView.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureView.Name = "PictureView"
        Me.PictureView.OriginalBmp = Nothing
        Me.PictureView.Processing = False
        Me.PictureView.ProjectPath = Nothing
        Me.PictureView.pvtMAIN = Me.pvtMAIN
        Me.PictureView.QueueList = Nothing
        Me.PictureView.Size = New System.Drawing.Size(988, 0)
        Me.PictureView.Suspend = False
        Me.PictureView.TabIndex = 0
        Me.PictureView.ThumbnailBarSize = 250
        Me.PictureView.ThumbnailDisp = False
        Me.PictureView.ThumbnailPosition = csCore.pvThumbnailPosition.BOTTOM
        Me.PictureView.ThumbnailTextBackColor = System.Drawing.Color.Empty
        Me.PictureView.ThumbnailTextForeColor = System.Drawing.Color.Empty
        Me.PictureView.ViewCource = csCore.pvViewCource.LeftToRight
        Me.PictureView.ViewMargin = 0
        Me.PictureView.ViewMode = csCore.pvViewMode.Page
        Me.PictureView.ViewPosition = csCore.pvViewPosition.Center1
        Me.PictureView.ViewStyle = csCore.pvViewStyle.Single
        Me.PictureView.Visible = False
        Me.PictureView.ZoomRatio = 1.0!
        '
        'pvtMAIN
        '
        Me.pvtMAIN.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pvtMAIN.BackColor = System.Drawing.SystemColors.Control
        Me.pvtMAIN.Location = New System.Drawing.Point(138, 0)
        Me.pvtMAIN.Margin = New System.Windows.Forms.Padding(0)
        Me.pvtMAIN.Name = "pvtMAIN"
        Me.pvtMAIN.Size = New System.Drawing.Size(696, 49)
        Me.pvtMAIN.TabIndex = 12
        '
        'pnlFILEINFO
        '
        Me.pnlFILEINFO.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pnlFILEINFO.AutoScroll = True
        Me.pnlFILEINFO.Controls.Add(Me.flpFILEINFO)
        Me.pnlFILEINFO.Location = New System.Drawing.Point(735, 74)
        Me.pnlFILEINFO.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlFILEINFO.Name = "pnlFILEINFO"
        Me.TableLayoutPanel3.SetRowSpan(Me.pnlFILEINFO, 3)
        Me.pnlFILEINFO.Size = New System.Drawing.Size(245, 363)
        Me.pnlFILEINFO.TabIndex = 6
        '
        'flpFILEINFO
        '
        Me.flpFILEINFO.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.flpFILEINFO.AutoSize = True
        Me.flpFILEINFO.Controls.Add(Me.StripContainer4)
        Me.flpFILEINFO.Controls.Add(Me.StripContainer5)
        Me.flpFILEINFO.Controls.Add(Me.StripContainer10)
        Me.flpFILEINFO.Location = New System.Drawing.Point(2, 3)
        Me.flpFILEINFO.Margin = New System.Windows.Forms.Padding(0)
        Me.flpFILEINFO.Name = "flpFILEINFO"
        Me.flpFILEINFO.Padding = New System.Windows.Forms.Padding(0, 3, 0, 5)
        Me.flpFILEINFO.Size = New System.Drawing.Size(242, 314)
        Me.flpFILEINFO.TabIndex = 22
        '
        'StripContainer4
        '
        Me.StripContainer4.Controls.Add(Me.StripContainer3)
        Me.StripContainer4.Controls.Add(Me.StripContainer11)
        Me.StripContainer4.Controls.Add(Me.StripContainer2)
        Me.StripContainer4.DetailHeight = 66
        Me.StripContainer4.HeaderBackColor = System.Drawing.Color.Empty
        Me.StripContainer4.HeaderBorderColor = System.Drawing.Color.Empty
        Me.StripContainer4.HeaderHeight = 20
        Me.StripContainer4.Location = New System.Drawing.Point(0, 3)
        Me.StripContainer4.Margin = New System.Windows.Forms.Padding(0, 0, 0, 2)
        Me.StripContainer4.Name = "StripContainer4"
        Me.StripContainer4.Padding = New System.Windows.Forms.Padding(0, 20, 0, 0)
        Me.StripContainer4.ShowDetail = False
        Me.StripContainer4.Size = New System.Drawing.Size(224, 21)
        Me.StripContainer4.TabIndex = 24
        Me.StripContainer4.Text = "ファイル情報"
        '
        'StripContainer3
        '
        Me.StripContainer3.Controls.Add(Me.Label14)
        Me.StripContainer3.Controls.Add(Me.lblDISPALBUMNAME)
        Me.StripContainer3.Controls.Add(Me.lblDISPFILEHASH)
        Me.StripContainer3.Controls.Add(Me.Label8)
        Me.StripContainer3.Controls.Add(Me.lblDISPFILECRTYMD)
        Me.StripContainer3.Controls.Add(Me.Label1)
        Me.StripContainer3.Controls.Add(Me.Label9)
        Me.StripContainer3.Controls.Add(Me.lblDISPFILENAME)
        Me.StripContainer3.Controls.Add(Me.lblDISPFILEUPDYMD)
        Me.StripContainer3.Controls.Add(Me.Label12)
        Me.StripContainer3.Controls.Add(Me.Label10)
        Me.StripContainer3.Controls.Add(Me.Label2)
        Me.StripContainer3.Controls.Add(Me.lblDISPFILELOADYMD)
        Me.StripContainer3.Controls.Add(Me.Label3)
        Me.StripContainer3.Controls.Add(Me.lblDISPFILEEXT)
        Me.StripContainer3.Controls.Add(Me.lblDISPFILESIZE)
        Me.StripContainer3.DetailHeight = 175
        Me.StripContainer3.HeaderBackColor = System.Drawing.Color.Empty
        Me.StripContainer3.HeaderBorderColor = System.Drawing.Color.Empty
        Me.StripContainer3.HeaderHeight = 20
        Me.StripContainer3.Location = New System.Drawing.Point(6, 21)
        Me.StripContainer3.Margin = New System.Windows.Forms.Padding(0)
        Me.StripContainer3.Name = "StripContainer3"
        Me.StripContainer3.Padding = New System.Windows.Forms.Padding(0, 20, 0, 0)
        Me.StripContainer3.ShowDetail = False
        Me.StripContainer3.Size = New System.Drawing.Size(218, 21)
        Me.StripContainer3.TabIndex = 21
        Me.StripContainer3.Text = "全般"
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label14.Location = New System.Drawing.Point(4, 21)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(53, 18)
        Me.Label14.TabIndex = 20
        Me.Label14.Text = "アルバム"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDISPALBUMNAME
        '
        Me.lblDISPALBUMNAME.AutoEllipsis = True
        Me.lblDISPALBUMNAME.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDISPALBUMNAME.Location = New System.Drawing.Point(59, 21)
        Me.lblDISPALBUMNAME.Name = "lblDISPALBUMNAME"
        Me.lblDISPALBUMNAME.Size = New System.Drawing.Size(157, 24)
        Me.lblDISPALBUMNAME.TabIndex = 21
        Me.lblDISPALBUMNAME.Text = "１１１１１１１１１１１１１１１１１１１１１１１１１１１１１１１１１１１１１１"
        '
        'lblDISPFILEHASH
        '
        Me.lblDISPFILEHASH.AutoEllipsis = True
        Me.lblDISPFILEHASH.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDISPFILEHASH.Location = New System.Drawing.Point(59, 109)
        Me.lblDISPFILEHASH.Name = "lblDISPFILEHASH"
        Me.lblDISPFILEHASH.Size = New System.Drawing.Size(157, 28)
        Me.lblDISPFILEHASH.TabIndex = 19
        Me.lblDISPFILEHASH.Text = "ハッシュ"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(4, 140)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(58, 17)
        Me.Label8.TabIndex = 8
        Me.Label8.Text = "作成日時"
        '
        'lblDISPFILECRTYMD
        '
        Me.lblDISPFILECRTYMD.Location = New System.Drawing.Point(59, 140)
        Me.lblDISPFILECRTYMD.Name = "lblDISPFILECRTYMD"
        Me.lblDISPFILECRTYMD.Size = New System.Drawing.Size(128, 17)
        Me.lblDISPFILECRTYMD.TabIndex = 15
        Me.lblDISPFILECRTYMD.Text = "拡張子"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(4, 43)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 18)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "ファイル名"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(4, 157)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(58, 17)
        Me.Label9.TabIndex = 9
        Me.Label9.Text = "更新日時"
        '
        'lblDISPFILENAME
        '
        Me.lblDISPFILENAME.AutoEllipsis = True
        Me.lblDISPFILENAME.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDISPFILENAME.Location = New System.Drawing.Point(59, 46)
        Me.lblDISPFILENAME.Name = "lblDISPFILENAME"
        Me.lblDISPFILENAME.Size = New System.Drawing.Size(157, 24)
        Me.lblDISPFILENAME.TabIndex = 1
        Me.lblDISPFILENAME.Text = "ファイル名"
        '
        'lblDISPFILEUPDYMD
        '
        Me.lblDISPFILEUPDYMD.Location = New System.Drawing.Point(59, 157)
        Me.lblDISPFILEUPDYMD.Name = "lblDISPFILEUPDYMD"
        Me.lblDISPFILEUPDYMD.Size = New System.Drawing.Size(128, 17)
        Me.lblDISPFILEUPDYMD.TabIndex = 16
        Me.lblDISPFILEUPDYMD.Text = "拡張子"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(4, 109)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(58, 17)
        Me.Label12.TabIndex = 18
        Me.Label12.Text = "ハッシュ"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(19, 156)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(58, 17)
        Me.Label10.TabIndex = 10
        Me.Label10.Text = "読込日時"
        Me.Label10.Visible = False
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(4, 73)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(58, 17)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "拡張子"
        '
        'lblDISPFILELOADYMD
        '
        Me.lblDISPFILELOADYMD.Location = New System.Drawing.Point(75, 156)
        Me.lblDISPFILELOADYMD.Name = "lblDISPFILELOADYMD"
        Me.lblDISPFILELOADYMD.Size = New System.Drawing.Size(128, 17)
        Me.lblDISPFILELOADYMD.TabIndex = 17
        Me.lblDISPFILELOADYMD.Text = "拡張子"
        Me.lblDISPFILELOADYMD.Visible = False
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(4, 91)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(58, 17)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "サイズ"
        '
        'lblDISPFILEEXT
        '
        Me.lblDISPFILEEXT.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDISPFILEEXT.Location = New System.Drawing.Point(59, 73)
        Me.lblDISPFILEEXT.Name = "lblDISPFILEEXT"
        Me.lblDISPFILEEXT.Size = New System.Drawing.Size(140, 15)
        Me.lblDISPFILEEXT.TabIndex = 11
        Me.lblDISPFILEEXT.Text = "jpg"
        '
        'lblDISPFILESIZE
        '
        Me.lblDISPFILESIZE.Location = New System.Drawing.Point(59, 93)
        Me.lblDISPFILESIZE.Name = "lblDISPFILESIZE"
        Me.lblDISPFILESIZE.Size = New System.Drawing.Size(140, 17)
        Me.lblDISPFILESIZE.TabIndex = 12
        Me.lblDISPFILESIZE.Text = "拡張子"
        '
        'StripContainer11
        '
        Me.StripContainer11.Controls.Add(Me.lsvEXIF)
        Me.StripContainer11.DetailHeight = 280
        Me.StripContainer11.HeaderBackColor = System.Drawing.Color.Empty
        Me.StripContainer11.HeaderBorderColor = System.Drawing.Color.Empty
        Me.StripContainer11.HeaderHeight = 20
        Me.StripContainer11.Location = New System.Drawing.Point(6, 73)
        Me.StripContainer11.Margin = New System.Windows.Forms.Padding(0)
        Me.StripContainer11.Name = "StripContainer11"
        Me.StripContainer11.Padding = New System.Windows.Forms.Padding(0, 20, 0, 0)
        Me.StripContainer11.ShowDetail = False
        Me.StripContainer11.Size = New System.Drawing.Size(218, 21)
        Me.StripContainer11.TabIndex = 20
        Me.StripContainer11.Text = "EXIF情報"
        Me.StripContainer11.Visible = False
        '
        'lsvEXIF
        '
        Me.lsvEXIF.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.lsvEXIF.Location = New System.Drawing.Point(7, 21)
        Me.lsvEXIF.MultiSelect = False
        Me.lsvEXIF.Name = "lsvEXIF"
        Me.lsvEXIF.Size = New System.Drawing.Size(222, 255)
        Me.lsvEXIF.TabIndex = 0
        Me.lsvEXIF.UseCompatibleStateImageBehavior = False
        Me.lsvEXIF.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "項目"
        Me.ColumnHeader1.Width = 107
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "値"
        Me.ColumnHeader2.Width = 111
        '
        'StripContainer2
        '
        Me.StripContainer2.Controls.Add(Me.Label5)
        Me.StripContainer2.Controls.Add(Me.Label4)
        Me.StripContainer2.Controls.Add(Me.lblDISPFILEWIDTH)
        Me.StripContainer2.Controls.Add(Me.lblDISPFILEHEIGHT)
        Me.StripContainer2.DetailHeight = 62
        Me.StripContainer2.HeaderBackColor = System.Drawing.Color.Empty
        Me.StripContainer2.HeaderBorderColor = System.Drawing.Color.Empty
        Me.StripContainer2.HeaderHeight = 20
        Me.StripContainer2.Location = New System.Drawing.Point(6, 43)
        Me.StripContainer2.Margin = New System.Windows.Forms.Padding(0)
        Me.StripContainer2.Name = "StripContainer2"
        Me.StripContainer2.Padding = New System.Windows.Forms.Padding(0, 20, 0, 0)
        Me.StripContainer2.ShowDetail = False
        Me.StripContainer2.Size = New System.Drawing.Size(218, 21)
        Me.StripContainer2.TabIndex = 20
        Me.StripContainer2.Text = "画像情報"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(3, 41)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(75, 17)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "大きさ(高さ)"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(4, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(75, 17)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "大きさ(幅)"
        '
        'lblDISPFILEWIDTH
        '
        Me.lblDISPFILEWIDTH.Location = New System.Drawing.Point(85, 21)
        Me.lblDISPFILEWIDTH.Name = "lblDISPFILEWIDTH"
        Me.lblDISPFILEWIDTH.Size = New System.Drawing.Size(125, 17)
        Me.lblDISPFILEWIDTH.TabIndex = 13
        Me.lblDISPFILEWIDTH.Text = "拡張子"
        '
        'lblDISPFILEHEIGHT
        '
        Me.lblDISPFILEHEIGHT.Location = New System.Drawing.Point(85, 38)
        Me.lblDISPFILEHEIGHT.Name = "lblDISPFILEHEIGHT"
        Me.lblDISPFILEHEIGHT.Size = New System.Drawing.Size(125, 17)
        Me.lblDISPFILEHEIGHT.TabIndex = 14
        Me.lblDISPFILEHEIGHT.Text = "拡張子"
        '
        'StripContainer5
        '
        Me.StripContainer5.Controls.Add(Me.StripContainer1)
        Me.StripContainer5.Controls.Add(Me.StripContainer9)
        Me.StripContainer5.Controls.Add(Me.stpKEYWORD)
        Me.StripContainer5.Controls.Add(Me.stpTAG)
        Me.StripContainer5.DetailHeight = 87
        Me.StripContainer5.HeaderBackColor = System.Drawing.Color.Empty
        Me.StripContainer5.HeaderBorderColor = System.Drawing.Color.Empty
        Me.StripContainer5.HeaderHeight = 20
        Me.StripContainer5.Location = New System.Drawing.Point(0, 26)
        Me.StripContainer5.Margin = New System.Windows.Forms.Padding(0, 0, 0, 3)
        Me.StripContainer5.Name = "StripContainer5"
        Me.StripContainer5.Padding = New System.Windows.Forms.Padding(0, 20, 0, 3)
        Me.StripContainer5.Size = New System.Drawing.Size(224, 87)
        Me.StripContainer5.TabIndex = 25
        Me.StripContainer5.Text = "検索・表示情報"
        '
        'StripContainer1
        '
        Me.StripContainer1.Controls.Add(Me.cmdDISPFILEMEMO_SET)
        Me.StripContainer1.Controls.Add(Me.cmdDISPFILEMEMO_CANCEL)
        Me.StripContainer1.Controls.Add(Me.txtDISPFILEMEMO)
        Me.StripContainer1.DetailHeight = 127
        Me.StripContainer1.HeaderBackColor = System.Drawing.Color.Empty
        Me.StripContainer1.HeaderBorderColor = System.Drawing.Color.Empty
        Me.StripContainer1.HeaderHeight = 20
        Me.StripContainer1.Location = New System.Drawing.Point(6, 64)
        Me.StripContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.StripContainer1.Name = "StripContainer1"
        Me.StripContainer1.Padding = New System.Windows.Forms.Padding(0, 20, 0, 0)
        Me.StripContainer1.ShowDetail = False
        Me.StripContainer1.Size = New System.Drawing.Size(218, 21)
        Me.StripContainer1.TabIndex = 26
        Me.StripContainer1.Text = "メモ"
        '
        'cmdDISPFILEMEMO_SET
        '
        Me.cmdDISPFILEMEMO_SET.Location = New System.Drawing.Point(70, 104)
        Me.cmdDISPFILEMEMO_SET.Name = "cmdDISPFILEMEMO_SET"
        Me.cmdDISPFILEMEMO_SET.Size = New System.Drawing.Size(71, 21)
        Me.cmdDISPFILEMEMO_SET.TabIndex = 3
        Me.cmdDISPFILEMEMO_SET.Text = "設定"
        Me.cmdDISPFILEMEMO_SET.UseVisualStyleBackColor = True
        '
        'cmdDISPFILEMEMO_CANCEL
        '
        Me.cmdDISPFILEMEMO_CANCEL.Location = New System.Drawing.Point(143, 104)
        Me.cmdDISPFILEMEMO_CANCEL.Name = "cmdDISPFILEMEMO_CANCEL"
        Me.cmdDISPFILEMEMO_CANCEL.Size = New System.Drawing.Size(71, 21)
        Me.cmdDISPFILEMEMO_CANCEL.TabIndex = 4
        Me.cmdDISPFILEMEMO_CANCEL.Text = "元に戻す"
        Me.cmdDISPFILEMEMO_CANCEL.UseVisualStyleBackColor = True
        '
        'txtDISPFILEMEMO
        '
        Me.txtDISPFILEMEMO.BackColor = System.Drawing.Color.White
        Me.txtDISPFILEMEMO.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtDISPFILEMEMO.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtDISPFILEMEMO.Location = New System.Drawing.Point(3, 22)
        Me.txtDISPFILEMEMO.Multiline = True
        Me.txtDISPFILEMEMO.Name = "txtDISPFILEMEMO"
        Me.txtDISPFILEMEMO.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDISPFILEMEMO.Size = New System.Drawing.Size(212, 81)
        Me.txtDISPFILEMEMO.TabIndex = 1
        Me.txtDISPFILEMEMO.Text = "一二三四五六七八九〇一二三四五"
        '
        'StripContainer9
        '
        Me.StripContainer9.Controls.Add(Me.ComboBox4)
        Me.StripContainer9.Controls.Add(Me.chkDISPFILEHIDDEN)
        Me.StripContainer9.Controls.Add(Me.chkDISPFILENOFIND)
        Me.StripContainer9.Controls.Add(Me.Label13)
        Me.StripContainer9.Controls.Add(Me.ComboBox2)
        Me.StripContainer9.Controls.Add(Me.Label7)
        Me.StripContainer9.Controls.Add(Me.ComboBox1)
        Me.StripContainer9.Controls.Add(Me.Label6)
        Me.StripContainer9.DetailHeight = 151
        Me.StripContainer9.HeaderBackColor = System.Drawing.Color.Empty
        Me.StripContainer9.HeaderBorderColor = System.Drawing.Color.Empty
        Me.StripContainer9.HeaderHeight = 20
        Me.StripContainer9.Location = New System.Drawing.Point(6, 90)
        Me.StripContainer9.Margin = New System.Windows.Forms.Padding(0)
        Me.StripContainer9.Name = "StripContainer9"
        Me.StripContainer9.Padding = New System.Windows.Forms.Padding(0, 20, 0, 0)
        Me.StripContainer9.ShowDetail = False
        Me.StripContainer9.Size = New System.Drawing.Size(218, 21)
        Me.StripContainer9.TabIndex = 25
        Me.StripContainer9.Text = "検索・表示オプション"
        Me.StripContainer9.Visible = False
        '
        'ComboBox4
        '
        Me.ComboBox4.FormattingEnabled = True
        Me.ComboBox4.Location = New System.Drawing.Point(107, 67)
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.Size = New System.Drawing.Size(121, 20)
        Me.ComboBox4.TabIndex = 25
        '
        'chkDISPFILEHIDDEN
        '
        Me.chkDISPFILEHIDDEN.AutoSize = True
        Me.chkDISPFILEHIDDEN.Location = New System.Drawing.Point(7, 103)
        Me.chkDISPFILEHIDDEN.Name = "chkDISPFILEHIDDEN"
        Me.chkDISPFILEHIDDEN.Size = New System.Drawing.Size(77, 16)
        Me.chkDISPFILEHIDDEN.TabIndex = 0
        Me.chkDISPFILEHIDDEN.Text = "表示しない"
        Me.chkDISPFILEHIDDEN.ThreeState = True
        Me.chkDISPFILEHIDDEN.UseVisualStyleBackColor = True
        '
        'chkDISPFILENOFIND
        '
        Me.chkDISPFILENOFIND.AutoSize = True
        Me.chkDISPFILENOFIND.Location = New System.Drawing.Point(7, 125)
        Me.chkDISPFILENOFIND.Name = "chkDISPFILENOFIND"
        Me.chkDISPFILENOFIND.Size = New System.Drawing.Size(90, 16)
        Me.chkDISPFILENOFIND.TabIndex = 16
        Me.chkDISPFILENOFIND.Text = "検索から除外"
        Me.chkDISPFILENOFIND.ThreeState = True
        Me.chkDISPFILENOFIND.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label13.Location = New System.Drawing.Point(6, 69)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(53, 18)
        Me.Label13.TabIndex = 24
        Me.Label13.Text = "ランク"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboBox2
        '
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Location = New System.Drawing.Point(107, 45)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(121, 20)
        Me.ComboBox2.TabIndex = 21
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.Location = New System.Drawing.Point(6, 47)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(53, 18)
        Me.Label7.TabIndex = 20
        Me.Label7.Text = "グループ"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(107, 23)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(121, 20)
        Me.ComboBox1.TabIndex = 19
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.Location = New System.Drawing.Point(6, 25)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(53, 18)
        Me.Label6.TabIndex = 18
        Me.Label6.Text = "優先順位"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'stpKEYWORD
        '
        Me.stpKEYWORD.Controls.Add(Me.cobDISPFILEKEYWORD)
        Me.stpKEYWORD.DetailHeight = 50
        Me.stpKEYWORD.HeaderBackColor = System.Drawing.Color.Empty
        Me.stpKEYWORD.HeaderBorderColor = System.Drawing.Color.Empty
        Me.stpKEYWORD.HeaderHeight = 20
        Me.stpKEYWORD.Location = New System.Drawing.Point(6, 42)
        Me.stpKEYWORD.Margin = New System.Windows.Forms.Padding(0)
        Me.stpKEYWORD.Name = "stpKEYWORD"
        Me.stpKEYWORD.Padding = New System.Windows.Forms.Padding(0, 20, 0, 0)
        Me.stpKEYWORD.ShowDetail = False
        Me.stpKEYWORD.Size = New System.Drawing.Size(218, 21)
        Me.stpKEYWORD.TabIndex = 23
        Me.stpKEYWORD.Text = "キーワード"
        '
        'cobDISPFILEKEYWORD
        '
        Me.cobDISPFILEKEYWORD.FormattingEnabled = True
        Me.cobDISPFILEKEYWORD.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.cobDISPFILEKEYWORD.Location = New System.Drawing.Point(4, 25)
        Me.cobDISPFILEKEYWORD.Name = "cobDISPFILEKEYWORD"
    End Sub

End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EditerForm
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
        Me.components = New System.ComponentModel.Container
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.ファイルToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmMENU_SAVEFILE_OVERWRITE = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmMENU_SAVEFILE_RENAME = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmMENU_SAVEFILE_OTHER = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmMENU_CLOSE = New System.Windows.Forms.ToolStripMenuItem
        Me.編集ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmMENU_UNDO = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmMENU_REDO = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmMENU_ALLRESET = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.サムネイルToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.プロセスToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ヒストリーToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.コマンドToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmMENU_COLOR_BALANCE_CHANGE = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmMENU_COLOR_REPLACE = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmMENU_PRESET = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmMENU_PAINT = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmMENU_EFFECT = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmMENU_RESIZE = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmMENU_TRIMING = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmMENU_FRIP = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmMENU_CHANGE_FORMAT = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem
        Me.切り出しToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PDFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.tlpMain = New System.Windows.Forms.TableLayoutPanel
        Me.pnlZOOMSETTING = New System.Windows.Forms.Panel
        Me.grpZOOMINTERPOLATIONMODE = New System.Windows.Forms.GroupBox
        Me.rdoZOOMINTERPOLATIONMODE_2 = New System.Windows.Forms.RadioButton
        Me.rdoZOOMINTERPOLATIONMODE_1 = New System.Windows.Forms.RadioButton
        Me.grpZOOMRATIO = New System.Windows.Forms.GroupBox
        Me.rdoZOOMRATIO_SMALL_1 = New System.Windows.Forms.Button
        Me.rdoZOOMRATIO_WINDOW = New System.Windows.Forms.Button
        Me.rdoZOOMRATIO_ORIGINAL = New System.Windows.Forms.Button
        Me.rdoZOOMRATIO_SMALL_2 = New System.Windows.Forms.Button
        Me.rdoZOOMRATIO_BIG_1 = New System.Windows.Forms.Button
        Me.rdoZOOMRATIO_BIG_2 = New System.Windows.Forms.Button
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.pnlTOOL = New System.Windows.Forms.Panel
        Me.grpDISPMODE = New System.Windows.Forms.GroupBox
        Me.rdoDISPMODE_2 = New System.Windows.Forms.RadioButton
        Me.rdoDISPMODE_1 = New System.Windows.Forms.RadioButton
        Me.cmdSELECTEDAREA_CLEAR = New System.Windows.Forms.Button
        Me.grpSELECTMODE = New System.Windows.Forms.GroupBox
        Me.rdoSELECTMODE_2 = New System.Windows.Forms.RadioButton
        Me.rdoSELECTMODE_1 = New System.Windows.Forms.RadioButton
        Me.Label12 = New System.Windows.Forms.Label
        Me.grpMOUSEMODE = New System.Windows.Forms.GroupBox
        Me.rdoMOUSEMODE_2 = New System.Windows.Forms.RadioButton
        Me.rdoMOUSEMODE_1 = New System.Windows.Forms.RadioButton
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.pnlPICTURECONTAINER = New System.Windows.Forms.Panel
        Me.pnlPICTURE = New csCore.Forms.csPanel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.tabEDIT = New csCore.Forms.csTabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.RadioButton8 = New System.Windows.Forms.RadioButton
        Me.RadioButton7 = New System.Windows.Forms.RadioButton
        Me.RadioButton6 = New System.Windows.Forms.RadioButton
        Me.RadioButton5 = New System.Windows.Forms.RadioButton
        Me.RadioButton4 = New System.Windows.Forms.RadioButton
        Me.RadioButton3 = New System.Windows.Forms.RadioButton
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.rdoCOLOR_BALANCE_CONVERT = New System.Windows.Forms.RadioButton
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.RadioButton10 = New System.Windows.Forms.RadioButton
        Me.RadioButton11 = New System.Windows.Forms.RadioButton
        Me.RadioButton12 = New System.Windows.Forms.RadioButton
        Me.pnlSAVE = New System.Windows.Forms.Panel
        Me.cmdSAVEFILE_OTHERFILE = New System.Windows.Forms.Button
        Me.cmdSAVEFILE_RENAME = New System.Windows.Forms.Button
        Me.cmdSAVEFILE_OVERWRITE = New System.Windows.Forms.Button
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.tslPictureExt = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.tslPictureSize = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.tslPictureDepth = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.tslZoomRatio = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.tslZoomImageSize = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.MenuStrip1.SuspendLayout()
        Me.tlpMain.SuspendLayout()
        Me.pnlZOOMSETTING.SuspendLayout()
        Me.grpZOOMINTERPOLATIONMODE.SuspendLayout()
        Me.grpZOOMRATIO.SuspendLayout()
        Me.pnlTOOL.SuspendLayout()
        Me.grpDISPMODE.SuspendLayout()
        Me.grpSELECTMODE.SuspendLayout()
        Me.grpMOUSEMODE.SuspendLayout()
        Me.pnlPICTURECONTAINER.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.tabEDIT.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.pnlSAVE.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ファイルToolStripMenuItem, Me.編集ToolStripMenuItem, Me.ToolStripMenuItem1, Me.コマンドToolStripMenuItem, Me.ToolStripMenuItem4})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1016, 26)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ファイルToolStripMenuItem
        '
        Me.ファイルToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmMENU_SAVEFILE_OVERWRITE, Me.tsmMENU_SAVEFILE_RENAME, Me.ToolStripSeparator1, Me.tsmMENU_SAVEFILE_OTHER, Me.ToolStripSeparator2, Me.tsmMENU_CLOSE})
        Me.ファイルToolStripMenuItem.Name = "ファイルToolStripMenuItem"
        Me.ファイルToolStripMenuItem.Size = New System.Drawing.Size(68, 22)
        Me.ファイルToolStripMenuItem.Text = "ファイル"
        '
        'tsmMENU_SAVEFILE_OVERWRITE
        '
        Me.tsmMENU_SAVEFILE_OVERWRITE.Name = "tsmMENU_SAVEFILE_OVERWRITE"
        Me.tsmMENU_SAVEFILE_OVERWRITE.Size = New System.Drawing.Size(208, 22)
        Me.tsmMENU_SAVEFILE_OVERWRITE.Text = "上書き保存"
        '
        'tsmMENU_SAVEFILE_RENAME
        '
        Me.tsmMENU_SAVEFILE_RENAME.Name = "tsmMENU_SAVEFILE_RENAME"
        Me.tsmMENU_SAVEFILE_RENAME.Size = New System.Drawing.Size(184, 22)
        Me.tsmMENU_SAVEFILE_RENAME.Text = "別名で保存"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(205, 6)
        '
        'tsmMENU_SAVEFILE_OTHER
        '
        Me.tsmMENU_SAVEFILE_OTHER.Name = "tsmMENU_SAVEFILE_OTHER"
        Me.tsmMENU_SAVEFILE_OTHER.Size = New System.Drawing.Size(208, 22)
        Me.tsmMENU_SAVEFILE_OTHER.Text = "ライブラリ外に保存"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(205, 6)
        '
        'tsmMENU_CLOSE
        '
        Me.tsmMENU_CLOSE.Name = "tsmMENU_CLOSE"
        Me.tsmMENU_CLOSE.Size = New System.Drawing.Size(208, 22)
        Me.tsmMENU_CLOSE.Text = "終了"
        '
        '編集ToolStripMenuItem
        '
        Me.編集ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmMENU_UNDO, Me.tsmMENU_REDO, Me.ToolStripSeparator8, Me.tsmMENU_ALLRESET})
        Me.編集ToolStripMenuItem.Name = "編集ToolStripMenuItem"
        Me.編集ToolStripMenuItem.Size = New System.Drawing.Size(44, 22)
        Me.編集ToolStripMenuItem.Text = "編集"
        '
        'tsmMENU_UNDO
        '
        Me.tsmMENU_UNDO.Name = "tsmMENU_UNDO"
        Me.tsmMENU_UNDO.Size = New System.Drawing.Size(124, 22)
        Me.tsmMENU_UNDO.Text = "元に戻す"
        '
        'tsmMENU_REDO
        '
        Me.tsmMENU_REDO.Name = "tsmMENU_REDO"
        Me.tsmMENU_REDO.Size = New System.Drawing.Size(124, 22)
        Me.tsmMENU_REDO.Text = "やり直し"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(121, 6)
        '
        'tsmMENU_ALLRESET
        '
        Me.tsmMENU_ALLRESET.Name = "tsmMENU_ALLRESET"
        Me.tsmMENU_ALLRESET.Size = New System.Drawing.Size(124, 22)
        Me.tsmMENU_ALLRESET.Text = "リセット"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.サムネイルToolStripMenuItem, Me.プロセスToolStripMenuItem, Me.ヒストリーToolStripMenuItem})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(44, 22)
        Me.ToolStripMenuItem1.Text = "表示"
        '
        'サムネイルToolStripMenuItem
        '
        Me.サムネイルToolStripMenuItem.Name = "サムネイルToolStripMenuItem"
        Me.サムネイルToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.サムネイルToolStripMenuItem.Text = "サムネイル"
        '
        'プロセスToolStripMenuItem
        '
        Me.プロセスToolStripMenuItem.Name = "プロセスToolStripMenuItem"
        Me.プロセスToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.プロセスToolStripMenuItem.Text = "プロセス"
        '
        'ヒストリーToolStripMenuItem
        '
        Me.ヒストリーToolStripMenuItem.Name = "ヒストリーToolStripMenuItem"
        Me.ヒストリーToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.ヒストリーToolStripMenuItem.Text = "ヒストリー"
        '
        'コマンドToolStripMenuItem
        '
        Me.コマンドToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmMENU_COLOR_BALANCE_CHANGE, Me.tsmMENU_COLOR_REPLACE, Me.tsmMENU_PRESET, Me.tsmMENU_PAINT, Me.tsmMENU_EFFECT, Me.tsmMENU_RESIZE, Me.tsmMENU_TRIMING, Me.tsmMENU_FRIP, Me.tsmMENU_CHANGE_FORMAT})
        Me.コマンドToolStripMenuItem.Name = "コマンドToolStripMenuItem"
        Me.コマンドToolStripMenuItem.Size = New System.Drawing.Size(68, 22)
        Me.コマンドToolStripMenuItem.Text = "画像加工"
        '
        'tsmMENU_COLOR_BALANCE_CHANGE
        '
        Me.tsmMENU_COLOR_BALANCE_CHANGE.Name = "tsmMENU_COLOR_BALANCE_CHANGE"
        Me.tsmMENU_COLOR_BALANCE_CHANGE.Size = New System.Drawing.Size(136, 22)
        Me.tsmMENU_COLOR_BALANCE_CHANGE.Text = "色調補正"
        '
        'tsmMENU_COLOR_REPLACE
        '
        Me.tsmMENU_COLOR_REPLACE.Name = "tsmMENU_COLOR_REPLACE"
        Me.tsmMENU_COLOR_REPLACE.Size = New System.Drawing.Size(136, 22)
        Me.tsmMENU_COLOR_REPLACE.Text = "色の置換"
        '
        'tsmMENU_PRESET
        '
        Me.tsmMENU_PRESET.Name = "tsmMENU_PRESET"
        Me.tsmMENU_PRESET.Size = New System.Drawing.Size(136, 22)
        Me.tsmMENU_PRESET.Text = "プリセット"
        '
        'tsmMENU_PAINT
        '
        Me.tsmMENU_PAINT.Name = "tsmMENU_PAINT"
        Me.tsmMENU_PAINT.Size = New System.Drawing.Size(136, 22)
        Me.tsmMENU_PAINT.Text = "ペイント"
        '
        'tsmMENU_EFFECT
        '
        Me.tsmMENU_EFFECT.Name = "tsmMENU_EFFECT"
        Me.tsmMENU_EFFECT.Size = New System.Drawing.Size(136, 22)
        Me.tsmMENU_EFFECT.Text = "効果"
        '
        'tsmMENU_RESIZE
        '
        Me.tsmMENU_RESIZE.Name = "tsmMENU_RESIZE"
        Me.tsmMENU_RESIZE.Size = New System.Drawing.Size(136, 22)
        Me.tsmMENU_RESIZE.Text = "リサイズ"
        '
        'tsmMENU_TRIMING
        '
        Me.tsmMENU_TRIMING.Name = "tsmMENU_TRIMING"
        Me.tsmMENU_TRIMING.Size = New System.Drawing.Size(136, 22)
        Me.tsmMENU_TRIMING.Text = "トリミング"
        '
        'tsmMENU_FRIP
        '
        Me.tsmMENU_FRIP.Name = "tsmMENU_FRIP"
        Me.tsmMENU_FRIP.Size = New System.Drawing.Size(136, 22)
        Me.tsmMENU_FRIP.Text = "回転・反転"
        '
        'tsmMENU_CHANGE_FORMAT
        '
        Me.tsmMENU_CHANGE_FORMAT.Name = "tsmMENU_CHANGE_FORMAT"
        Me.tsmMENU_CHANGE_FORMAT.Size = New System.Drawing.Size(136, 22)
        Me.tsmMENU_CHANGE_FORMAT.Text = "種類変換"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.切り出しToolStripMenuItem, Me.PDFToolStripMenuItem})
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(68, 22)
        Me.ToolStripMenuItem4.Text = "変換出力"
        '
        '切り出しToolStripMenuItem
        '
        Me.切り出しToolStripMenuItem.Name = "切り出しToolStripMenuItem"
        Me.切り出しToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
        Me.切り出しToolStripMenuItem.Text = "切り出し"
        '
        'PDFToolStripMenuItem
        '
        Me.PDFToolStripMenuItem.Name = "PDFToolStripMenuItem"
        Me.PDFToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
        Me.PDFToolStripMenuItem.Text = "PDF"
        '
        'tlpMain
        '
        Me.tlpMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tlpMain.ColumnCount = 2
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 141.0!))
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpMain.Controls.Add(Me.pnlZOOMSETTING, 1, 2)
        Me.tlpMain.Controls.Add(Me.pnlTOOL, 0, 0)
        Me.tlpMain.Controls.Add(Me.pnlPICTURECONTAINER, 1, 1)
        Me.tlpMain.Controls.Add(Me.Panel1, 0, 1)
        Me.tlpMain.Location = New System.Drawing.Point(0, 26)
        Me.tlpMain.Name = "tlpMain"
        Me.tlpMain.RowCount = 3
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpMain.Size = New System.Drawing.Size(1016, 676)
        Me.tlpMain.TabIndex = 1
        '
        'pnlZOOMSETTING
        '
        Me.pnlZOOMSETTING.Controls.Add(Me.grpZOOMINTERPOLATIONMODE)
        Me.pnlZOOMSETTING.Controls.Add(Me.grpZOOMRATIO)
        Me.pnlZOOMSETTING.Controls.Add(Me.Label9)
        Me.pnlZOOMSETTING.Controls.Add(Me.Label8)
        Me.pnlZOOMSETTING.Location = New System.Drawing.Point(141, 636)
        Me.pnlZOOMSETTING.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlZOOMSETTING.Name = "pnlZOOMSETTING"
        Me.pnlZOOMSETTING.Size = New System.Drawing.Size(875, 39)
        Me.pnlZOOMSETTING.TabIndex = 5
        '
        'grpZOOMINTERPOLATIONMODE
        '
        Me.grpZOOMINTERPOLATIONMODE.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.grpZOOMINTERPOLATIONMODE.Controls.Add(Me.rdoZOOMINTERPOLATIONMODE_2)
        Me.grpZOOMINTERPOLATIONMODE.Controls.Add(Me.rdoZOOMINTERPOLATIONMODE_1)
        Me.grpZOOMINTERPOLATIONMODE.Location = New System.Drawing.Point(157, -3)
        Me.grpZOOMINTERPOLATIONMODE.Name = "grpZOOMINTERPOLATIONMODE"
        Me.grpZOOMINTERPOLATIONMODE.Size = New System.Drawing.Size(125, 41)
        Me.grpZOOMINTERPOLATIONMODE.TabIndex = 10
        Me.grpZOOMINTERPOLATIONMODE.TabStop = False
        '
        'rdoZOOMINTERPOLATIONMODE_2
        '
        Me.rdoZOOMINTERPOLATIONMODE_2.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdoZOOMINTERPOLATIONMODE_2.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.rdoZOOMINTERPOLATIONMODE_2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rdoZOOMINTERPOLATIONMODE_2.Location = New System.Drawing.Point(62, 9)
        Me.rdoZOOMINTERPOLATIONMODE_2.Name = "rdoZOOMINTERPOLATIONMODE_2"
        Me.rdoZOOMINTERPOLATIONMODE_2.Size = New System.Drawing.Size(60, 28)
        Me.rdoZOOMINTERPOLATIONMODE_2.TabIndex = 7
        Me.rdoZOOMINTERPOLATIONMODE_2.Text = "スムーズ"
        Me.rdoZOOMINTERPOLATIONMODE_2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rdoZOOMINTERPOLATIONMODE_2.UseVisualStyleBackColor = True
        '
        'rdoZOOMINTERPOLATIONMODE_1
        '
        Me.rdoZOOMINTERPOLATIONMODE_1.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdoZOOMINTERPOLATIONMODE_1.Checked = True
        Me.rdoZOOMINTERPOLATIONMODE_1.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.rdoZOOMINTERPOLATIONMODE_1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rdoZOOMINTERPOLATIONMODE_1.Location = New System.Drawing.Point(3, 9)
        Me.rdoZOOMINTERPOLATIONMODE_1.Name = "rdoZOOMINTERPOLATIONMODE_1"
        Me.rdoZOOMINTERPOLATIONMODE_1.Size = New System.Drawing.Size(60, 28)
        Me.rdoZOOMINTERPOLATIONMODE_1.TabIndex = 6
        Me.rdoZOOMINTERPOLATIONMODE_1.TabStop = True
        Me.rdoZOOMINTERPOLATIONMODE_1.Text = "通常"
        Me.rdoZOOMINTERPOLATIONMODE_1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rdoZOOMINTERPOLATIONMODE_1.UseVisualStyleBackColor = True
        '
        'grpZOOMRATIO
        '
        Me.grpZOOMRATIO.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.grpZOOMRATIO.Controls.Add(Me.rdoZOOMRATIO_SMALL_1)
        Me.grpZOOMRATIO.Controls.Add(Me.rdoZOOMRATIO_WINDOW)
        Me.grpZOOMRATIO.Controls.Add(Me.rdoZOOMRATIO_ORIGINAL)
        Me.grpZOOMRATIO.Controls.Add(Me.rdoZOOMRATIO_SMALL_2)
        Me.grpZOOMRATIO.Controls.Add(Me.rdoZOOMRATIO_BIG_1)
        Me.grpZOOMRATIO.Controls.Add(Me.rdoZOOMRATIO_BIG_2)
        Me.grpZOOMRATIO.Location = New System.Drawing.Point(343, -3)
        Me.grpZOOMRATIO.Margin = New System.Windows.Forms.Padding(0)
        Me.grpZOOMRATIO.Name = "grpZOOMRATIO"
        Me.grpZOOMRATIO.Padding = New System.Windows.Forms.Padding(0)
        Me.grpZOOMRATIO.Size = New System.Drawing.Size(399, 41)
        Me.grpZOOMRATIO.TabIndex = 7
        Me.grpZOOMRATIO.TabStop = False
        '
        'rdoZOOMRATIO_SMALL_1
        '
        Me.rdoZOOMRATIO_SMALL_1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rdoZOOMRATIO_SMALL_1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdoZOOMRATIO_SMALL_1.Location = New System.Drawing.Point(3, 9)
        Me.rdoZOOMRATIO_SMALL_1.Name = "rdoZOOMRATIO_SMALL_1"
        Me.rdoZOOMRATIO_SMALL_1.Size = New System.Drawing.Size(60, 28)
        Me.rdoZOOMRATIO_SMALL_1.TabIndex = 4
        Me.rdoZOOMRATIO_SMALL_1.Text = "x0.25倍"
        Me.rdoZOOMRATIO_SMALL_1.UseVisualStyleBackColor = True
        '
        'rdoZOOMRATIO_WINDOW
        '
        Me.rdoZOOMRATIO_WINDOW.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rdoZOOMRATIO_WINDOW.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdoZOOMRATIO_WINDOW.Location = New System.Drawing.Point(121, 9)
        Me.rdoZOOMRATIO_WINDOW.Name = "rdoZOOMRATIO_WINDOW"
        Me.rdoZOOMRATIO_WINDOW.Size = New System.Drawing.Size(90, 28)
        Me.rdoZOOMRATIO_WINDOW.TabIndex = 6
        Me.rdoZOOMRATIO_WINDOW.Text = "画面に合わせる"
        Me.rdoZOOMRATIO_WINDOW.UseVisualStyleBackColor = True
        '
        'rdoZOOMRATIO_ORIGINAL
        '
        Me.rdoZOOMRATIO_ORIGINAL.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rdoZOOMRATIO_ORIGINAL.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdoZOOMRATIO_ORIGINAL.Location = New System.Drawing.Point(210, 9)
        Me.rdoZOOMRATIO_ORIGINAL.Name = "rdoZOOMRATIO_ORIGINAL"
        Me.rdoZOOMRATIO_ORIGINAL.Size = New System.Drawing.Size(70, 28)
        Me.rdoZOOMRATIO_ORIGINAL.TabIndex = 0
        Me.rdoZOOMRATIO_ORIGINAL.Text = "原寸表示"
        Me.rdoZOOMRATIO_ORIGINAL.UseVisualStyleBackColor = True
        '
        'rdoZOOMRATIO_SMALL_2
        '
        Me.rdoZOOMRATIO_SMALL_2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rdoZOOMRATIO_SMALL_2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdoZOOMRATIO_SMALL_2.Location = New System.Drawing.Point(62, 9)
        Me.rdoZOOMRATIO_SMALL_2.Name = "rdoZOOMRATIO_SMALL_2"
        Me.rdoZOOMRATIO_SMALL_2.Size = New System.Drawing.Size(60, 28)
        Me.rdoZOOMRATIO_SMALL_2.TabIndex = 5
        Me.rdoZOOMRATIO_SMALL_2.Text = "x0.5倍"
        Me.rdoZOOMRATIO_SMALL_2.UseVisualStyleBackColor = True
        '
        'rdoZOOMRATIO_BIG_1
        '
        Me.rdoZOOMRATIO_BIG_1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rdoZOOMRATIO_BIG_1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdoZOOMRATIO_BIG_1.Location = New System.Drawing.Point(279, 9)
        Me.rdoZOOMRATIO_BIG_1.Name = "rdoZOOMRATIO_BIG_1"
        Me.rdoZOOMRATIO_BIG_1.Size = New System.Drawing.Size(60, 28)
        Me.rdoZOOMRATIO_BIG_1.TabIndex = 2
        Me.rdoZOOMRATIO_BIG_1.Text = "x1.5倍"
        Me.rdoZOOMRATIO_BIG_1.UseVisualStyleBackColor = True
        '
        'rdoZOOMRATIO_BIG_2
        '
        Me.rdoZOOMRATIO_BIG_2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rdoZOOMRATIO_BIG_2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdoZOOMRATIO_BIG_2.Location = New System.Drawing.Point(338, 9)
        Me.rdoZOOMRATIO_BIG_2.Name = "rdoZOOMRATIO_BIG_2"
        Me.rdoZOOMRATIO_BIG_2.Size = New System.Drawing.Size(60, 28)
        Me.rdoZOOMRATIO_BIG_2.TabIndex = 3
        Me.rdoZOOMRATIO_BIG_2.Text = "x2.0倍"
        Me.rdoZOOMRATIO_BIG_2.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label9.Location = New System.Drawing.Point(126, 9)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(33, 23)
        Me.Label9.TabIndex = 9
        Me.Label9.Text = "補間"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label8.Location = New System.Drawing.Point(288, 10)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(59, 23)
        Me.Label8.TabIndex = 8
        Me.Label8.Text = "表示倍率"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlTOOL
        '
        Me.tlpMain.SetColumnSpan(Me.pnlTOOL, 2)
        Me.pnlTOOL.Controls.Add(Me.grpDISPMODE)
        Me.pnlTOOL.Controls.Add(Me.cmdSELECTEDAREA_CLEAR)
        Me.pnlTOOL.Controls.Add(Me.grpSELECTMODE)
        Me.pnlTOOL.Controls.Add(Me.Label12)
        Me.pnlTOOL.Controls.Add(Me.grpMOUSEMODE)
        Me.pnlTOOL.Controls.Add(Me.Label11)
        Me.pnlTOOL.Controls.Add(Me.Label10)
        Me.pnlTOOL.Location = New System.Drawing.Point(0, 0)
        Me.pnlTOOL.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlTOOL.Name = "pnlTOOL"
        Me.pnlTOOL.Size = New System.Drawing.Size(1016, 32)
        Me.pnlTOOL.TabIndex = 2
        '
        'grpDISPMODE
        '
        Me.grpDISPMODE.Controls.Add(Me.rdoDISPMODE_2)
        Me.grpDISPMODE.Controls.Add(Me.rdoDISPMODE_1)
        Me.grpDISPMODE.Location = New System.Drawing.Point(34, -4)
        Me.grpDISPMODE.Name = "grpDISPMODE"
        Me.grpDISPMODE.Size = New System.Drawing.Size(127, 33)
        Me.grpDISPMODE.TabIndex = 12
        Me.grpDISPMODE.TabStop = False
        '
        'rdoDISPMODE_2
        '
        Me.rdoDISPMODE_2.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdoDISPMODE_2.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.rdoDISPMODE_2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rdoDISPMODE_2.Location = New System.Drawing.Point(63, 9)
        Me.rdoDISPMODE_2.Name = "rdoDISPMODE_2"
        Me.rdoDISPMODE_2.Size = New System.Drawing.Size(61, 21)
        Me.rdoDISPMODE_2.TabIndex = 7
        Me.rdoDISPMODE_2.Text = "編集後"
        Me.rdoDISPMODE_2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rdoDISPMODE_2.UseVisualStyleBackColor = True
        '
        'rdoDISPMODE_1
        '
        Me.rdoDISPMODE_1.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdoDISPMODE_1.Checked = True
        Me.rdoDISPMODE_1.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.rdoDISPMODE_1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rdoDISPMODE_1.Location = New System.Drawing.Point(3, 9)
        Me.rdoDISPMODE_1.Name = "rdoDISPMODE_1"
        Me.rdoDISPMODE_1.Size = New System.Drawing.Size(61, 21)
        Me.rdoDISPMODE_1.TabIndex = 6
        Me.rdoDISPMODE_1.TabStop = True
        Me.rdoDISPMODE_1.Text = "オリジナル"
        Me.rdoDISPMODE_1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rdoDISPMODE_1.UseVisualStyleBackColor = True
        '
        'cmdSELECTEDAREA_CLEAR
        '
        Me.cmdSELECTEDAREA_CLEAR.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSELECTEDAREA_CLEAR.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdSELECTEDAREA_CLEAR.Location = New System.Drawing.Point(549, 5)
        Me.cmdSELECTEDAREA_CLEAR.Name = "cmdSELECTEDAREA_CLEAR"
        Me.cmdSELECTEDAREA_CLEAR.Size = New System.Drawing.Size(87, 23)
        Me.cmdSELECTEDAREA_CLEAR.TabIndex = 17
        Me.cmdSELECTEDAREA_CLEAR.Text = "選択範囲解除"
        Me.cmdSELECTEDAREA_CLEAR.UseVisualStyleBackColor = True
        '
        'grpSELECTMODE
        '
        Me.grpSELECTMODE.Controls.Add(Me.rdoSELECTMODE_2)
        Me.grpSELECTMODE.Controls.Add(Me.rdoSELECTMODE_1)
        Me.grpSELECTMODE.Location = New System.Drawing.Point(423, -4)
        Me.grpSELECTMODE.Name = "grpSELECTMODE"
        Me.grpSELECTMODE.Size = New System.Drawing.Size(126, 35)
        Me.grpSELECTMODE.TabIndex = 16
        Me.grpSELECTMODE.TabStop = False
        '
        'rdoSELECTMODE_2
        '
        Me.rdoSELECTMODE_2.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdoSELECTMODE_2.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.rdoSELECTMODE_2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rdoSELECTMODE_2.Location = New System.Drawing.Point(62, 9)
        Me.rdoSELECTMODE_2.Name = "rdoSELECTMODE_2"
        Me.rdoSELECTMODE_2.Size = New System.Drawing.Size(60, 23)
        Me.rdoSELECTMODE_2.TabIndex = 7
        Me.rdoSELECTMODE_2.Text = "マウス"
        Me.rdoSELECTMODE_2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rdoSELECTMODE_2.UseVisualStyleBackColor = True
        '
        'rdoSELECTMODE_1
        '
        Me.rdoSELECTMODE_1.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdoSELECTMODE_1.Checked = True
        Me.rdoSELECTMODE_1.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.rdoSELECTMODE_1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rdoSELECTMODE_1.Location = New System.Drawing.Point(3, 9)
        Me.rdoSELECTMODE_1.Name = "rdoSELECTMODE_1"
        Me.rdoSELECTMODE_1.Size = New System.Drawing.Size(60, 23)
        Me.rdoSELECTMODE_1.TabIndex = 6
        Me.rdoSELECTMODE_1.TabStop = True
        Me.rdoSELECTMODE_1.Text = "四角"
        Me.rdoSELECTMODE_1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rdoSELECTMODE_1.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(362, 5)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(68, 23)
        Me.Label12.TabIndex = 15
        Me.Label12.Text = "選択モード"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grpMOUSEMODE
        '
        Me.grpMOUSEMODE.Controls.Add(Me.rdoMOUSEMODE_2)
        Me.grpMOUSEMODE.Controls.Add(Me.rdoMOUSEMODE_1)
        Me.grpMOUSEMODE.Location = New System.Drawing.Point(230, -4)
        Me.grpMOUSEMODE.Name = "grpMOUSEMODE"
        Me.grpMOUSEMODE.Size = New System.Drawing.Size(125, 35)
        Me.grpMOUSEMODE.TabIndex = 14
        Me.grpMOUSEMODE.TabStop = False
        '
        'rdoMOUSEMODE_2
        '
        Me.rdoMOUSEMODE_2.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdoMOUSEMODE_2.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.rdoMOUSEMODE_2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rdoMOUSEMODE_2.Location = New System.Drawing.Point(62, 9)
        Me.rdoMOUSEMODE_2.Name = "rdoMOUSEMODE_2"
        Me.rdoMOUSEMODE_2.Size = New System.Drawing.Size(60, 23)
        Me.rdoMOUSEMODE_2.TabIndex = 7
        Me.rdoMOUSEMODE_2.Text = "エディット"
        Me.rdoMOUSEMODE_2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rdoMOUSEMODE_2.UseVisualStyleBackColor = True
        '
        'rdoMOUSEMODE_1
        '
        Me.rdoMOUSEMODE_1.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdoMOUSEMODE_1.Checked = True
        Me.rdoMOUSEMODE_1.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.rdoMOUSEMODE_1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rdoMOUSEMODE_1.Location = New System.Drawing.Point(3, 9)
        Me.rdoMOUSEMODE_1.Name = "rdoMOUSEMODE_1"
        Me.rdoMOUSEMODE_1.Size = New System.Drawing.Size(60, 23)
        Me.rdoMOUSEMODE_1.TabIndex = 6
        Me.rdoMOUSEMODE_1.TabStop = True
        Me.rdoMOUSEMODE_1.Text = "ウォッチ"
        Me.rdoMOUSEMODE_1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rdoMOUSEMODE_1.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(169, 5)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(68, 23)
        Me.Label11.TabIndex = 13
        Me.Label11.Text = "マウスモード"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(3, 5)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(33, 23)
        Me.Label10.TabIndex = 11
        Me.Label10.Text = "表示"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlPICTURECONTAINER
        '
        Me.pnlPICTURECONTAINER.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlPICTURECONTAINER.AutoScroll = True
        Me.pnlPICTURECONTAINER.Controls.Add(Me.pnlPICTURE)
        Me.pnlPICTURECONTAINER.Location = New System.Drawing.Point(141, 33)
        Me.pnlPICTURECONTAINER.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlPICTURECONTAINER.Name = "pnlPICTURECONTAINER"
        Me.pnlPICTURECONTAINER.Size = New System.Drawing.Size(875, 603)
        Me.pnlPICTURECONTAINER.TabIndex = 3
        '
        'pnlPICTURE
        '
        Me.pnlPICTURE.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlPICTURE.Location = New System.Drawing.Point(0, 0)
        Me.pnlPICTURE.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlPICTURE.Name = "pnlPICTURE"
        Me.pnlPICTURE.Size = New System.Drawing.Size(875, 602)
        Me.pnlPICTURE.TabIndex = 1
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.tabEDIT)
        Me.Panel1.Location = New System.Drawing.Point(0, 33)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(141, 327)
        Me.Panel1.TabIndex = 6
        '
        'tabEDIT
        '
        Me.tabEDIT.ControlColor = System.Drawing.SystemColors.Control
        Me.tabEDIT.Controls.Add(Me.TabPage1)
        Me.tabEDIT.Controls.Add(Me.TabPage2)
        Me.tabEDIT.ItemSize = New System.Drawing.Size(66, 18)
        Me.tabEDIT.Location = New System.Drawing.Point(0, 0)
        Me.tabEDIT.Margin = New System.Windows.Forms.Padding(0)
        Me.tabEDIT.Name = "tabEDIT"
        Me.tabEDIT.SelectedIndex = 0
        Me.tabEDIT.Size = New System.Drawing.Size(139, 212)
        Me.tabEDIT.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.tabEDIT.TabBackColor = System.Drawing.Color.Gray
        Me.tabEDIT.TabForeColor = System.Drawing.Color.Red
        Me.tabEDIT.TabIndex = 19
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(131, 186)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "加工"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RadioButton8)
        Me.GroupBox1.Controls.Add(Me.RadioButton7)
        Me.GroupBox1.Controls.Add(Me.RadioButton6)
        Me.GroupBox1.Controls.Add(Me.RadioButton5)
        Me.GroupBox1.Controls.Add(Me.RadioButton4)
        Me.GroupBox1.Controls.Add(Me.RadioButton3)
        Me.GroupBox1.Controls.Add(Me.RadioButton1)
        Me.GroupBox1.Controls.Add(Me.rdoCOLOR_BALANCE_CONVERT)
        Me.GroupBox1.Location = New System.Drawing.Point(1, -4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(130, 190)
        Me.GroupBox1.TabIndex = 16
        Me.GroupBox1.TabStop = False
        '
        'RadioButton8
        '
        Me.RadioButton8.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton8.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.RadioButton8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadioButton8.Location = New System.Drawing.Point(3, 163)
        Me.RadioButton8.Name = "RadioButton8"
        Me.RadioButton8.Size = New System.Drawing.Size(123, 23)
        Me.RadioButton8.TabIndex = 13
        Me.RadioButton8.Text = "効果"
        Me.RadioButton8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.RadioButton8.UseVisualStyleBackColor = True
        '
        'RadioButton7
        '
        Me.RadioButton7.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton7.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.RadioButton7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadioButton7.Location = New System.Drawing.Point(3, 141)
        Me.RadioButton7.Name = "RadioButton7"
        Me.RadioButton7.Size = New System.Drawing.Size(123, 23)
        Me.RadioButton7.TabIndex = 12
        Me.RadioButton7.Text = "効果"
        Me.RadioButton7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.RadioButton7.UseVisualStyleBackColor = True
        '
        'RadioButton6
        '
        Me.RadioButton6.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton6.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.RadioButton6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadioButton6.Location = New System.Drawing.Point(3, 119)
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton6.Size = New System.Drawing.Size(123, 23)
        Me.RadioButton6.TabIndex = 11
        Me.RadioButton6.Text = "ペイント"
        Me.RadioButton6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.RadioButton6.UseVisualStyleBackColor = True
        '
        'RadioButton5
        '
        Me.RadioButton5.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton5.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.RadioButton5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadioButton5.Location = New System.Drawing.Point(3, 97)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(123, 23)
        Me.RadioButton5.TabIndex = 10
        Me.RadioButton5.Text = "回転・反転"
        Me.RadioButton5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.RadioButton5.UseVisualStyleBackColor = True
        '
        'RadioButton4
        '
        Me.RadioButton4.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton4.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.RadioButton4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadioButton4.Location = New System.Drawing.Point(3, 75)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(123, 23)
        Me.RadioButton4.TabIndex = 9
        Me.RadioButton4.Text = "トリミング"
        Me.RadioButton4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'RadioButton3
        '
        Me.RadioButton3.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton3.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.RadioButton3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadioButton3.Location = New System.Drawing.Point(3, 53)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(123, 23)
        Me.RadioButton3.TabIndex = 8
        Me.RadioButton3.Text = "プリセット"
        Me.RadioButton3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton1.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.RadioButton1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadioButton1.Location = New System.Drawing.Point(3, 31)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(123, 23)
        Me.RadioButton1.TabIndex = 7
        Me.RadioButton1.Text = "色の置換"
        Me.RadioButton1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'rdoCOLOR_BALANCE_CONVERT
        '
        Me.rdoCOLOR_BALANCE_CONVERT.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdoCOLOR_BALANCE_CONVERT.Checked = True
        Me.rdoCOLOR_BALANCE_CONVERT.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.rdoCOLOR_BALANCE_CONVERT.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rdoCOLOR_BALANCE_CONVERT.Location = New System.Drawing.Point(3, 9)
        Me.rdoCOLOR_BALANCE_CONVERT.Name = "rdoCOLOR_BALANCE_CONVERT"
        Me.rdoCOLOR_BALANCE_CONVERT.Size = New System.Drawing.Size(123, 23)
        Me.rdoCOLOR_BALANCE_CONVERT.TabIndex = 6
        Me.rdoCOLOR_BALANCE_CONVERT.TabStop = True
        Me.rdoCOLOR_BALANCE_CONVERT.Text = "色調補正"
        Me.rdoCOLOR_BALANCE_CONVERT.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rdoCOLOR_BALANCE_CONVERT.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GroupBox2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(131, 186)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "変換"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.RadioButton10)
        Me.GroupBox2.Controls.Add(Me.RadioButton11)
        Me.GroupBox2.Controls.Add(Me.RadioButton12)
        Me.GroupBox2.Location = New System.Drawing.Point(1, -4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(131, 80)
        Me.GroupBox2.TabIndex = 18
        Me.GroupBox2.TabStop = False
        '
        'RadioButton10
        '
        Me.RadioButton10.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton10.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.RadioButton10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadioButton10.Location = New System.Drawing.Point(3, 53)
        Me.RadioButton10.Name = "RadioButton10"
        Me.RadioButton10.Size = New System.Drawing.Size(124, 23)
        Me.RadioButton10.TabIndex = 8
        Me.RadioButton10.Text = "切り出し"
        Me.RadioButton10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.RadioButton10.UseVisualStyleBackColor = True
        '
        'RadioButton11
        '
        Me.RadioButton11.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton11.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.RadioButton11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadioButton11.Location = New System.Drawing.Point(3, 31)
        Me.RadioButton11.Name = "RadioButton11"
        Me.RadioButton11.Size = New System.Drawing.Size(124, 23)
        Me.RadioButton11.TabIndex = 7
        Me.RadioButton11.Text = "PDF"
        Me.RadioButton11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.RadioButton11.UseVisualStyleBackColor = True
        '
        'RadioButton12
        '
        Me.RadioButton12.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton12.Checked = True
        Me.RadioButton12.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.RadioButton12.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadioButton12.Location = New System.Drawing.Point(3, 9)
        Me.RadioButton12.Name = "RadioButton12"
        Me.RadioButton12.Size = New System.Drawing.Size(124, 23)
        Me.RadioButton12.TabIndex = 6
        Me.RadioButton12.TabStop = True
        Me.RadioButton12.Text = "種類変換"
        Me.RadioButton12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.RadioButton12.UseVisualStyleBackColor = True
        '
        'pnlSAVE
        '
        Me.pnlSAVE.Controls.Add(Me.cmdSAVEFILE_OTHERFILE)
        Me.pnlSAVE.Controls.Add(Me.cmdSAVEFILE_RENAME)
        Me.pnlSAVE.Controls.Add(Me.cmdSAVEFILE_OVERWRITE)
        Me.pnlSAVE.Location = New System.Drawing.Point(741, 26)
        Me.pnlSAVE.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlSAVE.Name = "pnlSAVE"
        Me.pnlSAVE.Size = New System.Drawing.Size(275, 32)
        Me.pnlSAVE.TabIndex = 4
        '
        'cmdSAVEFILE_OTHERFILE
        '
        Me.cmdSAVEFILE_OTHERFILE.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSAVEFILE_OTHERFILE.Location = New System.Drawing.Point(6, 5)
        Me.cmdSAVEFILE_OTHERFILE.Name = "cmdSAVEFILE_OTHERFILE"
        Me.cmdSAVEFILE_OTHERFILE.Size = New System.Drawing.Size(105, 23)
        Me.cmdSAVEFILE_OTHERFILE.TabIndex = 2
        Me.cmdSAVEFILE_OTHERFILE.Text = "ライブラリ外に保存"
        Me.ToolTip1.SetToolTip(Me.cmdSAVEFILE_OTHERFILE, "ライブラリ外の任意の場所にファイルを保存します")
        Me.cmdSAVEFILE_OTHERFILE.UseVisualStyleBackColor = True
        '
        'cmdSAVEFILE_RENAME
        '
        Me.cmdSAVEFILE_RENAME.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSAVEFILE_RENAME.Location = New System.Drawing.Point(113, 5)
        Me.cmdSAVEFILE_RENAME.Name = "cmdSAVEFILE_RENAME"
        Me.cmdSAVEFILE_RENAME.Size = New System.Drawing.Size(83, 23)
        Me.cmdSAVEFILE_RENAME.TabIndex = 1
        Me.cmdSAVEFILE_RENAME.Text = "別名で保存"
        Me.ToolTip1.SetToolTip(Me.cmdSAVEFILE_RENAME, "編集元の画像が格納されているアルバムに、別名を指定して保存(追加)します")
        Me.cmdSAVEFILE_RENAME.UseVisualStyleBackColor = True
        '
        'cmdSAVEFILE_OVERWRITE
        '
        Me.cmdSAVEFILE_OVERWRITE.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSAVEFILE_OVERWRITE.Location = New System.Drawing.Point(198, 5)
        Me.cmdSAVEFILE_OVERWRITE.Name = "cmdSAVEFILE_OVERWRITE"
        Me.cmdSAVEFILE_OVERWRITE.Size = New System.Drawing.Size(74, 23)
        Me.cmdSAVEFILE_OVERWRITE.TabIndex = 0
        Me.cmdSAVEFILE_OVERWRITE.Text = "上書き保存"
        Me.ToolTip1.SetToolTip(Me.cmdSAVEFILE_OVERWRITE, "編集を行ったファイルに対して、上書き保存を行います")
        Me.cmdSAVEFILE_OVERWRITE.UseVisualStyleBackColor = True
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslPictureExt, Me.ToolStripSeparator3, Me.tslPictureSize, Me.ToolStripSeparator4, Me.tslPictureDepth, Me.ToolStripSeparator5, Me.tslZoomRatio, Me.ToolStripSeparator6, Me.tslZoomImageSize, Me.ToolStripSeparator7})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 705)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1016, 25)
        Me.ToolStrip1.TabIndex = 3
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tslPictureExt
        '
        Me.tslPictureExt.AutoSize = False
        Me.tslPictureExt.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tslPictureExt.Name = "tslPictureExt"
        Me.tslPictureExt.Size = New System.Drawing.Size(80, 22)
        Me.tslPictureExt.Text = "種類:NNNN"
        Me.tslPictureExt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'tslPictureSize
        '
        Me.tslPictureSize.AutoSize = False
        Me.tslPictureSize.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tslPictureSize.Name = "tslPictureSize"
        Me.tslPictureSize.Size = New System.Drawing.Size(170, 22)
        Me.tslPictureSize.Text = "幅:99,999 x 大きさ:99,999"
        Me.tslPictureSize.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'tslPictureDepth
        '
        Me.tslPictureDepth.AutoSize = False
        Me.tslPictureDepth.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tslPictureDepth.Name = "tslPictureDepth"
        Me.tslPictureDepth.Size = New System.Drawing.Size(75, 22)
        Me.tslPictureDepth.Text = "ビット数:99"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'tslZoomRatio
        '
        Me.tslZoomRatio.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tslZoomRatio.AutoSize = False
        Me.tslZoomRatio.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tslZoomRatio.Name = "tslZoomRatio"
        Me.tslZoomRatio.Size = New System.Drawing.Size(130, 22)
        Me.tslZoomRatio.Text = "(表示倍率:999.999％)"
        Me.tslZoomRatio.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 25)
        '
        'tslZoomImageSize
        '
        Me.tslZoomImageSize.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tslZoomImageSize.AutoSize = False
        Me.tslZoomImageSize.Name = "tslZoomImageSize"
        Me.tslZoomImageSize.Size = New System.Drawing.Size(267, 22)
        Me.tslZoomImageSize.Text = "(仮想パレットの幅:999,999 x 大きさ:999,999)"
        Me.tslZoomImageSize.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 25)
        '
        'EditerForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1016, 730)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.pnlSAVE)
        Me.Controls.Add(Me.tlpMain)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MinimumSize = New System.Drawing.Size(1022, 726)
        Me.Name = "EditerForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "XB Editer"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.tlpMain.ResumeLayout(False)
        Me.pnlZOOMSETTING.ResumeLayout(False)
        Me.grpZOOMINTERPOLATIONMODE.ResumeLayout(False)
        Me.grpZOOMRATIO.ResumeLayout(False)
        Me.pnlTOOL.ResumeLayout(False)
        Me.grpDISPMODE.ResumeLayout(False)
        Me.grpSELECTMODE.ResumeLayout(False)
        Me.grpMOUSEMODE.ResumeLayout(False)
        Me.pnlPICTURECONTAINER.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.tabEDIT.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.pnlSAVE.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ファイルToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmMENU_SAVEFILE_OVERWRITE As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmMENU_SAVEFILE_RENAME As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmMENU_SAVEFILE_OTHER As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmMENU_CLOSE As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 編集ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmMENU_UNDO As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmMENU_REDO As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents コマンドToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmMENU_COLOR_REPLACE As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmMENU_RESIZE As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmMENU_CHANGE_FORMAT As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmMENU_PAINT As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tlpMain As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents pnlTOOL As System.Windows.Forms.Panel
    Friend WithEvents rdoZOOMRATIO_ORIGINAL As System.Windows.Forms.Button
    Friend WithEvents pnlPICTURECONTAINER As System.Windows.Forms.Panel
    Friend WithEvents pnlPICTURE As csCore.Forms.csPanel
    Friend WithEvents rdoZOOMRATIO_BIG_2 As System.Windows.Forms.Button
    Friend WithEvents rdoZOOMRATIO_BIG_1 As System.Windows.Forms.Button
    Friend WithEvents tsmMENU_COLOR_BALANCE_CHANGE As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents rdoZOOMRATIO_SMALL_2 As System.Windows.Forms.Button
    Friend WithEvents rdoZOOMRATIO_SMALL_1 As System.Windows.Forms.Button
    Friend WithEvents pnlSAVE As System.Windows.Forms.Panel
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents rdoZOOMRATIO_WINDOW As System.Windows.Forms.Button
    Friend WithEvents tslPictureExt As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tslPictureSize As System.Windows.Forms.ToolStripLabel
    Friend WithEvents cmdSAVEFILE_OVERWRITE As System.Windows.Forms.Button
    Friend WithEvents grpZOOMRATIO As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents grpZOOMINTERPOLATIONMODE As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents rdoZOOMINTERPOLATIONMODE_2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoZOOMINTERPOLATIONMODE_1 As System.Windows.Forms.RadioButton
    Friend WithEvents cmdSAVEFILE_OTHERFILE As System.Windows.Forms.Button
    Friend WithEvents cmdSAVEFILE_RENAME As System.Windows.Forms.Button
    Friend WithEvents pnlZOOMSETTING As System.Windows.Forms.Panel
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmMENU_PRESET As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents grpDISPMODE As System.Windows.Forms.GroupBox
    Friend WithEvents rdoDISPMODE_2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoDISPMODE_1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents grpMOUSEMODE As System.Windows.Forms.GroupBox
    Friend WithEvents rdoMOUSEMODE_2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoMOUSEMODE_1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cmdSELECTEDAREA_CLEAR As System.Windows.Forms.Button
    Friend WithEvents grpSELECTMODE As System.Windows.Forms.GroupBox
    Friend WithEvents rdoSELECTMODE_2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSELECTMODE_1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents tsmMENU_TRIMING As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmMENU_FRIP As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tslPictureDepth As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tslZoomRatio As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tslZoomImageSize As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 切り出しToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PDFToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmMENU_ALLRESET As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmMENU_EFFECT As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents サムネイルToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents プロセスToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ヒストリーToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents tabEDIT As csCore.Forms.csTabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton10 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton11 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton12 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton8 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton7 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton6 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoCOLOR_BALANCE_CONVERT As System.Windows.Forms.RadioButton

End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MiniAlbumOptionForm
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
        Me.components = New System.ComponentModel.Container()
        Dim ListViewItem1 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"アルバム名", "昇順"}, -1)
        Dim ListViewItem2 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"優先度", "降順"}, -1)
        Dim ListViewItem3 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"ファイル名", "昇順"}, -1)
        Dim ListViewItem4 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"拡張子", "昇順"}, -1)
        Dim ListViewItem5 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"ファイルサイズ", "昇順"}, -1)
        Dim ListViewItem6 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"幅", "昇順"}, -1)
        Dim ListViewItem7 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"高さ", "昇順"}, -1)
        Dim ListViewItem8 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"タグ", "昇順"}, -1)
        Dim ListViewItem9 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"キーワード", "昇順"}, -1)
        Me.tabOPTION = New System.Windows.Forms.TabControl
        Me.tapPROJECTALL = New System.Windows.Forms.TabPage
        Me.pnlPROJECTALL = New System.Windows.Forms.Panel
        Me.chkUSERSORT = New System.Windows.Forms.CheckBox
        Me.GroupBox21 = New System.Windows.Forms.GroupBox
        Me.Button9 = New System.Windows.Forms.Button
        Me.lsvSORT = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.chkHIDDENDISP = New System.Windows.Forms.CheckBox
        Me.tapPROJECTDESIGN = New System.Windows.Forms.TabPage
        Me.pnlPROJECTDESIGN1 = New System.Windows.Forms.Panel
        Me.TabControl3 = New System.Windows.Forms.TabControl
        Me.TabPage12 = New System.Windows.Forms.TabPage
        Me.chkUSERVIEWBOARD = New System.Windows.Forms.CheckBox
        Me.grpVIEWBACKOPT = New System.Windows.Forms.GroupBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.lblVIEWBACKOPT1_1 = New System.Windows.Forms.Label
        Me.cmdVIEWBACKOPT3_1 = New System.Windows.Forms.Button
        Me.txtVIEWBACKOPT3_1 = New System.Windows.Forms.TextBox
        Me.rdoVIEWBACKOPT_3 = New System.Windows.Forms.RadioButton
        Me.rdoVIEWBACKOPT_1 = New System.Windows.Forms.RadioButton
        Me.Label13 = New System.Windows.Forms.Label
        Me.nudVIEWPADDING_4 = New System.Windows.Forms.NumericUpDown
        Me.Label12 = New System.Windows.Forms.Label
        Me.nudVIEWPADDING_3 = New System.Windows.Forms.NumericUpDown
        Me.Label11 = New System.Windows.Forms.Label
        Me.nudVIEWPADDING_2 = New System.Windows.Forms.NumericUpDown
        Me.Label10 = New System.Windows.Forms.Label
        Me.nudVIEWPADDING_1 = New System.Windows.Forms.NumericUpDown
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.nudVIEWPADDING = New System.Windows.Forms.NumericUpDown
        Me.TabPage13 = New System.Windows.Forms.TabPage
        Me.chkUSERPCL = New System.Windows.Forms.CheckBox
        Me.GroupBox24 = New System.Windows.Forms.GroupBox
        Me.rdoPCLVIEWIMAGESOURCEOPTION_2 = New System.Windows.Forms.RadioButton
        Me.rdoPCLVIEWIMAGESOURCEOPTION_1 = New System.Windows.Forms.RadioButton
        Me.GroupBox22 = New System.Windows.Forms.GroupBox
        Me.rdoPCLVIEWDISPTIMINGOPTION_2 = New System.Windows.Forms.RadioButton
        Me.rdoPCLVIEWDISPTIMINGOPTION_1 = New System.Windows.Forms.RadioButton
        Me.GroupBox17 = New System.Windows.Forms.GroupBox
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.Label37 = New System.Windows.Forms.Label
        Me.CheckBox9 = New System.Windows.Forms.CheckBox
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.lblPCLHIGHLIGHTCLR_2 = New System.Windows.Forms.Label
        Me.rdoPCLHIGHLIGHTCLR_2 = New System.Windows.Forms.RadioButton
        Me.rdoPCLHIGHLIGHTCLR_1 = New System.Windows.Forms.RadioButton
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.nudPCLSIZE = New System.Windows.Forms.NumericUpDown
        Me.Label3 = New System.Windows.Forms.Label
        Me.nudPCLPADDING = New System.Windows.Forms.NumericUpDown
        Me.Label1 = New System.Windows.Forms.Label
        Me.nudPCLMARGIN = New System.Windows.Forms.NumericUpDown
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.lblPCLSELECTCLR_2 = New System.Windows.Forms.Label
        Me.rdoPCLSELECTCLR_2 = New System.Windows.Forms.RadioButton
        Me.rdoPCLSELECTCLR_1 = New System.Windows.Forms.RadioButton
        Me.Label19 = New System.Windows.Forms.Label
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.lblPCLBORDERCLR_2 = New System.Windows.Forms.Label
        Me.rdoPCLBORDERCLR_2 = New System.Windows.Forms.RadioButton
        Me.rdoPCLBORDERCLR_1 = New System.Windows.Forms.RadioButton
        Me.Label17 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.tckPCLBACKCLR_2 = New System.Windows.Forms.TrackBar
        Me.chkPCLBACKCLR_2 = New System.Windows.Forms.CheckBox
        Me.lblPCLBACKCLR_2 = New System.Windows.Forms.Label
        Me.rdoPCLBACKCLR_2 = New System.Windows.Forms.RadioButton
        Me.rdoPCLBACKCLR_1 = New System.Windows.Forms.RadioButton
        Me.Label14 = New System.Windows.Forms.Label
        Me.TabPage14 = New System.Windows.Forms.TabPage
        Me.GroupBox20 = New System.Windows.Forms.GroupBox
        Me.CheckBox10 = New System.Windows.Forms.CheckBox
        Me.GroupBox14 = New System.Windows.Forms.GroupBox
        Me.CheckBox8 = New System.Windows.Forms.CheckBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.NumericUpDown2 = New System.Windows.Forms.NumericUpDown
        Me.Label25 = New System.Windows.Forms.Label
        Me.NumericUpDown3 = New System.Windows.Forms.NumericUpDown
        Me.Panel8 = New System.Windows.Forms.Panel
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.TrackBar1 = New System.Windows.Forms.TrackBar
        Me.CheckBox7 = New System.Windows.Forms.CheckBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.RadioButton27 = New System.Windows.Forms.RadioButton
        Me.RadioButton28 = New System.Windows.Forms.RadioButton
        Me.Label33 = New System.Windows.Forms.Label
        Me.GroupBox13 = New System.Windows.Forms.GroupBox
        Me.RadioButton29 = New System.Windows.Forms.RadioButton
        Me.RadioButton20 = New System.Windows.Forms.RadioButton
        Me.RadioButton21 = New System.Windows.Forms.RadioButton
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCANCEL = New System.Windows.Forms.Button
        Me.chkUSE = New System.Windows.Forms.CheckBox
        Me.ttpMSG = New System.Windows.Forms.ToolTip(Me.components)
        Me.tabOPTION.SuspendLayout()
        Me.tapPROJECTALL.SuspendLayout()
        Me.pnlPROJECTALL.SuspendLayout()
        Me.GroupBox21.SuspendLayout()
        Me.tapPROJECTDESIGN.SuspendLayout()
        Me.pnlPROJECTDESIGN1.SuspendLayout()
        Me.TabControl3.SuspendLayout()
        Me.TabPage12.SuspendLayout()
        Me.grpVIEWBACKOPT.SuspendLayout()
        CType(Me.nudVIEWPADDING_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudVIEWPADDING_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudVIEWPADDING_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudVIEWPADDING_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudVIEWPADDING, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage13.SuspendLayout()
        Me.GroupBox24.SuspendLayout()
        Me.GroupBox22.SuspendLayout()
        Me.GroupBox17.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.nudPCLSIZE, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPCLPADDING, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPCLMARGIN, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.tckPCLBACKCLR_2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage14.SuspendLayout()
        Me.GroupBox20.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel8.SuspendLayout()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox13.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabOPTION
        '
        Me.tabOPTION.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabOPTION.Controls.Add(Me.tapPROJECTALL)
        Me.tabOPTION.Controls.Add(Me.tapPROJECTDESIGN)
        Me.tabOPTION.Location = New System.Drawing.Point(12, 31)
        Me.tabOPTION.Name = "tabOPTION"
        Me.tabOPTION.SelectedIndex = 0
        Me.tabOPTION.Size = New System.Drawing.Size(627, 463)
        Me.tabOPTION.TabIndex = 0
        '
        'tapPROJECTALL
        '
        Me.tapPROJECTALL.Controls.Add(Me.pnlPROJECTALL)
        Me.tapPROJECTALL.Location = New System.Drawing.Point(4, 22)
        Me.tapPROJECTALL.Name = "tapPROJECTALL"
        Me.tapPROJECTALL.Size = New System.Drawing.Size(619, 437)
        Me.tapPROJECTALL.TabIndex = 1
        Me.tapPROJECTALL.Text = "全般(プロジェクト)"
        Me.tapPROJECTALL.UseVisualStyleBackColor = True
        '
        'pnlPROJECTALL
        '
        Me.pnlPROJECTALL.Controls.Add(Me.chkUSERSORT)
        Me.pnlPROJECTALL.Controls.Add(Me.GroupBox21)
        Me.pnlPROJECTALL.Controls.Add(Me.chkHIDDENDISP)
        Me.pnlPROJECTALL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlPROJECTALL.Location = New System.Drawing.Point(0, 0)
        Me.pnlPROJECTALL.Name = "pnlPROJECTALL"
        Me.pnlPROJECTALL.Size = New System.Drawing.Size(619, 437)
        Me.pnlPROJECTALL.TabIndex = 0
        '
        'chkUSERSORT
        '
        Me.chkUSERSORT.Location = New System.Drawing.Point(19, 13)
        Me.chkUSERSORT.Name = "chkUSERSORT"
        Me.chkUSERSORT.Size = New System.Drawing.Size(216, 19)
        Me.chkUSERSORT.TabIndex = 12
        Me.chkUSERSORT.Text = "個別指定する"
        Me.chkUSERSORT.UseVisualStyleBackColor = True
        Me.chkUSERSORT.Visible = False
        '
        'GroupBox21
        '
        Me.GroupBox21.Controls.Add(Me.Button9)
        Me.GroupBox21.Controls.Add(Me.lsvSORT)
        Me.GroupBox21.Location = New System.Drawing.Point(425, 13)
        Me.GroupBox21.Name = "GroupBox21"
        Me.GroupBox21.Size = New System.Drawing.Size(171, 228)
        Me.GroupBox21.TabIndex = 13
        Me.GroupBox21.TabStop = False
        Me.GroupBox21.Text = "既定の並び順"
        Me.GroupBox21.Visible = False
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(99, 200)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(59, 20)
        Me.Button9.TabIndex = 20
        Me.Button9.Text = "編集"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'lsvSORT
        '
        Me.lsvSORT.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.lsvSORT.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lsvSORT.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem1, ListViewItem2, ListViewItem3, ListViewItem4, ListViewItem5, ListViewItem6, ListViewItem7, ListViewItem8, ListViewItem9})
        Me.lsvSORT.Location = New System.Drawing.Point(14, 18)
        Me.lsvSORT.Name = "lsvSORT"
        Me.lsvSORT.Size = New System.Drawing.Size(144, 176)
        Me.lsvSORT.TabIndex = 14
        Me.lsvSORT.UseCompatibleStateImageBehavior = False
        Me.lsvSORT.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "タグ名"
        Me.ColumnHeader1.Width = 92
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "並び順"
        Me.ColumnHeader2.Width = 48
        '
        'chkHIDDENDISP
        '
        Me.chkHIDDENDISP.Location = New System.Drawing.Point(19, 49)
        Me.chkHIDDENDISP.Name = "chkHIDDENDISP"
        Me.chkHIDDENDISP.Size = New System.Drawing.Size(216, 19)
        Me.chkHIDDENDISP.TabIndex = 10
        Me.chkHIDDENDISP.Text = "非表示のファイルを表示する"
        Me.chkHIDDENDISP.UseVisualStyleBackColor = True
        Me.chkHIDDENDISP.Visible = False
        '
        'tapPROJECTDESIGN
        '
        Me.tapPROJECTDESIGN.Controls.Add(Me.pnlPROJECTDESIGN1)
        Me.tapPROJECTDESIGN.Location = New System.Drawing.Point(4, 22)
        Me.tapPROJECTDESIGN.Name = "tapPROJECTDESIGN"
        Me.tapPROJECTDESIGN.Size = New System.Drawing.Size(619, 437)
        Me.tapPROJECTDESIGN.TabIndex = 2
        Me.tapPROJECTDESIGN.Text = "デザイン"
        Me.tapPROJECTDESIGN.UseVisualStyleBackColor = True
        '
        'pnlPROJECTDESIGN1
        '
        Me.pnlPROJECTDESIGN1.Controls.Add(Me.TabControl3)
        Me.pnlPROJECTDESIGN1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlPROJECTDESIGN1.Location = New System.Drawing.Point(0, 0)
        Me.pnlPROJECTDESIGN1.Name = "pnlPROJECTDESIGN1"
        Me.pnlPROJECTDESIGN1.Size = New System.Drawing.Size(619, 437)
        Me.pnlPROJECTDESIGN1.TabIndex = 0
        '
        'TabControl3
        '
        Me.TabControl3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl3.Controls.Add(Me.TabPage12)
        Me.TabControl3.Controls.Add(Me.TabPage13)
        Me.TabControl3.Controls.Add(Me.TabPage14)
        Me.TabControl3.Location = New System.Drawing.Point(13, 12)
        Me.TabControl3.Name = "TabControl3"
        Me.TabControl3.SelectedIndex = 0
        Me.TabControl3.Size = New System.Drawing.Size(590, 411)
        Me.TabControl3.TabIndex = 3
        '
        'TabPage12
        '
        Me.TabPage12.Controls.Add(Me.chkUSERVIEWBOARD)
        Me.TabPage12.Controls.Add(Me.grpVIEWBACKOPT)
        Me.TabPage12.Controls.Add(Me.Label13)
        Me.TabPage12.Controls.Add(Me.nudVIEWPADDING_4)
        Me.TabPage12.Controls.Add(Me.Label12)
        Me.TabPage12.Controls.Add(Me.nudVIEWPADDING_3)
        Me.TabPage12.Controls.Add(Me.Label11)
        Me.TabPage12.Controls.Add(Me.nudVIEWPADDING_2)
        Me.TabPage12.Controls.Add(Me.Label10)
        Me.TabPage12.Controls.Add(Me.nudVIEWPADDING_1)
        Me.TabPage12.Controls.Add(Me.Label7)
        Me.TabPage12.Controls.Add(Me.Label6)
        Me.TabPage12.Controls.Add(Me.nudVIEWPADDING)
        Me.TabPage12.Location = New System.Drawing.Point(4, 22)
        Me.TabPage12.Name = "TabPage12"
        Me.TabPage12.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage12.Size = New System.Drawing.Size(582, 385)
        Me.TabPage12.TabIndex = 1
        Me.TabPage12.Text = "ディテールビュー(背景)"
        Me.TabPage12.UseVisualStyleBackColor = True
        '
        'chkUSERVIEWBOARD
        '
        Me.chkUSERVIEWBOARD.Location = New System.Drawing.Point(14, 8)
        Me.chkUSERVIEWBOARD.Name = "chkUSERVIEWBOARD"
        Me.chkUSERVIEWBOARD.Size = New System.Drawing.Size(216, 19)
        Me.chkUSERVIEWBOARD.TabIndex = 44
        Me.chkUSERVIEWBOARD.Text = "個別指定する"
        Me.chkUSERVIEWBOARD.UseVisualStyleBackColor = True
        '
        'grpVIEWBACKOPT
        '
        Me.grpVIEWBACKOPT.Controls.Add(Me.Button1)
        Me.grpVIEWBACKOPT.Controls.Add(Me.lblVIEWBACKOPT1_1)
        Me.grpVIEWBACKOPT.Controls.Add(Me.cmdVIEWBACKOPT3_1)
        Me.grpVIEWBACKOPT.Controls.Add(Me.txtVIEWBACKOPT3_1)
        Me.grpVIEWBACKOPT.Controls.Add(Me.rdoVIEWBACKOPT_3)
        Me.grpVIEWBACKOPT.Controls.Add(Me.rdoVIEWBACKOPT_1)
        Me.grpVIEWBACKOPT.Location = New System.Drawing.Point(16, 31)
        Me.grpVIEWBACKOPT.Name = "grpVIEWBACKOPT"
        Me.grpVIEWBACKOPT.Size = New System.Drawing.Size(448, 92)
        Me.grpVIEWBACKOPT.TabIndex = 43
        Me.grpVIEWBACKOPT.TabStop = False
        Me.grpVIEWBACKOPT.Text = "背景"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(154, 27)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(53, 19)
        Me.Button1.TabIndex = 42
        Me.Button1.Text = "初期値"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'lblVIEWBACKOPT1_1
        '
        Me.lblVIEWBACKOPT1_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblVIEWBACKOPT1_1.Location = New System.Drawing.Point(115, 27)
        Me.lblVIEWBACKOPT1_1.Name = "lblVIEWBACKOPT1_1"
        Me.lblVIEWBACKOPT1_1.Size = New System.Drawing.Size(36, 19)
        Me.lblVIEWBACKOPT1_1.TabIndex = 9
        Me.ttpMSG.SetToolTip(Me.lblVIEWBACKOPT1_1, "クリックするとカラーダイアログが表示されます")
        '
        'cmdVIEWBACKOPT3_1
        '
        Me.cmdVIEWBACKOPT3_1.Location = New System.Drawing.Point(392, 58)
        Me.cmdVIEWBACKOPT3_1.Name = "cmdVIEWBACKOPT3_1"
        Me.cmdVIEWBACKOPT3_1.Size = New System.Drawing.Size(43, 19)
        Me.cmdVIEWBACKOPT3_1.TabIndex = 8
        Me.cmdVIEWBACKOPT3_1.Text = "参照"
        Me.cmdVIEWBACKOPT3_1.UseVisualStyleBackColor = True
        '
        'txtVIEWBACKOPT3_1
        '
        Me.txtVIEWBACKOPT3_1.Location = New System.Drawing.Point(116, 59)
        Me.txtVIEWBACKOPT3_1.Name = "txtVIEWBACKOPT3_1"
        Me.txtVIEWBACKOPT3_1.Size = New System.Drawing.Size(270, 19)
        Me.txtVIEWBACKOPT3_1.TabIndex = 7
        '
        'rdoVIEWBACKOPT_3
        '
        Me.rdoVIEWBACKOPT_3.AutoSize = True
        Me.rdoVIEWBACKOPT_3.Location = New System.Drawing.Point(16, 59)
        Me.rdoVIEWBACKOPT_3.Name = "rdoVIEWBACKOPT_3"
        Me.rdoVIEWBACKOPT_3.Size = New System.Drawing.Size(47, 16)
        Me.rdoVIEWBACKOPT_3.TabIndex = 2
        Me.rdoVIEWBACKOPT_3.TabStop = True
        Me.rdoVIEWBACKOPT_3.Text = "画像"
        Me.rdoVIEWBACKOPT_3.UseVisualStyleBackColor = True
        '
        'rdoVIEWBACKOPT_1
        '
        Me.rdoVIEWBACKOPT_1.AutoSize = True
        Me.rdoVIEWBACKOPT_1.Location = New System.Drawing.Point(16, 27)
        Me.rdoVIEWBACKOPT_1.Name = "rdoVIEWBACKOPT_1"
        Me.rdoVIEWBACKOPT_1.Size = New System.Drawing.Size(79, 16)
        Me.rdoVIEWBACKOPT_1.TabIndex = 0
        Me.rdoVIEWBACKOPT_1.TabStop = True
        Me.rdoVIEWBACKOPT_1.Text = "単色(既定)"
        Me.rdoVIEWBACKOPT_1.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(436, 135)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(28, 19)
        Me.Label13.TabIndex = 42
        Me.Label13.Text = "(右)"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'nudVIEWPADDING_4
        '
        Me.nudVIEWPADDING_4.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudVIEWPADDING_4.Location = New System.Drawing.Point(467, 134)
        Me.nudVIEWPADDING_4.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.nudVIEWPADDING_4.Name = "nudVIEWPADDING_4"
        Me.nudVIEWPADDING_4.Size = New System.Drawing.Size(43, 19)
        Me.nudVIEWPADDING_4.TabIndex = 41
        Me.nudVIEWPADDING_4.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(358, 135)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(28, 19)
        Me.Label12.TabIndex = 40
        Me.Label12.Text = "(左)"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'nudVIEWPADDING_3
        '
        Me.nudVIEWPADDING_3.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudVIEWPADDING_3.Location = New System.Drawing.Point(389, 134)
        Me.nudVIEWPADDING_3.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.nudVIEWPADDING_3.Name = "nudVIEWPADDING_3"
        Me.nudVIEWPADDING_3.Size = New System.Drawing.Size(43, 19)
        Me.nudVIEWPADDING_3.TabIndex = 39
        Me.nudVIEWPADDING_3.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(279, 135)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(28, 19)
        Me.Label11.TabIndex = 38
        Me.Label11.Text = "(下)"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'nudVIEWPADDING_2
        '
        Me.nudVIEWPADDING_2.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudVIEWPADDING_2.Location = New System.Drawing.Point(310, 134)
        Me.nudVIEWPADDING_2.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.nudVIEWPADDING_2.Name = "nudVIEWPADDING_2"
        Me.nudVIEWPADDING_2.Size = New System.Drawing.Size(43, 19)
        Me.nudVIEWPADDING_2.TabIndex = 37
        Me.nudVIEWPADDING_2.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(202, 135)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(28, 19)
        Me.Label10.TabIndex = 36
        Me.Label10.Text = "(上)"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'nudVIEWPADDING_1
        '
        Me.nudVIEWPADDING_1.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudVIEWPADDING_1.Location = New System.Drawing.Point(233, 134)
        Me.nudVIEWPADDING_1.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.nudVIEWPADDING_1.Name = "nudVIEWPADDING_1"
        Me.nudVIEWPADDING_1.Size = New System.Drawing.Size(43, 19)
        Me.nudVIEWPADDING_1.TabIndex = 35
        Me.nudVIEWPADDING_1.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(111, 135)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(38, 19)
        Me.Label7.TabIndex = 34
        Me.Label7.Text = "(全体)"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(14, 135)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(103, 19)
        Me.Label6.TabIndex = 33
        Me.Label6.Text = "マージン(内余白)"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudVIEWPADDING
        '
        Me.nudVIEWPADDING.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudVIEWPADDING.Location = New System.Drawing.Point(155, 134)
        Me.nudVIEWPADDING.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.nudVIEWPADDING.Name = "nudVIEWPADDING"
        Me.nudVIEWPADDING.Size = New System.Drawing.Size(43, 19)
        Me.nudVIEWPADDING.TabIndex = 32
        Me.nudVIEWPADDING.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'TabPage13
        '
        Me.TabPage13.Controls.Add(Me.chkUSERPCL)
        Me.TabPage13.Controls.Add(Me.GroupBox24)
        Me.TabPage13.Controls.Add(Me.GroupBox22)
        Me.TabPage13.Controls.Add(Me.GroupBox17)
        Me.TabPage13.Controls.Add(Me.GroupBox6)
        Me.TabPage13.Location = New System.Drawing.Point(4, 22)
        Me.TabPage13.Name = "TabPage13"
        Me.TabPage13.Size = New System.Drawing.Size(582, 385)
        Me.TabPage13.TabIndex = 2
        Me.TabPage13.Text = "ディテールビュー(サムネイル)"
        Me.TabPage13.UseVisualStyleBackColor = True
        '
        'chkUSERPCL
        '
        Me.chkUSERPCL.Location = New System.Drawing.Point(16, 10)
        Me.chkUSERPCL.Name = "chkUSERPCL"
        Me.chkUSERPCL.Size = New System.Drawing.Size(216, 19)
        Me.chkUSERPCL.TabIndex = 45
        Me.chkUSERPCL.Text = "個別指定する"
        Me.chkUSERPCL.UseVisualStyleBackColor = True
        '
        'GroupBox24
        '
        Me.GroupBox24.Controls.Add(Me.rdoPCLVIEWIMAGESOURCEOPTION_2)
        Me.GroupBox24.Controls.Add(Me.rdoPCLVIEWIMAGESOURCEOPTION_1)
        Me.GroupBox24.Location = New System.Drawing.Point(167, 35)
        Me.GroupBox24.Name = "GroupBox24"
        Me.GroupBox24.Size = New System.Drawing.Size(139, 65)
        Me.GroupBox24.TabIndex = 15
        Me.GroupBox24.TabStop = False
        Me.GroupBox24.Text = "画像のソース"
        '
        'rdoPCLVIEWIMAGESOURCEOPTION_2
        '
        Me.rdoPCLVIEWIMAGESOURCEOPTION_2.AutoSize = True
        Me.rdoPCLVIEWIMAGESOURCEOPTION_2.Location = New System.Drawing.Point(16, 40)
        Me.rdoPCLVIEWIMAGESOURCEOPTION_2.Name = "rdoPCLVIEWIMAGESOURCEOPTION_2"
        Me.rdoPCLVIEWIMAGESOURCEOPTION_2.Size = New System.Drawing.Size(69, 16)
        Me.rdoPCLVIEWIMAGESOURCEOPTION_2.TabIndex = 3
        Me.rdoPCLVIEWIMAGESOURCEOPTION_2.TabStop = True
        Me.rdoPCLVIEWIMAGESOURCEOPTION_2.Text = "オリジナル"
        Me.rdoPCLVIEWIMAGESOURCEOPTION_2.UseVisualStyleBackColor = True
        '
        'rdoPCLVIEWIMAGESOURCEOPTION_1
        '
        Me.rdoPCLVIEWIMAGESOURCEOPTION_1.AutoSize = True
        Me.rdoPCLVIEWIMAGESOURCEOPTION_1.Location = New System.Drawing.Point(16, 18)
        Me.rdoPCLVIEWIMAGESOURCEOPTION_1.Name = "rdoPCLVIEWIMAGESOURCEOPTION_1"
        Me.rdoPCLVIEWIMAGESOURCEOPTION_1.Size = New System.Drawing.Size(104, 16)
        Me.rdoPCLVIEWIMAGESOURCEOPTION_1.TabIndex = 0
        Me.rdoPCLVIEWIMAGESOURCEOPTION_1.TabStop = True
        Me.rdoPCLVIEWIMAGESOURCEOPTION_1.Text = "サムネイル(既定)"
        Me.rdoPCLVIEWIMAGESOURCEOPTION_1.UseVisualStyleBackColor = True
        '
        'GroupBox22
        '
        Me.GroupBox22.Controls.Add(Me.rdoPCLVIEWDISPTIMINGOPTION_2)
        Me.GroupBox22.Controls.Add(Me.rdoPCLVIEWDISPTIMINGOPTION_1)
        Me.GroupBox22.Location = New System.Drawing.Point(16, 35)
        Me.GroupBox22.Name = "GroupBox22"
        Me.GroupBox22.Size = New System.Drawing.Size(139, 65)
        Me.GroupBox22.TabIndex = 14
        Me.GroupBox22.TabStop = False
        Me.GroupBox22.Text = "画像の表示タイミング"
        '
        'rdoPCLVIEWDISPTIMINGOPTION_2
        '
        Me.rdoPCLVIEWDISPTIMINGOPTION_2.AutoSize = True
        Me.rdoPCLVIEWDISPTIMINGOPTION_2.Location = New System.Drawing.Point(16, 40)
        Me.rdoPCLVIEWDISPTIMINGOPTION_2.Name = "rdoPCLVIEWDISPTIMINGOPTION_2"
        Me.rdoPCLVIEWDISPTIMINGOPTION_2.Size = New System.Drawing.Size(47, 16)
        Me.rdoPCLVIEWDISPTIMINGOPTION_2.TabIndex = 3
        Me.rdoPCLVIEWDISPTIMINGOPTION_2.TabStop = True
        Me.rdoPCLVIEWDISPTIMINGOPTION_2.Text = "一括"
        Me.rdoPCLVIEWDISPTIMINGOPTION_2.UseVisualStyleBackColor = True
        '
        'rdoPCLVIEWDISPTIMINGOPTION_1
        '
        Me.rdoPCLVIEWDISPTIMINGOPTION_1.AutoSize = True
        Me.rdoPCLVIEWDISPTIMINGOPTION_1.Location = New System.Drawing.Point(16, 18)
        Me.rdoPCLVIEWDISPTIMINGOPTION_1.Name = "rdoPCLVIEWDISPTIMINGOPTION_1"
        Me.rdoPCLVIEWDISPTIMINGOPTION_1.Size = New System.Drawing.Size(79, 16)
        Me.rdoPCLVIEWDISPTIMINGOPTION_1.TabIndex = 0
        Me.rdoPCLVIEWDISPTIMINGOPTION_1.TabStop = True
        Me.rdoPCLVIEWDISPTIMINGOPTION_1.Text = "順次(既定)"
        Me.rdoPCLVIEWDISPTIMINGOPTION_1.UseVisualStyleBackColor = True
        '
        'GroupBox17
        '
        Me.GroupBox17.Controls.Add(Me.Button2)
        Me.GroupBox17.Controls.Add(Me.Button4)
        Me.GroupBox17.Controls.Add(Me.Label34)
        Me.GroupBox17.Controls.Add(Me.Label35)
        Me.GroupBox17.Controls.Add(Me.Label36)
        Me.GroupBox17.Controls.Add(Me.Label37)
        Me.GroupBox17.Controls.Add(Me.CheckBox9)
        Me.GroupBox17.Location = New System.Drawing.Point(16, 304)
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.Size = New System.Drawing.Size(337, 70)
        Me.GroupBox17.TabIndex = 13
        Me.GroupBox17.TabStop = False
        Me.GroupBox17.Text = "ビューブレイカー"
        Me.GroupBox17.Visible = False
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(270, 40)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(53, 19)
        Me.Button2.TabIndex = 48
        Me.Button2.Text = "初期値"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(121, 40)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(53, 19)
        Me.Button4.TabIndex = 47
        Me.Button4.Text = "初期値"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Label34
        '
        Me.Label34.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label34.Location = New System.Drawing.Point(231, 40)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(36, 19)
        Me.Label34.TabIndex = 46
        Me.ttpMSG.SetToolTip(Me.Label34, "クリックするとカラーダイアログが表示されます")
        '
        'Label35
        '
        Me.Label35.Location = New System.Drawing.Point(184, 40)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(44, 19)
        Me.Label35.TabIndex = 45
        Me.Label35.Text = "前景色"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label36
        '
        Me.Label36.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label36.Location = New System.Drawing.Point(82, 40)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(36, 19)
        Me.Label36.TabIndex = 44
        Me.ttpMSG.SetToolTip(Me.Label36, "クリックするとカラーダイアログが表示されます")
        '
        'Label37
        '
        Me.Label37.Location = New System.Drawing.Point(36, 40)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(51, 19)
        Me.Label37.TabIndex = 43
        Me.Label37.Text = "背景色"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CheckBox9
        '
        Me.CheckBox9.Location = New System.Drawing.Point(16, 18)
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox9.Size = New System.Drawing.Size(71, 19)
        Me.CheckBox9.TabIndex = 11
        Me.CheckBox9.Text = "挿入する"
        Me.CheckBox9.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Panel2)
        Me.GroupBox6.Controls.Add(Me.Label5)
        Me.GroupBox6.Controls.Add(Me.Label2)
        Me.GroupBox6.Controls.Add(Me.nudPCLSIZE)
        Me.GroupBox6.Controls.Add(Me.Label3)
        Me.GroupBox6.Controls.Add(Me.nudPCLPADDING)
        Me.GroupBox6.Controls.Add(Me.Label1)
        Me.GroupBox6.Controls.Add(Me.nudPCLMARGIN)
        Me.GroupBox6.Controls.Add(Me.Panel5)
        Me.GroupBox6.Controls.Add(Me.Label19)
        Me.GroupBox6.Controls.Add(Me.Panel3)
        Me.GroupBox6.Controls.Add(Me.Label17)
        Me.GroupBox6.Controls.Add(Me.Panel1)
        Me.GroupBox6.Controls.Add(Me.Label14)
        Me.GroupBox6.Location = New System.Drawing.Point(16, 106)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(552, 181)
        Me.GroupBox6.TabIndex = 4
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "デザイン"
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.lblPCLHIGHLIGHTCLR_2)
        Me.Panel2.Controls.Add(Me.rdoPCLHIGHLIGHTCLR_2)
        Me.Panel2.Controls.Add(Me.rdoPCLHIGHLIGHTCLR_1)
        Me.Panel2.Location = New System.Drawing.Point(346, 138)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(194, 29)
        Me.Panel2.TabIndex = 35
        '
        'lblPCLHIGHLIGHTCLR_2
        '
        Me.lblPCLHIGHLIGHTCLR_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPCLHIGHLIGHTCLR_2.Location = New System.Drawing.Point(146, 4)
        Me.lblPCLHIGHLIGHTCLR_2.Name = "lblPCLHIGHLIGHTCLR_2"
        Me.lblPCLHIGHLIGHTCLR_2.Size = New System.Drawing.Size(36, 19)
        Me.lblPCLHIGHLIGHTCLR_2.TabIndex = 10
        Me.ttpMSG.SetToolTip(Me.lblPCLHIGHLIGHTCLR_2, "クリックするとカラーダイアログが表示されます")
        '
        'rdoPCLHIGHLIGHTCLR_2
        '
        Me.rdoPCLHIGHLIGHTCLR_2.AutoSize = True
        Me.rdoPCLHIGHLIGHTCLR_2.Location = New System.Drawing.Point(74, 6)
        Me.rdoPCLHIGHLIGHTCLR_2.Name = "rdoPCLHIGHLIGHTCLR_2"
        Me.rdoPCLHIGHLIGHTCLR_2.Size = New System.Drawing.Size(71, 16)
        Me.rdoPCLHIGHLIGHTCLR_2.TabIndex = 1
        Me.rdoPCLHIGHLIGHTCLR_2.TabStop = True
        Me.rdoPCLHIGHLIGHTCLR_2.Text = "塗りつぶし"
        Me.rdoPCLHIGHLIGHTCLR_2.UseVisualStyleBackColor = True
        '
        'rdoPCLHIGHLIGHTCLR_1
        '
        Me.rdoPCLHIGHLIGHTCLR_1.AutoSize = True
        Me.rdoPCLHIGHLIGHTCLR_1.Location = New System.Drawing.Point(12, 6)
        Me.rdoPCLHIGHLIGHTCLR_1.Name = "rdoPCLHIGHLIGHTCLR_1"
        Me.rdoPCLHIGHLIGHTCLR_1.Size = New System.Drawing.Size(44, 16)
        Me.rdoPCLHIGHLIGHTCLR_1.TabIndex = 0
        Me.rdoPCLHIGHLIGHTCLR_1.TabStop = True
        Me.rdoPCLHIGHLIGHTCLR_1.Text = "無し"
        Me.rdoPCLHIGHLIGHTCLR_1.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(282, 143)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(60, 19)
        Me.Label5.TabIndex = 34
        Me.Label5.Text = "ハイライト"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(13, 28)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(63, 19)
        Me.Label2.TabIndex = 31
        Me.Label2.Text = "描画サイズ"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudPCLSIZE
        '
        Me.nudPCLSIZE.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nudPCLSIZE.Location = New System.Drawing.Point(82, 28)
        Me.nudPCLSIZE.Maximum = New Decimal(New Integer() {600, 0, 0, 0})
        Me.nudPCLSIZE.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudPCLSIZE.Name = "nudPCLSIZE"
        Me.nudPCLSIZE.Size = New System.Drawing.Size(43, 19)
        Me.nudPCLSIZE.TabIndex = 30
        Me.nudPCLSIZE.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(141, 29)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(105, 19)
        Me.Label3.TabIndex = 27
        Me.Label3.Text = "パディング(外余白)"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudPCLPADDING
        '
        Me.nudPCLPADDING.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nudPCLPADDING.Location = New System.Drawing.Point(246, 28)
        Me.nudPCLPADDING.Name = "nudPCLPADDING"
        Me.nudPCLPADDING.Size = New System.Drawing.Size(43, 19)
        Me.nudPCLPADDING.TabIndex = 26
        Me.nudPCLPADDING.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(312, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(90, 19)
        Me.Label1.TabIndex = 25
        Me.Label1.Text = "マージン(内余白)"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudPCLMARGIN
        '
        Me.nudPCLMARGIN.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nudPCLMARGIN.Location = New System.Drawing.Point(408, 27)
        Me.nudPCLMARGIN.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.nudPCLMARGIN.Name = "nudPCLMARGIN"
        Me.nudPCLMARGIN.Size = New System.Drawing.Size(43, 19)
        Me.nudPCLMARGIN.TabIndex = 24
        Me.nudPCLMARGIN.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Panel5
        '
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel5.Controls.Add(Me.lblPCLSELECTCLR_2)
        Me.Panel5.Controls.Add(Me.rdoPCLSELECTCLR_2)
        Me.Panel5.Controls.Add(Me.rdoPCLSELECTCLR_1)
        Me.Panel5.Location = New System.Drawing.Point(82, 138)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(194, 29)
        Me.Panel5.TabIndex = 23
        '
        'lblPCLSELECTCLR_2
        '
        Me.lblPCLSELECTCLR_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPCLSELECTCLR_2.Location = New System.Drawing.Point(146, 4)
        Me.lblPCLSELECTCLR_2.Name = "lblPCLSELECTCLR_2"
        Me.lblPCLSELECTCLR_2.Size = New System.Drawing.Size(36, 19)
        Me.lblPCLSELECTCLR_2.TabIndex = 10
        Me.ttpMSG.SetToolTip(Me.lblPCLSELECTCLR_2, "クリックするとカラーダイアログが表示されます")
        '
        'rdoPCLSELECTCLR_2
        '
        Me.rdoPCLSELECTCLR_2.AutoSize = True
        Me.rdoPCLSELECTCLR_2.Location = New System.Drawing.Point(74, 6)
        Me.rdoPCLSELECTCLR_2.Name = "rdoPCLSELECTCLR_2"
        Me.rdoPCLSELECTCLR_2.Size = New System.Drawing.Size(71, 16)
        Me.rdoPCLSELECTCLR_2.TabIndex = 1
        Me.rdoPCLSELECTCLR_2.TabStop = True
        Me.rdoPCLSELECTCLR_2.Text = "塗りつぶし"
        Me.rdoPCLSELECTCLR_2.UseVisualStyleBackColor = True
        '
        'rdoPCLSELECTCLR_1
        '
        Me.rdoPCLSELECTCLR_1.AutoSize = True
        Me.rdoPCLSELECTCLR_1.Location = New System.Drawing.Point(12, 6)
        Me.rdoPCLSELECTCLR_1.Name = "rdoPCLSELECTCLR_1"
        Me.rdoPCLSELECTCLR_1.Size = New System.Drawing.Size(44, 16)
        Me.rdoPCLSELECTCLR_1.TabIndex = 0
        Me.rdoPCLSELECTCLR_1.TabStop = True
        Me.rdoPCLSELECTCLR_1.Text = "無し"
        Me.rdoPCLSELECTCLR_1.UseVisualStyleBackColor = True
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(13, 143)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(46, 19)
        Me.Label19.TabIndex = 22
        Me.Label19.Text = "選択色"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.lblPCLBORDERCLR_2)
        Me.Panel3.Controls.Add(Me.rdoPCLBORDERCLR_2)
        Me.Panel3.Controls.Add(Me.rdoPCLBORDERCLR_1)
        Me.Panel3.Location = New System.Drawing.Point(82, 102)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(194, 29)
        Me.Panel3.TabIndex = 21
        '
        'lblPCLBORDERCLR_2
        '
        Me.lblPCLBORDERCLR_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPCLBORDERCLR_2.Location = New System.Drawing.Point(146, 4)
        Me.lblPCLBORDERCLR_2.Name = "lblPCLBORDERCLR_2"
        Me.lblPCLBORDERCLR_2.Size = New System.Drawing.Size(36, 19)
        Me.lblPCLBORDERCLR_2.TabIndex = 10
        Me.ttpMSG.SetToolTip(Me.lblPCLBORDERCLR_2, "クリックするとカラーダイアログが表示されます")
        '
        'rdoPCLBORDERCLR_2
        '
        Me.rdoPCLBORDERCLR_2.AutoSize = True
        Me.rdoPCLBORDERCLR_2.Location = New System.Drawing.Point(74, 6)
        Me.rdoPCLBORDERCLR_2.Name = "rdoPCLBORDERCLR_2"
        Me.rdoPCLBORDERCLR_2.Size = New System.Drawing.Size(71, 16)
        Me.rdoPCLBORDERCLR_2.TabIndex = 1
        Me.rdoPCLBORDERCLR_2.TabStop = True
        Me.rdoPCLBORDERCLR_2.Text = "塗りつぶし"
        Me.rdoPCLBORDERCLR_2.UseVisualStyleBackColor = True
        '
        'rdoPCLBORDERCLR_1
        '
        Me.rdoPCLBORDERCLR_1.AutoSize = True
        Me.rdoPCLBORDERCLR_1.Location = New System.Drawing.Point(12, 6)
        Me.rdoPCLBORDERCLR_1.Name = "rdoPCLBORDERCLR_1"
        Me.rdoPCLBORDERCLR_1.Size = New System.Drawing.Size(44, 16)
        Me.rdoPCLBORDERCLR_1.TabIndex = 0
        Me.rdoPCLBORDERCLR_1.TabStop = True
        Me.rdoPCLBORDERCLR_1.Text = "無し"
        Me.rdoPCLBORDERCLR_1.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(13, 107)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(46, 19)
        Me.Label17.TabIndex = 20
        Me.Label17.Text = "枠線色"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.tckPCLBACKCLR_2)
        Me.Panel1.Controls.Add(Me.chkPCLBACKCLR_2)
        Me.Panel1.Controls.Add(Me.lblPCLBACKCLR_2)
        Me.Panel1.Controls.Add(Me.rdoPCLBACKCLR_2)
        Me.Panel1.Controls.Add(Me.rdoPCLBACKCLR_1)
        Me.Panel1.Location = New System.Drawing.Point(82, 66)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(449, 29)
        Me.Panel1.TabIndex = 19
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(433, 4)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(11, 19)
        Me.Label9.TabIndex = 32
        Me.Label9.Text = ")"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(287, 4)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(45, 19)
        Me.Label8.TabIndex = 26
        Me.Label8.Text = "(透明度"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tckPCLBACKCLR_2
        '
        Me.tckPCLBACKCLR_2.AutoSize = False
        Me.tckPCLBACKCLR_2.Location = New System.Drawing.Point(330, 4)
        Me.tckPCLBACKCLR_2.Maximum = 100
        Me.tckPCLBACKCLR_2.Name = "tckPCLBACKCLR_2"
        Me.tckPCLBACKCLR_2.Size = New System.Drawing.Size(104, 17)
        Me.tckPCLBACKCLR_2.TabIndex = 12
        Me.tckPCLBACKCLR_2.TickFrequency = 10
        '
        'chkPCLBACKCLR_2
        '
        Me.chkPCLBACKCLR_2.AutoSize = True
        Me.chkPCLBACKCLR_2.Location = New System.Drawing.Point(188, 5)
        Me.chkPCLBACKCLR_2.Name = "chkPCLBACKCLR_2"
        Me.chkPCLBACKCLR_2.Size = New System.Drawing.Size(100, 16)
        Me.chkPCLBACKCLR_2.TabIndex = 11
        Me.chkPCLBACKCLR_2.Text = "透過処理を行う"
        Me.chkPCLBACKCLR_2.UseVisualStyleBackColor = True
        '
        'lblPCLBACKCLR_2
        '
        Me.lblPCLBACKCLR_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPCLBACKCLR_2.Location = New System.Drawing.Point(146, 4)
        Me.lblPCLBACKCLR_2.Name = "lblPCLBACKCLR_2"
        Me.lblPCLBACKCLR_2.Size = New System.Drawing.Size(36, 19)
        Me.lblPCLBACKCLR_2.TabIndex = 10
        Me.ttpMSG.SetToolTip(Me.lblPCLBACKCLR_2, "クリックするとカラーダイアログが表示されます")
        '
        'rdoPCLBACKCLR_2
        '
        Me.rdoPCLBACKCLR_2.AutoSize = True
        Me.rdoPCLBACKCLR_2.Location = New System.Drawing.Point(74, 6)
        Me.rdoPCLBACKCLR_2.Name = "rdoPCLBACKCLR_2"
        Me.rdoPCLBACKCLR_2.Size = New System.Drawing.Size(71, 16)
        Me.rdoPCLBACKCLR_2.TabIndex = 1
        Me.rdoPCLBACKCLR_2.TabStop = True
        Me.rdoPCLBACKCLR_2.Text = "塗りつぶし"
        Me.rdoPCLBACKCLR_2.UseVisualStyleBackColor = True
        '
        'rdoPCLBACKCLR_1
        '
        Me.rdoPCLBACKCLR_1.AutoSize = True
        Me.rdoPCLBACKCLR_1.Location = New System.Drawing.Point(12, 6)
        Me.rdoPCLBACKCLR_1.Name = "rdoPCLBACKCLR_1"
        Me.rdoPCLBACKCLR_1.Size = New System.Drawing.Size(44, 16)
        Me.rdoPCLBACKCLR_1.TabIndex = 0
        Me.rdoPCLBACKCLR_1.TabStop = True
        Me.rdoPCLBACKCLR_1.Text = "無し"
        Me.rdoPCLBACKCLR_1.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(13, 71)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(46, 19)
        Me.Label14.TabIndex = 18
        Me.Label14.Text = "背景色"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabPage14
        '
        Me.TabPage14.Controls.Add(Me.GroupBox20)
        Me.TabPage14.Controls.Add(Me.GroupBox14)
        Me.TabPage14.Controls.Add(Me.GroupBox13)
        Me.TabPage14.Location = New System.Drawing.Point(4, 22)
        Me.TabPage14.Name = "TabPage14"
        Me.TabPage14.Size = New System.Drawing.Size(582, 385)
        Me.TabPage14.TabIndex = 3
        Me.TabPage14.Text = "イメージビュー"
        Me.TabPage14.UseVisualStyleBackColor = True
        '
        'GroupBox20
        '
        Me.GroupBox20.Controls.Add(Me.CheckBox10)
        Me.GroupBox20.Location = New System.Drawing.Point(16, 322)
        Me.GroupBox20.Name = "GroupBox20"
        Me.GroupBox20.Size = New System.Drawing.Size(171, 47)
        Me.GroupBox20.TabIndex = 13
        Me.GroupBox20.TabStop = False
        Me.GroupBox20.Text = "アニメーションGIF"
        '
        'CheckBox10
        '
        Me.CheckBox10.Location = New System.Drawing.Point(16, 18)
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox10.Size = New System.Drawing.Size(151, 19)
        Me.CheckBox10.TabIndex = 11
        Me.CheckBox10.Text = "アニメーションを表示する"
        Me.CheckBox10.UseVisualStyleBackColor = True
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.CheckBox8)
        Me.GroupBox14.Controls.Add(Me.Label24)
        Me.GroupBox14.Controls.Add(Me.NumericUpDown2)
        Me.GroupBox14.Controls.Add(Me.Label25)
        Me.GroupBox14.Controls.Add(Me.NumericUpDown3)
        Me.GroupBox14.Controls.Add(Me.Panel8)
        Me.GroupBox14.Controls.Add(Me.Label33)
        Me.GroupBox14.Location = New System.Drawing.Point(16, 112)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(541, 192)
        Me.GroupBox14.TabIndex = 7
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Text = "デザイン"
        '
        'CheckBox8
        '
        Me.CheckBox8.Location = New System.Drawing.Point(15, 22)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Size = New System.Drawing.Size(216, 19)
        Me.CheckBox8.TabIndex = 32
        Me.CheckBox8.Text = "前後画像を読み込む"
        Me.CheckBox8.UseVisualStyleBackColor = True
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(141, 53)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(105, 19)
        Me.Label24.TabIndex = 27
        Me.Label24.Text = "パディング(外余白)"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NumericUpDown2
        '
        Me.NumericUpDown2.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.NumericUpDown2.Location = New System.Drawing.Point(246, 52)
        Me.NumericUpDown2.Name = "NumericUpDown2"
        Me.NumericUpDown2.Size = New System.Drawing.Size(43, 19)
        Me.NumericUpDown2.TabIndex = 26
        Me.NumericUpDown2.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(312, 51)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(90, 19)
        Me.Label25.TabIndex = 25
        Me.Label25.Text = "マージン(内余白)"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NumericUpDown3
        '
        Me.NumericUpDown3.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.NumericUpDown3.Location = New System.Drawing.Point(408, 51)
        Me.NumericUpDown3.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.NumericUpDown3.Name = "NumericUpDown3"
        Me.NumericUpDown3.Size = New System.Drawing.Size(43, 19)
        Me.NumericUpDown3.TabIndex = 24
        Me.NumericUpDown3.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Panel8
        '
        Me.Panel8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel8.Controls.Add(Me.Label30)
        Me.Panel8.Controls.Add(Me.Label31)
        Me.Panel8.Controls.Add(Me.TrackBar1)
        Me.Panel8.Controls.Add(Me.CheckBox7)
        Me.Panel8.Controls.Add(Me.Label32)
        Me.Panel8.Controls.Add(Me.RadioButton27)
        Me.Panel8.Controls.Add(Me.RadioButton28)
        Me.Panel8.Location = New System.Drawing.Point(82, 76)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(449, 29)
        Me.Panel8.TabIndex = 19
        '
        'Label30
        '
        Me.Label30.Location = New System.Drawing.Point(433, 4)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(11, 19)
        Me.Label30.TabIndex = 32
        Me.Label30.Text = ")"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label31
        '
        Me.Label31.Location = New System.Drawing.Point(287, 4)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(45, 19)
        Me.Label31.TabIndex = 26
        Me.Label31.Text = "(透明度"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TrackBar1
        '
        Me.TrackBar1.AutoSize = False
        Me.TrackBar1.Location = New System.Drawing.Point(330, 4)
        Me.TrackBar1.Maximum = 100
        Me.TrackBar1.Name = "TrackBar1"
        Me.TrackBar1.Size = New System.Drawing.Size(104, 17)
        Me.TrackBar1.TabIndex = 12
        Me.TrackBar1.TickFrequency = 10
        '
        'CheckBox7
        '
        Me.CheckBox7.AutoSize = True
        Me.CheckBox7.Location = New System.Drawing.Point(188, 5)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(100, 16)
        Me.CheckBox7.TabIndex = 11
        Me.CheckBox7.Text = "透過処理を行う"
        Me.CheckBox7.UseVisualStyleBackColor = True
        '
        'Label32
        '
        Me.Label32.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label32.Location = New System.Drawing.Point(146, 4)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(36, 19)
        Me.Label32.TabIndex = 10
        Me.ttpMSG.SetToolTip(Me.Label32, "クリックするとカラーダイアログが表示されます")
        '
        'RadioButton27
        '
        Me.RadioButton27.AutoSize = True
        Me.RadioButton27.Location = New System.Drawing.Point(74, 6)
        Me.RadioButton27.Name = "RadioButton27"
        Me.RadioButton27.Size = New System.Drawing.Size(71, 16)
        Me.RadioButton27.TabIndex = 1
        Me.RadioButton27.TabStop = True
        Me.RadioButton27.Text = "塗りつぶし"
        Me.RadioButton27.UseVisualStyleBackColor = True
        '
        'RadioButton28
        '
        Me.RadioButton28.AutoSize = True
        Me.RadioButton28.Location = New System.Drawing.Point(12, 6)
        Me.RadioButton28.Name = "RadioButton28"
        Me.RadioButton28.Size = New System.Drawing.Size(44, 16)
        Me.RadioButton28.TabIndex = 0
        Me.RadioButton28.TabStop = True
        Me.RadioButton28.Text = "無し"
        Me.RadioButton28.UseVisualStyleBackColor = True
        '
        'Label33
        '
        Me.Label33.Location = New System.Drawing.Point(13, 81)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(46, 19)
        Me.Label33.TabIndex = 18
        Me.Label33.Text = "背景色"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.RadioButton29)
        Me.GroupBox13.Controls.Add(Me.RadioButton20)
        Me.GroupBox13.Controls.Add(Me.RadioButton21)
        Me.GroupBox13.Location = New System.Drawing.Point(16, 15)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(125, 87)
        Me.GroupBox13.TabIndex = 6
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "描画モード"
        '
        'RadioButton29
        '
        Me.RadioButton29.AutoSize = True
        Me.RadioButton29.Location = New System.Drawing.Point(16, 62)
        Me.RadioButton29.Name = "RadioButton29"
        Me.RadioButton29.Size = New System.Drawing.Size(71, 16)
        Me.RadioButton29.TabIndex = 4
        Me.RadioButton29.TabStop = True
        Me.RadioButton29.Text = "上下左右"
        Me.RadioButton29.UseVisualStyleBackColor = True
        '
        'RadioButton20
        '
        Me.RadioButton20.AutoSize = True
        Me.RadioButton20.Location = New System.Drawing.Point(16, 40)
        Me.RadioButton20.Name = "RadioButton20"
        Me.RadioButton20.Size = New System.Drawing.Size(88, 16)
        Me.RadioButton20.TabIndex = 3
        Me.RadioButton20.TabStop = True
        Me.RadioButton20.Text = "左右(見開き)"
        Me.RadioButton20.UseVisualStyleBackColor = True
        '
        'RadioButton21
        '
        Me.RadioButton21.AutoSize = True
        Me.RadioButton21.Location = New System.Drawing.Point(16, 18)
        Me.RadioButton21.Name = "RadioButton21"
        Me.RadioButton21.Size = New System.Drawing.Size(79, 16)
        Me.RadioButton21.TabIndex = 0
        Me.RadioButton21.TabStop = True
        Me.RadioButton21.Text = "中央(既定)"
        Me.RadioButton21.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.Location = New System.Drawing.Point(455, 500)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(89, 24)
        Me.cmdOK.TabIndex = 1
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdCANCEL
        '
        Me.cmdCANCEL.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCANCEL.Location = New System.Drawing.Point(550, 500)
        Me.cmdCANCEL.Name = "cmdCANCEL"
        Me.cmdCANCEL.Size = New System.Drawing.Size(89, 24)
        Me.cmdCANCEL.TabIndex = 2
        Me.cmdCANCEL.Text = "キャンセル"
        Me.cmdCANCEL.UseVisualStyleBackColor = True
        '
        'chkUSE
        '
        Me.chkUSE.Location = New System.Drawing.Point(12, 6)
        Me.chkUSE.Name = "chkUSE"
        Me.chkUSE.Size = New System.Drawing.Size(216, 19)
        Me.chkUSE.TabIndex = 11
        Me.chkUSE.Text = "個別オプションを使用する"
        Me.chkUSE.UseVisualStyleBackColor = True
        '
        'MiniAlbumOptionForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(652, 531)
        Me.Controls.Add(Me.chkUSE)
        Me.Controls.Add(Me.cmdCANCEL)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.tabOPTION)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MAOptionSetting"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "オプション"
        Me.tabOPTION.ResumeLayout(False)
        Me.tapPROJECTALL.ResumeLayout(False)
        Me.pnlPROJECTALL.ResumeLayout(False)
        Me.GroupBox21.ResumeLayout(False)
        Me.tapPROJECTDESIGN.ResumeLayout(False)
        Me.pnlPROJECTDESIGN1.ResumeLayout(False)
        Me.TabControl3.ResumeLayout(False)
        Me.TabPage12.ResumeLayout(False)
        Me.grpVIEWBACKOPT.ResumeLayout(False)
        Me.grpVIEWBACKOPT.PerformLayout()
        CType(Me.nudVIEWPADDING_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudVIEWPADDING_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudVIEWPADDING_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudVIEWPADDING_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudVIEWPADDING, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage13.ResumeLayout(False)
        Me.GroupBox24.ResumeLayout(False)
        Me.GroupBox24.PerformLayout()
        Me.GroupBox22.ResumeLayout(False)
        Me.GroupBox22.PerformLayout()
        Me.GroupBox17.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.nudPCLSIZE, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPCLPADDING, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPCLMARGIN, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.tckPCLBACKCLR_2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage14.ResumeLayout(False)
        Me.GroupBox20.ResumeLayout(False)
        Me.GroupBox14.ResumeLayout(False)
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tabOPTION As System.Windows.Forms.TabControl
    Friend WithEvents tapPROJECTALL As System.Windows.Forms.TabPage
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCANCEL As System.Windows.Forms.Button
    Friend WithEvents tapPROJECTDESIGN As System.Windows.Forms.TabPage
    Friend WithEvents pnlPROJECTALL As System.Windows.Forms.Panel
    Friend WithEvents pnlPROJECTDESIGN1 As System.Windows.Forms.Panel
    Friend WithEvents chkHIDDENDISP As System.Windows.Forms.CheckBox
    Friend WithEvents TabControl3 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage12 As System.Windows.Forms.TabPage
    Friend WithEvents grpVIEWBACKOPT As System.Windows.Forms.GroupBox
    Friend WithEvents lblVIEWBACKOPT1_1 As System.Windows.Forms.Label
    Friend WithEvents cmdVIEWBACKOPT3_1 As System.Windows.Forms.Button
    Friend WithEvents txtVIEWBACKOPT3_1 As System.Windows.Forms.TextBox
    Friend WithEvents rdoVIEWBACKOPT_3 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoVIEWBACKOPT_1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents nudVIEWPADDING_4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents nudVIEWPADDING_3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents nudVIEWPADDING_2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents nudVIEWPADDING_1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents nudVIEWPADDING As System.Windows.Forms.NumericUpDown
    Friend WithEvents TabPage13 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents nudPCLSIZE As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents nudPCLPADDING As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents nudPCLMARGIN As System.Windows.Forms.NumericUpDown
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents lblPCLSELECTCLR_2 As System.Windows.Forms.Label
    Friend WithEvents rdoPCLSELECTCLR_2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoPCLSELECTCLR_1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents lblPCLBORDERCLR_2 As System.Windows.Forms.Label
    Friend WithEvents rdoPCLBORDERCLR_2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoPCLBORDERCLR_1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents tckPCLBACKCLR_2 As System.Windows.Forms.TrackBar
    Friend WithEvents chkPCLBACKCLR_2 As System.Windows.Forms.CheckBox
    Friend WithEvents lblPCLBACKCLR_2 As System.Windows.Forms.Label
    Friend WithEvents rdoPCLBACKCLR_2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoPCLBACKCLR_1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents TabPage14 As System.Windows.Forms.TabPage
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton20 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton21 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox14 As System.Windows.Forms.GroupBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents TrackBar1 As System.Windows.Forms.TrackBar
    Friend WithEvents CheckBox7 As System.Windows.Forms.CheckBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents RadioButton27 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton28 As System.Windows.Forms.RadioButton
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents CheckBox8 As System.Windows.Forms.CheckBox
    Friend WithEvents RadioButton29 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox17 As System.Windows.Forms.GroupBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents CheckBox9 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox20 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox10 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox21 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox22 As System.Windows.Forms.GroupBox
    Friend WithEvents rdoPCLVIEWDISPTIMINGOPTION_2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoPCLVIEWDISPTIMINGOPTION_1 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox24 As System.Windows.Forms.GroupBox
    Friend WithEvents rdoPCLVIEWIMAGESOURCEOPTION_2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoPCLVIEWIMAGESOURCEOPTION_1 As System.Windows.Forms.RadioButton
    Friend WithEvents lsvSORT As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents chkUSE As System.Windows.Forms.CheckBox
    Friend WithEvents chkUSERSORT As System.Windows.Forms.CheckBox
    Friend WithEvents chkUSERVIEWBOARD As System.Windows.Forms.CheckBox
    Friend WithEvents chkUSERPCL As System.Windows.Forms.CheckBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblPCLHIGHLIGHTCLR_2 As System.Windows.Forms.Label
    Friend WithEvents rdoPCLHIGHLIGHTCLR_2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoPCLHIGHLIGHTCLR_1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ttpMSG As System.Windows.Forms.ToolTip
End Class

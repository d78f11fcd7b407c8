<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProcessForm
    Inherits csCore.Forms.csOpacityForm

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
        Me.tabEDITOPTION = New csCore.Forms.csTabControl()
        Me.TabPage15 = New System.Windows.Forms.TabPage()
        Me.tabPICTURE_EDIT = New csCore.Forms.csTabControl()
        Me.tapCOLOR_BALANCE_CHANGE = New System.Windows.Forms.TabPage()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.cmdCOLOR_BALANCE_CHANGE_EXEC = New System.Windows.Forms.Button()
        Me.grpCOLOR_BALANCE_CHANGE_RGB = New csCore.Forms.csGroupBox()
        Me.GroupBox6 = New csCore.Forms.csGroupBox()
        Me.rdoCOLOR_BALANCE_CALCTYPE2 = New System.Windows.Forms.RadioButton()
        Me.rdoCOLOR_BALANCE_CALCTYPE1 = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.nudCOLOR_BALANCE_B = New System.Windows.Forms.NumericUpDown()
        Me.nudCOLOR_BALANCE_G = New System.Windows.Forms.NumericUpDown()
        Me.nudCOLOR_BALANCE_R = New System.Windows.Forms.NumericUpDown()
        Me.trkCOLOR_BALANCE_R = New csCore.Forms.csTrackBar()
        Me.trkCOLOR_BALANCE_G = New csCore.Forms.csTrackBar()
        Me.trkCOLOR_BALANCE_B = New csCore.Forms.csTrackBar()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New csCore.Forms.csGroupBox()
        Me.NumericUpDown5 = New System.Windows.Forms.NumericUpDown()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.TrackBar4 = New csCore.Forms.csTrackBar()
        Me.NumericUpDown4 = New System.Windows.Forms.NumericUpDown()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.TrackBar1 = New csCore.Forms.csTrackBar()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.tapCOLOR_REPLACE = New System.Windows.Forms.TabPage()
        Me.GroupBox13 = New csCore.Forms.csGroupBox()
        Me.RadioButton6 = New System.Windows.Forms.RadioButton()
        Me.RadioButton5 = New System.Windows.Forms.RadioButton()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.GroupBox4 = New csCore.Forms.csGroupBox()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.GroupBox5 = New csCore.Forms.csGroupBox()
        Me.lblFORMBACKCOLOR = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.lblFORMFORECOLOR = New System.Windows.Forms.Label()
        Me.GroupBox3 = New csCore.Forms.csGroupBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.tapPRESET = New System.Windows.Forms.TabPage()
        Me.GroupBox25 = New csCore.Forms.csGroupBox()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.RadioButton27 = New System.Windows.Forms.RadioButton()
        Me.RadioButton28 = New System.Windows.Forms.RadioButton()
        Me.RadioButton29 = New System.Windows.Forms.RadioButton()
        Me.RadioButton30 = New System.Windows.Forms.RadioButton()
        Me.GroupBox15 = New csCore.Forms.csGroupBox()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.RadioButton11 = New System.Windows.Forms.RadioButton()
        Me.RadioButton12 = New System.Windows.Forms.RadioButton()
        Me.RadioButton13 = New System.Windows.Forms.RadioButton()
        Me.RadioButton14 = New System.Windows.Forms.RadioButton()
        Me.grpPRESET_MONOCRO = New csCore.Forms.csGroupBox()
        Me.cmdPRESET_MONOCRO_EXEC = New System.Windows.Forms.Button()
        Me.rdoPRESET_MONOCRO_OPT4 = New System.Windows.Forms.RadioButton()
        Me.rdoPRESET_MONOCRO_OPT3 = New System.Windows.Forms.RadioButton()
        Me.rdoPRESET_MONOCRO_OPT2 = New System.Windows.Forms.RadioButton()
        Me.rdoPRESET_MONOCRO_OPT1 = New System.Windows.Forms.RadioButton()
        Me.tapPAINT = New System.Windows.Forms.TabPage()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.GroupBox17 = New csCore.Forms.csGroupBox()
        Me.RadioButton19 = New System.Windows.Forms.RadioButton()
        Me.RadioButton20 = New System.Windows.Forms.RadioButton()
        Me.RadioButton21 = New System.Windows.Forms.RadioButton()
        Me.RadioButton22 = New System.Windows.Forms.RadioButton()
        Me.GroupBox20 = New csCore.Forms.csGroupBox()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.tapEFFECT = New System.Windows.Forms.TabPage()
        Me.GroupBox16 = New csCore.Forms.csGroupBox()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.RadioButton15 = New System.Windows.Forms.RadioButton()
        Me.RadioButton16 = New System.Windows.Forms.RadioButton()
        Me.RadioButton17 = New System.Windows.Forms.RadioButton()
        Me.RadioButton18 = New System.Windows.Forms.RadioButton()
        Me.tapRESIZE = New System.Windows.Forms.TabPage()
        Me.GroupBox22 = New csCore.Forms.csGroupBox()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.GroupBox8 = New csCore.Forms.csGroupBox()
        Me.RadioButton25 = New System.Windows.Forms.RadioButton()
        Me.GroupBox10 = New csCore.Forms.csGroupBox()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.NumericUpDown8 = New System.Windows.Forms.NumericUpDown()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.NumericUpDown6 = New System.Windows.Forms.NumericUpDown()
        Me.RadioButton26 = New System.Windows.Forms.RadioButton()
        Me.GroupBox11 = New csCore.Forms.csGroupBox()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.NumericUpDown7 = New System.Windows.Forms.NumericUpDown()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.tapTRIMING = New System.Windows.Forms.TabPage()
        Me.lblTRIMING_ERRMSG = New System.Windows.Forms.Label()
        Me.GroupBox12 = New csCore.Forms.csGroupBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.tapFRIP = New System.Windows.Forms.TabPage()
        Me.GroupBox9 = New csCore.Forms.csGroupBox()
        Me.RadioButton23 = New System.Windows.Forms.RadioButton()
        Me.GroupBox23 = New csCore.Forms.csGroupBox()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.RadioButton24 = New System.Windows.Forms.RadioButton()
        Me.GroupBox24 = New csCore.Forms.csGroupBox()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.NumericUpDown11 = New System.Windows.Forms.NumericUpDown()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.TabPage16 = New System.Windows.Forms.TabPage()
        Me.tabPICTURE_CONVERT = New csCore.Forms.csTabControl()
        Me.tapEXPORT_SPLIT = New System.Windows.Forms.TabPage()
        Me.tapEXPORT_PDF = New System.Windows.Forms.TabPage()
        Me.tabEDITOPTION.SuspendLayout()
        Me.TabPage15.SuspendLayout()
        Me.tabPICTURE_EDIT.SuspendLayout()
        Me.tapCOLOR_BALANCE_CHANGE.SuspendLayout()
        Me.grpCOLOR_BALANCE_CHANGE_RGB.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.nudCOLOR_BALANCE_B, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudCOLOR_BALANCE_G, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudCOLOR_BALANCE_R, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trkCOLOR_BALANCE_R, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trkCOLOR_BALANCE_G, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trkCOLOR_BALANCE_B, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.NumericUpDown5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBar4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tapCOLOR_REPLACE.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.tapPRESET.SuspendLayout()
        Me.GroupBox25.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.grpPRESET_MONOCRO.SuspendLayout()
        Me.tapPAINT.SuspendLayout()
        Me.GroupBox17.SuspendLayout()
        Me.GroupBox20.SuspendLayout()
        Me.tapEFFECT.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.tapRESIZE.SuspendLayout()
        Me.GroupBox22.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        CType(Me.NumericUpDown8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox11.SuspendLayout()
        CType(Me.NumericUpDown7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tapTRIMING.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.tapFRIP.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox23.SuspendLayout()
        Me.GroupBox24.SuspendLayout()
        CType(Me.NumericUpDown11, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage16.SuspendLayout()
        Me.tabPICTURE_CONVERT.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabEDITOPTION
        '
        Me.tabEDITOPTION.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tabEDITOPTION.ControlColor = System.Drawing.SystemColors.Control
        Me.tabEDITOPTION.Controls.Add(Me.TabPage15)
        Me.tabEDITOPTION.Controls.Add(Me.TabPage16)
        Me.tabEDITOPTION.ItemSize = New System.Drawing.Size(96, 20)
        Me.tabEDITOPTION.Location = New System.Drawing.Point(0, 0)
        Me.tabEDITOPTION.Margin = New System.Windows.Forms.Padding(0)
        Me.tabEDITOPTION.Multiline = True
        Me.tabEDITOPTION.Name = "tabEDITOPTION"
        Me.tabEDITOPTION.Padding = New System.Drawing.Point(0, 0)
        Me.tabEDITOPTION.SelectedIndex = 0
        Me.tabEDITOPTION.Size = New System.Drawing.Size(258, 486)
        Me.tabEDITOPTION.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.tabEDITOPTION.TabBackColor = System.Drawing.Color.Gray
        Me.tabEDITOPTION.TabForeColor = System.Drawing.Color.Red
        Me.tabEDITOPTION.TabIndex = 1
        '
        'TabPage15
        '
        Me.TabPage15.AutoScroll = True
        Me.TabPage15.Controls.Add(Me.tabPICTURE_EDIT)
        Me.TabPage15.Location = New System.Drawing.Point(4, 24)
        Me.TabPage15.Name = "TabPage15"
        Me.TabPage15.Size = New System.Drawing.Size(250, 458)
        Me.TabPage15.TabIndex = 0
        Me.TabPage15.Text = "画像加工"
        Me.TabPage15.UseVisualStyleBackColor = True
        '
        'tabPICTURE_EDIT
        '
        Me.tabPICTURE_EDIT.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tabPICTURE_EDIT.ControlColor = System.Drawing.SystemColors.Control
        Me.tabPICTURE_EDIT.Controls.Add(Me.tapCOLOR_BALANCE_CHANGE)
        Me.tabPICTURE_EDIT.Controls.Add(Me.tapCOLOR_REPLACE)
        Me.tabPICTURE_EDIT.Controls.Add(Me.tapPRESET)
        Me.tabPICTURE_EDIT.Controls.Add(Me.tapPAINT)
        Me.tabPICTURE_EDIT.Controls.Add(Me.tapEFFECT)
        Me.tabPICTURE_EDIT.Controls.Add(Me.tapRESIZE)
        Me.tabPICTURE_EDIT.Controls.Add(Me.tapTRIMING)
        Me.tabPICTURE_EDIT.Controls.Add(Me.tapFRIP)
        Me.tabPICTURE_EDIT.ItemSize = New System.Drawing.Size(70, 20)
        Me.tabPICTURE_EDIT.Location = New System.Drawing.Point(-1, 1)
        Me.tabPICTURE_EDIT.Margin = New System.Windows.Forms.Padding(0)
        Me.tabPICTURE_EDIT.Multiline = True
        Me.tabPICTURE_EDIT.Name = "tabPICTURE_EDIT"
        Me.tabPICTURE_EDIT.Padding = New System.Drawing.Point(0, 0)
        Me.tabPICTURE_EDIT.SelectedIndex = 0
        Me.tabPICTURE_EDIT.Size = New System.Drawing.Size(251, 457)
        Me.tabPICTURE_EDIT.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.tabPICTURE_EDIT.TabBackColor = System.Drawing.Color.Gray
        Me.tabPICTURE_EDIT.TabForeColor = System.Drawing.Color.Red
        Me.tabPICTURE_EDIT.TabIndex = 1
        '
        'tapCOLOR_BALANCE_CHANGE
        '
        Me.tapCOLOR_BALANCE_CHANGE.AutoScroll = True
        Me.tapCOLOR_BALANCE_CHANGE.Controls.Add(Me.Button2)
        Me.tapCOLOR_BALANCE_CHANGE.Controls.Add(Me.cmdCOLOR_BALANCE_CHANGE_EXEC)
        Me.tapCOLOR_BALANCE_CHANGE.Controls.Add(Me.grpCOLOR_BALANCE_CHANGE_RGB)
        Me.tapCOLOR_BALANCE_CHANGE.Controls.Add(Me.GroupBox1)
        Me.tapCOLOR_BALANCE_CHANGE.Controls.Add(Me.Button6)
        Me.tapCOLOR_BALANCE_CHANGE.Location = New System.Drawing.Point(4, 64)
        Me.tapCOLOR_BALANCE_CHANGE.Margin = New System.Windows.Forms.Padding(0)
        Me.tapCOLOR_BALANCE_CHANGE.Name = "tapCOLOR_BALANCE_CHANGE"
        Me.tapCOLOR_BALANCE_CHANGE.Size = New System.Drawing.Size(243, 389)
        Me.tapCOLOR_BALANCE_CHANGE.TabIndex = 1
        Me.tapCOLOR_BALANCE_CHANGE.Text = "色調補正"
        Me.tapCOLOR_BALANCE_CHANGE.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(7, 266)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(114, 23)
        Me.Button2.TabIndex = 58
        Me.Button2.Text = "色調補正"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'cmdCOLOR_BALANCE_CHANGE_EXEC
        '
        Me.cmdCOLOR_BALANCE_CHANGE_EXEC.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCOLOR_BALANCE_CHANGE_EXEC.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdCOLOR_BALANCE_CHANGE_EXEC.Location = New System.Drawing.Point(122, 234)
        Me.cmdCOLOR_BALANCE_CHANGE_EXEC.Name = "cmdCOLOR_BALANCE_CHANGE_EXEC"
        Me.cmdCOLOR_BALANCE_CHANGE_EXEC.Size = New System.Drawing.Size(114, 25)
        Me.cmdCOLOR_BALANCE_CHANGE_EXEC.TabIndex = 57
        Me.cmdCOLOR_BALANCE_CHANGE_EXEC.Text = "適用"
        Me.cmdCOLOR_BALANCE_CHANGE_EXEC.UseVisualStyleBackColor = True
        '
        'grpCOLOR_BALANCE_CHANGE_RGB
        '
        Me.grpCOLOR_BALANCE_CHANGE_RGB.Controls.Add(Me.GroupBox6)
        Me.grpCOLOR_BALANCE_CHANGE_RGB.Controls.Add(Me.Label1)
        Me.grpCOLOR_BALANCE_CHANGE_RGB.Controls.Add(Me.nudCOLOR_BALANCE_B)
        Me.grpCOLOR_BALANCE_CHANGE_RGB.Controls.Add(Me.nudCOLOR_BALANCE_G)
        Me.grpCOLOR_BALANCE_CHANGE_RGB.Controls.Add(Me.nudCOLOR_BALANCE_R)
        Me.grpCOLOR_BALANCE_CHANGE_RGB.Controls.Add(Me.trkCOLOR_BALANCE_R)
        Me.grpCOLOR_BALANCE_CHANGE_RGB.Controls.Add(Me.trkCOLOR_BALANCE_G)
        Me.grpCOLOR_BALANCE_CHANGE_RGB.Controls.Add(Me.trkCOLOR_BALANCE_B)
        Me.grpCOLOR_BALANCE_CHANGE_RGB.Controls.Add(Me.Label6)
        Me.grpCOLOR_BALANCE_CHANGE_RGB.Controls.Add(Me.Label28)
        Me.grpCOLOR_BALANCE_CHANGE_RGB.Controls.Add(Me.Label7)
        Me.grpCOLOR_BALANCE_CHANGE_RGB.Location = New System.Drawing.Point(7, 12)
        Me.grpCOLOR_BALANCE_CHANGE_RGB.Name = "grpCOLOR_BALANCE_CHANGE_RGB"
        Me.grpCOLOR_BALANCE_CHANGE_RGB.Size = New System.Drawing.Size(229, 129)
        Me.grpCOLOR_BALANCE_CHANGE_RGB.TabIndex = 56
        Me.grpCOLOR_BALANCE_CHANGE_RGB.TabStop = False
        Me.grpCOLOR_BALANCE_CHANGE_RGB.Text = "基本"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.rdoCOLOR_BALANCE_CALCTYPE2)
        Me.GroupBox6.Controls.Add(Me.rdoCOLOR_BALANCE_CALCTYPE1)
        Me.GroupBox6.Location = New System.Drawing.Point(115, 8)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(107, 31)
        Me.GroupBox6.TabIndex = 62
        Me.GroupBox6.TabStop = False
        '
        'rdoCOLOR_BALANCE_CALCTYPE2
        '
        Me.rdoCOLOR_BALANCE_CALCTYPE2.AutoSize = True
        Me.rdoCOLOR_BALANCE_CALCTYPE2.Location = New System.Drawing.Point(57, 11)
        Me.rdoCOLOR_BALANCE_CALCTYPE2.Name = "rdoCOLOR_BALANCE_CALCTYPE2"
        Me.rdoCOLOR_BALANCE_CALCTYPE2.Size = New System.Drawing.Size(47, 16)
        Me.rdoCOLOR_BALANCE_CALCTYPE2.TabIndex = 60
        Me.rdoCOLOR_BALANCE_CALCTYPE2.TabStop = True
        Me.rdoCOLOR_BALANCE_CALCTYPE2.Text = "乗算"
        Me.rdoCOLOR_BALANCE_CALCTYPE2.UseVisualStyleBackColor = True
        '
        'rdoCOLOR_BALANCE_CALCTYPE1
        '
        Me.rdoCOLOR_BALANCE_CALCTYPE1.AutoSize = True
        Me.rdoCOLOR_BALANCE_CALCTYPE1.Location = New System.Drawing.Point(9, 11)
        Me.rdoCOLOR_BALANCE_CALCTYPE1.Name = "rdoCOLOR_BALANCE_CALCTYPE1"
        Me.rdoCOLOR_BALANCE_CALCTYPE1.Size = New System.Drawing.Size(47, 16)
        Me.rdoCOLOR_BALANCE_CALCTYPE1.TabIndex = 59
        Me.rdoCOLOR_BALANCE_CALCTYPE1.TabStop = True
        Me.rdoCOLOR_BALANCE_CALCTYPE1.Text = "加算"
        Me.rdoCOLOR_BALANCE_CALCTYPE1.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(61, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 23)
        Me.Label1.TabIndex = 61
        Me.Label1.Text = "計算方法"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudCOLOR_BALANCE_B
        '
        Me.nudCOLOR_BALANCE_B.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudCOLOR_BALANCE_B.Location = New System.Drawing.Point(176, 100)
        Me.nudCOLOR_BALANCE_B.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.nudCOLOR_BALANCE_B.Name = "nudCOLOR_BALANCE_B"
        Me.nudCOLOR_BALANCE_B.Size = New System.Drawing.Size(47, 19)
        Me.nudCOLOR_BALANCE_B.TabIndex = 58
        Me.nudCOLOR_BALANCE_B.Value = New Decimal(New Integer() {60, 0, 0, 0})
        '
        'nudCOLOR_BALANCE_G
        '
        Me.nudCOLOR_BALANCE_G.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudCOLOR_BALANCE_G.Location = New System.Drawing.Point(176, 75)
        Me.nudCOLOR_BALANCE_G.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.nudCOLOR_BALANCE_G.Name = "nudCOLOR_BALANCE_G"
        Me.nudCOLOR_BALANCE_G.Size = New System.Drawing.Size(47, 19)
        Me.nudCOLOR_BALANCE_G.TabIndex = 57
        Me.nudCOLOR_BALANCE_G.Value = New Decimal(New Integer() {60, 0, 0, 0})
        '
        'nudCOLOR_BALANCE_R
        '
        Me.nudCOLOR_BALANCE_R.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudCOLOR_BALANCE_R.Location = New System.Drawing.Point(176, 50)
        Me.nudCOLOR_BALANCE_R.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.nudCOLOR_BALANCE_R.Name = "nudCOLOR_BALANCE_R"
        Me.nudCOLOR_BALANCE_R.Size = New System.Drawing.Size(47, 19)
        Me.nudCOLOR_BALANCE_R.TabIndex = 56
        Me.nudCOLOR_BALANCE_R.Value = New Decimal(New Integer() {60, 0, 0, 0})
        '
        'trkCOLOR_BALANCE_R
        '
        Me.trkCOLOR_BALANCE_R.AutoSize = False
        Me.trkCOLOR_BALANCE_R.BackColor = System.Drawing.SystemColors.Control
        Me.trkCOLOR_BALANCE_R.LargeChange = 1
        Me.trkCOLOR_BALANCE_R.Location = New System.Drawing.Point(25, 50)
        Me.trkCOLOR_BALANCE_R.Maximum = 500
        Me.trkCOLOR_BALANCE_R.Name = "trkCOLOR_BALANCE_R"
        Me.trkCOLOR_BALANCE_R.Size = New System.Drawing.Size(146, 19)
        Me.trkCOLOR_BALANCE_R.TabIndex = 49
        Me.trkCOLOR_BALANCE_R.TickFrequency = 50
        Me.trkCOLOR_BALANCE_R.Value = 10
        '
        'trkCOLOR_BALANCE_G
        '
        Me.trkCOLOR_BALANCE_G.AutoSize = False
        Me.trkCOLOR_BALANCE_G.BackColor = System.Drawing.SystemColors.Control
        Me.trkCOLOR_BALANCE_G.LargeChange = 1
        Me.trkCOLOR_BALANCE_G.Location = New System.Drawing.Point(25, 75)
        Me.trkCOLOR_BALANCE_G.Maximum = 500
        Me.trkCOLOR_BALANCE_G.Name = "trkCOLOR_BALANCE_G"
        Me.trkCOLOR_BALANCE_G.Size = New System.Drawing.Size(146, 19)
        Me.trkCOLOR_BALANCE_G.TabIndex = 50
        Me.trkCOLOR_BALANCE_G.TickFrequency = 50
        Me.trkCOLOR_BALANCE_G.Value = 10
        '
        'trkCOLOR_BALANCE_B
        '
        Me.trkCOLOR_BALANCE_B.AutoSize = False
        Me.trkCOLOR_BALANCE_B.BackColor = System.Drawing.SystemColors.Control
        Me.trkCOLOR_BALANCE_B.LargeChange = 1
        Me.trkCOLOR_BALANCE_B.Location = New System.Drawing.Point(25, 100)
        Me.trkCOLOR_BALANCE_B.Maximum = 500
        Me.trkCOLOR_BALANCE_B.Name = "trkCOLOR_BALANCE_B"
        Me.trkCOLOR_BALANCE_B.Size = New System.Drawing.Size(146, 19)
        Me.trkCOLOR_BALANCE_B.TabIndex = 51
        Me.trkCOLOR_BALANCE_B.TickFrequency = 50
        Me.trkCOLOR_BALANCE_B.Value = 10
        '
        'Label6
        '
        Me.Label6.ForeColor = System.Drawing.Color.Red
        Me.Label6.Location = New System.Drawing.Point(8, 50)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(20, 19)
        Me.Label6.TabIndex = 52
        Me.Label6.Text = "R"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label28
        '
        Me.Label28.ForeColor = System.Drawing.Color.Blue
        Me.Label28.Location = New System.Drawing.Point(8, 100)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(20, 19)
        Me.Label28.TabIndex = 55
        Me.Label28.Text = "B"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.ForeColor = System.Drawing.Color.Green
        Me.Label7.Location = New System.Drawing.Point(8, 75)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(20, 19)
        Me.Label7.TabIndex = 53
        Me.Label7.Text = "G"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.NumericUpDown5)
        Me.GroupBox1.Controls.Add(Me.Label30)
        Me.GroupBox1.Controls.Add(Me.TrackBar4)
        Me.GroupBox1.Controls.Add(Me.NumericUpDown4)
        Me.GroupBox1.Controls.Add(Me.Label29)
        Me.GroupBox1.Controls.Add(Me.TrackBar1)
        Me.GroupBox1.Location = New System.Drawing.Point(7, 144)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(229, 75)
        Me.GroupBox1.TabIndex = 54
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "詳細"
        '
        'NumericUpDown5
        '
        Me.NumericUpDown5.Location = New System.Drawing.Point(176, 43)
        Me.NumericUpDown5.Name = "NumericUpDown5"
        Me.NumericUpDown5.Size = New System.Drawing.Size(47, 19)
        Me.NumericUpDown5.TabIndex = 62
        Me.NumericUpDown5.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'Label30
        '
        Me.Label30.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label30.ForeColor = System.Drawing.Color.Black
        Me.Label30.Location = New System.Drawing.Point(8, 42)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(51, 19)
        Me.Label30.TabIndex = 61
        Me.Label30.Text = "ｺﾝﾄﾗｽﾄ"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TrackBar4
        '
        Me.TrackBar4.AutoSize = False
        Me.TrackBar4.LargeChange = 1
        Me.TrackBar4.Location = New System.Drawing.Point(62, 42)
        Me.TrackBar4.Maximum = 100
        Me.TrackBar4.Name = "TrackBar4"
        Me.TrackBar4.Size = New System.Drawing.Size(109, 19)
        Me.TrackBar4.TabIndex = 60
        Me.TrackBar4.TickFrequency = 10
        Me.TrackBar4.Value = 10
        '
        'NumericUpDown4
        '
        Me.NumericUpDown4.Location = New System.Drawing.Point(176, 18)
        Me.NumericUpDown4.Name = "NumericUpDown4"
        Me.NumericUpDown4.Size = New System.Drawing.Size(47, 19)
        Me.NumericUpDown4.TabIndex = 59
        Me.NumericUpDown4.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'Label29
        '
        Me.Label29.ForeColor = System.Drawing.Color.Black
        Me.Label29.Location = New System.Drawing.Point(8, 18)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(40, 19)
        Me.Label29.TabIndex = 58
        Me.Label29.Text = "明るさ"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TrackBar1
        '
        Me.TrackBar1.AutoSize = False
        Me.TrackBar1.LargeChange = 1
        Me.TrackBar1.Location = New System.Drawing.Point(62, 18)
        Me.TrackBar1.Maximum = 100
        Me.TrackBar1.Name = "TrackBar1"
        Me.TrackBar1.Size = New System.Drawing.Size(109, 19)
        Me.TrackBar1.TabIndex = 57
        Me.TrackBar1.TickFrequency = 10
        Me.TrackBar1.Value = 10
        '
        'Button6
        '
        Me.Button6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button6.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button6.Location = New System.Drawing.Point(7, 234)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(114, 25)
        Me.Button6.TabIndex = 48
        Me.Button6.Text = "元に戻す"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'tapCOLOR_REPLACE
        '
        Me.tapCOLOR_REPLACE.AutoScroll = True
        Me.tapCOLOR_REPLACE.Controls.Add(Me.GroupBox13)
        Me.tapCOLOR_REPLACE.Controls.Add(Me.Button9)
        Me.tapCOLOR_REPLACE.Controls.Add(Me.Button1)
        Me.tapCOLOR_REPLACE.Controls.Add(Me.Button10)
        Me.tapCOLOR_REPLACE.Controls.Add(Me.GroupBox4)
        Me.tapCOLOR_REPLACE.Location = New System.Drawing.Point(4, 64)
        Me.tapCOLOR_REPLACE.Name = "tapCOLOR_REPLACE"
        Me.tapCOLOR_REPLACE.Padding = New System.Windows.Forms.Padding(3)
        Me.tapCOLOR_REPLACE.Size = New System.Drawing.Size(243, 389)
        Me.tapCOLOR_REPLACE.TabIndex = 0
        Me.tapCOLOR_REPLACE.Text = "色の置換"
        Me.tapCOLOR_REPLACE.UseVisualStyleBackColor = True
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.RadioButton6)
        Me.GroupBox13.Controls.Add(Me.RadioButton5)
        Me.GroupBox13.Location = New System.Drawing.Point(10, 248)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(210, 44)
        Me.GroupBox13.TabIndex = 58
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "置換範囲"
        '
        'RadioButton6
        '
        Me.RadioButton6.AutoSize = True
        Me.RadioButton6.Location = New System.Drawing.Point(120, 18)
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton6.Size = New System.Drawing.Size(71, 16)
        Me.RadioButton6.TabIndex = 2
        Me.RadioButton6.TabStop = True
        Me.RadioButton6.Text = "選択範囲"
        Me.RadioButton6.UseVisualStyleBackColor = True
        '
        'RadioButton5
        '
        Me.RadioButton5.AutoSize = True
        Me.RadioButton5.Location = New System.Drawing.Point(24, 18)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(47, 16)
        Me.RadioButton5.TabIndex = 1
        Me.RadioButton5.TabStop = True
        Me.RadioButton5.Text = "全体"
        Me.RadioButton5.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(148, 298)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(75, 23)
        Me.Button9.TabIndex = 48
        Me.Button9.Text = "Button9"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(10, 298)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 47
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(91, 298)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(75, 23)
        Me.Button10.TabIndex = 55
        Me.Button10.Text = "Button10"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.RadioButton4)
        Me.GroupBox4.Controls.Add(Me.RadioButton1)
        Me.GroupBox4.Controls.Add(Me.GroupBox5)
        Me.GroupBox4.Controls.Add(Me.GroupBox3)
        Me.GroupBox4.Location = New System.Drawing.Point(10, 15)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(212, 227)
        Me.GroupBox4.TabIndex = 57
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "置換方法"
        '
        'RadioButton4
        '
        Me.RadioButton4.AutoSize = True
        Me.RadioButton4.Location = New System.Drawing.Point(11, 103)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(71, 16)
        Me.RadioButton4.TabIndex = 6
        Me.RadioButton4.TabStop = True
        Me.RadioButton4.Text = "RGB入替"
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(11, 30)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(47, 16)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "単色"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.lblFORMBACKCOLOR)
        Me.GroupBox5.Controls.Add(Me.Label15)
        Me.GroupBox5.Controls.Add(Me.Label20)
        Me.GroupBox5.Controls.Add(Me.lblFORMFORECOLOR)
        Me.GroupBox5.Location = New System.Drawing.Point(12, 33)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(204, 50)
        Me.GroupBox5.TabIndex = 1
        Me.GroupBox5.TabStop = False
        '
        'lblFORMBACKCOLOR
        '
        Me.lblFORMBACKCOLOR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFORMBACKCOLOR.Location = New System.Drawing.Point(49, 22)
        Me.lblFORMBACKCOLOR.Name = "lblFORMBACKCOLOR"
        Me.lblFORMBACKCOLOR.Size = New System.Drawing.Size(48, 19)
        Me.lblFORMBACKCOLOR.TabIndex = 44
        Me.lblFORMBACKCOLOR.Text = "未選択"
        Me.lblFORMBACKCOLOR.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(7, 22)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(45, 19)
        Me.Label15.TabIndex = 43
        Me.Label15.Text = "置換前"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(103, 22)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(45, 19)
        Me.Label20.TabIndex = 45
        Me.Label20.Text = "置換後"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFORMFORECOLOR
        '
        Me.lblFORMFORECOLOR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFORMFORECOLOR.Location = New System.Drawing.Point(148, 22)
        Me.lblFORMFORECOLOR.Name = "lblFORMFORECOLOR"
        Me.lblFORMFORECOLOR.Size = New System.Drawing.Size(48, 19)
        Me.lblFORMFORECOLOR.TabIndex = 46
        Me.lblFORMFORECOLOR.Text = "未選択"
        Me.lblFORMFORECOLOR.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label39)
        Me.GroupBox3.Controls.Add(Me.Label38)
        Me.GroupBox3.Controls.Add(Me.Label37)
        Me.GroupBox3.Controls.Add(Me.ComboBox1)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.ComboBox3)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.ComboBox2)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Location = New System.Drawing.Point(11, 106)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(205, 121)
        Me.GroupBox3.TabIndex = 56
        Me.GroupBox3.TabStop = False
        '
        'Label39
        '
        Me.Label39.Location = New System.Drawing.Point(111, 88)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(104, 19)
        Me.Label39.TabIndex = 58
        Me.Label39.Text = "の値で置き換える"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label38
        '
        Me.Label38.Location = New System.Drawing.Point(111, 55)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(104, 19)
        Me.Label38.TabIndex = 57
        Me.Label38.Text = "の値で置き換える"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label37
        '
        Me.Label37.Location = New System.Drawing.Point(111, 23)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(104, 19)
        Me.Label37.TabIndex = 56
        Me.Label37.Text = "の値で置き換える"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"赤", "緑", "青"})
        Me.ComboBox1.Location = New System.Drawing.Point(57, 22)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(48, 20)
        Me.ComboBox1.TabIndex = 52
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(15, 23)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(42, 19)
        Me.Label3.TabIndex = 49
        Me.Label3.Text = "【赤】を"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboBox3
        '
        Me.ComboBox3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox3.FormattingEnabled = True
        Me.ComboBox3.Items.AddRange(New Object() {"赤", "緑", "青"})
        Me.ComboBox3.Location = New System.Drawing.Point(57, 88)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(48, 20)
        Me.ComboBox3.TabIndex = 54
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(15, 55)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(42, 19)
        Me.Label4.TabIndex = 50
        Me.Label4.Text = "【緑】を"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboBox2
        '
        Me.ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Items.AddRange(New Object() {"赤", "緑", "青"})
        Me.ComboBox2.Location = New System.Drawing.Point(57, 55)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(48, 20)
        Me.ComboBox2.TabIndex = 53
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(15, 88)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(42, 19)
        Me.Label5.TabIndex = 51
        Me.Label5.Text = "【青】を"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tapPRESET
        '
        Me.tapPRESET.Controls.Add(Me.GroupBox25)
        Me.tapPRESET.Controls.Add(Me.GroupBox15)
        Me.tapPRESET.Controls.Add(Me.grpPRESET_MONOCRO)
        Me.tapPRESET.Location = New System.Drawing.Point(4, 64)
        Me.tapPRESET.Name = "tapPRESET"
        Me.tapPRESET.Size = New System.Drawing.Size(243, 389)
        Me.tapPRESET.TabIndex = 7
        Me.tapPRESET.Text = "プリセット"
        Me.tapPRESET.UseVisualStyleBackColor = True
        '
        'GroupBox25
        '
        Me.GroupBox25.Controls.Add(Me.Button12)
        Me.GroupBox25.Controls.Add(Me.RadioButton27)
        Me.GroupBox25.Controls.Add(Me.RadioButton28)
        Me.GroupBox25.Controls.Add(Me.RadioButton29)
        Me.GroupBox25.Controls.Add(Me.RadioButton30)
        Me.GroupBox25.Location = New System.Drawing.Point(10, 183)
        Me.GroupBox25.Name = "GroupBox25"
        Me.GroupBox25.Size = New System.Drawing.Size(329, 47)
        Me.GroupBox25.TabIndex = 61
        Me.GroupBox25.TabStop = False
        Me.GroupBox25.Text = "２値化"
        '
        'Button12
        '
        Me.Button12.Location = New System.Drawing.Point(274, 15)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(49, 23)
        Me.Button12.TabIndex = 48
        Me.Button12.Text = "実行"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'RadioButton27
        '
        Me.RadioButton27.AutoSize = True
        Me.RadioButton27.Location = New System.Drawing.Point(198, 18)
        Me.RadioButton27.Name = "RadioButton27"
        Me.RadioButton27.Size = New System.Drawing.Size(59, 16)
        Me.RadioButton27.TabIndex = 4
        Me.RadioButton27.TabStop = True
        Me.RadioButton27.Text = "青基準"
        Me.RadioButton27.UseVisualStyleBackColor = True
        '
        'RadioButton28
        '
        Me.RadioButton28.AutoSize = True
        Me.RadioButton28.Location = New System.Drawing.Point(133, 18)
        Me.RadioButton28.Name = "RadioButton28"
        Me.RadioButton28.Size = New System.Drawing.Size(59, 16)
        Me.RadioButton28.TabIndex = 3
        Me.RadioButton28.TabStop = True
        Me.RadioButton28.Text = "緑基準"
        Me.RadioButton28.UseVisualStyleBackColor = True
        '
        'RadioButton29
        '
        Me.RadioButton29.AutoSize = True
        Me.RadioButton29.Location = New System.Drawing.Point(68, 18)
        Me.RadioButton29.Name = "RadioButton29"
        Me.RadioButton29.Size = New System.Drawing.Size(59, 16)
        Me.RadioButton29.TabIndex = 2
        Me.RadioButton29.TabStop = True
        Me.RadioButton29.Text = "赤基準"
        Me.RadioButton29.UseVisualStyleBackColor = True
        '
        'RadioButton30
        '
        Me.RadioButton30.AutoSize = True
        Me.RadioButton30.Location = New System.Drawing.Point(15, 18)
        Me.RadioButton30.Name = "RadioButton30"
        Me.RadioButton30.Size = New System.Drawing.Size(47, 16)
        Me.RadioButton30.TabIndex = 1
        Me.RadioButton30.TabStop = True
        Me.RadioButton30.Text = "自動"
        Me.RadioButton30.UseVisualStyleBackColor = True
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.Button4)
        Me.GroupBox15.Controls.Add(Me.RadioButton11)
        Me.GroupBox15.Controls.Add(Me.RadioButton12)
        Me.GroupBox15.Controls.Add(Me.RadioButton13)
        Me.GroupBox15.Controls.Add(Me.RadioButton14)
        Me.GroupBox15.Location = New System.Drawing.Point(10, 130)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(329, 47)
        Me.GroupBox15.TabIndex = 60
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "セピア"
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(274, 15)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(49, 23)
        Me.Button4.TabIndex = 48
        Me.Button4.Text = "実行"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'RadioButton11
        '
        Me.RadioButton11.AutoSize = True
        Me.RadioButton11.Location = New System.Drawing.Point(198, 18)
        Me.RadioButton11.Name = "RadioButton11"
        Me.RadioButton11.Size = New System.Drawing.Size(59, 16)
        Me.RadioButton11.TabIndex = 4
        Me.RadioButton11.TabStop = True
        Me.RadioButton11.Text = "青基準"
        Me.RadioButton11.UseVisualStyleBackColor = True
        '
        'RadioButton12
        '
        Me.RadioButton12.AutoSize = True
        Me.RadioButton12.Location = New System.Drawing.Point(133, 18)
        Me.RadioButton12.Name = "RadioButton12"
        Me.RadioButton12.Size = New System.Drawing.Size(59, 16)
        Me.RadioButton12.TabIndex = 3
        Me.RadioButton12.TabStop = True
        Me.RadioButton12.Text = "緑基準"
        Me.RadioButton12.UseVisualStyleBackColor = True
        '
        'RadioButton13
        '
        Me.RadioButton13.AutoSize = True
        Me.RadioButton13.Location = New System.Drawing.Point(68, 18)
        Me.RadioButton13.Name = "RadioButton13"
        Me.RadioButton13.Size = New System.Drawing.Size(59, 16)
        Me.RadioButton13.TabIndex = 2
        Me.RadioButton13.TabStop = True
        Me.RadioButton13.Text = "赤基準"
        Me.RadioButton13.UseVisualStyleBackColor = True
        '
        'RadioButton14
        '
        Me.RadioButton14.AutoSize = True
        Me.RadioButton14.Location = New System.Drawing.Point(15, 18)
        Me.RadioButton14.Name = "RadioButton14"
        Me.RadioButton14.Size = New System.Drawing.Size(47, 16)
        Me.RadioButton14.TabIndex = 1
        Me.RadioButton14.TabStop = True
        Me.RadioButton14.Text = "自動"
        Me.RadioButton14.UseVisualStyleBackColor = True
        '
        'grpPRESET_MONOCRO
        '
        Me.grpPRESET_MONOCRO.Controls.Add(Me.cmdPRESET_MONOCRO_EXEC)
        Me.grpPRESET_MONOCRO.Controls.Add(Me.rdoPRESET_MONOCRO_OPT4)
        Me.grpPRESET_MONOCRO.Controls.Add(Me.rdoPRESET_MONOCRO_OPT3)
        Me.grpPRESET_MONOCRO.Controls.Add(Me.rdoPRESET_MONOCRO_OPT2)
        Me.grpPRESET_MONOCRO.Controls.Add(Me.rdoPRESET_MONOCRO_OPT1)
        Me.grpPRESET_MONOCRO.Location = New System.Drawing.Point(10, 17)
        Me.grpPRESET_MONOCRO.Name = "grpPRESET_MONOCRO"
        Me.grpPRESET_MONOCRO.Size = New System.Drawing.Size(329, 93)
        Me.grpPRESET_MONOCRO.TabIndex = 59
        Me.grpPRESET_MONOCRO.TabStop = False
        Me.grpPRESET_MONOCRO.Text = "モノクロ"
        '
        'cmdPRESET_MONOCRO_EXEC
        '
        Me.cmdPRESET_MONOCRO_EXEC.Location = New System.Drawing.Point(222, 42)
        Me.cmdPRESET_MONOCRO_EXEC.Name = "cmdPRESET_MONOCRO_EXEC"
        Me.cmdPRESET_MONOCRO_EXEC.Size = New System.Drawing.Size(49, 23)
        Me.cmdPRESET_MONOCRO_EXEC.TabIndex = 48
        Me.cmdPRESET_MONOCRO_EXEC.Text = "実行"
        Me.cmdPRESET_MONOCRO_EXEC.UseVisualStyleBackColor = True
        '
        'rdoPRESET_MONOCRO_OPT4
        '
        Me.rdoPRESET_MONOCRO_OPT4.AutoSize = True
        Me.rdoPRESET_MONOCRO_OPT4.Location = New System.Drawing.Point(146, 45)
        Me.rdoPRESET_MONOCRO_OPT4.Name = "rdoPRESET_MONOCRO_OPT4"
        Me.rdoPRESET_MONOCRO_OPT4.Size = New System.Drawing.Size(59, 16)
        Me.rdoPRESET_MONOCRO_OPT4.TabIndex = 4
        Me.rdoPRESET_MONOCRO_OPT4.TabStop = True
        Me.rdoPRESET_MONOCRO_OPT4.Text = "青基準"
        Me.rdoPRESET_MONOCRO_OPT4.UseVisualStyleBackColor = True
        '
        'rdoPRESET_MONOCRO_OPT3
        '
        Me.rdoPRESET_MONOCRO_OPT3.AutoSize = True
        Me.rdoPRESET_MONOCRO_OPT3.Location = New System.Drawing.Point(81, 45)
        Me.rdoPRESET_MONOCRO_OPT3.Name = "rdoPRESET_MONOCRO_OPT3"
        Me.rdoPRESET_MONOCRO_OPT3.Size = New System.Drawing.Size(59, 16)
        Me.rdoPRESET_MONOCRO_OPT3.TabIndex = 3
        Me.rdoPRESET_MONOCRO_OPT3.TabStop = True
        Me.rdoPRESET_MONOCRO_OPT3.Text = "緑基準"
        Me.rdoPRESET_MONOCRO_OPT3.UseVisualStyleBackColor = True
        '
        'rdoPRESET_MONOCRO_OPT2
        '
        Me.rdoPRESET_MONOCRO_OPT2.AutoSize = True
        Me.rdoPRESET_MONOCRO_OPT2.Location = New System.Drawing.Point(16, 45)
        Me.rdoPRESET_MONOCRO_OPT2.Name = "rdoPRESET_MONOCRO_OPT2"
        Me.rdoPRESET_MONOCRO_OPT2.Size = New System.Drawing.Size(59, 16)
        Me.rdoPRESET_MONOCRO_OPT2.TabIndex = 2
        Me.rdoPRESET_MONOCRO_OPT2.TabStop = True
        Me.rdoPRESET_MONOCRO_OPT2.Text = "赤基準"
        Me.rdoPRESET_MONOCRO_OPT2.UseVisualStyleBackColor = True
        '
        'rdoPRESET_MONOCRO_OPT1
        '
        Me.rdoPRESET_MONOCRO_OPT1.AutoSize = True
        Me.rdoPRESET_MONOCRO_OPT1.Location = New System.Drawing.Point(15, 18)
        Me.rdoPRESET_MONOCRO_OPT1.Name = "rdoPRESET_MONOCRO_OPT1"
        Me.rdoPRESET_MONOCRO_OPT1.Size = New System.Drawing.Size(47, 16)
        Me.rdoPRESET_MONOCRO_OPT1.TabIndex = 1
        Me.rdoPRESET_MONOCRO_OPT1.TabStop = True
        Me.rdoPRESET_MONOCRO_OPT1.Text = "自動"
        Me.rdoPRESET_MONOCRO_OPT1.UseVisualStyleBackColor = True
        '
        'tapPAINT
        '
        Me.tapPAINT.Controls.Add(Me.Label40)
        Me.tapPAINT.Controls.Add(Me.Label41)
        Me.tapPAINT.Controls.Add(Me.GroupBox17)
        Me.tapPAINT.Location = New System.Drawing.Point(4, 64)
        Me.tapPAINT.Name = "tapPAINT"
        Me.tapPAINT.Size = New System.Drawing.Size(243, 389)
        Me.tapPAINT.TabIndex = 8
        Me.tapPAINT.Text = "ペイント"
        Me.tapPAINT.UseVisualStyleBackColor = True
        '
        'Label40
        '
        Me.Label40.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label40.Location = New System.Drawing.Point(36, 13)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(48, 19)
        Me.Label40.TabIndex = 46
        Me.Label40.Text = "未選択"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label41
        '
        Me.Label41.Location = New System.Drawing.Point(12, 13)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(24, 19)
        Me.Label41.TabIndex = 45
        Me.Label41.Text = "色："
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox17
        '
        Me.GroupBox17.Controls.Add(Me.RadioButton19)
        Me.GroupBox17.Controls.Add(Me.RadioButton20)
        Me.GroupBox17.Controls.Add(Me.RadioButton21)
        Me.GroupBox17.Controls.Add(Me.RadioButton22)
        Me.GroupBox17.Controls.Add(Me.GroupBox20)
        Me.GroupBox17.Location = New System.Drawing.Point(9, 44)
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.Size = New System.Drawing.Size(230, 261)
        Me.GroupBox17.TabIndex = 58
        Me.GroupBox17.TabStop = False
        Me.GroupBox17.Text = "描画方法"
        '
        'RadioButton19
        '
        Me.RadioButton19.AutoSize = True
        Me.RadioButton19.Location = New System.Drawing.Point(17, 218)
        Me.RadioButton19.Name = "RadioButton19"
        Me.RadioButton19.Size = New System.Drawing.Size(59, 16)
        Me.RadioButton19.TabIndex = 6
        Me.RadioButton19.TabStop = True
        Me.RadioButton19.Text = "テキスト"
        Me.RadioButton19.UseVisualStyleBackColor = True
        '
        'RadioButton20
        '
        Me.RadioButton20.AutoSize = True
        Me.RadioButton20.Location = New System.Drawing.Point(17, 150)
        Me.RadioButton20.Name = "RadioButton20"
        Me.RadioButton20.Size = New System.Drawing.Size(47, 16)
        Me.RadioButton20.TabIndex = 4
        Me.RadioButton20.TabStop = True
        Me.RadioButton20.Text = "図形"
        Me.RadioButton20.UseVisualStyleBackColor = True
        '
        'RadioButton21
        '
        Me.RadioButton21.AutoSize = True
        Me.RadioButton21.Location = New System.Drawing.Point(17, 85)
        Me.RadioButton21.Name = "RadioButton21"
        Me.RadioButton21.Size = New System.Drawing.Size(71, 16)
        Me.RadioButton21.TabIndex = 2
        Me.RadioButton21.TabStop = True
        Me.RadioButton21.Text = "塗りつぶし"
        Me.RadioButton21.UseVisualStyleBackColor = True
        '
        'RadioButton22
        '
        Me.RadioButton22.AutoSize = True
        Me.RadioButton22.Location = New System.Drawing.Point(17, 19)
        Me.RadioButton22.Name = "RadioButton22"
        Me.RadioButton22.Size = New System.Drawing.Size(42, 16)
        Me.RadioButton22.TabIndex = 0
        Me.RadioButton22.TabStop = True
        Me.RadioButton22.Text = "ペン"
        Me.RadioButton22.UseVisualStyleBackColor = True
        '
        'GroupBox20
        '
        Me.GroupBox20.Controls.Add(Me.Label50)
        Me.GroupBox20.Controls.Add(Me.Label51)
        Me.GroupBox20.Controls.Add(Me.Label52)
        Me.GroupBox20.Controls.Add(Me.Label53)
        Me.GroupBox20.Location = New System.Drawing.Point(27, 32)
        Me.GroupBox20.Name = "GroupBox20"
        Me.GroupBox20.Size = New System.Drawing.Size(228, 47)
        Me.GroupBox20.TabIndex = 1
        Me.GroupBox20.TabStop = False
        '
        'Label50
        '
        Me.Label50.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label50.Location = New System.Drawing.Point(57, 22)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(48, 19)
        Me.Label50.TabIndex = 44
        Me.Label50.Text = "未選択"
        Me.Label50.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label51
        '
        Me.Label51.Location = New System.Drawing.Point(15, 22)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(45, 19)
        Me.Label51.TabIndex = 43
        Me.Label51.Text = "置換前"
        Me.Label51.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label52
        '
        Me.Label52.Location = New System.Drawing.Point(122, 22)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(45, 19)
        Me.Label52.TabIndex = 45
        Me.Label52.Text = "置換後"
        Me.Label52.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label53
        '
        Me.Label53.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label53.Location = New System.Drawing.Point(167, 22)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(48, 19)
        Me.Label53.TabIndex = 46
        Me.Label53.Text = "未選択"
        Me.Label53.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tapEFFECT
        '
        Me.tapEFFECT.Controls.Add(Me.GroupBox16)
        Me.tapEFFECT.Location = New System.Drawing.Point(4, 64)
        Me.tapEFFECT.Name = "tapEFFECT"
        Me.tapEFFECT.Size = New System.Drawing.Size(243, 389)
        Me.tapEFFECT.TabIndex = 11
        Me.tapEFFECT.Text = "効果"
        Me.tapEFFECT.UseVisualStyleBackColor = True
        '
        'GroupBox16
        '
        Me.GroupBox16.Controls.Add(Me.Button5)
        Me.GroupBox16.Controls.Add(Me.RadioButton15)
        Me.GroupBox16.Controls.Add(Me.RadioButton16)
        Me.GroupBox16.Controls.Add(Me.RadioButton17)
        Me.GroupBox16.Controls.Add(Me.RadioButton18)
        Me.GroupBox16.Location = New System.Drawing.Point(10, 15)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(216, 136)
        Me.GroupBox16.TabIndex = 60
        Me.GroupBox16.TabStop = False
        Me.GroupBox16.Text = "モザイク"
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(156, 73)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(49, 23)
        Me.Button5.TabIndex = 48
        Me.Button5.Text = "実行"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'RadioButton15
        '
        Me.RadioButton15.AutoSize = True
        Me.RadioButton15.Location = New System.Drawing.Point(145, 114)
        Me.RadioButton15.Name = "RadioButton15"
        Me.RadioButton15.Size = New System.Drawing.Size(59, 16)
        Me.RadioButton15.TabIndex = 4
        Me.RadioButton15.TabStop = True
        Me.RadioButton15.Text = "青基準"
        Me.RadioButton15.UseVisualStyleBackColor = True
        '
        'RadioButton16
        '
        Me.RadioButton16.AutoSize = True
        Me.RadioButton16.Location = New System.Drawing.Point(80, 114)
        Me.RadioButton16.Name = "RadioButton16"
        Me.RadioButton16.Size = New System.Drawing.Size(59, 16)
        Me.RadioButton16.TabIndex = 3
        Me.RadioButton16.TabStop = True
        Me.RadioButton16.Text = "緑基準"
        Me.RadioButton16.UseVisualStyleBackColor = True
        '
        'RadioButton17
        '
        Me.RadioButton17.AutoSize = True
        Me.RadioButton17.Location = New System.Drawing.Point(15, 114)
        Me.RadioButton17.Name = "RadioButton17"
        Me.RadioButton17.Size = New System.Drawing.Size(59, 16)
        Me.RadioButton17.TabIndex = 2
        Me.RadioButton17.TabStop = True
        Me.RadioButton17.Text = "赤基準"
        Me.RadioButton17.UseVisualStyleBackColor = True
        '
        'RadioButton18
        '
        Me.RadioButton18.AutoSize = True
        Me.RadioButton18.Location = New System.Drawing.Point(15, 18)
        Me.RadioButton18.Name = "RadioButton18"
        Me.RadioButton18.Size = New System.Drawing.Size(47, 16)
        Me.RadioButton18.TabIndex = 1
        Me.RadioButton18.TabStop = True
        Me.RadioButton18.Text = "自動"
        Me.RadioButton18.UseVisualStyleBackColor = True
        '
        'tapRESIZE
        '
        Me.tapRESIZE.Controls.Add(Me.GroupBox22)
        Me.tapRESIZE.Controls.Add(Me.Button7)
        Me.tapRESIZE.Controls.Add(Me.GroupBox8)
        Me.tapRESIZE.Location = New System.Drawing.Point(4, 64)
        Me.tapRESIZE.Name = "tapRESIZE"
        Me.tapRESIZE.Size = New System.Drawing.Size(243, 389)
        Me.tapRESIZE.TabIndex = 3
        Me.tapRESIZE.Text = "リサイズ"
        Me.tapRESIZE.UseVisualStyleBackColor = True
        '
        'GroupBox22
        '
        Me.GroupBox22.Controls.Add(Me.Label72)
        Me.GroupBox22.Controls.Add(Me.Label73)
        Me.GroupBox22.Controls.Add(Me.Label78)
        Me.GroupBox22.Controls.Add(Me.Label79)
        Me.GroupBox22.Controls.Add(Me.Label82)
        Me.GroupBox22.Controls.Add(Me.Label83)
        Me.GroupBox22.Location = New System.Drawing.Point(10, 232)
        Me.GroupBox22.Name = "GroupBox22"
        Me.GroupBox22.Size = New System.Drawing.Size(178, 81)
        Me.GroupBox22.TabIndex = 6
        Me.GroupBox22.TabStop = False
        Me.GroupBox22.Text = "リサイズ後の情報"
        '
        'Label72
        '
        Me.Label72.Location = New System.Drawing.Point(128, 44)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(41, 19)
        Me.Label72.TabIndex = 55
        Me.Label72.Text = "Pixel"
        Me.Label72.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label73
        '
        Me.Label73.Location = New System.Drawing.Point(128, 25)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(41, 19)
        Me.Label73.TabIndex = 54
        Me.Label73.Text = "Pixel"
        Me.Label73.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label78
        '
        Me.Label78.Location = New System.Drawing.Point(67, 44)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(55, 19)
        Me.Label78.TabIndex = 49
        Me.Label78.Text = "99,999"
        Me.Label78.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label79
        '
        Me.Label79.Location = New System.Drawing.Point(67, 25)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(55, 19)
        Me.Label79.TabIndex = 48
        Me.Label79.Text = "99,999"
        Me.Label79.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label82
        '
        Me.Label82.Location = New System.Drawing.Point(17, 44)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(44, 19)
        Me.Label82.TabIndex = 45
        Me.Label82.Text = "高さ"
        Me.Label82.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label83
        '
        Me.Label83.Location = New System.Drawing.Point(17, 25)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(44, 19)
        Me.Label83.TabIndex = 44
        Me.Label83.Text = "幅"
        Me.Label83.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(62, 339)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(75, 23)
        Me.Button7.TabIndex = 7
        Me.Button7.Text = "実行"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.RadioButton25)
        Me.GroupBox8.Controls.Add(Me.GroupBox10)
        Me.GroupBox8.Controls.Add(Me.RadioButton26)
        Me.GroupBox8.Controls.Add(Me.GroupBox11)
        Me.GroupBox8.Location = New System.Drawing.Point(10, 13)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(268, 194)
        Me.GroupBox8.TabIndex = 59
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "リサイズ方法"
        '
        'RadioButton25
        '
        Me.RadioButton25.AutoSize = True
        Me.RadioButton25.Location = New System.Drawing.Point(17, 90)
        Me.RadioButton25.Name = "RadioButton25"
        Me.RadioButton25.Size = New System.Drawing.Size(71, 16)
        Me.RadioButton25.TabIndex = 2
        Me.RadioButton25.TabStop = True
        Me.RadioButton25.Text = "数値指定"
        Me.RadioButton25.UseVisualStyleBackColor = True
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.Label61)
        Me.GroupBox10.Controls.Add(Me.NumericUpDown8)
        Me.GroupBox10.Controls.Add(Me.Label65)
        Me.GroupBox10.Controls.Add(Me.NumericUpDown6)
        Me.GroupBox10.Location = New System.Drawing.Point(34, 90)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(228, 79)
        Me.GroupBox10.TabIndex = 3
        Me.GroupBox10.TabStop = False
        '
        'Label61
        '
        Me.Label61.Location = New System.Drawing.Point(15, 46)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(45, 19)
        Me.Label61.TabIndex = 58
        Me.Label61.Text = "大きさ"
        Me.Label61.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NumericUpDown8
        '
        Me.NumericUpDown8.Location = New System.Drawing.Point(62, 46)
        Me.NumericUpDown8.Name = "NumericUpDown8"
        Me.NumericUpDown8.Size = New System.Drawing.Size(54, 19)
        Me.NumericUpDown8.TabIndex = 59
        Me.NumericUpDown8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumericUpDown8.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'Label65
        '
        Me.Label65.Location = New System.Drawing.Point(15, 22)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(45, 19)
        Me.Label65.TabIndex = 43
        Me.Label65.Text = "幅"
        Me.Label65.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NumericUpDown6
        '
        Me.NumericUpDown6.Location = New System.Drawing.Point(62, 22)
        Me.NumericUpDown6.Name = "NumericUpDown6"
        Me.NumericUpDown6.Size = New System.Drawing.Size(54, 19)
        Me.NumericUpDown6.TabIndex = 57
        Me.NumericUpDown6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumericUpDown6.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'RadioButton26
        '
        Me.RadioButton26.AutoSize = True
        Me.RadioButton26.Location = New System.Drawing.Point(17, 24)
        Me.RadioButton26.Name = "RadioButton26"
        Me.RadioButton26.Size = New System.Drawing.Size(59, 16)
        Me.RadioButton26.TabIndex = 0
        Me.RadioButton26.TabStop = True
        Me.RadioButton26.Text = "率指定"
        Me.RadioButton26.UseVisualStyleBackColor = True
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.Label60)
        Me.GroupBox11.Controls.Add(Me.NumericUpDown7)
        Me.GroupBox11.Controls.Add(Me.Label69)
        Me.GroupBox11.Location = New System.Drawing.Point(34, 24)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(228, 50)
        Me.GroupBox11.TabIndex = 1
        Me.GroupBox11.TabStop = False
        '
        'Label60
        '
        Me.Label60.Location = New System.Drawing.Point(113, 23)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(45, 19)
        Me.Label60.TabIndex = 59
        Me.Label60.Text = "%"
        Me.Label60.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NumericUpDown7
        '
        Me.NumericUpDown7.Location = New System.Drawing.Point(63, 23)
        Me.NumericUpDown7.Name = "NumericUpDown7"
        Me.NumericUpDown7.Size = New System.Drawing.Size(44, 19)
        Me.NumericUpDown7.TabIndex = 58
        Me.NumericUpDown7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumericUpDown7.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'Label69
        '
        Me.Label69.Location = New System.Drawing.Point(15, 22)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(45, 19)
        Me.Label69.TabIndex = 43
        Me.Label69.Text = "率"
        Me.Label69.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tapTRIMING
        '
        Me.tapTRIMING.Controls.Add(Me.lblTRIMING_ERRMSG)
        Me.tapTRIMING.Controls.Add(Me.GroupBox12)
        Me.tapTRIMING.Controls.Add(Me.Button16)
        Me.tapTRIMING.Location = New System.Drawing.Point(4, 64)
        Me.tapTRIMING.Name = "tapTRIMING"
        Me.tapTRIMING.Size = New System.Drawing.Size(243, 389)
        Me.tapTRIMING.TabIndex = 9
        Me.tapTRIMING.Text = "トリミング"
        Me.tapTRIMING.UseVisualStyleBackColor = True
        '
        'lblTRIMING_ERRMSG
        '
        Me.lblTRIMING_ERRMSG.ForeColor = System.Drawing.Color.Red
        Me.lblTRIMING_ERRMSG.Location = New System.Drawing.Point(8, 147)
        Me.lblTRIMING_ERRMSG.Name = "lblTRIMING_ERRMSG"
        Me.lblTRIMING_ERRMSG.Size = New System.Drawing.Size(330, 33)
        Me.lblTRIMING_ERRMSG.TabIndex = 47
        Me.lblTRIMING_ERRMSG.Text = "選択範囲がありません" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "選択範囲が四角ではありません"
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.Label27)
        Me.GroupBox12.Controls.Add(Me.Label26)
        Me.GroupBox12.Controls.Add(Me.Label25)
        Me.GroupBox12.Controls.Add(Me.Label24)
        Me.GroupBox12.Controls.Add(Me.Label23)
        Me.GroupBox12.Controls.Add(Me.Label22)
        Me.GroupBox12.Controls.Add(Me.Label21)
        Me.GroupBox12.Controls.Add(Me.Label19)
        Me.GroupBox12.Controls.Add(Me.Label18)
        Me.GroupBox12.Controls.Add(Me.Label17)
        Me.GroupBox12.Controls.Add(Me.Label16)
        Me.GroupBox12.Controls.Add(Me.Label14)
        Me.GroupBox12.Location = New System.Drawing.Point(10, 15)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(178, 129)
        Me.GroupBox12.TabIndex = 1
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "選択範囲情報"
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(128, 44)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(41, 19)
        Me.Label27.TabIndex = 55
        Me.Label27.Text = "Pixel"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(128, 25)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(41, 19)
        Me.Label26.TabIndex = 54
        Me.Label26.Text = "Pixel"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(128, 95)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(41, 19)
        Me.Label25.TabIndex = 53
        Me.Label25.Text = "Pixel"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(128, 76)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(41, 19)
        Me.Label24.TabIndex = 52
        Me.Label24.Text = "Pixel"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(67, 95)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(55, 19)
        Me.Label23.TabIndex = 51
        Me.Label23.Text = "99,999"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(67, 76)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(55, 19)
        Me.Label22.TabIndex = 50
        Me.Label22.Text = "99,999"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(67, 44)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(55, 19)
        Me.Label21.TabIndex = 49
        Me.Label21.Text = "99,999"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(67, 25)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(55, 19)
        Me.Label19.TabIndex = 48
        Me.Label19.Text = "99,999"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(17, 95)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(44, 19)
        Me.Label18.TabIndex = 47
        Me.Label18.Text = "上位置"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(17, 76)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(44, 19)
        Me.Label17.TabIndex = 46
        Me.Label17.Text = "左位置"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(17, 44)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(44, 19)
        Me.Label16.TabIndex = 45
        Me.Label16.Text = "高さ"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(17, 25)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(44, 19)
        Me.Label14.TabIndex = 44
        Me.Label14.Text = "幅"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button16
        '
        Me.Button16.Location = New System.Drawing.Point(161, 204)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(75, 23)
        Me.Button16.TabIndex = 0
        Me.Button16.Text = "実行"
        Me.Button16.UseVisualStyleBackColor = True
        '
        'tapFRIP
        '
        Me.tapFRIP.Controls.Add(Me.GroupBox9)
        Me.tapFRIP.Location = New System.Drawing.Point(4, 64)
        Me.tapFRIP.Name = "tapFRIP"
        Me.tapFRIP.Size = New System.Drawing.Size(243, 389)
        Me.tapFRIP.TabIndex = 10
        Me.tapFRIP.Text = "回転・反転"
        Me.tapFRIP.UseVisualStyleBackColor = True
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.RadioButton23)
        Me.GroupBox9.Controls.Add(Me.GroupBox23)
        Me.GroupBox9.Controls.Add(Me.RadioButton24)
        Me.GroupBox9.Controls.Add(Me.GroupBox24)
        Me.GroupBox9.Location = New System.Drawing.Point(10, 24)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(268, 194)
        Me.GroupBox9.TabIndex = 60
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "リサイズ方法"
        '
        'RadioButton23
        '
        Me.RadioButton23.AutoSize = True
        Me.RadioButton23.Location = New System.Drawing.Point(17, 112)
        Me.RadioButton23.Name = "RadioButton23"
        Me.RadioButton23.Size = New System.Drawing.Size(47, 16)
        Me.RadioButton23.TabIndex = 2
        Me.RadioButton23.TabStop = True
        Me.RadioButton23.Text = "反転"
        Me.RadioButton23.UseVisualStyleBackColor = True
        '
        'GroupBox23
        '
        Me.GroupBox23.Controls.Add(Me.Button11)
        Me.GroupBox23.Controls.Add(Me.Button8)
        Me.GroupBox23.Location = New System.Drawing.Point(34, 112)
        Me.GroupBox23.Name = "GroupBox23"
        Me.GroupBox23.Size = New System.Drawing.Size(228, 61)
        Me.GroupBox23.TabIndex = 3
        Me.GroupBox23.TabStop = False
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(125, 23)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(75, 23)
        Me.Button11.TabIndex = 61
        Me.Button11.Text = "上下"
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(32, 23)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(75, 23)
        Me.Button8.TabIndex = 60
        Me.Button8.Text = "左右"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'RadioButton24
        '
        Me.RadioButton24.AutoSize = True
        Me.RadioButton24.Location = New System.Drawing.Point(17, 24)
        Me.RadioButton24.Name = "RadioButton24"
        Me.RadioButton24.Size = New System.Drawing.Size(47, 16)
        Me.RadioButton24.TabIndex = 0
        Me.RadioButton24.TabStop = True
        Me.RadioButton24.Text = "回転"
        Me.RadioButton24.UseVisualStyleBackColor = True
        '
        'GroupBox24
        '
        Me.GroupBox24.Controls.Add(Me.Label64)
        Me.GroupBox24.Controls.Add(Me.NumericUpDown11)
        Me.GroupBox24.Controls.Add(Me.Label66)
        Me.GroupBox24.Location = New System.Drawing.Point(34, 24)
        Me.GroupBox24.Name = "GroupBox24"
        Me.GroupBox24.Size = New System.Drawing.Size(228, 50)
        Me.GroupBox24.TabIndex = 1
        Me.GroupBox24.TabStop = False
        '
        'Label64
        '
        Me.Label64.Location = New System.Drawing.Point(113, 23)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(45, 19)
        Me.Label64.TabIndex = 59
        Me.Label64.Text = "%"
        Me.Label64.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NumericUpDown11
        '
        Me.NumericUpDown11.Location = New System.Drawing.Point(63, 23)
        Me.NumericUpDown11.Name = "NumericUpDown11"
        Me.NumericUpDown11.Size = New System.Drawing.Size(44, 19)
        Me.NumericUpDown11.TabIndex = 58
        Me.NumericUpDown11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumericUpDown11.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'Label66
        '
        Me.Label66.Location = New System.Drawing.Point(15, 22)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(45, 19)
        Me.Label66.TabIndex = 43
        Me.Label66.Text = "率"
        Me.Label66.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabPage16
        '
        Me.TabPage16.Controls.Add(Me.tabPICTURE_CONVERT)
        Me.TabPage16.Location = New System.Drawing.Point(4, 24)
        Me.TabPage16.Name = "TabPage16"
        Me.TabPage16.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage16.Size = New System.Drawing.Size(250, 458)
        Me.TabPage16.TabIndex = 1
        Me.TabPage16.Text = "変換出力"
        Me.TabPage16.UseVisualStyleBackColor = True
        '
        'tabPICTURE_CONVERT
        '
        Me.tabPICTURE_CONVERT.ControlColor = System.Drawing.SystemColors.Control
        Me.tabPICTURE_CONVERT.Controls.Add(Me.tapEXPORT_SPLIT)
        Me.tabPICTURE_CONVERT.Controls.Add(Me.tapEXPORT_PDF)
        Me.tabPICTURE_CONVERT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabPICTURE_CONVERT.Location = New System.Drawing.Point(3, 3)
        Me.tabPICTURE_CONVERT.Name = "tabPICTURE_CONVERT"
        Me.tabPICTURE_CONVERT.SelectedIndex = 0
        Me.tabPICTURE_CONVERT.Size = New System.Drawing.Size(244, 452)
        Me.tabPICTURE_CONVERT.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.tabPICTURE_CONVERT.TabBackColor = System.Drawing.Color.Gray
        Me.tabPICTURE_CONVERT.TabForeColor = System.Drawing.Color.Red
        Me.tabPICTURE_CONVERT.TabIndex = 0
        '
        'tapEXPORT_SPLIT
        '
        Me.tapEXPORT_SPLIT.Location = New System.Drawing.Point(4, 28)
        Me.tapEXPORT_SPLIT.Name = "tapEXPORT_SPLIT"
        Me.tapEXPORT_SPLIT.Padding = New System.Windows.Forms.Padding(3)
        Me.tapEXPORT_SPLIT.Size = New System.Drawing.Size(236, 420)
        Me.tapEXPORT_SPLIT.TabIndex = 0
        Me.tapEXPORT_SPLIT.Text = "切り出し"
        Me.tapEXPORT_SPLIT.UseVisualStyleBackColor = True
        '
        'tapEXPORT_PDF
        '
        Me.tapEXPORT_PDF.Location = New System.Drawing.Point(4, 28)
        Me.tapEXPORT_PDF.Name = "tapEXPORT_PDF"
        Me.tapEXPORT_PDF.Padding = New System.Windows.Forms.Padding(3)
        Me.tapEXPORT_PDF.Size = New System.Drawing.Size(236, 420)
        Me.tapEXPORT_PDF.TabIndex = 1
        Me.tapEXPORT_PDF.Text = "PDF"
        Me.tapEXPORT_PDF.UseVisualStyleBackColor = True
        '
        'ProcessForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(258, 486)
        Me.Controls.Add(Me.tabEDITOPTION)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "ProcessForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "プロセス"
        Me.tabEDITOPTION.ResumeLayout(False)
        Me.TabPage15.ResumeLayout(False)
        Me.tabPICTURE_EDIT.ResumeLayout(False)
        Me.tapCOLOR_BALANCE_CHANGE.ResumeLayout(False)
        Me.grpCOLOR_BALANCE_CHANGE_RGB.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.nudCOLOR_BALANCE_B, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudCOLOR_BALANCE_G, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudCOLOR_BALANCE_R, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trkCOLOR_BALANCE_R, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trkCOLOR_BALANCE_G, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trkCOLOR_BALANCE_B, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.NumericUpDown5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBar4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tapCOLOR_REPLACE.ResumeLayout(False)
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.tapPRESET.ResumeLayout(False)
        Me.GroupBox25.ResumeLayout(False)
        Me.GroupBox25.PerformLayout()
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        Me.grpPRESET_MONOCRO.ResumeLayout(False)
        Me.grpPRESET_MONOCRO.PerformLayout()
        Me.tapPAINT.ResumeLayout(False)
        Me.GroupBox17.ResumeLayout(False)
        Me.GroupBox17.PerformLayout()
        Me.GroupBox20.ResumeLayout(False)
        Me.tapEFFECT.ResumeLayout(False)
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox16.PerformLayout()
        Me.tapRESIZE.ResumeLayout(False)
        Me.GroupBox22.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        CType(Me.NumericUpDown8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox11.ResumeLayout(False)
        CType(Me.NumericUpDown7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tapTRIMING.ResumeLayout(False)
        Me.GroupBox12.ResumeLayout(False)
        Me.tapFRIP.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox23.ResumeLayout(False)
        Me.GroupBox24.ResumeLayout(False)
        CType(Me.NumericUpDown11, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage16.ResumeLayout(False)
        Me.tabPICTURE_CONVERT.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tabEDITOPTION As csCore.Forms.csTabControl
    Friend WithEvents TabPage15 As System.Windows.Forms.TabPage
    Friend WithEvents tabPICTURE_EDIT As csCore.Forms.csTabControl
    Friend WithEvents tapCOLOR_BALANCE_CHANGE As System.Windows.Forms.TabPage
    Friend WithEvents cmdCOLOR_BALANCE_CHANGE_EXEC As System.Windows.Forms.Button
    Friend WithEvents grpCOLOR_BALANCE_CHANGE_RGB As csCore.Forms.csGroupBox
    Friend WithEvents GroupBox6 As csCore.Forms.csGroupBox
    Friend WithEvents rdoCOLOR_BALANCE_CALCTYPE2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoCOLOR_BALANCE_CALCTYPE1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents nudCOLOR_BALANCE_B As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudCOLOR_BALANCE_G As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudCOLOR_BALANCE_R As System.Windows.Forms.NumericUpDown
    Friend WithEvents trkCOLOR_BALANCE_R As csCore.Forms.csTrackBar
    Friend WithEvents trkCOLOR_BALANCE_G As csCore.Forms.csTrackBar
    Friend WithEvents trkCOLOR_BALANCE_B As csCore.Forms.csTrackBar
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As csCore.Forms.csGroupBox
    Friend WithEvents NumericUpDown5 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents TrackBar4 As csCore.Forms.csTrackBar
    Friend WithEvents NumericUpDown4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents TrackBar1 As csCore.Forms.csTrackBar
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents tapCOLOR_REPLACE As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox13 As csCore.Forms.csGroupBox
    Friend WithEvents RadioButton6 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As csCore.Forms.csGroupBox
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox5 As csCore.Forms.csGroupBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents lblFORMFORECOLOR As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As csCore.Forms.csGroupBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents tapPRESET As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox25 As csCore.Forms.csGroupBox
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents RadioButton27 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton28 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton29 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton30 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox15 As csCore.Forms.csGroupBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents RadioButton11 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton12 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton13 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton14 As System.Windows.Forms.RadioButton
    Friend WithEvents grpPRESET_MONOCRO As csCore.Forms.csGroupBox
    Friend WithEvents cmdPRESET_MONOCRO_EXEC As System.Windows.Forms.Button
    Friend WithEvents rdoPRESET_MONOCRO_OPT4 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoPRESET_MONOCRO_OPT3 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoPRESET_MONOCRO_OPT2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoPRESET_MONOCRO_OPT1 As System.Windows.Forms.RadioButton
    Friend WithEvents tapPAINT As System.Windows.Forms.TabPage
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents GroupBox17 As csCore.Forms.csGroupBox
    Friend WithEvents RadioButton19 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton20 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton21 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton22 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox20 As csCore.Forms.csGroupBox
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents tapEFFECT As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox16 As csCore.Forms.csGroupBox
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents RadioButton15 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton16 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton17 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton18 As System.Windows.Forms.RadioButton
    Friend WithEvents tapRESIZE As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox22 As csCore.Forms.csGroupBox
    Friend WithEvents Label72 As System.Windows.Forms.Label
    Friend WithEvents Label73 As System.Windows.Forms.Label
    Friend WithEvents Label78 As System.Windows.Forms.Label
    Friend WithEvents Label79 As System.Windows.Forms.Label
    Friend WithEvents Label82 As System.Windows.Forms.Label
    Friend WithEvents Label83 As System.Windows.Forms.Label
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents GroupBox8 As csCore.Forms.csGroupBox
    Friend WithEvents RadioButton25 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox10 As csCore.Forms.csGroupBox
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown8 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown6 As System.Windows.Forms.NumericUpDown
    Friend WithEvents RadioButton26 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox11 As csCore.Forms.csGroupBox
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown7 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label69 As System.Windows.Forms.Label
    Friend WithEvents tapTRIMING As System.Windows.Forms.TabPage
    Friend WithEvents lblTRIMING_ERRMSG As System.Windows.Forms.Label
    Friend WithEvents GroupBox12 As csCore.Forms.csGroupBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Button16 As System.Windows.Forms.Button
    Friend WithEvents tapFRIP As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox9 As csCore.Forms.csGroupBox
    Friend WithEvents RadioButton23 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox23 As csCore.Forms.csGroupBox
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents RadioButton24 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox24 As csCore.Forms.csGroupBox
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown11 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label66 As System.Windows.Forms.Label
    Friend WithEvents TabPage16 As System.Windows.Forms.TabPage
    Friend WithEvents tabPICTURE_CONVERT As csCore.Forms.csTabControl
    Friend WithEvents tapEXPORT_SPLIT As System.Windows.Forms.TabPage
    Friend WithEvents tapEXPORT_PDF As System.Windows.Forms.TabPage
    Public WithEvents lblFORMBACKCOLOR As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button

End Class

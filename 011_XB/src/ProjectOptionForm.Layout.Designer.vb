Partial Public Class ProjectOptionForm
	Inherits csCore.Forms.csDialogBaseForm
	<System.Diagnostics.DebuggerStepThrough()>
	Private Sub InitializeComponentPart2()
        Me.Button1.Location = New System.Drawing.Point(154, 23)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(53, 19)
        Me.Button1.TabIndex = 42
        Me.Button1.Text = "初期値"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'lblVIEWBACKOPT1_1
        '
        Me.lblVIEWBACKOPT1_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblVIEWBACKOPT1_1.Location = New System.Drawing.Point(115, 23)
        Me.lblVIEWBACKOPT1_1.Name = "lblVIEWBACKOPT1_1"
        Me.lblVIEWBACKOPT1_1.Size = New System.Drawing.Size(36, 19)
        Me.lblVIEWBACKOPT1_1.TabIndex = 9
        Me.ttpMSG.SetToolTip(Me.lblVIEWBACKOPT1_1, "クリックするとカラーダイアログが表示されます")
        '
        'cmdVIEWBACKOPT3_1
        '
        Me.cmdVIEWBACKOPT3_1.Location = New System.Drawing.Point(422, 51)
        Me.cmdVIEWBACKOPT3_1.Name = "cmdVIEWBACKOPT3_1"
        Me.cmdVIEWBACKOPT3_1.Size = New System.Drawing.Size(43, 19)
        Me.cmdVIEWBACKOPT3_1.TabIndex = 8
        Me.cmdVIEWBACKOPT3_1.Text = "参照"
        Me.cmdVIEWBACKOPT3_1.UseVisualStyleBackColor = True
        '
        'txtVIEWBACKOPT3_1
        '
        Me.txtVIEWBACKOPT3_1.Location = New System.Drawing.Point(116, 52)
        Me.txtVIEWBACKOPT3_1.Name = "txtVIEWBACKOPT3_1"
        Me.txtVIEWBACKOPT3_1.Size = New System.Drawing.Size(300, 19)
        Me.txtVIEWBACKOPT3_1.TabIndex = 7
        '
        'rdoVIEWBACKOPT_3
        '
        Me.rdoVIEWBACKOPT_3.AutoSize = True
        Me.rdoVIEWBACKOPT_3.Location = New System.Drawing.Point(16, 52)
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
        Me.rdoVIEWBACKOPT_1.Location = New System.Drawing.Point(16, 23)
        Me.rdoVIEWBACKOPT_1.Name = "rdoVIEWBACKOPT_1"
        Me.rdoVIEWBACKOPT_1.Size = New System.Drawing.Size(79, 16)
        Me.rdoVIEWBACKOPT_1.TabIndex = 0
        Me.rdoVIEWBACKOPT_1.TabStop = True
        Me.rdoVIEWBACKOPT_1.Text = "単色(既定)"
        Me.rdoVIEWBACKOPT_1.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(436, 114)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(28, 19)
        Me.Label13.TabIndex = 42
        Me.Label13.Text = "(右)"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'nudVIEWPADDING_4
        '
        Me.nudVIEWPADDING_4.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudVIEWPADDING_4.Location = New System.Drawing.Point(467, 113)
        Me.nudVIEWPADDING_4.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.nudVIEWPADDING_4.Name = "nudVIEWPADDING_4"
        Me.nudVIEWPADDING_4.Size = New System.Drawing.Size(43, 19)
        Me.nudVIEWPADDING_4.TabIndex = 41
        Me.nudVIEWPADDING_4.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(358, 114)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(28, 19)
        Me.Label12.TabIndex = 40
        Me.Label12.Text = "(左)"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'nudVIEWPADDING_3
        '
        Me.nudVIEWPADDING_3.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudVIEWPADDING_3.Location = New System.Drawing.Point(389, 113)
        Me.nudVIEWPADDING_3.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.nudVIEWPADDING_3.Name = "nudVIEWPADDING_3"
        Me.nudVIEWPADDING_3.Size = New System.Drawing.Size(43, 19)
        Me.nudVIEWPADDING_3.TabIndex = 39
        Me.nudVIEWPADDING_3.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(279, 114)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(28, 19)
        Me.Label11.TabIndex = 38
        Me.Label11.Text = "(下)"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'nudVIEWPADDING_2
        '
        Me.nudVIEWPADDING_2.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudVIEWPADDING_2.Location = New System.Drawing.Point(310, 113)
        Me.nudVIEWPADDING_2.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.nudVIEWPADDING_2.Name = "nudVIEWPADDING_2"
        Me.nudVIEWPADDING_2.Size = New System.Drawing.Size(43, 19)
        Me.nudVIEWPADDING_2.TabIndex = 37
        Me.nudVIEWPADDING_2.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(202, 114)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(28, 19)
        Me.Label10.TabIndex = 36
        Me.Label10.Text = "(上)"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'nudVIEWPADDING_1
        '
        Me.nudVIEWPADDING_1.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudVIEWPADDING_1.Location = New System.Drawing.Point(233, 113)
        Me.nudVIEWPADDING_1.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.nudVIEWPADDING_1.Name = "nudVIEWPADDING_1"
        Me.nudVIEWPADDING_1.Size = New System.Drawing.Size(43, 19)
        Me.nudVIEWPADDING_1.TabIndex = 35
        Me.nudVIEWPADDING_1.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(111, 114)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(38, 19)
        Me.Label7.TabIndex = 34
        Me.Label7.Text = "(全体)"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(14, 114)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(103, 19)
        Me.Label6.TabIndex = 33
        Me.Label6.Text = "マージン(内余白)"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudVIEWPADDING
        '
        Me.nudVIEWPADDING.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudVIEWPADDING.Location = New System.Drawing.Point(155, 113)
        Me.nudVIEWPADDING.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.nudVIEWPADDING.Name = "nudVIEWPADDING"
        Me.nudVIEWPADDING.Size = New System.Drawing.Size(43, 19)
        Me.nudVIEWPADDING.TabIndex = 32
        Me.nudVIEWPADDING.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'TabPage13
        '
        Me.TabPage13.Controls.Add(Me.GroupBox33)
        Me.TabPage13.Controls.Add(Me.GroupBox31)
        Me.TabPage13.Controls.Add(Me.GroupBox6)
        Me.TabPage13.Location = New System.Drawing.Point(4, 22)
        Me.TabPage13.Name = "TabPage13"
        Me.TabPage13.Size = New System.Drawing.Size(600, 399)
        Me.TabPage13.TabIndex = 2
        Me.TabPage13.Text = "ディテールビュー(サムネイル)"
        Me.TabPage13.UseVisualStyleBackColor = True
        '
        'GroupBox33
        '
        Me.GroupBox33.Controls.Add(Me.chkDRAWELLIPSE)
        Me.GroupBox33.Controls.Add(Me.Panel4)
        Me.GroupBox33.Controls.Add(Me.Label26)
        Me.GroupBox33.Location = New System.Drawing.Point(16, 224)
        Me.GroupBox33.Name = "GroupBox33"
        Me.GroupBox33.Size = New System.Drawing.Size(303, 144)
        Me.GroupBox33.TabIndex = 17
        Me.GroupBox33.TabStop = False
        Me.GroupBox33.Text = "視覚効果"
        '
        'chkDRAWELLIPSE
        '
        Me.chkDRAWELLIPSE.AutoSize = True
        Me.chkDRAWELLIPSE.Location = New System.Drawing.Point(15, 119)
        Me.chkDRAWELLIPSE.Name = "chkDRAWELLIPSE"
        Me.chkDRAWELLIPSE.Size = New System.Drawing.Size(135, 16)
        Me.chkDRAWELLIPSE.TabIndex = 26
        Me.chkDRAWELLIPSE.Text = "サムネイルの角を丸める"
        Me.chkDRAWELLIPSE.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.Label4)
        Me.Panel4.Controls.Add(Me.rdoPCLDRAWSHADOW_4)
        Me.Panel4.Controls.Add(Me.nudPCLSHADOWDEPTH)
        Me.Panel4.Controls.Add(Me.rdoPCLDRAWSHADOW_3)
        Me.Panel4.Controls.Add(Me.rdoPCLDRAWSHADOW_2)
        Me.Panel4.Controls.Add(Me.rdoPCLDRAWSHADOW_1)
        Me.Panel4.Location = New System.Drawing.Point(82, 14)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(207, 96)
        Me.Panel4.TabIndex = 25
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(88, 37)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(55, 19)
        Me.Label4.TabIndex = 29
        Me.Label4.Text = "影の深さ"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'rdoPCLDRAWSHADOW_4
        '
        Me.rdoPCLDRAWSHADOW_4.AutoSize = True
        Me.rdoPCLDRAWSHADOW_4.Location = New System.Drawing.Point(12, 72)
        Me.rdoPCLDRAWSHADOW_4.Name = "rdoPCLDRAWSHADOW_4"
        Me.rdoPCLDRAWSHADOW_4.Size = New System.Drawing.Size(58, 16)
        Me.rdoPCLDRAWSHADOW_4.TabIndex = 3
        Me.rdoPCLDRAWSHADOW_4.TabStop = True
        Me.rdoPCLDRAWSHADOW_4.Text = "フロート"
        Me.rdoPCLDRAWSHADOW_4.UseVisualStyleBackColor = True
        '
        'nudPCLSHADOWDEPTH
        '
        Me.nudPCLSHADOWDEPTH.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nudPCLSHADOWDEPTH.Location = New System.Drawing.Point(146, 37)
        Me.nudPCLSHADOWDEPTH.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.nudPCLSHADOWDEPTH.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nudPCLSHADOWDEPTH.Name = "nudPCLSHADOWDEPTH"
        Me.nudPCLSHADOWDEPTH.Size = New System.Drawing.Size(43, 19)
        Me.nudPCLSHADOWDEPTH.TabIndex = 28
        Me.nudPCLSHADOWDEPTH.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'rdoPCLDRAWSHADOW_3
        '
        Me.rdoPCLDRAWSHADOW_3.AutoSize = True
        Me.rdoPCLDRAWSHADOW_3.Location = New System.Drawing.Point(12, 50)
        Me.rdoPCLDRAWSHADOW_3.Name = "rdoPCLDRAWSHADOW_3"
        Me.rdoPCLDRAWSHADOW_3.Size = New System.Drawing.Size(71, 16)
        Me.rdoPCLDRAWSHADOW_3.TabIndex = 2
        Me.rdoPCLDRAWSHADOW_3.TabStop = True
        Me.rdoPCLDRAWSHADOW_3.Text = "ボックス(2)"
        Me.rdoPCLDRAWSHADOW_3.UseVisualStyleBackColor = True
        '
        'rdoPCLDRAWSHADOW_2
        '
        Me.rdoPCLDRAWSHADOW_2.AutoSize = True
        Me.rdoPCLDRAWSHADOW_2.Location = New System.Drawing.Point(12, 28)
        Me.rdoPCLDRAWSHADOW_2.Name = "rdoPCLDRAWSHADOW_2"
        Me.rdoPCLDRAWSHADOW_2.Size = New System.Drawing.Size(71, 16)
        Me.rdoPCLDRAWSHADOW_2.TabIndex = 1
        Me.rdoPCLDRAWSHADOW_2.TabStop = True
        Me.rdoPCLDRAWSHADOW_2.Text = "ボックス(1)"
        Me.rdoPCLDRAWSHADOW_2.UseVisualStyleBackColor = True
        '
        'rdoPCLDRAWSHADOW_1
        '
        Me.rdoPCLDRAWSHADOW_1.AutoSize = True
        Me.rdoPCLDRAWSHADOW_1.Location = New System.Drawing.Point(12, 6)
        Me.rdoPCLDRAWSHADOW_1.Name = "rdoPCLDRAWSHADOW_1"
        Me.rdoPCLDRAWSHADOW_1.Size = New System.Drawing.Size(44, 16)
        Me.rdoPCLDRAWSHADOW_1.TabIndex = 0
        Me.rdoPCLDRAWSHADOW_1.TabStop = True
        Me.rdoPCLDRAWSHADOW_1.Text = "無し"
        Me.rdoPCLDRAWSHADOW_1.UseVisualStyleBackColor = True
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(13, 19)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(63, 19)
        Me.Label26.TabIndex = 24
        Me.Label26.Text = "影の描画"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox31
        '
        Me.GroupBox31.Controls.Add(Me.rdoPCLVIEWPAINTCOURSEOPTION_2)
        Me.GroupBox31.Controls.Add(Me.rdoPCLVIEWPAINTCOURSEOPTION_1)
        Me.GroupBox31.Location = New System.Drawing.Point(447, 224)
        Me.GroupBox31.Name = "GroupBox31"
        Me.GroupBox31.Size = New System.Drawing.Size(125, 65)
        Me.GroupBox31.TabIndex = 16
        Me.GroupBox31.TabStop = False
        Me.GroupBox31.Text = "表示方向"
        '
        'rdoPCLVIEWPAINTCOURSEOPTION_2
        '
        Me.rdoPCLVIEWPAINTCOURSEOPTION_2.AutoSize = True
        Me.rdoPCLVIEWPAINTCOURSEOPTION_2.Location = New System.Drawing.Point(16, 40)
        Me.rdoPCLVIEWPAINTCOURSEOPTION_2.Name = "rdoPCLVIEWPAINTCOURSEOPTION_2"
        Me.rdoPCLVIEWPAINTCOURSEOPTION_2.Size = New System.Drawing.Size(65, 16)
        Me.rdoPCLVIEWPAINTCOURSEOPTION_2.TabIndex = 3
        Me.rdoPCLVIEWPAINTCOURSEOPTION_2.TabStop = True
        Me.rdoPCLVIEWPAINTCOURSEOPTION_2.Text = "右から左"
        Me.rdoPCLVIEWPAINTCOURSEOPTION_2.UseVisualStyleBackColor = True
        '
        'rdoPCLVIEWPAINTCOURSEOPTION_1
        '
        Me.rdoPCLVIEWPAINTCOURSEOPTION_1.AutoSize = True
        Me.rdoPCLVIEWPAINTCOURSEOPTION_1.Location = New System.Drawing.Point(16, 18)
        Me.rdoPCLVIEWPAINTCOURSEOPTION_1.Name = "rdoPCLVIEWPAINTCOURSEOPTION_1"
        Me.rdoPCLVIEWPAINTCOURSEOPTION_1.Size = New System.Drawing.Size(97, 16)
        Me.rdoPCLVIEWPAINTCOURSEOPTION_1.TabIndex = 0
        Me.rdoPCLVIEWPAINTCOURSEOPTION_1.TabStop = True
        Me.rdoPCLVIEWPAINTCOURSEOPTION_1.Text = "左から右(既定)"
        Me.rdoPCLVIEWPAINTCOURSEOPTION_1.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Panel6)
        Me.GroupBox6.Controls.Add(Me.Label25)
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
        Me.GroupBox6.Location = New System.Drawing.Point(16, 15)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(556, 203)
        Me.GroupBox6.TabIndex = 4
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "デザイン"
        '
        'Panel6
        '
        Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel6.Controls.Add(Me.lblPCLIMAGEBORDERCLR_2)
        Me.Panel6.Controls.Add(Me.rdoPCLIMAGEBORDERCLR_2)
        Me.Panel6.Controls.Add(Me.rdoPCLIMAGEBORDERCLR_1)
        Me.Panel6.Location = New System.Drawing.Point(351, 88)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(194, 29)
        Me.Panel6.TabIndex = 35
        '
        'lblPCLIMAGEBORDERCLR_2
        '
        Me.lblPCLIMAGEBORDERCLR_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPCLIMAGEBORDERCLR_2.Location = New System.Drawing.Point(146, 4)
        Me.lblPCLIMAGEBORDERCLR_2.Name = "lblPCLIMAGEBORDERCLR_2"
        Me.lblPCLIMAGEBORDERCLR_2.Size = New System.Drawing.Size(36, 19)
        Me.lblPCLIMAGEBORDERCLR_2.TabIndex = 10
        Me.ttpMSG.SetToolTip(Me.lblPCLIMAGEBORDERCLR_2, "クリックするとカラーダイアログが表示されます")
        '
        'rdoPCLIMAGEBORDERCLR_2
        '
        Me.rdoPCLIMAGEBORDERCLR_2.AutoSize = True
        Me.rdoPCLIMAGEBORDERCLR_2.Location = New System.Drawing.Point(74, 6)
        Me.rdoPCLIMAGEBORDERCLR_2.Name = "rdoPCLIMAGEBORDERCLR_2"
        Me.rdoPCLIMAGEBORDERCLR_2.Size = New System.Drawing.Size(71, 16)
        Me.rdoPCLIMAGEBORDERCLR_2.TabIndex = 1
        Me.rdoPCLIMAGEBORDERCLR_2.TabStop = True
        Me.rdoPCLIMAGEBORDERCLR_2.Text = "塗りつぶし"
        Me.rdoPCLIMAGEBORDERCLR_2.UseVisualStyleBackColor = True
        '
        'rdoPCLIMAGEBORDERCLR_1
        '
        Me.rdoPCLIMAGEBORDERCLR_1.AutoSize = True
        Me.rdoPCLIMAGEBORDERCLR_1.Location = New System.Drawing.Point(12, 6)
        Me.rdoPCLIMAGEBORDERCLR_1.Name = "rdoPCLIMAGEBORDERCLR_1"
        Me.rdoPCLIMAGEBORDERCLR_1.Size = New System.Drawing.Size(44, 16)
        Me.rdoPCLIMAGEBORDERCLR_1.TabIndex = 0
        Me.rdoPCLIMAGEBORDERCLR_1.TabStop = True
        Me.rdoPCLIMAGEBORDERCLR_1.Text = "無し"
        Me.rdoPCLIMAGEBORDERCLR_1.UseVisualStyleBackColor = True
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(282, 93)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(76, 19)
        Me.Label25.TabIndex = 34
        Me.Label25.Text = "画像枠線色"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.lblPCLHIGHLIGHTCLR_2)
        Me.Panel2.Controls.Add(Me.rdoPCLHIGHLIGHTCLR_2)
        Me.Panel2.Controls.Add(Me.rdoPCLHIGHLIGHTCLR_1)
        Me.Panel2.Location = New System.Drawing.Point(82, 159)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(194, 29)
        Me.Panel2.TabIndex = 33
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
        Me.Label5.Location = New System.Drawing.Point(13, 164)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(60, 19)
        Me.Label5.TabIndex = 32
        Me.Label5.Text = "ハイライト"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(13, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(63, 19)
        Me.Label2.TabIndex = 31
        Me.Label2.Text = "描画サイズ"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudPCLSIZE
        '
        Me.nudPCLSIZE.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nudPCLSIZE.Location = New System.Drawing.Point(82, 23)
        Me.nudPCLSIZE.Maximum = New Decimal(New Integer() {600, 0, 0, 0})
        Me.nudPCLSIZE.Minimum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.nudPCLSIZE.Name = "nudPCLSIZE"
        Me.nudPCLSIZE.Size = New System.Drawing.Size(43, 19)
        Me.nudPCLSIZE.TabIndex = 30
        Me.nudPCLSIZE.Value = New Decimal(New Integer() {50, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(141, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(105, 19)
        Me.Label3.TabIndex = 27
        Me.Label3.Text = "パディング(外余白)"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudPCLPADDING
        '
        Me.nudPCLPADDING.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nudPCLPADDING.Location = New System.Drawing.Point(246, 23)
        Me.nudPCLPADDING.Name = "nudPCLPADDING"
        Me.nudPCLPADDING.Size = New System.Drawing.Size(43, 19)
        Me.nudPCLPADDING.TabIndex = 26
        Me.nudPCLPADDING.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(312, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(90, 19)
        Me.Label1.TabIndex = 25
        Me.Label1.Text = "マージン(内余白)"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudPCLMARGIN
        '
        Me.nudPCLMARGIN.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nudPCLMARGIN.Location = New System.Drawing.Point(408, 22)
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
        Me.Panel5.Location = New System.Drawing.Point(82, 124)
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
        Me.Label19.Location = New System.Drawing.Point(13, 129)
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
        Me.Panel3.Location = New System.Drawing.Point(82, 88)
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
        Me.Label17.Location = New System.Drawing.Point(13, 93)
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
        Me.Panel1.Location = New System.Drawing.Point(82, 52)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(463, 29)
        Me.Panel1.TabIndex = 19
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(443, 4)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(11, 19)
        Me.Label9.TabIndex = 32
        Me.Label9.Text = ")"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(297, 4)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(45, 19)
        Me.Label8.TabIndex = 26
        Me.Label8.Text = "(透明度"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tckPCLBACKCLR_2
        '
        Me.tckPCLBACKCLR_2.AutoSize = False
        Me.tckPCLBACKCLR_2.Location = New System.Drawing.Point(340, 4)
        Me.tckPCLBACKCLR_2.Maximum = 100
        Me.tckPCLBACKCLR_2.Name = "tckPCLBACKCLR_2"
        Me.tckPCLBACKCLR_2.Size = New System.Drawing.Size(104, 17)
        Me.tckPCLBACKCLR_2.TabIndex = 12
        Me.tckPCLBACKCLR_2.TickFrequency = 10
        '
        'chkPCLBACKCLR_2
        '
        Me.chkPCLBACKCLR_2.AutoSize = True
        Me.chkPCLBACKCLR_2.Location = New System.Drawing.Point(198, 5)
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
        Me.Label14.Location = New System.Drawing.Point(13, 57)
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
        Me.TabPage14.Controls.Add(Me.GroupBox34)
        Me.TabPage14.Location = New System.Drawing.Point(4, 22)
        Me.TabPage14.Name = "TabPage14"
        Me.TabPage14.Size = New System.Drawing.Size(600, 399)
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
        Me.GroupBox20.Visible = False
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
        Me.GroupBox14.Controls.Add(Me.nudIMVTHUMBNAIL_SIZE)
        Me.GroupBox14.Controls.Add(Me.Panel8)
        Me.GroupBox14.Controls.Add(Me.Label33)
        Me.GroupBox14.Controls.Add(Me.Label52)
        Me.GroupBox14.Location = New System.Drawing.Point(16, 15)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(555, 86)
        Me.GroupBox14.TabIndex = 7
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Text = "デザイン"
        '
        'nudIMVTHUMBNAIL_SIZE
        '
        Me.nudIMVTHUMBNAIL_SIZE.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nudIMVTHUMBNAIL_SIZE.Location = New System.Drawing.Point(99, 56)
        Me.nudIMVTHUMBNAIL_SIZE.Maximum = New Decimal(New Integer() {600, 0, 0, 0})
        Me.nudIMVTHUMBNAIL_SIZE.Minimum = New Decimal(New Integer() {150, 0, 0, 0})
        Me.nudIMVTHUMBNAIL_SIZE.Name = "nudIMVTHUMBNAIL_SIZE"
        Me.nudIMVTHUMBNAIL_SIZE.Size = New System.Drawing.Size(43, 19)
        Me.nudIMVTHUMBNAIL_SIZE.TabIndex = 32
        Me.nudIMVTHUMBNAIL_SIZE.Value = New Decimal(New Integer() {150, 0, 0, 0})
        '
        'Panel8
        '
        Me.Panel8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel8.Controls.Add(Me.Label30)
        Me.Panel8.Controls.Add(Me.Label31)
        Me.Panel8.Controls.Add(Me.tckIMVBACKCLR_2)
        Me.Panel8.Controls.Add(Me.chkIMVBACKCLR_2)
        Me.Panel8.Controls.Add(Me.lblIMVBACKCLR_2)
        Me.Panel8.Controls.Add(Me.rdoIMVBACKCLR_2)
        Me.Panel8.Controls.Add(Me.rdoIMVBACKCLR_1)
        Me.Panel8.Location = New System.Drawing.Point(99, 19)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(447, 29)
        Me.Panel8.TabIndex = 19
        '
        'Label30
        '
        Me.Label30.Location = New System.Drawing.Point(443, 4)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(11, 19)
        Me.Label30.TabIndex = 32
        Me.Label30.Text = ")"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label30.Visible = False
        '
        'Label31
        '
        Me.Label31.Location = New System.Drawing.Point(297, 4)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(45, 19)
        Me.Label31.TabIndex = 26
        Me.Label31.Text = "(透明度"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label31.Visible = False
        '
        'tckIMVBACKCLR_2
        '
        Me.tckIMVBACKCLR_2.AutoSize = False
        Me.tckIMVBACKCLR_2.Location = New System.Drawing.Point(340, 4)
        Me.tckIMVBACKCLR_2.Maximum = 100
        Me.tckIMVBACKCLR_2.Name = "tckIMVBACKCLR_2"
        Me.tckIMVBACKCLR_2.Size = New System.Drawing.Size(104, 17)
        Me.tckIMVBACKCLR_2.TabIndex = 12
        Me.tckIMVBACKCLR_2.TickFrequency = 10
        Me.tckIMVBACKCLR_2.Visible = False
        '
        'chkIMVBACKCLR_2
        '
        Me.chkIMVBACKCLR_2.AutoSize = True
        Me.chkIMVBACKCLR_2.Location = New System.Drawing.Point(198, 5)
        Me.chkIMVBACKCLR_2.Name = "chkIMVBACKCLR_2"
        Me.chkIMVBACKCLR_2.Size = New System.Drawing.Size(100, 16)
        Me.chkIMVBACKCLR_2.TabIndex = 11
        Me.chkIMVBACKCLR_2.Text = "透過処理を行う"
        Me.chkIMVBACKCLR_2.UseVisualStyleBackColor = True
        Me.chkIMVBACKCLR_2.Visible = False
        '
        'lblIMVBACKCLR_2
        '
        Me.lblIMVBACKCLR_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblIMVBACKCLR_2.Location = New System.Drawing.Point(146, 4)
        Me.lblIMVBACKCLR_2.Name = "lblIMVBACKCLR_2"
        Me.lblIMVBACKCLR_2.Size = New System.Drawing.Size(36, 19)
        Me.lblIMVBACKCLR_2.TabIndex = 10
        Me.ttpMSG.SetToolTip(Me.lblIMVBACKCLR_2, "クリックするとカラーダイアログが表示されます")
        '
        'rdoIMVBACKCLR_2
        '
        Me.rdoIMVBACKCLR_2.AutoSize = True
        Me.rdoIMVBACKCLR_2.Location = New System.Drawing.Point(74, 6)
        Me.rdoIMVBACKCLR_2.Name = "rdoIMVBACKCLR_2"
        Me.rdoIMVBACKCLR_2.Size = New System.Drawing.Size(71, 16)
        Me.rdoIMVBACKCLR_2.TabIndex = 1
        Me.rdoIMVBACKCLR_2.TabStop = True
        Me.rdoIMVBACKCLR_2.Text = "塗りつぶし"
        Me.rdoIMVBACKCLR_2.UseVisualStyleBackColor = True
        '
        'rdoIMVBACKCLR_1
        '
        Me.rdoIMVBACKCLR_1.AutoSize = True
        Me.rdoIMVBACKCLR_1.Location = New System.Drawing.Point(12, 6)
        Me.rdoIMVBACKCLR_1.Name = "rdoIMVBACKCLR_1"
        Me.rdoIMVBACKCLR_1.Size = New System.Drawing.Size(44, 16)
        Me.rdoIMVBACKCLR_1.TabIndex = 0
        Me.rdoIMVBACKCLR_1.TabStop = True
        Me.rdoIMVBACKCLR_1.Text = "無し"
        Me.rdoIMVBACKCLR_1.UseVisualStyleBackColor = True
        Me.rdoIMVBACKCLR_1.Visible = False
        '
        'Label33
        '
        Me.Label33.Location = New System.Drawing.Point(14, 24)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(46, 19)
        Me.Label33.TabIndex = 18
        Me.Label33.Text = "背景色"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label52
        '
        Me.Label52.Location = New System.Drawing.Point(14, 56)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(91, 19)
        Me.Label52.TabIndex = 33
        Me.Label52.Text = "サムネイルサイズ"
        Me.Label52.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.RadioButton20)
        Me.GroupBox13.Controls.Add(Me.RadioButton21)
        Me.GroupBox13.Location = New System.Drawing.Point(418, 254)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(125, 67)
        Me.GroupBox13.TabIndex = 6
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "表示方法"
        Me.GroupBox13.Visible = False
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
        'GroupBox34
        '
        Me.GroupBox34.Controls.Add(Me.chkDISP_IMAGEVIEW_TAGINFO)
        Me.GroupBox34.Location = New System.Drawing.Point(16, 107)
        Me.GroupBox34.Name = "GroupBox34"
        Me.GroupBox34.Size = New System.Drawing.Size(171, 47)
        Me.GroupBox34.TabIndex = 61
        Me.GroupBox34.TabStop = False
        Me.GroupBox34.Text = "表示オプション"
        '
        'chkDISP_IMAGEVIEW_TAGINFO
        '
        Me.chkDISP_IMAGEVIEW_TAGINFO.Location = New System.Drawing.Point(13, 18)
        Me.chkDISP_IMAGEVIEW_TAGINFO.Name = "chkDISP_IMAGEVIEW_TAGINFO"
        Me.chkDISP_IMAGEVIEW_TAGINFO.Size = New System.Drawing.Size(143, 19)
        Me.chkDISP_IMAGEVIEW_TAGINFO.TabIndex = 60
        Me.chkDISP_IMAGEVIEW_TAGINFO.Text = "タグ情報を表示"
        Me.chkDISP_IMAGEVIEW_TAGINFO.UseVisualStyleBackColor = True
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox43)
        Me.TabPage1.Controls.Add(Me.GroupBox44)
        Me.TabPage1.Controls.Add(Me.GroupBox41)
        Me.TabPage1.Controls.Add(Me.GroupBox39)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(627, 441)
        Me.TabPage1.TabIndex = 8
        Me.TabPage1.Text = "動作設定"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'GroupBox43
        '
        Me.GroupBox43.Controls.Add(Me.cmdPROJECT_FILTER_SET)
        Me.GroupBox43.Controls.Add(Me.chkUSE_PROJECT_FILTER)
        Me.GroupBox43.Location = New System.Drawing.Point(12, 89)
        Me.GroupBox43.Name = "GroupBox43"
        Me.GroupBox43.Size = New System.Drawing.Size(284, 47)
        Me.GroupBox43.TabIndex = 63
        Me.GroupBox43.TabStop = False
        Me.GroupBox43.Text = "プロジェクトフィルタ"
        '
        'cmdPROJECT_FILTER_SET
        '
        Me.cmdPROJECT_FILTER_SET.Location = New System.Drawing.Point(198, 16)
        Me.cmdPROJECT_FILTER_SET.Name = "cmdPROJECT_FILTER_SET"
        Me.cmdPROJECT_FILTER_SET.Size = New System.Drawing.Size(80, 20)
        Me.cmdPROJECT_FILTER_SET.TabIndex = 27
        Me.cmdPROJECT_FILTER_SET.Text = "フィルタ設定"
        Me.cmdPROJECT_FILTER_SET.UseVisualStyleBackColor = True
        '
        'chkUSE_PROJECT_FILTER
        '
        Me.chkUSE_PROJECT_FILTER.Location = New System.Drawing.Point(10, 18)
        Me.chkUSE_PROJECT_FILTER.Name = "chkUSE_PROJECT_FILTER"
        Me.chkUSE_PROJECT_FILTER.Size = New System.Drawing.Size(182, 19)
        Me.chkUSE_PROJECT_FILTER.TabIndex = 15
        Me.chkUSE_PROJECT_FILTER.Text = "プロジェクトフィルタを有効にする"
        Me.chkUSE_PROJECT_FILTER.UseVisualStyleBackColor = True
        '
        'GroupBox44
        '
        Me.GroupBox44.Controls.Add(Me.chkCTX_ALBUM_OPT_1)
        Me.GroupBox44.Controls.Add(Me.rdoCTX_ALBUM_OPT_3)
        Me.GroupBox44.Controls.Add(Me.rdoCTX_ALBUM_OPT_2)
        Me.GroupBox44.Controls.Add(Me.rdoCTX_ALBUM_OPT_1)
        Me.GroupBox44.Location = New System.Drawing.Point(12, 13)
    End Sub
End Class

Partial Public Class ProjectOptionForm
    Inherits csCore.Forms.csDialogBaseForm

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.tabOPTION = New System.Windows.Forms.TabControl()
        Me.tapPROJECTDESIGN = New System.Windows.Forms.TabPage()
        Me.pnlPROJECTDESIGN1 = New System.Windows.Forms.Panel()
        Me.TabControl3 = New System.Windows.Forms.TabControl()
        Me.TabPage11 = New System.Windows.Forms.TabPage()
        Me.chkDISP_IMAGE_PRIORITY = New System.Windows.Forms.CheckBox()
        Me.chkDISP_IMAGE_TAGINFO = New System.Windows.Forms.CheckBox()
        Me.chkDISP_IMAGE_SIZE = New System.Windows.Forms.CheckBox()
        Me.chkDISP_OBJECT_NAME = New System.Windows.Forms.CheckBox()
        Me.GroupBox28 = New System.Windows.Forms.GroupBox()
        Me.lblMINISLIDEVIEW_SLIDETIME = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.tckMINISLIDEVIEW_SLIDETIME = New System.Windows.Forms.TrackBar()
        Me.lblMINISLIDEVIEW_SIZE = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.tckMINISLIDEVIEW_SIZE = New System.Windows.Forms.TrackBar()
        Me.chkUSE_MINISLIDEVIEW = New System.Windows.Forms.CheckBox()
        Me.cmdMINISLIDEVIEW_BACKCOLOR_DEF = New System.Windows.Forms.Button()
        Me.lblMINISLIDEVIEW_BACKCOLOR = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.chkDISP_LAST_FILE_MARK = New System.Windows.Forms.CheckBox()
        Me.chkHIDDENDISP = New System.Windows.Forms.CheckBox()
        Me.GroupBox23 = New System.Windows.Forms.GroupBox()
        Me.cmdTARGET_BORDER_COLOR_DEF = New System.Windows.Forms.Button()
        Me.lblTARGET_BORDER_COLOR = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.GroupBox18 = New System.Windows.Forms.GroupBox()
        Me.cmdTHUMBNAIL_TEXT_BACKCOLOR_DEF = New System.Windows.Forms.Button()
        Me.cmdTHUMBNAIL_TEXT_FORECOLOR_DEF = New System.Windows.Forms.Button()
        Me.lblTHUMBNAIL_TEXT_BACKCOLOR = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.lblTHUMBNAIL_TEXT_FORECOLOR = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.GroupBox32 = New System.Windows.Forms.GroupBox()
        Me.cmdTAB_FORECOLOR_DEF = New System.Windows.Forms.Button()
        Me.cmdTAB_BACKCOLOR_DEF = New System.Windows.Forms.Button()
        Me.lblTAB_FORECOLOR = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.lblTAB_BACKCOLOR = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.GroupBox26 = New System.Windows.Forms.GroupBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lblFORMBACKCOLOR = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.lblFORMFORECOLOR = New System.Windows.Forms.Label()
        Me.cmdFORMBACKCOLORDEF = New System.Windows.Forms.Button()
        Me.cmdFORMFORECOLORDEF = New System.Windows.Forms.Button()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.cobICONTHEME = New System.Windows.Forms.ComboBox()
        Me.chkDISP_IMAGE_FILENAME = New System.Windows.Forms.CheckBox()
        Me.TabPage12 = New System.Windows.Forms.TabPage()
        Me.grpVIEWBACKOPT = New System.Windows.Forms.GroupBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.lblVIEWBACKOPT1_1 = New System.Windows.Forms.Label()
        Me.cmdVIEWBACKOPT3_1 = New System.Windows.Forms.Button()
        Me.txtVIEWBACKOPT3_1 = New System.Windows.Forms.TextBox()
        Me.rdoVIEWBACKOPT_3 = New System.Windows.Forms.RadioButton()
        Me.rdoVIEWBACKOPT_1 = New System.Windows.Forms.RadioButton()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.nudVIEWPADDING_4 = New System.Windows.Forms.NumericUpDown()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.nudVIEWPADDING_3 = New System.Windows.Forms.NumericUpDown()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.nudVIEWPADDING_2 = New System.Windows.Forms.NumericUpDown()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.nudVIEWPADDING_1 = New System.Windows.Forms.NumericUpDown()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.nudVIEWPADDING = New System.Windows.Forms.NumericUpDown()
        Me.TabPage13 = New System.Windows.Forms.TabPage()
        Me.GroupBox33 = New System.Windows.Forms.GroupBox()
        Me.chkDRAWELLIPSE = New System.Windows.Forms.CheckBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.rdoPCLDRAWSHADOW_4 = New System.Windows.Forms.RadioButton()
        Me.nudPCLSHADOWDEPTH = New System.Windows.Forms.NumericUpDown()
        Me.rdoPCLDRAWSHADOW_3 = New System.Windows.Forms.RadioButton()
        Me.rdoPCLDRAWSHADOW_2 = New System.Windows.Forms.RadioButton()
        Me.rdoPCLDRAWSHADOW_1 = New System.Windows.Forms.RadioButton()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.GroupBox31 = New System.Windows.Forms.GroupBox()
        Me.rdoPCLVIEWPAINTCOURSEOPTION_2 = New System.Windows.Forms.RadioButton()
        Me.rdoPCLVIEWPAINTCOURSEOPTION_1 = New System.Windows.Forms.RadioButton()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.lblPCLIMAGEBORDERCLR_2 = New System.Windows.Forms.Label()
        Me.rdoPCLIMAGEBORDERCLR_2 = New System.Windows.Forms.RadioButton()
        Me.rdoPCLIMAGEBORDERCLR_1 = New System.Windows.Forms.RadioButton()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblPCLHIGHLIGHTCLR_2 = New System.Windows.Forms.Label()
        Me.rdoPCLHIGHLIGHTCLR_2 = New System.Windows.Forms.RadioButton()
        Me.rdoPCLHIGHLIGHTCLR_1 = New System.Windows.Forms.RadioButton()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.nudPCLSIZE = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.nudPCLPADDING = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.nudPCLMARGIN = New System.Windows.Forms.NumericUpDown()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.lblPCLSELECTCLR_2 = New System.Windows.Forms.Label()
        Me.rdoPCLSELECTCLR_2 = New System.Windows.Forms.RadioButton()
        Me.rdoPCLSELECTCLR_1 = New System.Windows.Forms.RadioButton()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.lblPCLBORDERCLR_2 = New System.Windows.Forms.Label()
        Me.rdoPCLBORDERCLR_2 = New System.Windows.Forms.RadioButton()
        Me.rdoPCLBORDERCLR_1 = New System.Windows.Forms.RadioButton()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.tckPCLBACKCLR_2 = New System.Windows.Forms.TrackBar()
        Me.chkPCLBACKCLR_2 = New System.Windows.Forms.CheckBox()
        Me.lblPCLBACKCLR_2 = New System.Windows.Forms.Label()
        Me.rdoPCLBACKCLR_2 = New System.Windows.Forms.RadioButton()
        Me.rdoPCLBACKCLR_1 = New System.Windows.Forms.RadioButton()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TabPage14 = New System.Windows.Forms.TabPage()
        Me.GroupBox20 = New System.Windows.Forms.GroupBox()
        Me.CheckBox10 = New System.Windows.Forms.CheckBox()
        Me.GroupBox14 = New System.Windows.Forms.GroupBox()
        Me.nudIMVTHUMBNAIL_SIZE = New System.Windows.Forms.NumericUpDown()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.tckIMVBACKCLR_2 = New System.Windows.Forms.TrackBar()
        Me.chkIMVBACKCLR_2 = New System.Windows.Forms.CheckBox()
        Me.lblIMVBACKCLR_2 = New System.Windows.Forms.Label()
        Me.rdoIMVBACKCLR_2 = New System.Windows.Forms.RadioButton()
        Me.rdoIMVBACKCLR_1 = New System.Windows.Forms.RadioButton()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.RadioButton20 = New System.Windows.Forms.RadioButton()
        Me.RadioButton21 = New System.Windows.Forms.RadioButton()
        Me.GroupBox34 = New System.Windows.Forms.GroupBox()
        Me.chkDISP_IMAGEVIEW_TAGINFO = New System.Windows.Forms.CheckBox()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GroupBox43 = New System.Windows.Forms.GroupBox()
        Me.cmdPROJECT_FILTER_SET = New System.Windows.Forms.Button()
        Me.chkUSE_PROJECT_FILTER = New System.Windows.Forms.CheckBox()
        Me.GroupBox44 = New System.Windows.Forms.GroupBox()
        Me.chkCTX_ALBUM_OPT_1 = New System.Windows.Forms.CheckBox()
        Me.rdoCTX_ALBUM_OPT_3 = New System.Windows.Forms.RadioButton()
        Me.rdoCTX_ALBUM_OPT_2 = New System.Windows.Forms.RadioButton()
        Me.rdoCTX_ALBUM_OPT_1 = New System.Windows.Forms.RadioButton()
        Me.GroupBox41 = New System.Windows.Forms.GroupBox()
        Me.GroupBox42 = New System.Windows.Forms.GroupBox()
        Me.RadioButton17 = New System.Windows.Forms.RadioButton()
        Me.RadioButton18 = New System.Windows.Forms.RadioButton()
        Me.RadioButton19 = New System.Windows.Forms.RadioButton()
        Me.CheckBox7 = New System.Windows.Forms.CheckBox()
        Me.CheckBox8 = New System.Windows.Forms.CheckBox()
        Me.GroupBox39 = New System.Windows.Forms.GroupBox()
        Me.GroupBox40 = New System.Windows.Forms.GroupBox()
        Me.RadioButton15 = New System.Windows.Forms.RadioButton()
        Me.RadioButton6 = New System.Windows.Forms.RadioButton()
        Me.RadioButton8 = New System.Windows.Forms.RadioButton()
        Me.CheckBox6 = New System.Windows.Forms.CheckBox()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.tapPROJECTIMPORT = New System.Windows.Forms.TabPage()
        Me.pnlPROJECTIMPORT = New System.Windows.Forms.Panel()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.GroupBox15 = New System.Windows.Forms.GroupBox()
        Me.CheckedListBox1 = New System.Windows.Forms.CheckedListBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.RadioButton11 = New System.Windows.Forms.RadioButton()
        Me.RadioButton16 = New System.Windows.Forms.RadioButton()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.RadioButton14 = New System.Windows.Forms.RadioButton()
        Me.RadioButton12 = New System.Windows.Forms.RadioButton()
        Me.RadioButton13 = New System.Windows.Forms.RadioButton()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.RadioButton7 = New System.Windows.Forms.RadioButton()
        Me.RadioButton9 = New System.Windows.Forms.RadioButton()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.RadioButton10 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.tapPROJECTFOLDER = New System.Windows.Forms.TabPage()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.GroupBox37 = New System.Windows.Forms.GroupBox()
        Me.chkFOLDER_CATALOG_HIDE = New System.Windows.Forms.CheckBox()
        Me.GroupBox36 = New System.Windows.Forms.GroupBox()
        Me.rdoFOLDER_THUMBNAIL_OPT2 = New System.Windows.Forms.RadioButton()
        Me.rdoFOLDER_THUMBNAIL_OPT1 = New System.Windows.Forms.RadioButton()
        Me.GroupBox35 = New System.Windows.Forms.GroupBox()
        Me.rdoFOLDER_CATALOG_CRT_OPT2 = New System.Windows.Forms.RadioButton()
        Me.rdoFOLDER_CATALOG_CRT_OPT3 = New System.Windows.Forms.RadioButton()
        Me.rdoFOLDER_CATALOG_CRT_OPT1 = New System.Windows.Forms.RadioButton()
        Me.tapPROJECTACTION = New System.Windows.Forms.TabPage()
        Me.pnlPROJECTACTION = New System.Windows.Forms.Panel()
        Me.GroupBox21 = New System.Windows.Forms.GroupBox()
        Me.GroupBox38 = New System.Windows.Forms.GroupBox()
        Me.chkOPEN_APP_ADD_FIRST_FILE_PATH = New System.Windows.Forms.CheckBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.chkOPEN_APP_USE_SZ7 = New System.Windows.Forms.CheckBox()
        Me.chkOPEN_APP_2 = New System.Windows.Forms.CheckBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.cmdOPEN_APP_2_REF = New System.Windows.Forms.Button()
        Me.txtOPEN_APP_2_PATH = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.rdoEDITER_APP_1 = New System.Windows.Forms.RadioButton()
        Me.cmdEDITER_APP_2_REF = New System.Windows.Forms.Button()
        Me.txtEDITER_APP_2_PATH = New System.Windows.Forms.TextBox()
        Me.rdoEDITER_APP_2 = New System.Windows.Forms.RadioButton()
        Me.tapPROJECTLCM = New System.Windows.Forms.TabPage()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.chkUSE_LCM = New System.Windows.Forms.CheckBox()
        Me.tapPROJECTDETAIL = New System.Windows.Forms.TabPage()
        Me.pnlPROJECTDETAIL = New System.Windows.Forms.Panel()
        Me.TabControl4 = New System.Windows.Forms.TabControl()
        Me.TabPage17 = New System.Windows.Forms.TabPage()
        Me.GroupBox25 = New System.Windows.Forms.GroupBox()
        Me.rdoIMAGESCALETYPE_9 = New System.Windows.Forms.RadioButton()
        Me.rdoIMAGESCALETYPE_7 = New System.Windows.Forms.RadioButton()
        Me.rdoIMAGESCALETYPE_6 = New System.Windows.Forms.RadioButton()
        Me.rdoIMAGESCALETYPE_5 = New System.Windows.Forms.RadioButton()
        Me.rdoIMAGESCALETYPE_4 = New System.Windows.Forms.RadioButton()
        Me.rdoIMAGESCALETYPE_3 = New System.Windows.Forms.RadioButton()
        Me.rdoIMAGESCALETYPE_2 = New System.Windows.Forms.RadioButton()
        Me.rdoIMAGESCALETYPE_1 = New System.Windows.Forms.RadioButton()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.chkUSE_VIEWMODE_WIN_TILE = New System.Windows.Forms.CheckBox()
        Me.chkUSE_VIEWMODE_XB_THUMBNAIL = New System.Windows.Forms.CheckBox()
        Me.chkUSE_VIEWMODE_WIN_DETAIL = New System.Windows.Forms.CheckBox()
        Me.TabPage18 = New System.Windows.Forms.TabPage()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.GroupBox16 = New System.Windows.Forms.GroupBox()
        Me.CheckedListBox2 = New System.Windows.Forms.CheckedListBox()
        Me.TabPage24 = New System.Windows.Forms.TabPage()
        Me.chkDISPFILELIMIT = New System.Windows.Forms.CheckBox()
        Me.GroupBox30 = New System.Windows.Forms.GroupBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.nudDISPFILELIMITMINIALBUM = New System.Windows.Forms.NumericUpDown()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.nudDISPFILELIMITTAG = New System.Windows.Forms.NumericUpDown()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.nudDISPFILELIMITFIND = New System.Windows.Forms.NumericUpDown()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.nudDISPFILELIMITALBUM = New System.Windows.Forms.NumericUpDown()
        Me.TabPage23 = New System.Windows.Forms.TabPage()
        Me.nudTHUMBNAILQUALITY = New System.Windows.Forms.NumericUpDown()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.GroupBox29 = New System.Windows.Forms.GroupBox()
        Me.rdoTHUMBNAILSCALETYPE_9 = New System.Windows.Forms.RadioButton()
        Me.rdoTHUMBNAILSCALETYPE_7 = New System.Windows.Forms.RadioButton()
        Me.rdoTHUMBNAILSCALETYPE_6 = New System.Windows.Forms.RadioButton()
        Me.rdoTHUMBNAILSCALETYPE_5 = New System.Windows.Forms.RadioButton()
        Me.rdoTHUMBNAILSCALETYPE_4 = New System.Windows.Forms.RadioButton()
        Me.rdoTHUMBNAILSCALETYPE_3 = New System.Windows.Forms.RadioButton()
        Me.rdoTHUMBNAILSCALETYPE_2 = New System.Windows.Forms.RadioButton()
        Me.rdoTHUMBNAILSCALETYPE_1 = New System.Windows.Forms.RadioButton()
        Me.cmdTHUMBNAILREBUILD = New System.Windows.Forms.Button()
        Me.nudTHUMBNAILSIZE = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.lblTHUMBNAILFILECOUNT = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.lblTHUMBNAILDISKSIZE = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.cmdTHUMBNAILINFODISP = New System.Windows.Forms.Button()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.GroupBox24 = New System.Windows.Forms.GroupBox()
        Me.rdoPCLVIEWIMAGESOURCEOPTION_3 = New System.Windows.Forms.RadioButton()
        Me.rdoPCLVIEWIMAGESOURCEOPTION_2 = New System.Windows.Forms.RadioButton()
        Me.rdoPCLVIEWIMAGESOURCEOPTION_1 = New System.Windows.Forms.RadioButton()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.rdoDISP_FILE_SYNC_OPTION_2 = New System.Windows.Forms.RadioButton()
        Me.rdoDISP_FILE_SYNC_OPTION_1 = New System.Windows.Forms.RadioButton()
        Me.GroupBox27 = New System.Windows.Forms.GroupBox()
        Me.rdoTHUMBNAIL_BITMAP_MEMORY_2 = New System.Windows.Forms.RadioButton()
        Me.rdoTHUMBNAIL_BITMAP_MEMORY_1 = New System.Windows.Forms.RadioButton()
        Me.rdoTHUMBNAIL_BITMAP_MEMORY_3 = New System.Windows.Forms.RadioButton()
        Me.GroupBox19 = New System.Windows.Forms.GroupBox()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.RadioButton5 = New System.Windows.Forms.RadioButton()
        Me.GroupBox22 = New System.Windows.Forms.GroupBox()
        Me.rdoPCLVIEWDISPTIMINGOPTION_2 = New System.Windows.Forms.RadioButton()
        Me.rdoPCLVIEWDISPTIMINGOPTION_1 = New System.Windows.Forms.RadioButton()
        Me.GroupBox17 = New System.Windows.Forms.GroupBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.CheckBox9 = New System.Windows.Forms.CheckBox()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCANCEL = New System.Windows.Forms.Button()
        Me.ttpMSG = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.tabOPTION.SuspendLayout()
        Me.tapPROJECTDESIGN.SuspendLayout()
        Me.pnlPROJECTDESIGN1.SuspendLayout()
        Me.TabControl3.SuspendLayout()
        Me.TabPage11.SuspendLayout()
        Me.GroupBox28.SuspendLayout()
        CType(Me.tckMINISLIDEVIEW_SLIDETIME, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tckMINISLIDEVIEW_SIZE, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox23.SuspendLayout()
        Me.GroupBox18.SuspendLayout()
        Me.GroupBox32.SuspendLayout()
        Me.GroupBox26.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.TabPage12.SuspendLayout()
        Me.grpVIEWBACKOPT.SuspendLayout()
        CType(Me.nudVIEWPADDING_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudVIEWPADDING_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudVIEWPADDING_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudVIEWPADDING_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudVIEWPADDING, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage13.SuspendLayout()
        Me.GroupBox33.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.nudPCLSHADOWDEPTH, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox31.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.Panel6.SuspendLayout()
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
        CType(Me.nudIMVTHUMBNAIL_SIZE, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel8.SuspendLayout()
        CType(Me.tckIMVBACKCLR_2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox13.SuspendLayout()
        Me.GroupBox34.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox43.SuspendLayout()
        Me.GroupBox44.SuspendLayout()
        Me.GroupBox41.SuspendLayout()
        Me.GroupBox42.SuspendLayout()
        Me.GroupBox39.SuspendLayout()
        Me.GroupBox40.SuspendLayout()
        Me.tapPROJECTIMPORT.SuspendLayout()
        Me.pnlPROJECTIMPORT.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.tapPROJECTFOLDER.SuspendLayout()
        Me.GroupBox37.SuspendLayout()
        Me.GroupBox36.SuspendLayout()
        Me.GroupBox35.SuspendLayout()
        Me.tapPROJECTACTION.SuspendLayout()
        Me.pnlPROJECTACTION.SuspendLayout()
        Me.GroupBox21.SuspendLayout()
        Me.GroupBox38.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.tapPROJECTLCM.SuspendLayout()
        Me.tapPROJECTDETAIL.SuspendLayout()
        Me.pnlPROJECTDETAIL.SuspendLayout()
        Me.TabControl4.SuspendLayout()
        Me.TabPage17.SuspendLayout()
        Me.GroupBox25.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.TabPage18.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.TabPage24.SuspendLayout()
        Me.GroupBox30.SuspendLayout()
        CType(Me.nudDISPFILELIMITMINIALBUM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDISPFILELIMITTAG, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDISPFILELIMITFIND, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDISPFILELIMITALBUM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage23.SuspendLayout()
        CType(Me.nudTHUMBNAILQUALITY, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox29.SuspendLayout()
        CType(Me.nudTHUMBNAILSIZE, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox7.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox24.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox27.SuspendLayout()
        Me.GroupBox19.SuspendLayout()
        Me.GroupBox22.SuspendLayout()
        Me.GroupBox17.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabOPTION
        '
        Me.tabOPTION.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabOPTION.Controls.Add(Me.tapPROJECTDESIGN)
        Me.tabOPTION.Controls.Add(Me.TabPage1)
        Me.tabOPTION.Controls.Add(Me.tapPROJECTIMPORT)
        Me.tabOPTION.Controls.Add(Me.tapPROJECTFOLDER)
        Me.tabOPTION.Controls.Add(Me.tapPROJECTACTION)
        Me.tabOPTION.Controls.Add(Me.tapPROJECTLCM)
        Me.tabOPTION.Controls.Add(Me.tapPROJECTDETAIL)
        Me.tabOPTION.Location = New System.Drawing.Point(9, 7)
        Me.tabOPTION.Name = "tabOPTION"
        Me.tabOPTION.SelectedIndex = 0
        Me.tabOPTION.Size = New System.Drawing.Size(635, 467)
        Me.tabOPTION.TabIndex = 0
        '
        'tapPROJECTDESIGN
        '
        Me.tapPROJECTDESIGN.Controls.Add(Me.pnlPROJECTDESIGN1)
        Me.tapPROJECTDESIGN.Location = New System.Drawing.Point(4, 22)
        Me.tapPROJECTDESIGN.Name = "tapPROJECTDESIGN"
        Me.tapPROJECTDESIGN.Size = New System.Drawing.Size(627, 441)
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
        Me.pnlPROJECTDESIGN1.Size = New System.Drawing.Size(627, 441)
        Me.pnlPROJECTDESIGN1.TabIndex = 0
        '
        'TabControl3
        '
        Me.TabControl3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl3.Controls.Add(Me.TabPage11)
        Me.TabControl3.Controls.Add(Me.TabPage12)
        Me.TabControl3.Controls.Add(Me.TabPage13)
        Me.TabControl3.Controls.Add(Me.TabPage14)
        Me.TabControl3.Location = New System.Drawing.Point(9, 8)
        Me.TabControl3.Name = "TabControl3"
        Me.TabControl3.SelectedIndex = 0
        Me.TabControl3.Size = New System.Drawing.Size(608, 425)
        Me.TabControl3.TabIndex = 3
        '
        'TabPage11
        '
        Me.TabPage11.Controls.Add(Me.chkDISP_IMAGE_PRIORITY)
        Me.TabPage11.Controls.Add(Me.chkDISP_IMAGE_TAGINFO)
        Me.TabPage11.Controls.Add(Me.chkDISP_IMAGE_SIZE)
        Me.TabPage11.Controls.Add(Me.chkDISP_OBJECT_NAME)
        Me.TabPage11.Controls.Add(Me.GroupBox28)
        Me.TabPage11.Controls.Add(Me.chkDISP_LAST_FILE_MARK)
        Me.TabPage11.Controls.Add(Me.chkHIDDENDISP)
        Me.TabPage11.Controls.Add(Me.GroupBox23)
        Me.TabPage11.Controls.Add(Me.GroupBox18)
        Me.TabPage11.Controls.Add(Me.GroupBox32)
        Me.TabPage11.Controls.Add(Me.GroupBox26)
        Me.TabPage11.Controls.Add(Me.GroupBox12)
        Me.TabPage11.Controls.Add(Me.chkDISP_IMAGE_FILENAME)
        Me.TabPage11.Location = New System.Drawing.Point(4, 22)
        Me.TabPage11.Name = "TabPage11"
        Me.TabPage11.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage11.Size = New System.Drawing.Size(600, 399)
        Me.TabPage11.TabIndex = 0
        Me.TabPage11.Text = "全般"
        Me.TabPage11.UseVisualStyleBackColor = True
        '
        'chkDISP_IMAGE_PRIORITY
        '
        Me.chkDISP_IMAGE_PRIORITY.Location = New System.Drawing.Point(297, 336)
        Me.chkDISP_IMAGE_PRIORITY.Name = "chkDISP_IMAGE_PRIORITY"
        Me.chkDISP_IMAGE_PRIORITY.Size = New System.Drawing.Size(216, 19)
        Me.chkDISP_IMAGE_PRIORITY.TabIndex = 60
        Me.chkDISP_IMAGE_PRIORITY.Text = "優先度を表示"
        Me.chkDISP_IMAGE_PRIORITY.UseVisualStyleBackColor = True
        '
        'chkDISP_IMAGE_TAGINFO
        '
        Me.chkDISP_IMAGE_TAGINFO.Location = New System.Drawing.Point(297, 316)
        Me.chkDISP_IMAGE_TAGINFO.Name = "chkDISP_IMAGE_TAGINFO"
        Me.chkDISP_IMAGE_TAGINFO.Size = New System.Drawing.Size(216, 19)
        Me.chkDISP_IMAGE_TAGINFO.TabIndex = 59
        Me.chkDISP_IMAGE_TAGINFO.Text = "タグ情報を表示"
        Me.chkDISP_IMAGE_TAGINFO.UseVisualStyleBackColor = True
        '
        'chkDISP_IMAGE_SIZE
        '
        Me.chkDISP_IMAGE_SIZE.Location = New System.Drawing.Point(297, 297)
        Me.chkDISP_IMAGE_SIZE.Name = "chkDISP_IMAGE_SIZE"
        Me.chkDISP_IMAGE_SIZE.Size = New System.Drawing.Size(216, 19)
        Me.chkDISP_IMAGE_SIZE.TabIndex = 58
        Me.chkDISP_IMAGE_SIZE.Text = "画像サイズを表示"
        Me.chkDISP_IMAGE_SIZE.UseVisualStyleBackColor = True
        '
        'chkDISP_OBJECT_NAME
        '
        Me.chkDISP_OBJECT_NAME.Location = New System.Drawing.Point(297, 259)
        Me.chkDISP_OBJECT_NAME.Name = "chkDISP_OBJECT_NAME"
        Me.chkDISP_OBJECT_NAME.Size = New System.Drawing.Size(216, 19)
        Me.chkDISP_OBJECT_NAME.TabIndex = 56
        Me.chkDISP_OBJECT_NAME.Text = "オブジェクト名を表示"
        Me.chkDISP_OBJECT_NAME.UseVisualStyleBackColor = True
        '
        'GroupBox28
        '
        Me.GroupBox28.Controls.Add(Me.lblMINISLIDEVIEW_SLIDETIME)
        Me.GroupBox28.Controls.Add(Me.Label47)
        Me.GroupBox28.Controls.Add(Me.tckMINISLIDEVIEW_SLIDETIME)
        Me.GroupBox28.Controls.Add(Me.lblMINISLIDEVIEW_SIZE)
        Me.GroupBox28.Controls.Add(Me.Label41)
        Me.GroupBox28.Controls.Add(Me.tckMINISLIDEVIEW_SIZE)
        Me.GroupBox28.Controls.Add(Me.chkUSE_MINISLIDEVIEW)
        Me.GroupBox28.Controls.Add(Me.cmdMINISLIDEVIEW_BACKCOLOR_DEF)
        Me.GroupBox28.Controls.Add(Me.lblMINISLIDEVIEW_BACKCOLOR)
        Me.GroupBox28.Controls.Add(Me.Label39)
        Me.GroupBox28.Location = New System.Drawing.Point(16, 253)
        Me.GroupBox28.Name = "GroupBox28"
        Me.GroupBox28.Size = New System.Drawing.Size(263, 126)
        Me.GroupBox28.TabIndex = 55
        Me.GroupBox28.TabStop = False
        Me.GroupBox28.Text = "ミニスライドビュー"
        '
        'lblMINISLIDEVIEW_SLIDETIME
        '
        Me.lblMINISLIDEVIEW_SLIDETIME.Location = New System.Drawing.Point(218, 69)
        Me.lblMINISLIDEVIEW_SLIDETIME.Name = "lblMINISLIDEVIEW_SLIDETIME"
        Me.lblMINISLIDEVIEW_SLIDETIME.Size = New System.Drawing.Size(37, 19)
        Me.lblMINISLIDEVIEW_SLIDETIME.TabIndex = 55
        Me.lblMINISLIDEVIEW_SLIDETIME.Text = "99秒"
        Me.lblMINISLIDEVIEW_SLIDETIME.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label47
        '
        Me.Label47.Location = New System.Drawing.Point(15, 69)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(100, 19)
        Me.Label47.TabIndex = 54
        Me.Label47.Text = "スライド時間(s)"
        Me.Label47.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tckMINISLIDEVIEW_SLIDETIME
        '
        Me.tckMINISLIDEVIEW_SLIDETIME.AutoSize = False
        Me.tckMINISLIDEVIEW_SLIDETIME.Location = New System.Drawing.Point(113, 69)
        Me.tckMINISLIDEVIEW_SLIDETIME.Minimum = 2
        Me.tckMINISLIDEVIEW_SLIDETIME.Name = "tckMINISLIDEVIEW_SLIDETIME"
        Me.tckMINISLIDEVIEW_SLIDETIME.Size = New System.Drawing.Size(104, 17)
        Me.tckMINISLIDEVIEW_SLIDETIME.TabIndex = 53
        Me.tckMINISLIDEVIEW_SLIDETIME.Value = 2
        '
        'lblMINISLIDEVIEW_SIZE
        '
        Me.lblMINISLIDEVIEW_SIZE.Location = New System.Drawing.Point(218, 42)
        Me.lblMINISLIDEVIEW_SIZE.Name = "lblMINISLIDEVIEW_SIZE"
        Me.lblMINISLIDEVIEW_SIZE.Size = New System.Drawing.Size(37, 19)
        Me.lblMINISLIDEVIEW_SIZE.TabIndex = 52
        Me.lblMINISLIDEVIEW_SIZE.Text = "999px"
        Me.lblMINISLIDEVIEW_SIZE.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label41
        '
        Me.Label41.Location = New System.Drawing.Point(15, 42)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(100, 19)
        Me.Label41.TabIndex = 51
        Me.Label41.Text = "サイズ"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tckMINISLIDEVIEW_SIZE
        '
        Me.tckMINISLIDEVIEW_SIZE.AutoSize = False
        Me.tckMINISLIDEVIEW_SIZE.Location = New System.Drawing.Point(113, 42)
        Me.tckMINISLIDEVIEW_SIZE.Maximum = 350
        Me.tckMINISLIDEVIEW_SIZE.Minimum = 50
        Me.tckMINISLIDEVIEW_SIZE.Name = "tckMINISLIDEVIEW_SIZE"
        Me.tckMINISLIDEVIEW_SIZE.Size = New System.Drawing.Size(104, 17)
        Me.tckMINISLIDEVIEW_SIZE.TabIndex = 50
        Me.tckMINISLIDEVIEW_SIZE.TickFrequency = 50
        Me.tckMINISLIDEVIEW_SIZE.Value = 50
        '
        'chkUSE_MINISLIDEVIEW
        '
        Me.chkUSE_MINISLIDEVIEW.Location = New System.Drawing.Point(17, 18)
        Me.chkUSE_MINISLIDEVIEW.Name = "chkUSE_MINISLIDEVIEW"
        Me.chkUSE_MINISLIDEVIEW.Size = New System.Drawing.Size(98, 19)
        Me.chkUSE_MINISLIDEVIEW.TabIndex = 27
        Me.chkUSE_MINISLIDEVIEW.Text = "表示する"
        Me.chkUSE_MINISLIDEVIEW.UseVisualStyleBackColor = True
        '
        'cmdMINISLIDEVIEW_BACKCOLOR_DEF
        '
        Me.cmdMINISLIDEVIEW_BACKCOLOR_DEF.Location = New System.Drawing.Point(160, 97)
        Me.cmdMINISLIDEVIEW_BACKCOLOR_DEF.Name = "cmdMINISLIDEVIEW_BACKCOLOR_DEF"
        Me.cmdMINISLIDEVIEW_BACKCOLOR_DEF.Size = New System.Drawing.Size(53, 19)
        Me.cmdMINISLIDEVIEW_BACKCOLOR_DEF.TabIndex = 49
        Me.cmdMINISLIDEVIEW_BACKCOLOR_DEF.Text = "初期値"
        Me.cmdMINISLIDEVIEW_BACKCOLOR_DEF.UseVisualStyleBackColor = True
        '
        'lblMINISLIDEVIEW_BACKCOLOR
        '
        Me.lblMINISLIDEVIEW_BACKCOLOR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMINISLIDEVIEW_BACKCOLOR.Location = New System.Drawing.Point(121, 97)
        Me.lblMINISLIDEVIEW_BACKCOLOR.Name = "lblMINISLIDEVIEW_BACKCOLOR"
        Me.lblMINISLIDEVIEW_BACKCOLOR.Size = New System.Drawing.Size(36, 19)
        Me.lblMINISLIDEVIEW_BACKCOLOR.TabIndex = 46
        Me.ttpMSG.SetToolTip(Me.lblMINISLIDEVIEW_BACKCOLOR, "クリックするとカラーダイアログが表示されます")
        '
        'Label39
        '
        Me.Label39.Location = New System.Drawing.Point(15, 97)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(100, 19)
        Me.Label39.TabIndex = 45
        Me.Label39.Text = "背景色"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkDISP_LAST_FILE_MARK
        '
        Me.chkDISP_LAST_FILE_MARK.Location = New System.Drawing.Point(297, 355)
        Me.chkDISP_LAST_FILE_MARK.Name = "chkDISP_LAST_FILE_MARK"
        Me.chkDISP_LAST_FILE_MARK.Size = New System.Drawing.Size(216, 19)
        Me.chkDISP_LAST_FILE_MARK.TabIndex = 11
        Me.chkDISP_LAST_FILE_MARK.Text = "最後に読んでいたファイルにマークを表示"
        Me.chkDISP_LAST_FILE_MARK.UseVisualStyleBackColor = True
        '
        'chkHIDDENDISP
        '
        Me.chkHIDDENDISP.Location = New System.Drawing.Point(297, 374)
        Me.chkHIDDENDISP.Name = "chkHIDDENDISP"
        Me.chkHIDDENDISP.Size = New System.Drawing.Size(159, 19)
        Me.chkHIDDENDISP.TabIndex = 10
        Me.chkHIDDENDISP.Text = "非可視のファイルを表示する"
        Me.chkHIDDENDISP.UseVisualStyleBackColor = True
        '
        'GroupBox23
        '
        Me.GroupBox23.Controls.Add(Me.cmdTARGET_BORDER_COLOR_DEF)
        Me.GroupBox23.Controls.Add(Me.lblTARGET_BORDER_COLOR)
        Me.GroupBox23.Controls.Add(Me.Label40)
        Me.GroupBox23.Location = New System.Drawing.Point(16, 194)
        Me.GroupBox23.Name = "GroupBox23"
        Me.GroupBox23.Size = New System.Drawing.Size(230, 52)
        Me.GroupBox23.TabIndex = 54
        Me.GroupBox23.TabStop = False
        Me.GroupBox23.Text = "ターゲットカーソル"
        '
        'cmdTARGET_BORDER_COLOR_DEF
        '
        Me.cmdTARGET_BORDER_COLOR_DEF.Location = New System.Drawing.Point(160, 22)
        Me.cmdTARGET_BORDER_COLOR_DEF.Name = "cmdTARGET_BORDER_COLOR_DEF"
        Me.cmdTARGET_BORDER_COLOR_DEF.Size = New System.Drawing.Size(53, 19)
        Me.cmdTARGET_BORDER_COLOR_DEF.TabIndex = 49
        Me.cmdTARGET_BORDER_COLOR_DEF.Text = "初期値"
        Me.cmdTARGET_BORDER_COLOR_DEF.UseVisualStyleBackColor = True
        '
        'lblTARGET_BORDER_COLOR
        '
        Me.lblTARGET_BORDER_COLOR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTARGET_BORDER_COLOR.Location = New System.Drawing.Point(121, 22)
        Me.lblTARGET_BORDER_COLOR.Name = "lblTARGET_BORDER_COLOR"
        Me.lblTARGET_BORDER_COLOR.Size = New System.Drawing.Size(36, 19)
        Me.lblTARGET_BORDER_COLOR.TabIndex = 46
        Me.ttpMSG.SetToolTip(Me.lblTARGET_BORDER_COLOR, "クリックするとカラーダイアログが表示されます")
        '
        'Label40
        '
        Me.Label40.Location = New System.Drawing.Point(15, 22)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(100, 19)
        Me.Label40.TabIndex = 45
        Me.Label40.Text = "枠線色"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox18
        '
        Me.GroupBox18.Controls.Add(Me.cmdTHUMBNAIL_TEXT_BACKCOLOR_DEF)
        Me.GroupBox18.Controls.Add(Me.cmdTHUMBNAIL_TEXT_FORECOLOR_DEF)
        Me.GroupBox18.Controls.Add(Me.lblTHUMBNAIL_TEXT_BACKCOLOR)
        Me.GroupBox18.Controls.Add(Me.Label29)
        Me.GroupBox18.Controls.Add(Me.lblTHUMBNAIL_TEXT_FORECOLOR)
        Me.GroupBox18.Controls.Add(Me.Label38)
        Me.GroupBox18.Location = New System.Drawing.Point(16, 133)
        Me.GroupBox18.Name = "GroupBox18"
        Me.GroupBox18.Size = New System.Drawing.Size(466, 52)
        Me.GroupBox18.TabIndex = 53
        Me.GroupBox18.TabStop = False
        Me.GroupBox18.Text = "オブジェクト名"
        '
        'cmdTHUMBNAIL_TEXT_BACKCOLOR_DEF
        '
        Me.cmdTHUMBNAIL_TEXT_BACKCOLOR_DEF.Location = New System.Drawing.Point(390, 22)
        Me.cmdTHUMBNAIL_TEXT_BACKCOLOR_DEF.Name = "cmdTHUMBNAIL_TEXT_BACKCOLOR_DEF"
        Me.cmdTHUMBNAIL_TEXT_BACKCOLOR_DEF.Size = New System.Drawing.Size(53, 19)
        Me.cmdTHUMBNAIL_TEXT_BACKCOLOR_DEF.TabIndex = 50
        Me.cmdTHUMBNAIL_TEXT_BACKCOLOR_DEF.Text = "初期値"
        Me.cmdTHUMBNAIL_TEXT_BACKCOLOR_DEF.UseVisualStyleBackColor = True
        '
        'cmdTHUMBNAIL_TEXT_FORECOLOR_DEF
        '
        Me.cmdTHUMBNAIL_TEXT_FORECOLOR_DEF.Location = New System.Drawing.Point(160, 22)
        Me.cmdTHUMBNAIL_TEXT_FORECOLOR_DEF.Name = "cmdTHUMBNAIL_TEXT_FORECOLOR_DEF"
        Me.cmdTHUMBNAIL_TEXT_FORECOLOR_DEF.Size = New System.Drawing.Size(53, 19)
        Me.cmdTHUMBNAIL_TEXT_FORECOLOR_DEF.TabIndex = 49
        Me.cmdTHUMBNAIL_TEXT_FORECOLOR_DEF.Text = "初期値"
        Me.cmdTHUMBNAIL_TEXT_FORECOLOR_DEF.UseVisualStyleBackColor = True
        '
        'lblTHUMBNAIL_TEXT_BACKCOLOR
        '
        Me.lblTHUMBNAIL_TEXT_BACKCOLOR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTHUMBNAIL_TEXT_BACKCOLOR.Location = New System.Drawing.Point(351, 22)
        Me.lblTHUMBNAIL_TEXT_BACKCOLOR.Name = "lblTHUMBNAIL_TEXT_BACKCOLOR"
        Me.lblTHUMBNAIL_TEXT_BACKCOLOR.Size = New System.Drawing.Size(36, 19)
        Me.lblTHUMBNAIL_TEXT_BACKCOLOR.TabIndex = 48
        Me.ttpMSG.SetToolTip(Me.lblTHUMBNAIL_TEXT_BACKCOLOR, "クリックするとカラーダイアログが表示されます")
        '
        'Label29
        '
        Me.Label29.Location = New System.Drawing.Point(245, 22)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(100, 19)
        Me.Label29.TabIndex = 47
        Me.Label29.Text = "前景色（２）"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTHUMBNAIL_TEXT_FORECOLOR
        '
        Me.lblTHUMBNAIL_TEXT_FORECOLOR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTHUMBNAIL_TEXT_FORECOLOR.Location = New System.Drawing.Point(121, 22)
        Me.lblTHUMBNAIL_TEXT_FORECOLOR.Name = "lblTHUMBNAIL_TEXT_FORECOLOR"
        Me.lblTHUMBNAIL_TEXT_FORECOLOR.Size = New System.Drawing.Size(36, 19)
        Me.lblTHUMBNAIL_TEXT_FORECOLOR.TabIndex = 46
        Me.ttpMSG.SetToolTip(Me.lblTHUMBNAIL_TEXT_FORECOLOR, "クリックするとカラーダイアログが表示されます")
        '
        'Label38
        '
        Me.Label38.Location = New System.Drawing.Point(15, 22)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(100, 19)
        Me.Label38.TabIndex = 45
        Me.Label38.Text = "前景色（１）"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox32
        '
        Me.GroupBox32.Controls.Add(Me.cmdTAB_FORECOLOR_DEF)
        Me.GroupBox32.Controls.Add(Me.cmdTAB_BACKCOLOR_DEF)
        Me.GroupBox32.Controls.Add(Me.lblTAB_FORECOLOR)
        Me.GroupBox32.Controls.Add(Me.Label22)
        Me.GroupBox32.Controls.Add(Me.lblTAB_BACKCOLOR)
        Me.GroupBox32.Controls.Add(Me.Label27)
        Me.GroupBox32.Location = New System.Drawing.Point(16, 73)
        Me.GroupBox32.Name = "GroupBox32"
        Me.GroupBox32.Size = New System.Drawing.Size(466, 52)
        Me.GroupBox32.TabIndex = 52
        Me.GroupBox32.TabStop = False
        Me.GroupBox32.Text = "タブ"
        '
        'cmdTAB_FORECOLOR_DEF
        '
        Me.cmdTAB_FORECOLOR_DEF.Location = New System.Drawing.Point(390, 22)
        Me.cmdTAB_FORECOLOR_DEF.Name = "cmdTAB_FORECOLOR_DEF"
        Me.cmdTAB_FORECOLOR_DEF.Size = New System.Drawing.Size(53, 19)
        Me.cmdTAB_FORECOLOR_DEF.TabIndex = 50
        Me.cmdTAB_FORECOLOR_DEF.Text = "初期値"
        Me.cmdTAB_FORECOLOR_DEF.UseVisualStyleBackColor = True
        '
        'cmdTAB_BACKCOLOR_DEF
        '
        Me.cmdTAB_BACKCOLOR_DEF.Location = New System.Drawing.Point(160, 22)
        Me.cmdTAB_BACKCOLOR_DEF.Name = "cmdTAB_BACKCOLOR_DEF"
        Me.cmdTAB_BACKCOLOR_DEF.Size = New System.Drawing.Size(53, 19)
        Me.cmdTAB_BACKCOLOR_DEF.TabIndex = 49
        Me.cmdTAB_BACKCOLOR_DEF.Text = "初期値"
        Me.cmdTAB_BACKCOLOR_DEF.UseVisualStyleBackColor = True
        '
        'lblTAB_FORECOLOR
        '
        Me.lblTAB_FORECOLOR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTAB_FORECOLOR.Location = New System.Drawing.Point(351, 22)
        Me.lblTAB_FORECOLOR.Name = "lblTAB_FORECOLOR"
        Me.lblTAB_FORECOLOR.Size = New System.Drawing.Size(36, 19)
        Me.lblTAB_FORECOLOR.TabIndex = 48
        Me.ttpMSG.SetToolTip(Me.lblTAB_FORECOLOR, "クリックするとカラーダイアログが表示されます")
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(245, 22)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(100, 19)
        Me.Label22.TabIndex = 47
        Me.Label22.Text = "前景色"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTAB_BACKCOLOR
        '
        Me.lblTAB_BACKCOLOR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTAB_BACKCOLOR.Location = New System.Drawing.Point(121, 22)
        Me.lblTAB_BACKCOLOR.Name = "lblTAB_BACKCOLOR"
        Me.lblTAB_BACKCOLOR.Size = New System.Drawing.Size(36, 19)
        Me.lblTAB_BACKCOLOR.TabIndex = 46
        Me.ttpMSG.SetToolTip(Me.lblTAB_BACKCOLOR, "クリックするとカラーダイアログが表示されます")
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(15, 22)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(100, 19)
        Me.Label27.TabIndex = 45
        Me.Label27.Text = "背景色"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox26
        '
        Me.GroupBox26.Controls.Add(Me.Label15)
        Me.GroupBox26.Controls.Add(Me.lblFORMBACKCOLOR)
        Me.GroupBox26.Controls.Add(Me.Label20)
        Me.GroupBox26.Controls.Add(Me.lblFORMFORECOLOR)
        Me.GroupBox26.Controls.Add(Me.cmdFORMBACKCOLORDEF)
        Me.GroupBox26.Controls.Add(Me.cmdFORMFORECOLORDEF)
        Me.GroupBox26.Location = New System.Drawing.Point(16, 15)
        Me.GroupBox26.Name = "GroupBox26"
        Me.GroupBox26.Size = New System.Drawing.Size(466, 52)
        Me.GroupBox26.TabIndex = 51
        Me.GroupBox26.TabStop = False
        Me.GroupBox26.Text = "フォーム"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(15, 21)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(100, 19)
        Me.Label15.TabIndex = 37
        Me.Label15.Text = "背景色"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFORMBACKCOLOR
        '
        Me.lblFORMBACKCOLOR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFORMBACKCOLOR.Location = New System.Drawing.Point(121, 21)
        Me.lblFORMBACKCOLOR.Name = "lblFORMBACKCOLOR"
        Me.lblFORMBACKCOLOR.Size = New System.Drawing.Size(36, 19)
        Me.lblFORMBACKCOLOR.TabIndex = 38
        Me.ttpMSG.SetToolTip(Me.lblFORMBACKCOLOR, "クリックするとカラーダイアログが表示されます")
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(245, 21)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(100, 19)
        Me.Label20.TabIndex = 39
        Me.Label20.Text = "前景色"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFORMFORECOLOR
        '
        Me.lblFORMFORECOLOR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFORMFORECOLOR.Location = New System.Drawing.Point(351, 21)
        Me.lblFORMFORECOLOR.Name = "lblFORMFORECOLOR"
        Me.lblFORMFORECOLOR.Size = New System.Drawing.Size(36, 19)
        Me.lblFORMFORECOLOR.TabIndex = 40
        Me.ttpMSG.SetToolTip(Me.lblFORMFORECOLOR, "クリックするとカラーダイアログが表示されます")
        '
        'cmdFORMBACKCOLORDEF
        '
        Me.cmdFORMBACKCOLORDEF.Location = New System.Drawing.Point(160, 21)
        Me.cmdFORMBACKCOLORDEF.Name = "cmdFORMBACKCOLORDEF"
        Me.cmdFORMBACKCOLORDEF.Size = New System.Drawing.Size(53, 19)
        Me.cmdFORMBACKCOLORDEF.TabIndex = 41
        Me.cmdFORMBACKCOLORDEF.Text = "初期値"
        Me.cmdFORMBACKCOLORDEF.UseVisualStyleBackColor = True
        '
        'cmdFORMFORECOLORDEF
        '
        Me.cmdFORMFORECOLORDEF.Location = New System.Drawing.Point(390, 21)
        Me.cmdFORMFORECOLORDEF.Name = "cmdFORMFORECOLORDEF"
        Me.cmdFORMFORECOLORDEF.Size = New System.Drawing.Size(53, 19)
        Me.cmdFORMFORECOLORDEF.TabIndex = 42
        Me.cmdFORMFORECOLORDEF.Text = "初期値"
        Me.cmdFORMFORECOLORDEF.UseVisualStyleBackColor = True
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.cobICONTHEME)
        Me.GroupBox12.Location = New System.Drawing.Point(252, 194)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(230, 52)
        Me.GroupBox12.TabIndex = 44
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "アイコンテーマ"
        '
        'cobICONTHEME
        '
        Me.cobICONTHEME.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cobICONTHEME.FormattingEnabled = True
        Me.cobICONTHEME.Location = New System.Drawing.Point(17, 19)
        Me.cobICONTHEME.Name = "cobICONTHEME"
        Me.cobICONTHEME.Size = New System.Drawing.Size(196, 20)
        Me.cobICONTHEME.TabIndex = 0
        '
        'chkDISP_IMAGE_FILENAME
        '
        Me.chkDISP_IMAGE_FILENAME.Location = New System.Drawing.Point(297, 278)
        Me.chkDISP_IMAGE_FILENAME.Name = "chkDISP_IMAGE_FILENAME"
        Me.chkDISP_IMAGE_FILENAME.Size = New System.Drawing.Size(216, 19)
        Me.chkDISP_IMAGE_FILENAME.TabIndex = 57
        Me.chkDISP_IMAGE_FILENAME.Text = "ファイル名を表示"
        Me.chkDISP_IMAGE_FILENAME.UseVisualStyleBackColor = True
        '
        'TabPage12
        '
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
        Me.TabPage12.Size = New System.Drawing.Size(600, 399)
        Me.TabPage12.TabIndex = 1
        Me.TabPage12.Text = "ディテールビュー(背景)"
        Me.TabPage12.UseVisualStyleBackColor = True
        '
        'grpVIEWBACKOPT
        '
        Me.grpVIEWBACKOPT.Controls.Add(Me.Button1)
        Me.grpVIEWBACKOPT.Controls.Add(Me.lblVIEWBACKOPT1_1)
        Me.grpVIEWBACKOPT.Controls.Add(Me.cmdVIEWBACKOPT3_1)
        Me.grpVIEWBACKOPT.Controls.Add(Me.txtVIEWBACKOPT3_1)
        Me.grpVIEWBACKOPT.Controls.Add(Me.rdoVIEWBACKOPT_3)
        Me.grpVIEWBACKOPT.Controls.Add(Me.rdoVIEWBACKOPT_1)
        Me.grpVIEWBACKOPT.Location = New System.Drawing.Point(16, 15)
        Me.grpVIEWBACKOPT.Name = "grpVIEWBACKOPT"
        Me.grpVIEWBACKOPT.Size = New System.Drawing.Size(516, 80)
        Me.grpVIEWBACKOPT.TabIndex = 43
        Me.grpVIEWBACKOPT.TabStop = False
        Me.grpVIEWBACKOPT.Text = "背景"
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
    End Sub

End Class

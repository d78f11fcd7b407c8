Option Strict On

Imports XB.Core
Imports XB.Worker
Imports XB.Views
Imports XB.MainWindow
Imports XB.Utility
Imports XB.Cache
Imports System.ComponentModel
Imports System.Threading
Imports XB.Search
Imports XB.Work
Imports XB.Library
Imports XB.Dlg
Imports XB.ExplorerView
Imports XB.SelectStack

Partial Public Class XB
    Inherits csCore.Forms.csXBForm

#Region "FormDesigner"
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.mnuMENU_FILE = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPROJECT = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCRTPROJECT = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLOADPROJECT = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCLOSEPROJECT = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFILE_PRINT = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuPGEND = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMENU_EDIT = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEDIT_SELECTSTACK = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEDIT_SELECTSTACK_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEDIT_SELECTSTACK_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEDIT_SELECTSTACK_3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEDIT_SELECTSTACK_4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEDIT_SELECTSTACK_5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator60 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEDIT_SELECTSTACK_RENAME = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator35 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuITEMSELSET = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuITEMSELCLR = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator34 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEDIT_SPECIAL_SPECIFIEDFILENAME_SELECT = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEDIT_SPECIAL_SPECIFIEDTAG_SELECT = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEDIT_SPECIAL_DUPLICATEFILE_SELECT = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEDIT_PICTURE_DEL = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator57 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEDIT_USE_TAGKEYMAP = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDISP = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDISP_SORT = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDISP_SORT_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDISP_SORT_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDISP_SORT_3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDISP_SORT_4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDISP_SORT_5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDISP_SORT_6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDISP_SORT_7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDISP_SORT_8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDISP_SORT_9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDISP_SORT_10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator86 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDISP_SORT_DESC = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator23 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDISP_SORT_USERSORT_SETTING = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator61 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDISP_ALBUM = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDISP_TAG = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDISP_QUEUE = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDISP_KEYWORD = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDISP_TRUSH = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDISP_TAGTREE = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDISP_TAGLIST = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDISP_MINIALBUM = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator38 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDISP_DESIGN = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDISP_DESIGN_DISP_OBJECTNAME = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDISP_DESIGN_DISP_IMAGE_FILENAME = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDISP_DESIGN_DISP_IMAGE_SIZE = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDISP_DESIGN_DISP_IMAGE_TAGINFO = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDISP_DESIGN_DISP_IMAGE_PRIORITY = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator40 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDISP_DESIGN_DISP_MINISLIDEVIEW = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator83 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDISP_HIDE_FILE_DISP = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFILTER = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFILTER_NONE = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFILTER_SET1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFILTER_SET2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFILTER_SET3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator84 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmFILTER_USE_PROJECT_FILTER = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator87 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmFILTER_PROJECT_FILTER_SETTING = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMODE = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMODE_LIBRARY = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMODE_VIEWER = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator64 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuMODE_DANBOORU = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTOOL = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTOOL_IMPORT = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuTOOL_LIBRARY = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTOOL_LIBRARY_INFO = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTOOL_LIBRARY_REBUILD = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuTOOL_LIBRARY_ALBUM_CHECK = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator28 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuTOOL_LIBRARY_TRUSH_CLEAR = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator24 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuTOOL_ALBUM_MANAGER = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTOOL_TAG_MANAGER = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTOOL_QUEUE_MANAGER = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTOOL_KEYWORD_MANAGER = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator36 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuTOOL_ALBUMGROUP_MANAGER = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTOOL_TAGGROUP_MANAGER = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator29 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuTOOL_TAGKEYMAP_MANAGER = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTOOL_TAGCLICKER_MANAGER = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator37 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuTOOL_SPECIAL = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTOOL_SPECIAL_ERROR_THUMBNAIL_DELETE = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator58 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuTOOL_PROJECTOPTION = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTOOL_SYSTEMOPTION = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSHARE = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSHARE_TWITTER = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSHARE_PICASA = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuWINDOW = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuWINDOW_MAXIMIZE = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuWINDOW_DEFAULT = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuWINDOW_MINIMIZE = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.デザインToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuWINDOW_BORDERSTYLE_NORMAL = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuWINDOW_BORDERSTYLE_NONE = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuWINDOW_MENU_HIDE = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator30 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuWINDOW_TASKTRAY = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHELP = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHELP_APPINFO = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsMAINTOOL2_1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSeparator51 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbLOCATIONMOVE_PARENT = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator56 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdEXEC = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator55 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbTREEVISIBLE = New System.Windows.Forms.ToolStripSplitButton()
        Me.tsbTREEVISIBLE_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbTREEVISIBLE_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbTREEVISIBLE_3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator49 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbTREE_FLOAT = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbDETAILDISP = New System.Windows.Forms.ToolStripSplitButton()
        Me.tsbDETAILDISP_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbDETAILDISP_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbDETAILDISP_3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator50 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbINFO_FLOAT = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator44 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbVIEWCHANGE = New System.Windows.Forms.ToolStripSplitButton()
        Me.tsbVIEWCHANGE_THUMBNAIL = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbVIEWCHANGE_DETAIL = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbVIEWCHANGE_TILE = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbVIEWDETAILSETTING = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripLabel6 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator45 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbSORT = New System.Windows.Forms.ToolStripSplitButton()
        Me.tsbSORT_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbSORT_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbSORT_3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbSORT_4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbSORT_5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbSORT_6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbSORT_7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbSORT_8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbSORT_9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbSORT_10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator85 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbSORT_DESC = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbTAGFORMDISP = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator39 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbSELECTOPTION = New System.Windows.Forms.ToolStripSplitButton()
        Me.tsbSELECTOPTION_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbSELECTOPTION_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbFILESELECTALL = New System.Windows.Forms.ToolStripButton()
        Me.tsbFILESELECTCLR = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator47 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbSLIDE_START = New System.Windows.Forms.ToolStripButton()
        Me.tsbEDIT_PICTURE = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator41 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmLIBRARY_EXPORT = New System.Windows.Forms.ToolStripButton()
        Me.pnlVIEWBOARD = New csCore.Forms.csPanel()
        Me.NetDanbooruView1 = New quasaTro.NetDanbooruView()
        Me.ExplorerView1 = New csView.ExplorerView()
        Me.PreviewView1 = New csView.PreviewView()
        Me.lsvMAIN = New csCore.Forms.csListView()
        Me.ctmPICTURE = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmPICTURE_OPEN_APP_ALL = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmPICTURE_OPEN_APP_SELECT = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmPICTURE_OPEN_ALBUM = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmPICTURE_OPEN_TAG = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator69 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiNEWALBUM = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmPICTURE_MOVE_ALBUM = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator74 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmPICTURE_QUEUE = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmPICTURE_QUEUE_ADD = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmPICTURE_QUEUE_CREATE = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator78 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmPICTURE_PRIORITY = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmPICTURE_PRIORITY_UP = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmPICTURE_PRIORITY_DOWN = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmPICTURE_PRIORITY_SPECIFIED = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator79 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmPICTURE_PRIORITY_RESET = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmPICTURE_HIDE_SETTING = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmPICTURE_HIDE_SETTING_HIDE = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmPICTURE_HIDE_SETTING_SHOW = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmPICTURE_MEMO_SET = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator70 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmPIC_ALLPICSELSET = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmPIC_ALLPICSELCLR = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator21 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiPICTURE_CONVERT = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiTHUMBNAIL_UPD = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator52 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmPICTURE_FINDDUPLICATIONFILE = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmPICTURE_FINDSIMILARFILE = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator31 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiJACKETSET = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiPICTUREDEL = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmPICTURE_QUEUE_DEL = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator53 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.プロパティToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.vsbFLP = New System.Windows.Forms.VScrollBar()
        Me.PictureView = New csView.PictureView()
        Me.pvtMAIN = New csView.PictureViewTool()
        Me.pnlFILEINFO = New System.Windows.Forms.Panel()
        Me.flpFILEINFO = New System.Windows.Forms.FlowLayoutPanel()
        Me.StripContainer4 = New csCore.Forms.StripContainer()
        Me.StripContainer3 = New csCore.Forms.StripContainer()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lblDISPALBUMNAME = New System.Windows.Forms.Label()
        Me.lblDISPFILEHASH = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblDISPFILECRTYMD = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblDISPFILENAME = New System.Windows.Forms.Label()
        Me.lblDISPFILEUPDYMD = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblDISPFILELOADYMD = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblDISPFILEEXT = New System.Windows.Forms.Label()
        Me.lblDISPFILESIZE = New System.Windows.Forms.Label()
        Me.StripContainer11 = New csCore.Forms.StripContainer()
        Me.lsvEXIF = New csCore.Forms.csListView()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.StripContainer2 = New csCore.Forms.StripContainer()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblDISPFILEWIDTH = New System.Windows.Forms.Label()
        Me.lblDISPFILEHEIGHT = New System.Windows.Forms.Label()
        Me.StripContainer5 = New csCore.Forms.StripContainer()
        Me.StripContainer1 = New csCore.Forms.StripContainer()
        Me.cmdDISPFILEMEMO_SET = New System.Windows.Forms.Button()
        Me.cmdDISPFILEMEMO_CANCEL = New System.Windows.Forms.Button()
        Me.txtDISPFILEMEMO = New System.Windows.Forms.TextBox()
        Me.StripContainer9 = New csCore.Forms.StripContainer()
        Me.ComboBox4 = New System.Windows.Forms.ComboBox()
        Me.chkDISPFILEHIDDEN = New System.Windows.Forms.CheckBox()
        Me.chkDISPFILENOFIND = New System.Windows.Forms.CheckBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.stpKEYWORD = New csCore.Forms.StripContainer()
        Me.cobDISPFILEKEYWORD = New csCore.Forms.csComboBox()
        Me.stpTAG = New csCore.Forms.StripContainer()
        Me.lstDISPFILETAG = New System.Windows.Forms.CheckedListBox()
        Me.cobDISPFILETAG = New csCore.Forms.csComboBox()
        Me.cmdDISPFILEEXEC = New System.Windows.Forms.Button()
        Me.cmdDISPFILEBACK = New System.Windows.Forms.Button()
        Me.StripContainer10 = New csCore.Forms.StripContainer()
        Me.StripContainer14 = New csCore.Forms.StripContainer()
        Me.cmdSELECTSTACK_RESET_5 = New System.Windows.Forms.Button()
        Me.cmdSELECTSTACK_RESET_4 = New System.Windows.Forms.Button()
        Me.cmdSELECTSTACK_RESET_3 = New System.Windows.Forms.Button()
        Me.cmdSELECTSTACK_RESET_2 = New System.Windows.Forms.Button()
        Me.cmdSELECTSTACK_RESET_1 = New System.Windows.Forms.Button()
        Me.lblSELECTSTACK_CNT_5 = New System.Windows.Forms.Label()
        Me.lblSELECTSTACK_CNT_4 = New System.Windows.Forms.Label()
        Me.lblSELECTSTACK_CNT_3 = New System.Windows.Forms.Label()
        Me.lblSELECTSTACK_CNT_2 = New System.Windows.Forms.Label()
        Me.lblSELECTSTACK_CNT_1 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.cmdSELECTSTACK_5 = New System.Windows.Forms.Button()
        Me.cmdSELECTSTACK_4 = New System.Windows.Forms.Button()
        Me.cmdSELECTSTACK_3 = New System.Windows.Forms.Button()
        Me.cmdSELECTSTACK_2 = New System.Windows.Forms.Button()
        Me.cmdSELECTSTACK_1 = New System.Windows.Forms.Button()
        Me.StripContainer13 = New csCore.Forms.StripContainer()
        Me.cmdSPECIFIEDFILENAME_SELECT = New System.Windows.Forms.Button()
        Me.cmdDUPLICATEFILE_SELECT = New System.Windows.Forms.Button()
        Me.cmdSPECIFIEDFILETAG_SELECT = New System.Windows.Forms.Button()
        Me.pnlMAIN = New csCore.Forms.csPanel()
        Me.tabLIBRARY = New csCore.Forms.csTabControl()
        Me.tapLIBRALY = New System.Windows.Forms.TabPage()
        Me.grpLIBRARY = New System.Windows.Forms.GroupBox()
        Me.trvLIBRARY = New csCore.Forms.csTreeView()
        Me.grpOBJECT_VIEW = New System.Windows.Forms.GroupBox()
        Me.lblOBJECTVIEW_COUNT = New System.Windows.Forms.Label()
        Me.lblOBJECTVIEW_NAME = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.pnlOBJECT = New csCore.Forms.csPanel()
        Me.tapTAGS = New System.Windows.Forms.TabPage()
        Me.tabTAG = New csCore.Forms.csTabControl()
        Me.tapTAG_TREE = New System.Windows.Forms.TabPage()
        Me.cmdTAGTREECLEAR = New System.Windows.Forms.Button()
        Me.trvTAGTREE = New System.Windows.Forms.TreeView()
        Me.tapTAG_LIST = New System.Windows.Forms.TabPage()
        Me.cmdTAG_LIST_CLEAR = New System.Windows.Forms.Button()
        Me.ListBox2 = New System.Windows.Forms.ListBox()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.tapEXPLORER = New System.Windows.Forms.TabPage()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.trvEXPLORER = New System.Windows.Forms.TreeView()
        Me.tapMINIALBUM = New System.Windows.Forms.TabPage()
        Me.cmdMASETTING = New System.Windows.Forms.Button()
        Me.cmdMACONFIG = New System.Windows.Forms.Button()
        Me.cmdMAMOVEDOWN3 = New System.Windows.Forms.Button()
        Me.cmdMAMOVEUP3 = New System.Windows.Forms.Button()
        Me.cmdMAMINIALBUMCOPY = New System.Windows.Forms.Button()
        Me.cmdMAMOVEDOWN2 = New System.Windows.Forms.Button()
        Me.cmdMAMOVEUP2 = New System.Windows.Forms.Button()
        Me.cmdMAMOVEDOWN = New System.Windows.Forms.Button()
        Me.cmdMAMOVEUP = New System.Windows.Forms.Button()
        Me.cmdMAMINIALBUMUPD = New System.Windows.Forms.Button()
        Me.cmdMAMINIALBUMDEL = New System.Windows.Forms.Button()
        Me.cmdMAMINIALBUMCRT = New System.Windows.Forms.Button()
        Me.cmdMAFOLDERCRT = New System.Windows.Forms.Button()
        Me.trvMINIALBUM = New csCore.Forms.csTreeView()
        Me.ctmMINIALBUM = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TabControl1 = New csCore.Forms.csTabControl()
        Me.tapDISPLAYLIBRALY = New System.Windows.Forms.TabPage()
        Me.tapDISPLAYEXPLORER = New System.Windows.Forms.TabPage()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.imlSYSTEM = New System.Windows.Forms.ImageList(Me.components)
        Me.imlICON25 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tslOBJECT = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator88 = New System.Windows.Forms.ToolStripSeparator()
        Me.tslOBJECT_NAME = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator89 = New System.Windows.Forms.ToolStripSeparator()
        Me.tslOBJECT_COUNT = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator90 = New System.Windows.Forms.ToolStripSeparator()
        Me.tslFILEINFO = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator91 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.tslSTATUS = New System.Windows.Forms.ToolStripLabel()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ctmMENU = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmMENU_LOCATIONMOVE_PARENT = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmMENU_EXEC = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator26 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmMENU_ALBUM_MANAGER = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmMENU_TAG_MANAGER = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmMENU_KEYWORD_MANAGER = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmMENU_SP4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmMENU_DISP = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmMENU_DISP_ALBUM = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmMENU_DISP_TAG = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmMENU_DISP_KEYWORD = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator25 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmMENU_DISP_MINIALBUM = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator22 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmMENU_ALLPICSELSET = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmMENU_ALLPICSELCLR = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmMENU_SP3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ウィンドウToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem13 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.通常ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.無しToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmMENU_MENUSHOW = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmMENU_MENUHIDE = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem16 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmFIND = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmCLOSE = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctmFOLDER = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.コピーToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator32 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem25 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmFOLDER_CREATEFOLDER = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmFOLDER_CREATEMINIALBUM = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmFOLDER_COPY = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator33 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmFOLDER_FOLDER = New System.Windows.Forms.ToolStripMenuItem()
        Me.imlEXPLORER = New System.Windows.Forms.ImageList(Me.components)
        Me.ttpMSG = New System.Windows.Forms.ToolTip(Me.components)
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.pnlTOOL = New System.Windows.Forms.Panel()
        Me.TrackBar1 = New System.Windows.Forms.TrackBar()
        Me.pnlPVT = New System.Windows.Forms.Panel()
        Me.timRefresh = New System.Windows.Forms.Timer(Me.components)
        Me.imlICON20 = New System.Windows.Forms.ImageList(Me.components)
        Me.ctmALBUM = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmALBUM_OPEN = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator72 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmALBUM_OPEN_APP = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmALBUM_RENAME = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmALBUM_HIDE = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmALBUM_THUMBNAIL_UPD = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator43 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmALBUM_TOKUSYU_SYORI = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmALBUM_OPEN_FOLDER = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator68 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmALBUM_CATALOG_REBUILD = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator67 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmALBUM_SYSTEMKEY_UPD = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmALBUM_SYSTEMKEY_UPD2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmALBUM_SYSTEMKEY_UPD3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator59 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmALBUM_ALLFILE_RENAME = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator54 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmALBUM_DELETE = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator48 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmALBUM_OPTION = New System.Windows.Forms.ToolStripMenuItem()
        Me.timFileDragDropProc = New System.Windows.Forms.Timer(Me.components)
        Me.imlICON45 = New System.Windows.Forms.ImageList(Me.components)
        Me.ctmLIBRARY = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ctmLIBRARY_ALBUM_MANAGER = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctmLIBRARY_TAG_MANAGER = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctmLIBRARY_QUEUE_MANAGER = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctmLIBRARY_KEYWORD_MANAGER = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctmLIBRARY_TRUSH_CLEAR = New System.Windows.Forms.ToolStripMenuItem()
        Me.timSAVE_STATE = New System.Windows.Forms.Timer(Me.components)
        Me.ctmTRUSH = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmTRUSH_ORGALBUM_RECOVERY = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmTRUSH_NEWALBUM_RECOVERY = New System.Windows.Forms.ToolStripMenuItem()
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ctmNOTIFY = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmNOTIFY_IMPORT = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator27 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmNOTIFY_RESUME_WINDOW = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator42 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmNOTIFY_END = New System.Windows.Forms.ToolStripMenuItem()
        Me.timVBHold = New System.Windows.Forms.Timer(Me.components)
        Me.ctmTAG = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmTAG_OPEN = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator73 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmTAG_OPEN_APP = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator46 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmTAG_HIDE = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator62 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmTAG_SYSTEMKEY_UPD = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmTAG_SYSTEMKEY_UPD2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmTAG_SYSTEMKEY_UPD3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator63 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmTAG_REPLACE = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmTAG_REMOVE = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmTAG_OPTION = New System.Windows.Forms.ToolStripMenuItem()
        Me.timRefresh2 = New System.Windows.Forms.Timer(Me.components)
        Me.timImageLoader = New System.Windows.Forms.Timer(Me.components)
        Me.ctmEXPLORER = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmEXPR_OPEN_APP1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmEXPR_OPEN_APP2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator66 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmEXPR_ADDCATALOG = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator71 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmEXPR_IMPORT = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator65 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmEXPR_FILE_DELETE = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctmQUEUE = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmQUEUE_OPEN = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator75 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmQUEUE_OPEN_APP = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator76 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmQUEUE_HIDE_LIBRARY = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator77 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmQUEUE_EXPORT = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmQUEUE_EXPORT_FOLDER = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmQUEUE_EXPORT_PROJECT = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator81 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmQUEUE_CATALOG_REBUILD = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator80 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmQUEUE_DELETE_QUEUE = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator82 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmQUEUE_OPTION = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator92 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbSORT_USERSORT_SETTING = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1.SuspendLayout()
        Me.tsMAINTOOL2_1.SuspendLayout()
        Me.pnlVIEWBOARD.SuspendLayout()
        Me.ctmPICTURE.SuspendLayout()
        Me.pnlFILEINFO.SuspendLayout()
        Me.flpFILEINFO.SuspendLayout()
        Me.StripContainer4.SuspendLayout()
        Me.StripContainer3.SuspendLayout()
        Me.StripContainer11.SuspendLayout()
        Me.StripContainer2.SuspendLayout()
        Me.StripContainer5.SuspendLayout()
        Me.StripContainer1.SuspendLayout()
        Me.StripContainer9.SuspendLayout()
        Me.stpKEYWORD.SuspendLayout()
        Me.stpTAG.SuspendLayout()
        Me.StripContainer10.SuspendLayout()
        Me.StripContainer14.SuspendLayout()
        Me.StripContainer13.SuspendLayout()
        Me.pnlMAIN.SuspendLayout()
        Me.tabLIBRARY.SuspendLayout()
        Me.tapLIBRALY.SuspendLayout()
        Me.grpLIBRARY.SuspendLayout()
        Me.grpOBJECT_VIEW.SuspendLayout()
        Me.tapTAGS.SuspendLayout()
        Me.tabTAG.SuspendLayout()
        Me.tapTAG_TREE.SuspendLayout()
        Me.tapTAG_LIST.SuspendLayout()
        Me.tapEXPLORER.SuspendLayout()
        Me.tapMINIALBUM.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tapDISPLAYEXPLORER.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.ctmMENU.SuspendLayout()
        Me.ctmFOLDER.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.pnlTOOL.SuspendLayout()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlPVT.SuspendLayout()
        Me.ctmALBUM.SuspendLayout()
        Me.ctmLIBRARY.SuspendLayout()
        Me.ctmTRUSH.SuspendLayout()
        Me.ctmNOTIFY.SuspendLayout()
        Me.ctmTAG.SuspendLayout()
        Me.ctmEXPLORER.SuspendLayout()
        Me.ctmQUEUE.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.AutoSize = False
        Me.TableLayoutPanel3.SetColumnSpan(Me.MenuStrip1, 3)
        Me.MenuStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMENU_FILE, Me.mnuMENU_EDIT, Me.mnuDISP, Me.mnuFILTER, Me.mnuMODE, Me.mnuTOOL, Me.mnuSHARE, Me.mnuWINDOW, Me.mnuHELP})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(592, 24)
        Me.MenuStrip1.TabIndex = 1
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'mnuMENU_FILE
        '
        Me.mnuMENU_FILE.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.mnuMENU_FILE.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPROJECT, Me.ToolStripSeparator4, Me.mnuCLOSEPROJECT, Me.ToolStripSeparator11, Me.mnuFILE_PRINT, Me.ToolStripSeparator8, Me.mnuPGEND})
        Me.mnuMENU_FILE.Name = "mnuMENU_FILE"
        Me.mnuMENU_FILE.ShortcutKeyDisplayString = "(&F)"
        Me.mnuMENU_FILE.ShortcutKeys = System.Windows.Forms.Keys.F Or System.Windows.Forms.Keys.Alt
        Me.mnuMENU_FILE.Size = New System.Drawing.Size(51, 20)
        Me.mnuMENU_FILE.Text = "ファイル"
        '
        'mnuPROJECT
        '
        Me.mnuPROJECT.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCRTPROJECT, Me.mnuLOADPROJECT})
        Me.mnuPROJECT.Name = "mnuPROJECT"
        Me.mnuPROJECT.Size = New System.Drawing.Size(160, 22)
        Me.mnuPROJECT.Text = "プロジェクト"
        '
        'mnuCRTPROJECT
        '
        Me.mnuCRTPROJECT.Name = "mnuCRTPROJECT"
        Me.mnuCRTPROJECT.Size = New System.Drawing.Size(118, 22)
        Me.mnuCRTPROJECT.Text = "新規作成"
        Me.mnuCRTPROJECT.ToolTipText = "新規プロジェクトを作成"
        '
        'mnuLOADPROJECT
        '
        Me.mnuLOADPROJECT.Name = "mnuLOADPROJECT"
        Me.mnuLOADPROJECT.Size = New System.Drawing.Size(118, 22)
        Me.mnuLOADPROJECT.Text = "開く"
        Me.mnuLOADPROJECT.ToolTipText = "既存のプロジェクト(*.xpf)を開く"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.BackColor = System.Drawing.Color.Black
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(157, 6)
        '
        'mnuCLOSEPROJECT
        '
        Me.mnuCLOSEPROJECT.Name = "mnuCLOSEPROJECT"
        Me.mnuCLOSEPROJECT.Size = New System.Drawing.Size(160, 22)
        Me.mnuCLOSEPROJECT.Text = "プロジェクトを閉じる"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(157, 6)
        '
        'mnuFILE_PRINT
        '
        Me.mnuFILE_PRINT.Name = "mnuFILE_PRINT"
        Me.mnuFILE_PRINT.Size = New System.Drawing.Size(160, 22)
        Me.mnuFILE_PRINT.Text = "印刷"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(157, 6)
        '
        'mnuPGEND
        '
        Me.mnuPGEND.Name = "mnuPGEND"
        Me.mnuPGEND.Size = New System.Drawing.Size(160, 22)
        Me.mnuPGEND.Text = "終了"
        '
        'mnuMENU_EDIT
        '
        Me.mnuMENU_EDIT.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.mnuMENU_EDIT.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEDIT_SELECTSTACK, Me.ToolStripSeparator35, Me.mnuITEMSELSET, Me.mnuITEMSELCLR, Me.ToolStripSeparator34, Me.ToolStripMenuItem2, Me.ToolStripSeparator3, Me.mnuEDIT_PICTURE_DEL, Me.ToolStripSeparator57, Me.mnuEDIT_USE_TAGKEYMAP})
        Me.mnuMENU_EDIT.Name = "mnuMENU_EDIT"
        Me.mnuMENU_EDIT.Size = New System.Drawing.Size(41, 20)
        Me.mnuMENU_EDIT.Text = "編集"
        '
        'mnuEDIT_SELECTSTACK
        '
        Me.mnuEDIT_SELECTSTACK.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEDIT_SELECTSTACK_1, Me.mnuEDIT_SELECTSTACK_2, Me.mnuEDIT_SELECTSTACK_3, Me.mnuEDIT_SELECTSTACK_4, Me.mnuEDIT_SELECTSTACK_5, Me.ToolStripSeparator60, Me.mnuEDIT_SELECTSTACK_RENAME})
        Me.mnuEDIT_SELECTSTACK.Name = "mnuEDIT_SELECTSTACK"
        Me.mnuEDIT_SELECTSTACK.Size = New System.Drawing.Size(193, 22)
        Me.mnuEDIT_SELECTSTACK.Text = "選択スタック"
        '
        'mnuEDIT_SELECTSTACK_1
        '
        Me.mnuEDIT_SELECTSTACK_1.Name = "mnuEDIT_SELECTSTACK_1"
        Me.mnuEDIT_SELECTSTACK_1.Size = New System.Drawing.Size(132, 22)
        Me.mnuEDIT_SELECTSTACK_1.Text = "選択スタック1"
        '
        'mnuEDIT_SELECTSTACK_2
        '
        Me.mnuEDIT_SELECTSTACK_2.Name = "mnuEDIT_SELECTSTACK_2"
        Me.mnuEDIT_SELECTSTACK_2.Size = New System.Drawing.Size(132, 22)
        Me.mnuEDIT_SELECTSTACK_2.Text = "選択スタック2"
        '
        'mnuEDIT_SELECTSTACK_3
        '
        Me.mnuEDIT_SELECTSTACK_3.Name = "mnuEDIT_SELECTSTACK_3"
        Me.mnuEDIT_SELECTSTACK_3.Size = New System.Drawing.Size(132, 22)
        Me.mnuEDIT_SELECTSTACK_3.Text = "選択スタック3"
        '
        'mnuEDIT_SELECTSTACK_4
        '
        Me.mnuEDIT_SELECTSTACK_4.Name = "mnuEDIT_SELECTSTACK_4"
        Me.mnuEDIT_SELECTSTACK_4.Size = New System.Drawing.Size(132, 22)
        Me.mnuEDIT_SELECTSTACK_4.Text = "選択スタック4"
        '
        'mnuEDIT_SELECTSTACK_5
        '
        Me.mnuEDIT_SELECTSTACK_5.Name = "mnuEDIT_SELECTSTACK_5"
        Me.mnuEDIT_SELECTSTACK_5.Size = New System.Drawing.Size(132, 22)
        Me.mnuEDIT_SELECTSTACK_5.Text = "選択スタック5"
        '
        'ToolStripSeparator60
        '
        Me.ToolStripSeparator60.Name = "ToolStripSeparator60"
        Me.ToolStripSeparator60.Size = New System.Drawing.Size(129, 6)
        '
        'mnuEDIT_SELECTSTACK_RENAME
        '
        Me.mnuEDIT_SELECTSTACK_RENAME.Name = "mnuEDIT_SELECTSTACK_RENAME"
        Me.mnuEDIT_SELECTSTACK_RENAME.Size = New System.Drawing.Size(132, 22)
        Me.mnuEDIT_SELECTSTACK_RENAME.Text = "名称変更"
        '
        'ToolStripSeparator35
        '
        Me.ToolStripSeparator35.Name = "ToolStripSeparator35"
        Me.ToolStripSeparator35.Size = New System.Drawing.Size(190, 6)
        '
        'mnuITEMSELSET
        '
        Me.mnuITEMSELSET.Name = "mnuITEMSELSET"
        Me.mnuITEMSELSET.Size = New System.Drawing.Size(193, 22)
        Me.mnuITEMSELSET.Text = "全て選択"
        '
        'mnuITEMSELCLR
        '
        Me.mnuITEMSELCLR.Name = "mnuITEMSELCLR"
        Me.mnuITEMSELCLR.Size = New System.Drawing.Size(193, 22)
        Me.mnuITEMSELCLR.Text = "全て解除"
        '
        'ToolStripSeparator34
        '
        Me.ToolStripSeparator34.Name = "ToolStripSeparator34"
        Me.ToolStripSeparator34.Size = New System.Drawing.Size(190, 6)
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEDIT_SPECIAL_SPECIFIEDFILENAME_SELECT, Me.mnuEDIT_SPECIAL_SPECIFIEDTAG_SELECT, Me.mnuEDIT_SPECIAL_DUPLICATEFILE_SELECT})
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(193, 22)
        Me.ToolStripMenuItem2.Text = "特殊選択"
        '
        'mnuEDIT_SPECIAL_SPECIFIEDFILENAME_SELECT
        '
        Me.mnuEDIT_SPECIAL_SPECIFIEDFILENAME_SELECT.Name = "mnuEDIT_SPECIAL_SPECIFIEDFILENAME_SELECT"
        Me.mnuEDIT_SPECIAL_SPECIFIEDFILENAME_SELECT.Size = New System.Drawing.Size(188, 22)
        Me.mnuEDIT_SPECIAL_SPECIFIEDFILENAME_SELECT.Text = "ファイル名曖昧指定選択"
        '
        'mnuEDIT_SPECIAL_SPECIFIEDTAG_SELECT
        '
        Me.mnuEDIT_SPECIAL_SPECIFIEDTAG_SELECT.Name = "mnuEDIT_SPECIAL_SPECIFIEDTAG_SELECT"
        Me.mnuEDIT_SPECIAL_SPECIFIEDTAG_SELECT.Size = New System.Drawing.Size(188, 22)
        Me.mnuEDIT_SPECIAL_SPECIFIEDTAG_SELECT.Text = "指定タグ一致選択"
        '
        'mnuEDIT_SPECIAL_DUPLICATEFILE_SELECT
        '
        Me.mnuEDIT_SPECIAL_DUPLICATEFILE_SELECT.Name = "mnuEDIT_SPECIAL_DUPLICATEFILE_SELECT"
        Me.mnuEDIT_SPECIAL_DUPLICATEFILE_SELECT.Size = New System.Drawing.Size(188, 22)
        Me.mnuEDIT_SPECIAL_DUPLICATEFILE_SELECT.Text = "重複ファイル選択"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(190, 6)
        '
        'mnuEDIT_PICTURE_DEL
        '
        Me.mnuEDIT_PICTURE_DEL.Name = "mnuEDIT_PICTURE_DEL"
        Me.mnuEDIT_PICTURE_DEL.Size = New System.Drawing.Size(193, 22)
        Me.mnuEDIT_PICTURE_DEL.Text = "削除"
        '
        'ToolStripSeparator57
        '
        Me.ToolStripSeparator57.Name = "ToolStripSeparator57"
        Me.ToolStripSeparator57.Size = New System.Drawing.Size(190, 6)
        '
        'mnuEDIT_USE_TAGKEYMAP
        '
        Me.mnuEDIT_USE_TAGKEYMAP.Name = "mnuEDIT_USE_TAGKEYMAP"
        Me.mnuEDIT_USE_TAGKEYMAP.Size = New System.Drawing.Size(193, 22)
        Me.mnuEDIT_USE_TAGKEYMAP.Text = "タグキーマップを有効にする"
        '
        'mnuDISP
        '
        Me.mnuDISP.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDISP_SORT, Me.ToolStripSeparator61, Me.mnuDISP_ALBUM, Me.mnuDISP_TAG, Me.mnuDISP_QUEUE, Me.mnuDISP_KEYWORD, Me.mnuDISP_TRUSH, Me.ToolStripSeparator14, Me.mnuDISP_TAGTREE, Me.mnuDISP_TAGLIST, Me.ToolStripSeparator6, Me.mnuDISP_MINIALBUM, Me.ToolStripSeparator38, Me.mnuDISP_DESIGN, Me.ToolStripSeparator83, Me.mnuDISP_HIDE_FILE_DISP})
        Me.mnuDISP.Name = "mnuDISP"
        Me.mnuDISP.Size = New System.Drawing.Size(41, 20)
        Me.mnuDISP.Text = "表示"
        '
        'mnuDISP_SORT
        '
        Me.mnuDISP_SORT.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDISP_SORT_1, Me.mnuDISP_SORT_2, Me.mnuDISP_SORT_3, Me.mnuDISP_SORT_4, Me.mnuDISP_SORT_5, Me.mnuDISP_SORT_6, Me.mnuDISP_SORT_7, Me.mnuDISP_SORT_8, Me.mnuDISP_SORT_9, Me.mnuDISP_SORT_10, Me.ToolStripSeparator86, Me.mnuDISP_SORT_DESC, Me.ToolStripSeparator23, Me.mnuDISP_SORT_USERSORT_SETTING})
        Me.mnuDISP_SORT.Name = "mnuDISP_SORT"
        Me.mnuDISP_SORT.Size = New System.Drawing.Size(202, 22)
        Me.mnuDISP_SORT.Text = "並び順"
        '
        'mnuDISP_SORT_1
        '
        Me.mnuDISP_SORT_1.Name = "mnuDISP_SORT_1"
        Me.mnuDISP_SORT_1.Size = New System.Drawing.Size(199, 22)
        Me.mnuDISP_SORT_1.Text = "既定"
        '
        'mnuDISP_SORT_2
        '
        Me.mnuDISP_SORT_2.Name = "mnuDISP_SORT_2"
        Me.mnuDISP_SORT_2.Size = New System.Drawing.Size(199, 22)
        Me.mnuDISP_SORT_2.Text = "ハッシュ順"
        '
        'mnuDISP_SORT_3
        '
        Me.mnuDISP_SORT_3.Name = "mnuDISP_SORT_3"
        Me.mnuDISP_SORT_3.Size = New System.Drawing.Size(199, 22)
        Me.mnuDISP_SORT_3.Text = "ハッシュ数降順"
        '
        'mnuDISP_SORT_4
        '
        Me.mnuDISP_SORT_4.Name = "mnuDISP_SORT_4"
        Me.mnuDISP_SORT_4.Size = New System.Drawing.Size(199, 22)
        Me.mnuDISP_SORT_4.Text = "タグ順"
        '
        'mnuDISP_SORT_5
        '
        Me.mnuDISP_SORT_5.Name = "mnuDISP_SORT_5"
        Me.mnuDISP_SORT_5.Size = New System.Drawing.Size(199, 22)
        Me.mnuDISP_SORT_5.Text = "画像幅順"
        '
        'mnuDISP_SORT_6
        '
        Me.mnuDISP_SORT_6.Name = "mnuDISP_SORT_6"
        Me.mnuDISP_SORT_6.Size = New System.Drawing.Size(199, 22)
        Me.mnuDISP_SORT_6.Text = "画像高さ順"
        '
        'mnuDISP_SORT_7
        '
        Me.mnuDISP_SORT_7.Name = "mnuDISP_SORT_7"
        Me.mnuDISP_SORT_7.Size = New System.Drawing.Size(199, 22)
        Me.mnuDISP_SORT_7.Text = "画像・ファイルサイズ順"
        '
        'mnuDISP_SORT_8
        '
        Me.mnuDISP_SORT_8.Name = "mnuDISP_SORT_8"
        Me.mnuDISP_SORT_8.Size = New System.Drawing.Size(199, 22)
        Me.mnuDISP_SORT_8.Text = "画像サイズ・システムキー順"
        '
        'mnuDISP_SORT_9
        '
        Me.mnuDISP_SORT_9.Name = "mnuDISP_SORT_9"
        Me.mnuDISP_SORT_9.Size = New System.Drawing.Size(199, 22)
        Me.mnuDISP_SORT_9.Text = "システムキー・画像サイズ順"
        '
        'mnuDISP_SORT_10
        '
        Me.mnuDISP_SORT_10.Name = "mnuDISP_SORT_10"
        Me.mnuDISP_SORT_10.Size = New System.Drawing.Size(199, 22)
        Me.mnuDISP_SORT_10.Text = "ユーザー定義順"
        '
        'ToolStripSeparator86
        '
        Me.ToolStripSeparator86.Name = "ToolStripSeparator86"
        Me.ToolStripSeparator86.Size = New System.Drawing.Size(196, 6)
        '
        'mnuDISP_SORT_DESC
        '
        Me.mnuDISP_SORT_DESC.Name = "mnuDISP_SORT_DESC"
        Me.mnuDISP_SORT_DESC.Size = New System.Drawing.Size(199, 22)
        Me.mnuDISP_SORT_DESC.Text = "逆順で表示"
        '
        'ToolStripSeparator23
        '
        Me.ToolStripSeparator23.Name = "ToolStripSeparator23"
        Me.ToolStripSeparator23.Size = New System.Drawing.Size(196, 6)
        '
        'mnuDISP_SORT_USERSORT_SETTING
        '
        Me.mnuDISP_SORT_USERSORT_SETTING.Name = "mnuDISP_SORT_USERSORT_SETTING"
        Me.mnuDISP_SORT_USERSORT_SETTING.Size = New System.Drawing.Size(199, 22)
        Me.mnuDISP_SORT_USERSORT_SETTING.Text = "ユーザー定義順の設定"
        '
        'ToolStripSeparator61
        '
        Me.ToolStripSeparator61.Name = "ToolStripSeparator61"
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
        InitializeComponentPart6()
    End Sub
#End Region

End Class

' Declares the controls of the ProjectOptionForm dialog, a csDialogBaseForm subclass, along with
' the private fields that hold its working state. Every control is a Friend WithEvents field. Code
' anywhere in the same assembly can reach these controls directly, and methods with Handles
' clauses stay bound to whatever instance each field currently holds. The String, List,
' xbLicenseMode and Boolean c_ fields at the end have no initializers, so each starts at its
' type's default until some member assigns it. Because the class is Partial, all of these members
' join the single ProjectOptionForm type rather than forming a separate one.
Imports csCore
Imports csCore.Forms
Imports csCore.XML
Imports csView
Imports csEdit
Imports csCore.Lib.Extend

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ProjectOptionForm
    Inherits csDialogBaseForm

	'Windows フォーム デザイナーで必要です。
	Private components As System.ComponentModel.IContainer

	''' <summary>
	''' Each WithEvents field behaves as a property. Assigning a new control to it detaches
	''' Handles-clause handlers from the previous instance and attaches them to the new one, so a
	''' control replaced through its field keeps its event wiring.
	''' </summary>
	Friend WithEvents Label46 As System.Windows.Forms.Label
	''' <summary>
	''' NumericUpDown.Value is a Decimal kept within Minimum..Maximum. Storing it in an Integer
	''' needs an explicit conversion, and assigning a Value outside that range throws
	''' ArgumentOutOfRangeException.
	''' </summary>
	Friend WithEvents nudDISPFILELIMITMINIALBUM As System.Windows.Forms.NumericUpDown
	Friend WithEvents Label45 As System.Windows.Forms.Label
	Friend WithEvents nudDISPFILELIMITTAG As System.Windows.Forms.NumericUpDown
	Friend WithEvents Label44 As System.Windows.Forms.Label
	Friend WithEvents nudDISPFILELIMITFIND As System.Windows.Forms.NumericUpDown
	Friend WithEvents GroupBox31 As System.Windows.Forms.GroupBox
	''' <summary>
	''' With AutoCheck on, RadioButtons are mutually exclusive only among siblings in the same
	''' parent container. Numbered suffixes such as _1 and _2 therefore form one choice only where
	''' those buttons share a Panel or GroupBox.
	''' </summary>
	Friend WithEvents rdoPCLVIEWPAINTCOURSEOPTION_2 As System.Windows.Forms.RadioButton
	Friend WithEvents rdoPCLVIEWPAINTCOURSEOPTION_1 As System.Windows.Forms.RadioButton
	Friend WithEvents Panel2 As System.Windows.Forms.Panel
	Friend WithEvents lblPCLHIGHLIGHTCLR_2 As System.Windows.Forms.Label
	Friend WithEvents rdoPCLHIGHLIGHTCLR_2 As System.Windows.Forms.RadioButton
	Friend WithEvents rdoPCLHIGHLIGHTCLR_1 As System.Windows.Forms.RadioButton
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
	''' <summary>
	''' SelectedIndex is -1 while nothing is selected, so reading the chosen entry must handle that
	''' case before indexing into Items.
	''' </summary>
	Friend WithEvents cobICONTHEME As System.Windows.Forms.ComboBox
	Friend WithEvents cmdTAB_FORECOLOR_DEF As System.Windows.Forms.Button
	Friend WithEvents cmdTAB_BACKCOLOR_DEF As System.Windows.Forms.Button
	Friend WithEvents lblTAB_FORECOLOR As System.Windows.Forms.Label
	Friend WithEvents Label22 As System.Windows.Forms.Label
	Friend WithEvents lblTAB_BACKCOLOR As System.Windows.Forms.Label
	Friend WithEvents Label27 As System.Windows.Forms.Label
	''' <summary>
	''' One ToolTip instance can serve many controls, with the text attached to each control
	''' separately through SetToolTip.
	''' </summary>
	Friend WithEvents ttpMSG As System.Windows.Forms.ToolTip
	Friend WithEvents GroupBox32 As System.Windows.Forms.GroupBox
	Friend WithEvents GroupBox26 As System.Windows.Forms.GroupBox
	Friend WithEvents GroupBox33 As System.Windows.Forms.GroupBox
	''' <summary>
	''' Panels and GroupBoxes are containers. Setting Enabled to False on one makes every child
	''' report Enabled as False, and child radio buttons take their exclusivity from the container
	''' they sit in.
	''' </summary>
	Friend WithEvents Panel4 As System.Windows.Forms.Panel
	Friend WithEvents rdoPCLDRAWSHADOW_3 As System.Windows.Forms.RadioButton
	Friend WithEvents rdoPCLDRAWSHADOW_2 As System.Windows.Forms.RadioButton
	Friend WithEvents rdoPCLDRAWSHADOW_1 As System.Windows.Forms.RadioButton
	Friend WithEvents Label26 As System.Windows.Forms.Label
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents nudPCLSHADOWDEPTH As System.Windows.Forms.NumericUpDown
	Friend WithEvents Panel6 As System.Windows.Forms.Panel
	Friend WithEvents lblPCLIMAGEBORDERCLR_2 As System.Windows.Forms.Label
	Friend WithEvents rdoPCLIMAGEBORDERCLR_2 As System.Windows.Forms.RadioButton
	Friend WithEvents rdoPCLIMAGEBORDERCLR_1 As System.Windows.Forms.RadioButton
	Friend WithEvents Label25 As System.Windows.Forms.Label
	Friend WithEvents GroupBox16 As System.Windows.Forms.GroupBox
	''' <summary>
	''' CheckedItems and CheckedIndices show only committed checks. Inside an ItemCheck handler, the
	''' item being toggled still reports its old state, so its new state must be read from the
	''' event's NewValue.
	''' </summary>
	Friend WithEvents CheckedListBox2 As System.Windows.Forms.CheckedListBox
	Friend WithEvents chkDISP_LAST_FILE_MARK As System.Windows.Forms.CheckBox
	Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
	Friend WithEvents rdoDISP_FILE_SYNC_OPTION_2 As System.Windows.Forms.RadioButton
	Friend WithEvents rdoDISP_FILE_SYNC_OPTION_1 As System.Windows.Forms.RadioButton
	Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
	Friend WithEvents chkUSE_VIEWMODE_WIN_TILE As System.Windows.Forms.CheckBox
	Friend WithEvents chkUSE_VIEWMODE_XB_THUMBNAIL As System.Windows.Forms.CheckBox
	Friend WithEvents chkUSE_VIEWMODE_WIN_DETAIL As System.Windows.Forms.CheckBox
	Friend WithEvents Label24 As System.Windows.Forms.Label
	Friend WithEvents GroupBox18 As System.Windows.Forms.GroupBox
	Friend WithEvents cmdTHUMBNAIL_TEXT_BACKCOLOR_DEF As System.Windows.Forms.Button
	Friend WithEvents cmdTHUMBNAIL_TEXT_FORECOLOR_DEF As System.Windows.Forms.Button
	Friend WithEvents lblTHUMBNAIL_TEXT_BACKCOLOR As System.Windows.Forms.Label
	Friend WithEvents Label29 As System.Windows.Forms.Label
	Friend WithEvents lblTHUMBNAIL_TEXT_FORECOLOR As System.Windows.Forms.Label
	Friend WithEvents Label38 As System.Windows.Forms.Label
	Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
	Friend WithEvents GroupBox27 As System.Windows.Forms.GroupBox
	Friend WithEvents rdoTHUMBNAIL_BITMAP_MEMORY_2 As System.Windows.Forms.RadioButton
	Friend WithEvents rdoTHUMBNAIL_BITMAP_MEMORY_1 As System.Windows.Forms.RadioButton
	Friend WithEvents GroupBox19 As System.Windows.Forms.GroupBox
	Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
	Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
	Friend WithEvents Panel7 As System.Windows.Forms.Panel
	Friend WithEvents GroupBox23 As System.Windows.Forms.GroupBox
	Friend WithEvents cmdTARGET_BORDER_COLOR_DEF As System.Windows.Forms.Button
	Friend WithEvents lblTARGET_BORDER_COLOR As System.Windows.Forms.Label
	Friend WithEvents Label40 As System.Windows.Forms.Label
	Friend WithEvents Label28 As System.Windows.Forms.Label
	Friend WithEvents rdoPCLDRAWSHADOW_4 As System.Windows.Forms.RadioButton
	Friend WithEvents chkDRAWELLIPSE As System.Windows.Forms.CheckBox
	Friend WithEvents chkUSE_MINISLIDEVIEW As System.Windows.Forms.CheckBox
	Friend WithEvents GroupBox28 As System.Windows.Forms.GroupBox
	Friend WithEvents cmdMINISLIDEVIEW_BACKCOLOR_DEF As System.Windows.Forms.Button
	Friend WithEvents lblMINISLIDEVIEW_BACKCOLOR As System.Windows.Forms.Label
	Friend WithEvents Label39 As System.Windows.Forms.Label
	Friend WithEvents Label41 As System.Windows.Forms.Label
	''' <summary>
	''' TrackBar.Value is an Integer kept within Minimum..Maximum, and moving the thumb raises
	''' Scroll and ValueChanged. No label next to it updates by itself; code must copy the number
	''' into the label's Text.
	''' </summary>
	Friend WithEvents tckMINISLIDEVIEW_SIZE As System.Windows.Forms.TrackBar
	Friend WithEvents lblMINISLIDEVIEW_SIZE As System.Windows.Forms.Label
	Friend WithEvents lblMINISLIDEVIEW_SLIDETIME As System.Windows.Forms.Label
	Friend WithEvents Label47 As System.Windows.Forms.Label
	Friend WithEvents tckMINISLIDEVIEW_SLIDETIME As System.Windows.Forms.TrackBar
	Friend WithEvents chkDISP_OBJECT_NAME As System.Windows.Forms.CheckBox
	Friend WithEvents rdoTHUMBNAIL_BITMAP_MEMORY_3 As System.Windows.Forms.RadioButton
	Friend WithEvents rdoPCLVIEWIMAGESOURCEOPTION_3 As System.Windows.Forms.RadioButton
	Friend WithEvents chkDISP_IMAGE_TAGINFO As System.Windows.Forms.CheckBox
	Friend WithEvents chkDISP_IMAGE_SIZE As System.Windows.Forms.CheckBox
	Friend WithEvents chkDISP_IMAGE_FILENAME As System.Windows.Forms.CheckBox
	Friend WithEvents chkDISP_IMAGEVIEW_TAGINFO As System.Windows.Forms.CheckBox
	Friend WithEvents GroupBox21 As System.Windows.Forms.GroupBox
	Friend WithEvents cmdOPEN_APP_2_REF As System.Windows.Forms.Button
	Friend WithEvents txtOPEN_APP_2_PATH As System.Windows.Forms.TextBox
	Friend WithEvents Label32 As System.Windows.Forms.Label
	Friend WithEvents GroupBox34 As System.Windows.Forms.GroupBox
	Friend WithEvents tapPROJECTFOLDER As System.Windows.Forms.TabPage
	Friend WithEvents GroupBox35 As System.Windows.Forms.GroupBox
	Friend WithEvents rdoFOLDER_CATALOG_CRT_OPT3 As System.Windows.Forms.RadioButton
	Friend WithEvents rdoFOLDER_CATALOG_CRT_OPT1 As System.Windows.Forms.RadioButton
	Friend WithEvents rdoFOLDER_CATALOG_CRT_OPT2 As System.Windows.Forms.RadioButton
	Friend WithEvents GroupBox36 As System.Windows.Forms.GroupBox
	Friend WithEvents rdoFOLDER_THUMBNAIL_OPT2 As System.Windows.Forms.RadioButton
	Friend WithEvents rdoFOLDER_THUMBNAIL_OPT1 As System.Windows.Forms.RadioButton
	Friend WithEvents GroupBox37 As System.Windows.Forms.GroupBox
	Friend WithEvents chkFOLDER_CATALOG_HIDE As System.Windows.Forms.CheckBox
	Friend WithEvents chkOPEN_APP_2 As System.Windows.Forms.CheckBox
	Friend WithEvents GroupBox38 As System.Windows.Forms.GroupBox
	Friend WithEvents Label48 As System.Windows.Forms.Label
	Friend WithEvents chkOPEN_APP_USE_SZ7 As System.Windows.Forms.CheckBox
	Friend WithEvents chkOPEN_APP_ADD_FIRST_FILE_PATH As System.Windows.Forms.CheckBox
	Friend WithEvents nudTHUMBNAILQUALITY As System.Windows.Forms.NumericUpDown
	Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents tapPROJECTLCM As System.Windows.Forms.TabPage
    ''' <summary>
    ''' Checked is the Boolean view of CheckState. With ThreeState off, it is only ever True or
    ''' False.
    ''' </summary>
    Friend WithEvents chkUSE_LCM As System.Windows.Forms.CheckBox
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox39 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox40 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton6 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton8 As System.Windows.Forms.RadioButton
    Friend WithEvents CheckBox6 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents RadioButton15 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox41 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox42 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton17 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton18 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton19 As System.Windows.Forms.RadioButton
    Friend WithEvents CheckBox7 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox8 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox44 As System.Windows.Forms.GroupBox
    Friend WithEvents rdoCTX_ALBUM_OPT_3 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoCTX_ALBUM_OPT_2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoCTX_ALBUM_OPT_1 As System.Windows.Forms.RadioButton
    Friend WithEvents chkDISP_IMAGE_PRIORITY As System.Windows.Forms.CheckBox
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents nudIMVTHUMBNAIL_SIZE As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents GroupBox43 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdPROJECT_FILTER_SET As System.Windows.Forms.Button
    Friend WithEvents chkUSE_PROJECT_FILTER As System.Windows.Forms.CheckBox
    Friend WithEvents chkCTX_ALBUM_OPT_1 As System.Windows.Forms.CheckBox

    '各種パラメータ
    Private c_SystemConfigPath As String                ' Application XML CONFIG PATH系
    ''' <summary>
    ''' These String fields start as Nothing. Calling a String method on one before it is assigned
    ''' throws NullReferenceException.
    ''' </summary>
    Private c_SystemThemePath As String
    Private c_ProjectConfigPath As String                 'プロジェクト config path
    Private c_ProjectLibraryFolder As String
    Private c_ProjectThumbFolder As String
    Private c_ProjectFilterFolder As String
    ''' <summary>
    ''' The three lists are Nothing until assigned, and For Each or Count on them beforehand throws
    ''' NullReferenceException. Whatever fills them must therefore run before anything reads them.
    ''' </summary>
    Private c_TagList As List(Of TagInfo)                   'タグリスト情報
    Private c_ExtList As List(Of ExtInfo)
    Private c_SizeList As List(Of SizeInfo)
    ''' <summary>
    ''' Holds an xbLicenseMode value; with no initializer it starts at that type's default.
    ''' </summary>
    Private c_LicenseMode As xbLicenseMode
    ''' <summary>
    ''' Starts as False. Being Private, it can be read and written only by ProjectOptionForm's own
    ''' members.
    ''' </summary>
    Private c_ProjectReload As Boolean

End Class

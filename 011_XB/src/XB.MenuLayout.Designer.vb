Partial Public Class XB
    Inherits csCore.Forms.csXBForm

    Friend WithEvents 無しToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator17 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiJACKETSET As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator19 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem16 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmFIND As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripSeparator20 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmCLOSE As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmPIC_ALLPICSELSET As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmPIC_ALLPICSELCLR As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator21 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmMENU_ALLPICSELSET As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmMENU_ALLPICSELCLR As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator22 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator24 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents pnlVIEWBOARD As csCore.Forms.csPanel
    Friend WithEvents PictureView As csView.PictureView
    Friend WithEvents chkDISPFILENOFIND As System.Windows.Forms.CheckBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents mnuEDIT_PICTURE_DEL As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmPICTURE_FINDDUPLICATIONFILE As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator31 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ctmFOLDER As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents コピーToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmFOLDER_COPY As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem25 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmFOLDER_CREATEFOLDER As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmFOLDER_CREATEMINIALBUM As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmFOLDER_FOLDER As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator32 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator33 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents vsbFLP As System.Windows.Forms.VScrollBar
    Friend WithEvents pnlMAIN As csCore.Forms.csPanel
    Friend WithEvents TabControl1 As csCore.Forms.csTabControl

    Friend WithEvents tapDISPLAYLIBRALY As System.Windows.Forms.TabPage
    Friend WithEvents tabLIBRARY As csCore.Forms.csTabControl
    Friend WithEvents tapLIBRALY As System.Windows.Forms.TabPage
    Friend WithEvents trvLIBRARY As csCore.Forms.csTreeView
    Friend WithEvents tapTAGS As System.Windows.Forms.TabPage
    Friend WithEvents tabTAG As csCore.Forms.csTabControl
    Friend WithEvents tapTAG_TREE As System.Windows.Forms.TabPage
    Friend WithEvents cmdTAGTREECLEAR As System.Windows.Forms.Button
    Friend WithEvents trvTAGTREE As System.Windows.Forms.TreeView
    Friend WithEvents tapMINIALBUM As System.Windows.Forms.TabPage
    Friend WithEvents cmdMAMINIALBUMCOPY As System.Windows.Forms.Button
    Friend WithEvents cmdMAMINIALBUMUPD As System.Windows.Forms.Button
    Friend WithEvents cmdMAMINIALBUMDEL As System.Windows.Forms.Button
End Class

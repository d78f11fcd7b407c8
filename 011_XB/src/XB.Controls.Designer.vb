Partial Class XB
    Inherits csCore.Forms.csXBForm

    Friend WithEvents tsbSORT_7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator43 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmALBUM_TOKUSYU_SYORI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmALBUM_SYSTEMKEY_UPD As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbSORT_8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator46 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmTAG_HIDE As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDISP_DESIGN_DISP_IMAGE_FILENAME As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDISP_DESIGN_DISP_IMAGE_SIZE As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDISP_DESIGN_DISP_IMAGE_TAGINFO As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator48 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmALBUM_OPTION As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator57 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuEDIT_USE_TAGKEYMAP As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTOOL_SPECIAL As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTOOL_SPECIAL_ERROR_THUMBNAIL_DELETE As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator58 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator59 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmALBUM_ALLFILE_RENAME As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbSORT_9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmALBUM_SYSTEMKEY_UPD2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmALBUM_SYSTEMKEY_UPD3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator60 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuEDIT_SELECTSTACK_RENAME As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDISP_SORT As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator61 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDISP_SORT_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDISP_SORT_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDISP_SORT_3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDISP_SORT_4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDISP_SORT_5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDISP_SORT_6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDISP_SORT_7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDISP_SORT_8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDISP_SORT_9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator62 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmTAG_OPTION As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFILTER As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFILTER_NONE As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFILTER_SET2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFILTER_SET3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFILTER_SET1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmTAG_SYSTEMKEY_UPD As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmTAG_SYSTEMKEY_UPD2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmTAG_SYSTEMKEY_UPD3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator63 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuTOOL_TAGCLICKER_MANAGER As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator64 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuMODE_DANBOORU As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents NetDanbooruView1 As quasaTro.NetDanbooruView
    Friend WithEvents tapEXPLORER As System.Windows.Forms.TabPage
End Class

#Region "Imports"

Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Xml.Serialization
Imports System.Diagnostics

Imports Microsoft.Win32
Imports csCore.csImage
Imports csCore.Item
Imports csCore
Imports csCore.cShellView
Imports csCore.Module
Imports csCore.Data
Imports csCore.LanguagePack
Imports csCore.ApplicationFile
Imports csCore.Keyword
Imports csCore.Tag
Imports csCore.Forms
Imports csCore.Forms.Utility
Imports csEdit
Imports csEdit.EDIT
Imports csCore.Net
Imports csCore.CatalogLib
Imports csCore.GDIPLUS
Imports csCore.LanguagePack.LANGUAGE
Imports XB.Util
Imports csCore.DSKANJI
Imports csCore.MenuitemBinding
Imports csCore.Constants
Imports csCore.Converter
Imports XB.FileSort
Imports XB.SearchQuery
Imports XB.PluginManager
Imports csCore.Path
Imports csCore.TagProperty
Imports XB.ViewStrip
Imports csCore.History


#End Region

Partial Public Class XB
    Inherits csCore.Forms.csXBForm

    <DebuggerStepThrough()>
    Private Sub InitializeComponentPart6()
        '
        'tsmTAG_SYSTEMKEY_UPD2
        '
        Me.tsmTAG_SYSTEMKEY_UPD2.Name = "tsmTAG_SYSTEMKEY_UPD2"
        Me.tsmTAG_SYSTEMKEY_UPD2.Size = New System.Drawing.Size(172, 22)
        Me.tsmTAG_SYSTEMKEY_UPD2.Text = "システムキー更新(β)"
        '
        'tsmTAG_SYSTEMKEY_UPD3
        '
        Me.tsmTAG_SYSTEMKEY_UPD3.Name = "tsmTAG_SYSTEMKEY_UPD3"
        Me.tsmTAG_SYSTEMKEY_UPD3.Size = New System.Drawing.Size(172, 22)
        Me.tsmTAG_SYSTEMKEY_UPD3.Text = "システムキー更新(γ)"
        '
        'ToolStripSeparator63
        '
        Me.ToolStripSeparator63.Name = "ToolStripSeparator63"
        Me.ToolStripSeparator63.Size = New System.Drawing.Size(164, 6)
        '
        'tsmTAG_REPLACE
        '
        Me.tsmTAG_REPLACE.Name = "tsmTAG_REPLACE"
        Me.tsmTAG_REPLACE.Size = New System.Drawing.Size(167, 22)
        Me.tsmTAG_REPLACE.Text = "タグの置換"
        '
        'tsmTAG_REMOVE
        '
        Me.tsmTAG_REMOVE.Name = "tsmTAG_REMOVE"
        Me.tsmTAG_REMOVE.Size = New System.Drawing.Size(167, 22)
        Me.tsmTAG_REMOVE.Text = "タグの削除"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(164, 6)
        '
        'tsmTAG_OPTION
        '
        Me.tsmTAG_OPTION.Name = "tsmTAG_OPTION"
        Me.tsmTAG_OPTION.Size = New System.Drawing.Size(167, 22)
        Me.tsmTAG_OPTION.Text = "オプション"
        '
        'timRefresh2
        '
        Me.timRefresh2.Enabled = True
        Me.timRefresh2.Interval = 500
        '
        'timImageLoader
        '
        Me.timImageLoader.Enabled = True
        Me.timImageLoader.Interval = 500
        '
        'ctmPICTURE
        '
        Me.ctmEXPLORER.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmEXPR_OPEN_APP1, Me.tsmEXPR_OPEN_APP2, Me.ToolStripSeparator66, Me.tsmEXPR_ADDCATALOG, Me.ToolStripSeparator71, Me.tsmEXPR_IMPORT, Me.ToolStripSeparator65, Me.tsmEXPR_FILE_DELETE})
        Me.ctmEXPLORER.Name = "ctmPICTURE"
        Me.ctmEXPLORER.Size = New System.Drawing.Size(189, 132)
        '
        'tsmEXPR_OPEN_APP1
        '
        Me.tsmEXPR_OPEN_APP1.Name = "tsmEXPR_OPEN_APP1"
        Me.tsmEXPR_OPEN_APP1.Size = New System.Drawing.Size(188, 22)
        Me.tsmEXPR_OPEN_APP1.Text = "開く"
        '
        'tsmEXPR_OPEN_APP2
        '
        Me.tsmEXPR_OPEN_APP2.Name = "tsmEXPR_OPEN_APP2"
        Me.tsmEXPR_OPEN_APP2.Size = New System.Drawing.Size(188, 22)
        Me.tsmEXPR_OPEN_APP2.Text = "外部プログラムで開く"
        '
        'ToolStripSeparator66
        '
        Me.ToolStripSeparator66.Name = "ToolStripSeparator66"
        Me.ToolStripSeparator66.Size = New System.Drawing.Size(185, 6)
        '
        'tsmEXPR_ADDCATALOG
        '
        Me.tsmEXPR_ADDCATALOG.Name = "tsmEXPR_ADDCATALOG"
        Me.tsmEXPR_ADDCATALOG.Size = New System.Drawing.Size(188, 22)
        Me.tsmEXPR_ADDCATALOG.Text = "カタログに登録"
        '
        'ToolStripSeparator71
        '
        Me.ToolStripSeparator71.Name = "ToolStripSeparator71"
        Me.ToolStripSeparator71.Size = New System.Drawing.Size(185, 6)
        '
        'tsmEXPR_IMPORT
        '
        Me.tsmEXPR_IMPORT.Name = "tsmEXPR_IMPORT"
        Me.tsmEXPR_IMPORT.Size = New System.Drawing.Size(188, 22)
        Me.tsmEXPR_IMPORT.Text = "新規アルバムにインポート"
        '
        'ToolStripSeparator65
        '
        Me.ToolStripSeparator65.Name = "ToolStripSeparator65"
        Me.ToolStripSeparator65.Size = New System.Drawing.Size(185, 6)
        Me.ToolStripSeparator65.Visible = False
        '
        'tsmEXPR_FILE_DELETE
        '
        Me.tsmEXPR_FILE_DELETE.Name = "tsmEXPR_FILE_DELETE"
        Me.tsmEXPR_FILE_DELETE.Size = New System.Drawing.Size(188, 22)
        Me.tsmEXPR_FILE_DELETE.Text = "削除"
        '
        'ctmQUEUE
        '
        Me.ctmQUEUE.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmQUEUE_OPEN, Me.ToolStripSeparator75, Me.tsmQUEUE_OPEN_APP, Me.ToolStripSeparator76, Me.tsmQUEUE_HIDE_LIBRARY, Me.ToolStripSeparator77, Me.tsmQUEUE_EXPORT, Me.ToolStripSeparator81, Me.ToolStripMenuItem10, Me.ToolStripSeparator80, Me.tsmQUEUE_DELETE_QUEUE, Me.ToolStripSeparator82, Me.tsmQUEUE_OPTION})
        Me.ctmQUEUE.Name = "ctmALBUM"
        Me.ctmQUEUE.Size = New System.Drawing.Size(168, 194)
        '
        'tsmQUEUE_OPEN
        '
        Me.tsmQUEUE_OPEN.Name = "tsmQUEUE_OPEN"
        Me.tsmQUEUE_OPEN.Size = New System.Drawing.Size(167, 22)
        Me.tsmQUEUE_OPEN.Text = "展開"
        '
        'ToolStripSeparator75
        '
        Me.ToolStripSeparator75.Name = "ToolStripSeparator75"
        Me.ToolStripSeparator75.Size = New System.Drawing.Size(164, 6)
        '
        'tsmQUEUE_OPEN_APP
        '
        Me.tsmQUEUE_OPEN_APP.Name = "tsmQUEUE_OPEN_APP"
        Me.tsmQUEUE_OPEN_APP.Size = New System.Drawing.Size(167, 22)
        Me.tsmQUEUE_OPEN_APP.Text = "外部プログラムで開く"
        '
        'ToolStripSeparator76
        '
        Me.ToolStripSeparator76.Name = "ToolStripSeparator76"
        Me.ToolStripSeparator76.Size = New System.Drawing.Size(164, 6)
        '
        'tsmQUEUE_HIDE_LIBRARY
        '
        Me.tsmQUEUE_HIDE_LIBRARY.Name = "tsmQUEUE_HIDE_LIBRARY"
        Me.tsmQUEUE_HIDE_LIBRARY.Size = New System.Drawing.Size(167, 22)
        Me.tsmQUEUE_HIDE_LIBRARY.Text = "ライブラリから非表示"
        '
        'ToolStripSeparator77
        '
        Me.ToolStripSeparator77.Name = "ToolStripSeparator77"
        Me.ToolStripSeparator77.Size = New System.Drawing.Size(164, 6)
        '
        'tsmQUEUE_EXPORT
        '
        Me.tsmQUEUE_EXPORT.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmQUEUE_EXPORT_FOLDER, Me.tsmQUEUE_EXPORT_PROJECT})
        Me.tsmQUEUE_EXPORT.Name = "tsmQUEUE_EXPORT"
        Me.tsmQUEUE_EXPORT.Size = New System.Drawing.Size(167, 22)
        Me.tsmQUEUE_EXPORT.Text = "エクスポート"
        '
        'tsmQUEUE_EXPORT_FOLDER
        '
        Me.tsmQUEUE_EXPORT_FOLDER.Name = "tsmQUEUE_EXPORT_FOLDER"
        Me.tsmQUEUE_EXPORT_FOLDER.Size = New System.Drawing.Size(133, 22)
        Me.tsmQUEUE_EXPORT_FOLDER.Text = "フォルダ"
        '
        'tsmQUEUE_EXPORT_PROJECT
        '
        Me.tsmQUEUE_EXPORT_PROJECT.Name = "tsmQUEUE_EXPORT_PROJECT"
        Me.tsmQUEUE_EXPORT_PROJECT.Size = New System.Drawing.Size(133, 22)
        Me.tsmQUEUE_EXPORT_PROJECT.Text = "別プロジェクト"
        '
        'ToolStripSeparator81
        '
        Me.ToolStripSeparator81.Name = "ToolStripSeparator81"
        Me.ToolStripSeparator81.Size = New System.Drawing.Size(164, 6)
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmQUEUE_CATALOG_REBUILD})
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(167, 22)
        Me.ToolStripMenuItem10.Text = "特殊処理"
        '
        'tsmQUEUE_CATALOG_REBUILD
        '
        Me.tsmQUEUE_CATALOG_REBUILD.Name = "tsmQUEUE_CATALOG_REBUILD"
        Me.tsmQUEUE_CATALOG_REBUILD.Size = New System.Drawing.Size(144, 22)
        Me.tsmQUEUE_CATALOG_REBUILD.Text = "キューの再構築"
        '
        'ToolStripSeparator80
        '
        Me.ToolStripSeparator80.Name = "ToolStripSeparator80"
        Me.ToolStripSeparator80.Size = New System.Drawing.Size(164, 6)
        '
        'tsmQUEUE_DELETE_QUEUE
        '
        Me.tsmQUEUE_DELETE_QUEUE.Name = "tsmQUEUE_DELETE_QUEUE"
        Me.tsmQUEUE_DELETE_QUEUE.Size = New System.Drawing.Size(167, 22)
        Me.tsmQUEUE_DELETE_QUEUE.Text = "キューの削除"
        '
        'ToolStripSeparator82
        '
        Me.ToolStripSeparator82.Name = "ToolStripSeparator82"
        Me.ToolStripSeparator82.Size = New System.Drawing.Size(164, 6)
        '
        'tsmQUEUE_OPTION
        '
        Me.tsmQUEUE_OPTION.Name = "tsmQUEUE_OPTION"
        Me.tsmQUEUE_OPTION.Size = New System.Drawing.Size(167, 22)
        Me.tsmQUEUE_OPTION.Text = "オプション"
        '
        'ToolStripSeparator92
        '
        Me.ToolStripSeparator92.Name = "ToolStripSeparator92"
        Me.ToolStripSeparator92.Size = New System.Drawing.Size(196, 6)
        '
        'tsbSORT_USERSORT_SETTING
        '
        Me.tsbSORT_USERSORT_SETTING.Name = "tsbSORT_USERSORT_SETTING"
        Me.tsbSORT_USERSORT_SETTING.Size = New System.Drawing.Size(199, 22)
        Me.tsbSORT_USERSORT_SETTING.Text = "ユーザー定義順の設定"
        '
        'XB
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(980, 453)
        Me.ContextMenuStrip = Me.ctmMENU
        Me.Controls.Add(Me.TableLayoutPanel3)
        Me.Controls.Add(Me.TabControl1)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MinimumSize = New System.Drawing.Size(600, 480)
        Me.Name = "XB"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.tsMAINTOOL2_1.ResumeLayout(False)
        Me.tsMAINTOOL2_1.PerformLayout()
        Me.pnlVIEWBOARD.ResumeLayout(False)
        Me.ctmPICTURE.ResumeLayout(False)
        Me.pnlFILEINFO.ResumeLayout(False)
        Me.pnlFILEINFO.PerformLayout()
        Me.flpFILEINFO.ResumeLayout(False)
        Me.StripContainer4.ResumeLayout(False)
        Me.StripContainer3.ResumeLayout(False)
        Me.StripContainer11.ResumeLayout(False)
        Me.StripContainer2.ResumeLayout(False)
        Me.StripContainer5.ResumeLayout(False)
        Me.StripContainer1.ResumeLayout(False)
        Me.StripContainer1.PerformLayout()
        Me.StripContainer9.ResumeLayout(False)
        Me.StripContainer9.PerformLayout()
        Me.stpKEYWORD.ResumeLayout(False)
        Me.stpTAG.ResumeLayout(False)
        Me.StripContainer10.ResumeLayout(False)
        Me.StripContainer14.ResumeLayout(False)
        Me.StripContainer13.ResumeLayout(False)
        Me.pnlMAIN.ResumeLayout(False)
        Me.tabLIBRARY.ResumeLayout(False)
        Me.tapLIBRALY.ResumeLayout(False)
        Me.grpLIBRARY.ResumeLayout(False)
        Me.grpOBJECT_VIEW.ResumeLayout(False)
        Me.tapTAGS.ResumeLayout(False)
        Me.tabTAG.ResumeLayout(False)
        Me.tapTAG_TREE.ResumeLayout(False)
        Me.tapTAG_LIST.ResumeLayout(False)
        Me.tapEXPLORER.ResumeLayout(False)
        Me.tapMINIALBUM.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.tapDISPLAYEXPLORER.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ctmMENU.ResumeLayout(False)
        Me.ctmFOLDER.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.pnlTOOL.ResumeLayout(False)
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlPVT.ResumeLayout(False)
        Me.ctmALBUM.ResumeLayout(False)
        Me.ctmLIBRARY.ResumeLayout(False)
        Me.ctmTRUSH.ResumeLayout(False)
        Me.ctmNOTIFY.ResumeLayout(False)
        Me.ctmTAG.ResumeLayout(False)
        Me.ctmEXPLORER.ResumeLayout(False)
        Me.ctmQUEUE.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class

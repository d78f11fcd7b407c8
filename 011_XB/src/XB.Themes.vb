' Loads the icon set of the theme named in the project configuration and binds it to the form's
' image lists and controls. The theme setting is read, legacy names are folded into a folder name,
' a default is stored when the setting is empty, and every icon path is built as the system theme
' folder plus that name. imlICON20 and imlICON25 are filled with the same keyed icons, and
' imlICON45 gets the detail-view set. The tool strip, tree views and buttons are then pointed at
' those lists or given images by key. Standalone button images and the picture-icon fields get a
' fresh file load after their previous image is passed to ImageClose, and all binding follows the
' loading so every key already exists when a control asks for it.
Imports System.IO
Imports System.Drawing.Drawing2D
Imports csCore
Imports csView
Partial Public Class XB
    Inherits csCore.Forms.csXBForm
    '-- アイコン設定
#Region "Private icons"
#End Region
#Region "Picture icons"
#End Region

#Region "TOOL THEMEなど"
    ''' <summary>
    ''' テーマ関連
    ''' </summary>
    Private Function LoadThemes() As Boolean
        ' Folder that every icon file name is appended to; it ends with a slash so names can be
        ' concatenated directly.
        Dim NowPath As String
        Dim Theme As String
        ' Points at whichever shared list the loop below is filling; it is only an alias, so
        ' adding through it fills imlICON20 or imlICON25 themselves.
        Dim IconsBig As ImageList
        Dim i As Integer
        'Themesパス指定
        NowPath = SystemThemePath & "/"
        'システムのテーマ読込
        Theme = ReadConfig(CurrentProjectPath, "theme")
        ' Four older setting values fold into two folders: both blue names become "青" and both red
        ' names become "赤", so "icons-def-red" reads icons from the "赤" folder. Any other
        ' non-empty value is used as the folder name unchanged.
        If Theme = "icons-def-blue" Then Theme = "青"
        If Theme = "icons-blue" Then Theme = "青"
        If Theme = "icons-red" Then Theme = "赤"
        If Theme = "icons-def-red" Then Theme = "赤"
        ' Len treats Nothing as zero, so both an empty and a missing setting land here. The
        ' default is written back so the next load reads "青" directly.
        If Len(Theme) = 0 Then
            ' The default folder "青" must exist under SystemThemePath, since nothing checks it
            ' before files are loaded from it.
            Theme = "青"
            WriteConfig(CurrentProjectPath, "theme", Theme)
        End If
        ' For example, with the theme "赤" icons are read from SystemThemePath & "/赤/", and
        ' every file name below is relative to that folder.
        NowPath = NowPath & Theme & "/"
        'テーマ指定
        IconsBig = Nothing
        ' Pass 1 fills imlICON20 and pass 2 fills imlICON25 with an identical key set, so a key
        ' can be looked up in either list.
        For i = 1 To 2
            Select Case i
                Case 1
                    ' Only imlICON20 gets an explicit size here, so its icons are stored at 25 by
                    ' 25 pixels; imlICON25 keeps whatever ImageSize it already has.
                    IconsBig = imlICON20
                    IconsBig.ImageSize = New Size(25, 25)
                Case 2
                    IconsBig = imlICON25
            End Select
            With IconsBig
                ' Clearing first means a repeated call replaces the list instead of appending a
                ' second copy of every key.
                Call .Images.Clear()

                '---------------------------------------------------------------------------
                '   
                '   XBTool
                '   
                '---------------------------------------------------------------------------
                '   動作
                Call .Images.Add("oparate-start", Bitmap.FromFile(NowPath & "icons-oparate-start.png"))
                ' Controls refer to these icons by the key string, so a key must stay unchanged
                ' even if its file is renamed.
                Call .Images.Add("oparate-stop", Bitmap.FromFile(NowPath & "icons-oparate-stop.png"))
                Call .Images.Add("oparate-return-1", Bitmap.FromFile(NowPath & "icons-oparate-return-1.png"))

                ' Keys need not match file names: "location-move-parent" is read from
                ' icons-arrow-left-up-1.png and the before and after keys from the left and right
                ' arrow files.
                Call .Images.Add("location-move-parent", Bitmap.FromFile(NowPath & "icons-arrow-left-up-1.png"))
                Call .Images.Add("location-move-before", Bitmap.FromFile(NowPath & "icons-arrow-left-1.png"))
                Call .Images.Add("location-move-after", Bitmap.FromFile(NowPath & "icons-arrow-right-1.png"))
                '   Config
                Call .Images.Add("system-config", Bitmap.FromFile(NowPath & "icons-config-1.png"))

                '   View Tree
                Call .Images.Add("library", Bitmap.FromFile(NowPath & "icons-library.png"))
                ' The "-1", "-2" and "-hidden" keys feed the three tree-visibility choices bound
                ' to tsbTREEVISIBLE_1 to _3 further down.
                Call .Images.Add("library-show-1", Bitmap.FromFile(NowPath & "icons-library-show-1.png"))
                Call .Images.Add("library-show-2", Bitmap.FromFile(NowPath & "icons-library-show-2.png"))
                Call .Images.Add("library-hidden", Bitmap.FromFile(NowPath & "icons-library-hidden.png"))

                '   FileInfo
                Call .Images.Add("fileinfo", Bitmap.FromFile(NowPath & "icons-fileinfo.png"))
                ' Same three-way pattern as the library keys, used by tsbDETAILDISP_1 to _3.
                Call .Images.Add("fileinfo-show-1", Bitmap.FromFile(NowPath & "icons-fileinfo-show-1.png"))
                Call .Images.Add("fileinfo-show-2", Bitmap.FromFile(NowPath & "icons-fileinfo-show-2.png"))
                Call .Images.Add("fileinfo-hidden", Bitmap.FromFile(NowPath & "icons-fileinfo-hidden.png"))

                '   View Style
                Call .Images.Add("view-xb-thumbnail", Bitmap.FromFile(NowPath & "icons-view-thumbnail.png"))
                ' "view-win-detail" and "view-win-tile" come from the detail and tile files and
                ' back the view-change menu items below.
                Call .Images.Add("view-win-detail", Bitmap.FromFile(NowPath & "icons-view-detail.png"))
                Call .Images.Add("view-win-tile", Bitmap.FromFile(NowPath & "icons-view-tile.png"))

                '   Sort
                Call .Images.Add("sort", Bitmap.FromFile(NowPath & "icons-sort.png"))

                '   Option
                Call .Images.Add("single-picture-select", Bitmap.FromFile(NowPath & "icons-single-picture-select.png"))
                ' Single and multi select back the two choices under tsbSELECTOPTION; the set and
                ' clear keys go to the select-all and clear buttons.
                Call .Images.Add("multi-picture-select", Bitmap.FromFile(NowPath & "icons-multi-picture-select.png"))
                Call .Images.Add("all-picture-select-set", Bitmap.FromFile(NowPath & "icons-all-picture-select-set.png"))
                Call .Images.Add("all-picture-select-clear", Bitmap.FromFile(NowPath & "icons-all-picture-select-clear.png"))
                ' "slide-start" is bound to tsbSLIDE_START after the loop.
                Call .Images.Add("slide-start", Bitmap.FromFile(NowPath & "icons-slide-start.png"))
                '   Script
                Call .Images.Add("picture-edit", Bitmap.FromFile(NowPath & "icons-picture-edit.png"))

                '---------------------------------------------------------------------------
                '   
                '   Minialbum
                '   
                '---------------------------------------------------------------------------
                '   Home
                Call .Images.Add("ma-home", Bitmap.FromFile(NowPath & "icons-ma-home.png"))
                '   Folder
                Call .Images.Add("ma-folder", Bitmap.FromFile(NowPath & "icons-ma-folder.png"))

                '   小アルバム
                Call .Images.Add("ma-minialbum", Bitmap.FromFile(NowPath & "icons-ma-minialbum.png"))

                '---------------------------------------------------------------------------
                '   
                '   Library View綤
                '   
                '---------------------------------------------------------------------------
                '   Library View 閉按
                Call .Images.Add("libraryview-selected", Bitmap.FromFile(NowPath & "icons45-libraryview-arrow-selected.png"))
                '   Library View 開按
                Call .Images.Add("libraryview-nonselected", Bitmap.FromFile(NowPath & "icons45-libraryview-arrow-nonselected.png"))
            End With
        Next i

        'View Detail
        With imlICON45
            ' imlICON45 is filled once, outside the loop, and its ImageSize is not touched here;
            ' the two libraryview keys are loaded into it as well as into the two smaller lists.
            Call .Images.Clear()

            '   Library View 閉按
            Call .Images.Add("libraryview-selected", Bitmap.FromFile(NowPath & "icons45-libraryview-arrow-selected.png"))
            '   Library View 開按
            Call .Images.Add("libraryview-nonselected", Bitmap.FromFile(NowPath & "icons45-libraryview-arrow-nonselected.png"))

            '   返按
            Call .Images.Add("detailview-return", Bitmap.FromFile(NowPath & "icons45-detailview-return.png"))
            '   MODE
            Call .Images.Add("detailview-mode-1", Bitmap.FromFile(NowPath & "icons45-detailview-mode-page.png"))
            ' The numbered keys map to modes by suffix: "detailview-mode-1" is the page file and
            ' "detailview-mode-2" the scroll file.
            Call .Images.Add("detailview-mode-2", Bitmap.FromFile(NowPath & "icons45-detailview-mode-scroll.png"))
            '   STYLE
            Call .Images.Add("detailview-style-1", Bitmap.FromFile(NowPath & "icons45-detailview-single-picture.png"))
            ' Likewise "detailview-style-1" is the single-picture file and "detailview-style-2"
            ' the double-picture file.
            Call .Images.Add("detailview-style-2", Bitmap.FromFile(NowPath & "icons45-detailview-double-picture.png"))

            '   VIEW COURCE
            Call .Images.Add("detailview-viewcource-1", Bitmap.FromFile(NowPath & "icons45-detailview-viewcource-1.png"))
            ' The two course keys are loaded from files with the same numeric suffix.
            Call .Images.Add("detailview-viewcource-2", Bitmap.FromFile(NowPath & "icons45-detailview-viewcource-2.png"))

            '   Thumbnail
            Call .Images.Add("detailview-thumbnail-show", Bitmap.FromFile(NowPath & "icons45-detailview-thumbnail-show.png"))
            Call .Images.Add("detailview-thumbnail-hide", Bitmap.FromFile(NowPath & "icons45-detailview-thumbnail-hide.png"))
            ' Thumbnail placement has three keys, one each for bottom, left and right.
            Call .Images.Add("detailview-thumbnail-position-bottom", Bitmap.FromFile(NowPath & "icons45-detailview-thumbnail-position-bottom.png"))
            Call .Images.Add("detailview-thumbnail-position-left", Bitmap.FromFile(NowPath & "icons45-detailview-thumbnail-position-left.png"))
            Call .Images.Add("detailview-thumbnail-position-right", Bitmap.FromFile(NowPath & "icons45-detailview-thumbnail-position-right.png"))

            '   Bookmark
            Call .Images.Add("detailview-bookmark-show", Bitmap.FromFile(NowPath & "icons45-detailview-bookmark-show.png"))
            ' Show and hide keys for the bookmark toggle in the detail view's tool strip.
            Call .Images.Add("detailview-bookmark-hide", Bitmap.FromFile(NowPath & "icons45-detailview-bookmark-hide.png"))

            '   矢
            Call .Images.Add("detailview-arrow-left-1", Bitmap.FromFile(NowPath & "icons45-detailview-arrow-left-1.png"))
            ' Arrows come in three numbered variants per direction, left-1 to left-3 and right-1
            ' to right-3.
            Call .Images.Add("detailview-arrow-left-2", Bitmap.FromFile(NowPath & "icons45-detailview-arrow-left-2.png"))
            Call .Images.Add("detailview-arrow-left-3", Bitmap.FromFile(NowPath & "icons45-detailview-arrow-left-3.png"))
            Call .Images.Add("detailview-arrow-right-1", Bitmap.FromFile(NowPath & "icons45-detailview-arrow-right-1.png"))
            Call .Images.Add("detailview-arrow-right-2", Bitmap.FromFile(NowPath & "icons45-detailview-arrow-right-2.png"))
            Call .Images.Add("detailview-arrow-right-3", Bitmap.FromFile(NowPath & "icons45-detailview-arrow-right-3.png"))
        End With

        '-- 使用条件設定・テーマ選択式
        '--------------------------------------------------------------
        '   XBtool Tool Menu
        '--------------------------------------------------------------
        tsMAINTOOL2_1.ImageList = imlICON25

        '--------------------------------------------------------------
        '   Mini Album
        '--------------------------------------------------------------
        trvMINIALBUM.ImageList = imlICON20

        '--------------------------------------------------------------
        '   View
        '--------------------------------------------------------------
        PictureView.pvtMAIN.tsMAIN.ImageList = Me.imlICON45

        '--------------------------------------------------------------
        '   動作
        '--------------------------------------------------------------
        cmdEXEC.ImageKey = "oparate-start"

        '--------------------------------------------------------------
        '   Library View 綤
        '--------------------------------------------------------------
        trvLIBRARY.ImageList = imlICON20
        ' A TreeView draws SelectedImageKey on the selected node and ImageKey on the others, so
        ' both keys must be present in imlICON20, which the loop above guarantees.
        trvLIBRARY.SelectedImageKey = "libraryview-selected"
        trvLIBRARY.ImageKey = "libraryview-nonselected"

        ' Only the parent-move key is assigned in this method, although the before and after keys
        ' are also loaded into the lists.
        tsbLOCATIONMOVE_PARENT.ImageKey = "location-move-parent"

        '--------------------------------------------------------------
        '   Tree
        '--------------------------------------------------------------
        tsbTREEVISIBLE.ImageKey = "library"
        ' Menu items get a bitmap taken from imlICON25 by key rather than an ImageKey; a key
        ' missing from the list makes Images(key) return Nothing, leaving the item without an
        ' icon.
        tsbTREEVISIBLE_1.Image = imlICON25.Images("library-show-1")
        tsbTREEVISIBLE_2.Image = imlICON25.Images("library-show-2")
        tsbTREEVISIBLE_3.Image = imlICON25.Images("library-hidden")

        tsbDETAILDISP.ImageKey = "fileinfo"
        tsbDETAILDISP_1.Image = imlICON25.Images("fileinfo-show-1")
        tsbDETAILDISP_2.Image = imlICON25.Images("fileinfo-show-2")
        tsbDETAILDISP_3.Image = imlICON25.Images("fileinfo-hidden")

        'Sort
        tsbSORT.ImageKey = "sort"

        'Option
        tsbSELECTOPTION.ImageKey = "single-picture-select"
        ' The parent button and its first choice use the same key, so at load the parent shows the
        ' single-select icon.
        tsbSELECTOPTION_1.Image = imlICON25.Images("single-picture-select")
        tsbSELECTOPTION_2.Image = imlICON25.Images("multi-picture-select")
        tsbFILESELECTALL.ImageKey = "all-picture-select-set"
        tsbFILESELECTCLR.ImageKey = "all-picture-select-clear"
        ' スライドショー
        tsbSLIDE_START.ImageKey = "slide-start"

        'Edit
        tsbEDIT_PICTURE.ImageKey = "picture-edit"

        'styles
        tsbVIEWCHANGE.ImageKey = "view-xb-thumbnail"
        ' As with the select option, the parent starts out showing the thumbnail icon that its
        ' first choice also uses.
        tsbVIEWCHANGE_THUMBNAIL.Image = imlICON25.Images("view-xb-thumbnail")
        tsbVIEWCHANGE_DETAIL.Image = imlICON25.Images("view-win-detail")
        tsbVIEWCHANGE_TILE.Image = imlICON25.Images("view-win-tile")

        ' Library 出力
        ImageClose(tsmLIBRARY_EXPORT.Image)
        ' This icon is loaded straight from its file and not from an image list, so it keeps the
        ' file's own size.
        tsmLIBRARY_EXPORT.Image = Bitmap.FromFile(NowPath & "icons-library-export.png")

        '--------------------------------------------------------------
        '   Miniaalbum
        '--------------------------------------------------------------
        'Config
        ImageClose(cmdMACONFIG.Image)
        ' Every old image is handed to ImageClose before any new one is loaded, so ImageClose
        ' still receives the image being replaced.
        ImageClose(cmdMASETTING.Image)
        ImageClose(cmdMAFOLDERCRT.Image)
        ImageClose(cmdMAMINIALBUMCRT.Image)
        ImageClose(cmdMAMINIALBUMUPD.Image)
        ImageClose(cmdMAMINIALBUMCOPY.Image)
        ImageClose(cmdMAMINIALBUMDEL.Image)

        'Config
        cmdMACONFIG.Image = Bitmap.FromFile(NowPath & "icons-config-1.png")
        ' Each FromFile call yields a separate image, so icons-config-1.png here is a different
        ' object from the "system-config" entry in the lists.
        cmdMASETTING.Image = Bitmap.FromFile(NowPath & "icons-ma-minialbum-change.png")
        cmdMAFOLDERCRT.Image = Bitmap.FromFile(NowPath & "icons-ma-folder-add.png")
        cmdMAMINIALBUMCRT.Image = Bitmap.FromFile(NowPath & "icons-ma-minialbum-add.png")
        cmdMAMINIALBUMUPD.Image = Bitmap.FromFile(NowPath & "icons-ma-minialbum-upd.png")
        cmdMAMINIALBUMCOPY.Image = Bitmap.FromFile(NowPath & "icons-ma-minialbum-copy.png")
        cmdMAMINIALBUMDEL.Image = Bitmap.FromFile(NowPath & "icons-ma-minialbum-delete.png")

        'Move Up
        ImageClose(cmdMAMOVEUP.Image)
        ImageClose(cmdMAMOVEUP2.Image)
        ImageClose(cmdMAMOVEUP3.Image)
        ' The numeric suffix matches the button: cmdMAMOVEUP takes up-1, cmdMAMOVEUP2 up-2 and
        ' cmdMAMOVEUP3 up-3; the down buttons follow the same scheme.
        cmdMAMOVEUP.Image = Bitmap.FromFile(NowPath & "icons-ma-up-1.png")
        cmdMAMOVEUP2.Image = Bitmap.FromFile(NowPath & "icons-ma-up-2.png")
        cmdMAMOVEUP3.Image = Bitmap.FromFile(NowPath & "icons-ma-up-3.png")
        'Move Down
        ImageClose(cmdMAMOVEDOWN.Image)
        ImageClose(cmdMAMOVEDOWN2.Image)
        ImageClose(cmdMAMOVEDOWN3.Image)
        cmdMAMOVEDOWN.Image = Bitmap.FromFile(NowPath & "icons-ma-down-1.png")
        cmdMAMOVEDOWN2.Image = Bitmap.FromFile(NowPath & "icons-ma-down-2.png")
        cmdMAMOVEDOWN3.Image = Bitmap.FromFile(NowPath & "icons-ma-down-3.png")

        '--------------------------------------------------------------
        '   Picture icons
        '--------------------------------------------------------------
        ImageClose(IconsThumbnailPicture)
        ImageClose(IconsLinkPicture)
        ImageClose(IconsOriginalPicture)
        ImageClose(IconsHidePicture)
        ' These four are class fields holding standalone images rather than list entries, each
        ' replaced only after its previous value has gone through ImageClose.
        IconsThumbnailPicture = Bitmap.FromFile(NowPath & "icons16-thumbnail-picture.png")
        IconsLinkPicture = Bitmap.FromFile(NowPath & "icons16-link-picture.png")
        IconsOriginalPicture = Bitmap.FromFile(NowPath & "icons16-original-picture.png")
        IconsHidePicture = Bitmap.FromFile(NowPath & "icons16-hide-picture.png")

        '--------------------------------------------------------------
        '   Picture Select Item Set & Miniux
        '--------------------------------------------------------------
        Call FileSelectOptionSet(FileSelectOption)

        '-- 返
        LoadThemes = True
        ' True is the only value the function returns; a missing or unreadable icon file makes
        ' Bitmap.FromFile throw, ending the load part-way with some lists already refilled.
        Exit Function
    End Function
#End Region

End Class

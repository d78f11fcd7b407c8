' Turns key presses on the library screen into actions and handles form shutdown. Form_KeyDown
' combines the modifier flags and the key code into one integer. It looks that integer up in a
' global keymap to get an action name, then runs that action: grid navigation, opening items,
' display switches or dialogs. It can then apply a tag through a second keymap. The Apps key opens
' the context menu at the target thumbnail. Most actions read and update the shared TargetIndex
' and dsCurrentBmp and go through the DoFormKeyEvent gate. Form_FormClosing confirms the exit,
' records run statistics and saves the project. MoveParent climbs from a file listing back to its
' library root node.
Option Strict Off
Option Explicit On

Imports System.Drawing.Imaging
Imports Microsoft.VisualBasic



Imports Microsoft.Win32
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.ComponentModel

Imports System.IO

Imports System.Runtime.InteropServices

Imports csCore
Imports csCore.Forms
Imports csCore.Lib.Images
Imports csCore.Lib.Extend


Partial Public Class XB
    Inherits csXBForm


    ''' <summary>
    ''' Acts only in Library display mode; key presses in any other mode are ignored. In the cases
    ''' that don't end with Exit Sub, the tag keymap check and the Apps key check below also run for
    ''' the same key press.
    ''' </summary>
    Public Sub Form_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If Me.DisplayMode <> xbDisplayMode.Library Then
            Exit Sub
        End If

        ' The focused control is captured before any action runs, because actions such as
        ' FileSelect or Refresh may move focus; most navigation cases give focus back to this
        ' control afterwards.
        Dim CurControl As Control = Me.ActiveControl

        ' The Keys modifier flags are single bits above the key-code range (Shift = 65536, Control
        ' = 131072, Alt = 262144), so adding them gives the same value as a bitwise Or. For
        ' example, Ctrl+A gives 131072 + 65 = 131137.
        Dim ControlCode As Keys = 0
        Dim ShiftCode As Keys = 0
        Dim AltCode As Keys = 0

        If e.Control = True Then ControlCode = Keys.Control
        If e.Shift = True Then ShiftCode = Keys.Shift
        If e.Alt = True Then AltCode = Keys.Alt

        Dim keyCode As Integer

        Dim kd As Keys
        ' When Alt is pressed alone, KeyCode is Keys.Menu and e.Alt is also set. Replacing Menu
        ' with None makes the code equal just Keys.Alt, so a keymap entry for bare Alt can match.
        If e.KeyCode = Keys.Menu Then
            kd = Keys.None
        Else
            kd = e.KeyCode
        End If

        keyCode = CInt(ControlCode) + CInt(ShiftCode) + CInt(AltCode) + CInt(kd)

        Dim mode As String

        mode = ""

        ' The keymap maps the combined integer to an action name. An unmapped key leaves mode
        ' empty, so the Select Case below is skipped entirely.
        If GlobalResource.KeymapHashList.ContainsKey(keyCode) = True Then
            mode = CStr(GlobalResource.KeymapHashList(keyCode))
        End If

        ' Runs on every key press in library mode, before dispatch, even when the key has no
        ' mapping.
        MiniSlideViewDispose()

        If Len(mode) <> 0 Then


            Select Case mode
                Case "SELECT_VIEW"
                    pnlVIEWBOARD.Select()
                Case "OPEN_OBJECT"

                    If Me.DoFormKeyEvent = False Then
                        Exit Sub
                    End If


                    ' A negative TargetIndex means no target, and an index at or past Count has no
                    ' item; either way there is nothing to open.
                    If Me.TargetIndex < 0 Then Exit Sub
                    If Me.dsCurrentBmp.Count - 1 < Me.TargetIndex Then Exit Sub

                    ' In group listings, opening drills into the group. An album is found by its
                    ' AlbumId, while tags and keywords use the item's Text as the lookup value.
                    If Me.DisplayType = xbFindType.Album Then
                        DispAlbumFile(dsCurrentBmp(Me.TargetIndex).FileInfo.AlbumId, LastAsync)
                        Exit Sub
                    ElseIf Me.DisplayType = xbFindType.Tag Then
                        DispTagFile(dsCurrentBmp(Me.TargetIndex).Text, LastAsync)
                        Exit Sub
                    ElseIf Me.DisplayType = xbFindType.Keyword Then
                        DispKeywordFile(dsCurrentBmp(Me.TargetIndex).Text, LastAsync)
                        Exit Sub
                    Else


                        ' In file listings the project setting "Open App Option" picks the opener:
                        ' "1" or an unset (empty) value uses the built-in picture view, and "2"
                        ' launches the program stored under "Open App 2 Path". Any other value
                        ' acts like the default. Folder entries navigate the explorer tree instead
                        ' of opening.
                        Select Case Me.DisplayType
                            Case xbFindType.AlbumFile,
                                    xbFindType.TagFile,
                                    xbFindType.KeywordFile,
                                    xbFindType.TrushFile,
                                    xbFindType.FindFile

                                Dim OpenFLG As String = ReadConfig(CurrentProjectPath, "Open App Option")

                                'V1.6.3.2
                                If OpenFLG = "1" OrElse OpenFLG = "" Then
                                    '最初に配置されているアプリケーションで開く
                                    If Me.dsCurrentBmp(TargetIndex).FileInfo.InfoType = csFileInfoType.WinFolder Then

                                        ' Only the direct children of the currently selected
                                        ' explorer node are searched, matching on the folder's
                                        ' last path segment. If no child matches, nothing is
                                        ' selected.
                                        For Each cnode As cstreenode In trvEXPLORER.SelectedNode.Nodes
                                            Dim selName As String = Me.dsCurrentBmp(TargetIndex).FolderPath

                                            ' This keeps the last path segment, so
                                            ' "C:\Photos\Trip" becomes "Trip". With no separator,
                                            ' InStrRev returns 0 and the whole string is kept.
                                            selName = Mid(selName, InStrRev(selName, IO.Path.DirectorySeparatorChar) + 1)

                                            If cnode.Text = selName Then

                                                ' The wait cursor is shown while the node is
                                                ' selected and expanded, and is reset once the loop
                                                ' ends.
                                                Me.Cursor = Cursors.WaitCursor

                                                trvEXPLORER.SelectedNode = cnode
                                                trvEXPLORER.SelectedNode.Expand()

                                                Me.Cursor = Cursors.Default

                                                Exit For
                                            End If
                                        Next

                                        ' Returning here keeps a folder entry from also reaching
                                        ' OpenPictureView below.
                                        Exit Sub
                                    End If
                                    OpenPictureView(TargetIndex)
                                ElseIf OpenFLG = "2" Then

                                    OpenPictureProgramView(ReadConfig(CurrentProjectPath, "Open App 2 Path"), TargetIndex, False)

                                Else
                                    ' Same folder navigation and fallback as the first branch;
                                    ' here control falls through to the Exit Sub after End If
                                    ' instead of leaving early.
                                    If Me.dsCurrentBmp(TargetIndex).FileInfo.InfoType = csFileInfoType.WinFolder Then

                                        For Each cnode As cstreenode In trvEXPLORER.SelectedNode.Nodes
                                            Dim selName As String = Me.dsCurrentBmp(TargetIndex).FolderPath

                                            selName = Mid(selName, InStrRev(selName, IO.Path.DirectorySeparatorChar) + 1)

                                            If cnode.Text = selName Then

                                                Me.Cursor = Cursors.WaitCursor

                                                trvEXPLORER.SelectedNode = cnode
                                                trvEXPLORER.SelectedNode.Expand()

                                                Me.Cursor = Cursors.Default

                                                Exit For
                                            End If
                                        Next


                                    Else
                                        OpenPictureView(TargetIndex)
                                    End If

                                End If

                                ' Leaving here means an opened file listing item is never also
                                ' handled by the tag keymap or the Apps key block.
                                Exit Sub
                        End Select
                    End If

                Case "SELECT_OBJECT"

                    ' Toggles the target's check state by passing the opposite of its current
                    ' Checked value. This only happens while the picture view is hidden.
                    If Me.PictureView.Visible = False Then
                        If Me.DoFormKeyEvent = False Then
                            Exit Sub
                        End If

                        ' TargetIndex - 1 < 0 holds for any index below 1. That means -1 is
                        ' clamped to 0 and 0 stays 0; larger indexes are left unchanged.
                        If TargetIndex - 1 < 0 Then
                            TargetIndex = 0
                        End If
                        If isSelectableObjects() = True Then FileSelect(TargetIndex, dsCurrentBmp(TargetIndex).Checked = False)
                        DispTargetInfo()

                        pnlVIEWBOARD.Refresh()

                        ' If the control that had focus has become disabled, focus goes to the
                        ' view board instead.
                        If CurControl.Enabled = True Then
                            CurControl.Select()
                        Else
                            pnlVIEWBOARD.Select()
                        End If
                    End If
                Case "CLOSE_VIEW"
                    ClosePictureView()
                ' In the grid, the target moves one item back and stays at 0 at the start. With
                ' FileSelectOption "1" the item is selected with the True flag; otherwise the
                ' one-argument overload is used. CurrentTargetMoveScroll gets True for moves
                ' toward the start and False toward the end.
                Case "MOVE_BEFORE"
                    If Me.PictureView.Visible = False Then
                        If Me.DoFormKeyEvent = False Then
                            Exit Sub
                        End If
                        If TargetIndex - 1 < 0 Then
                            TargetIndex = 0
                        Else
                            TargetIndex = TargetIndex - 1
                        End If
                        If isSelectableObjects() = True Then
                            If FileSelectOption = "1" Then
                                FileSelect(TargetIndex, True)
                            Else
                                FileSelect(TargetIndex)
                            End If
                        End If
                        CurrentTargetMoveScroll(True)
                        DispTargetInfo()
                        pnlVIEWBOARD.Refresh()
                        pnlOBJECT.Refresh()
                        CurControl.Select()
                    Else
                        ' In picture view, the arrow key goes to the previous image. The exception
                        ' is when focus is in the tag combo and it holds text; then the key is
                        ' left for editing that text.
                        If CurControl.Name = cobDISPFILETAG.Name Then
                            If Len(CurControl.Text) = 0 Then
                                Me.PictureView.Move_LEFT()
                            End If
                        Else
                            Me.PictureView.Move_LEFT()
                        End If
                        CurControl.Select()
                    End If


                Case "MOVE_AFTER"
                    If Me.PictureView.Visible = False Then
                        If Me.DoFormKeyEvent = False Then
                            Exit Sub
                        End If
                        ' The target is clamped at the last index: with Count 10 and TargetIndex
                        ' 9, 9 + 1 = 10 exceeds 9, so it stays 9. An empty list gives -1.
                        If Me.dsCurrentBmp.Count - 1 < TargetIndex + 1 Then
                            TargetIndex = Me.dsCurrentBmp.Count - 1
                        Else
                            TargetIndex += 1
                        End If


                        If isSelectableObjects() = True Then
                            If FileSelectOption = "1" Then
                                FileSelect(TargetIndex, True)
                            Else
                                FileSelect(TargetIndex)
                            End If
                        End If
                        CurrentTargetMoveScroll(False)
                        DispTargetInfo()
                        pnlVIEWBOARD.Refresh()
                        pnlOBJECT.Refresh()
                        CurControl.Select()
                    Else

                        If CurControl.Name = cobDISPFILETAG.Name Then
                            If Len(CurControl.Text) = 0 Then
                                PictureView.Move_RIGHT()
                            End If
                        Else
                            PictureView.Move_RIGHT()
                        End If
                        CurControl.Select()
                    End If


                Case "MOVE_UP"
                    If Me.PictureView.Visible = False Then
                        If Me.DoFormKeyEvent = False Then
                            Exit Sub
                        End If
                        ' A row holds FullColumnCount items, so moving up subtracts one row. With
                        ' 5 columns, index 7 goes to 2, while index 3 (3 - 5 < 0) goes to 0 rather
                        ' than staying in its column.
                        If TargetIndex - NowPaintInfo.FullColumnCount < 0 Then
                            TargetIndex = 0
                        Else
                            TargetIndex = TargetIndex - NowPaintInfo.FullColumnCount
                        End If



                        If isSelectableObjects() = True Then
                            If FileSelectOption = "1" Then
                                FileSelect(TargetIndex, True)
                            Else
                                FileSelect(TargetIndex)
                            End If
                        End If

                        CurrentTargetMoveScroll(True)
                        DispTargetInfo()
                        pnlVIEWBOARD.Refresh()
                        pnlOBJECT.Refresh()
                    End If


                    ' Unlike left/right, up/down restores focus here in both modes, and does
                    ' nothing to the picture view.
                    CurControl.Select()
                Case "MOVE_DOWN"
                    If Me.PictureView.Visible = False Then
                        If Me.DoFormKeyEvent = False Then
                            Exit Sub
                        End If

                        ' With Count 12, 5 columns and index 8, the new index 8 + 5 = 13 is past
                        ' the last index 11, so the target lands on 11.
                        If Me.dsCurrentBmp.Count - 1 < TargetIndex + NowPaintInfo.FullColumnCount Then
                            TargetIndex = Me.dsCurrentBmp.Count - 1
                        Else
                            TargetIndex = TargetIndex + NowPaintInfo.FullColumnCount
                        End If

                        If isSelectableObjects() = True Then
                            If FileSelectOption = "1" Then
                                FileSelect(TargetIndex, True)
                            Else
                                FileSelect(TargetIndex)
                            End If
                        End If

                        CurrentTargetMoveScroll(False)
                        DispTargetInfo()
                        pnlVIEWBOARD.Refresh()
                        pnlOBJECT.Refresh()
                    End If

                    CurControl.Select()

                Case "MOVE_FIRST"
                    If Me.PictureView.Visible = False Then
                        ' First/last only require dsCurrentBmp to exist and skip the
                        ' DoFormKeyEvent gate. On an empty list, MOVE_LAST sets TargetIndex to -1.
                        If IsNothing(dsCurrentBmp) = True Then Exit Sub
                        TargetIndex = 0
                        If isSelectableObjects() = True Then
                            If FileSelectOption = "1" Then
                                FileSelect(TargetIndex, True)
                            Else
                                FileSelect(TargetIndex)
                            End If
                        End If

                        CurrentTargetMoveScroll(True)
                        DispTargetInfo()
                        pnlVIEWBOARD.Refresh()
                        pnlOBJECT.Refresh()

                    End If

                    CurControl.Select()
                Case "MOVE_LAST"
                    If Me.PictureView.Visible = False Then
                        If IsNothing(dsCurrentBmp) = True Then Exit Sub
                        TargetIndex = dsCurrentBmp.Count - 1
                        If isSelectableObjects() = True Then
                            If FileSelectOption = "1" Then
                                FileSelect(TargetIndex, True)
                            Else
                                FileSelect(TargetIndex)
                            End If
                        End If

                        CurrentTargetMoveScroll(False)
                        DispTargetInfo()

                        pnlVIEWBOARD.Refresh()
                        pnlOBJECT.Refresh()
                    End If
                    CurControl.Select()
                Case "WHEEL_PAGEUP"
                    WheelPageUp()
                Case "WHEEL_PAGEDOWN"
                    WheelPageDown()
                Case "WHEEL_LINEUP"
                    WheelLineUp()
                Case "WHEEL_LINEDOWN"
                    WheelLineDown()
                Case "ZOOM_UP"
                    ZoomUp()
                Case "ZOOM_DOWN"
                    ZoomDown()
                Case "OPEN_APP_INFO"
                    OpenAppInfoForm()
                Case "CHANGE_SCREENMODE"

                ' All three action names run the EXEC button's Click handler directly, as if the
                ' button had been clicked.
                Case "EXEC", "EXEC1", "EXEC2"
                    cmdEXEC_Click(Me.cmdEXEC, New EventArgs)
                Case "BACK"
                    MoveParent()
                Case "CHANGE_LIBRARYVIEW"
                    ChangeLibraryViewVisible()
                Case "CHANGE_FILEVIEW"
                    ChangeFileInfoViewVisible()
                Case "CHANGE_SELECTOPTION"
                    ChangeSelectOption()
                ' Toggles between Library and Viewer, then refreshes the selection option for the
                ' new mode.
                Case "CHANGE_MODE"
                    If DisplayMode = xbDisplayMode.Library Then
                        ChangeDisplayMode(xbDisplayMode.Viewer)
                    Else
                        ChangeDisplayMode(xbDisplayMode.Library)
                    End If
                    ChangeSelectOption()
                Case "DISP_ALBUM"
                    SetDisplay_Album()
                Case "DISP_TAG"
                    SetDisplay_Tag()
                Case "DISP_KEYWORD"
                    SetDisplay_Keyword()
                Case "DISP_TRUSH"
                    SetDisplay_Trush()
                Case "DISP_TAGTREE"
                    SetDisplay_TagTree()
                Case "DISP_TAGLIST"
                    SetDisplay_TagList()
                Case "DISP_MINIALBUM"
                    SetDisplay_MiniAlbum()
                Case "TAGSET"
                    ' Tag entry needs at least one selected item. The tag panel is expanded if
                    ' collapsed and focus goes to the tag combo.
                    If Me.SelectedItemCount = 0 Then Exit Sub
                    If stpTAG.ShowDetail = False Then
                        stpTAG.Expand()
                    End If
                    stpTAG.Select()

                    cobDISPFILETAG.Select()
                    ' PointToClient gives the cursor relative to the combo, so subtracting it from
                    ' the screen position gives the combo's screen origin. For example, a cursor
                    ' at (500,300) over a combo at (200,100) gives client (300,200), and the
                    ' pointer moves to (210,105).
                    Dim curPoint As Point = cobDISPFILETAG.PointToClient(Cursor.Position)
                    curPoint = New Point(Cursor.Position.X - curPoint.X + 10, Cursor.Position.Y - curPoint.Y + 5)
                    Cursor.Position = curPoint

                Case "KEYWORDSET"
                    ' Same as TAGSET but for the keyword panel and its combo, with the same
                    ' pointer offset of (10,5).
                    If Me.SelectedItemCount = 0 Then Exit Sub
                    If stpKEYWORD.ShowDetail = False Then
                        stpKEYWORD.Expand()
                    End If
                    stpKEYWORD.Select()

                    cobDISPFILEKEYWORD.Select()
                    Dim curPoint As Point = cobDISPFILEKEYWORD.PointToClient(Cursor.Position)
                    curPoint = New Point(Cursor.Position.X - curPoint.X + 10, Cursor.Position.Y - curPoint.Y + 5)
                    Cursor.Position = curPoint

                Case "ALLSELECTSET"
                    SelectedItemAllSet()
                Case "ALLSELECTCLR"
                    SelectedItemReset(True, True)

                ' Opens the manager that fits the current listing, for both group and file views.
                ' Other display types open nothing.
                Case "OPEN_MANAGER"
                    If DisplayType = xbFindType.Album OrElse
                                    DisplayType = xbFindType.AlbumFile Then
                        OpenAlbumManager()

                    End If
                    If DisplayType = xbFindType.Tag OrElse
                                    DisplayType = xbFindType.TagFile Then
                        OpenTagManager()

                    End If
                    If DisplayType = xbFindType.Keyword OrElse
                                    DisplayType = xbFindType.KeywordFile Then
                        OpenKeywordManager()

                    End If

                Case "OPEN_ALBUM_MANAGER"
                    OpenAlbumManager()
                Case "OPEN_TAG_MANAGER"
                    OpenTagManager()
                Case "OPEN_KEYWORD_MANAGER"
                    OpenKeywordManager()
                Case "OPEN_PROJECT_OPTION"
                    OpenProjectOptionForm()
                Case "OPEN_SYSTEM_OPTION"
                    OpenSystemOptionForm()
                Case "OPEN_EDIT"
                    OpenEditerForm()
                Case "OPEN_PRINT"
                    OpenPrintForm()
                Case "OPEN_EXPORT"
                    OpenExport()
                Case "OPEN_IMPORT"
                    OpenImport()
                Case "DELETE_FILE"
                    ExecutePictureDelete()
            End Select

        End If

        ' A second keymap maps key codes to tag names. It is checked even after a main-keymap
        ' action has run, so one key can trigger both. With more than one item selected SetTag is
        ' used, with exactly one SetTagForKeyMap, and with none nothing happens.
        If UseTagKeymap = True Then
            mode = ""
            If GlobalResource.TagKeymapHashList.ContainsKey(keyCode) = True Then
                mode = CStr(GlobalResource.TagKeymapHashList(keyCode))
            End If
            If Len(mode) <> 0 Then
                If Me.DoFormKeyEvent = True Then
                    If Me.SelectedItemCount > 1 Then
                        SetTag(mode)
                    ElseIf Me.SelectedItemCount = 1 Then
                        SetTagForKeyMap(mode)
                    End If
                End If
            End If
        End If


        ' hasBmpRect maps each on-screen thumbnail rectangle to its item index. The menu is
        ' centered on the target's rectangle: a rect at (100,40) sized 80x60 gives (140,70). If
        ' thumbnails are drawn but the target is not among them, the loop ends and no menu is
        ' shown.
        If e.KeyCode = Keys.Apps Then
            e.Handled = True

            Dim ClientRect As Rectangle

            Dim MousePos As Point

            If hasBmpRect.Keys.Count <> 0 Then

                'ループ
                For Each ClientRect In hasBmpRect.Keys

                    If hasBmpRect.Item(ClientRect) = TargetIndex Then
                        '見えている
                        MousePos = New Point(CInt(ClientRect.X + ClientRect.Width / 2), CInt(ClientRect.Y + ClientRect.Height / 2))

                        Dim ctx As ContextMenuStrip = Me.SetContext(pnlVIEWBOARD, New MouseEventArgs(MouseButtons.Right, 1, MousePos.X, MousePos.Y, 0), TargetIndex)
                        Me.pnlVIEWBOARD.ContextMenuStrip = New ContextMenuStrip
                        If IsNothing(ctx) = False Then
                            ctx.Show(pnlVIEWBOARD, MousePos)
                        End If

                        Exit Sub

                    End If

                Next
            Else
                '見えていない
                MousePos = New Point(pnlVIEWBOARD.Width / 2, pnlVIEWBOARD.Height / 2)
                ' When no thumbnails are drawn, the menu is built for TargetIndex and shown at the
                ' center of the view board.
                Dim ctx As ContextMenuStrip = Me.SetContext(pnlVIEWBOARD, New MouseEventArgs(MouseButtons.Right, 1, MousePos.X, MousePos.Y, 0), TargetIndex)
                Me.pnlVIEWBOARD.ContextMenuStrip = New ContextMenuStrip

                If IsNothing(ctx) = False Then
                    ctx.Show(pnlVIEWBOARD, MousePos)
                End If

            End If
        End If
    End Sub
    ''' <summary>
    ''' Does nothing when LicenseMode is None. Unless __quit is set, a confirmation prompt runs, and
    ''' choosing Cancel keeps the form open and skips every save step below.
    ''' </summary>
    Private Sub Form_FormClosing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.FormClosing

        If LicenseMode = xbLicenseMode.None Then
            Exit Sub
        End If

        If __quit = False Then
            If MsgBox("終了してもよろしいですか？", MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then
                e.Cancel = True
                Exit Sub
            End If
        End If


        'コンフィグの保存
        WriteConfig("SystemSetting.cfg", "Config File Version", Application.ProductVersion)
        WriteConfig("SystemSetting.cfg", "Config File Type", "WINDOWS")
        WriteConfig("SystemSetting.cfg", "Last Execute Date", CStr(Now))
        WriteConfig("SystemSetting.cfg", "Last Project Name", CurrentProjectPath)
        ' The stored count is read back and increased by one. Val returns 0 for a missing or empty
        ' value, so the first run stores 1.
        WriteConfig("SystemSetting.cfg", "Execute Count", CStr(Val(ReadConfig("SystemSetting.cfg", "Execute Count")) + 1))

        ' The project is saved after the system settings are written. Then the Exif image is
        ' closed and the tray icon is hidden so it does not stay in the notification area.
        SaveProject()

        'フォームクローズ

        ImageModules.ImageClose(ExifImg)
        NotifyIcon1.Visible = False
    End Sub

    ''' <summary>
    ''' If focus is in the tag or keyword combo, it moves to the view board first.
    ''' </summary>
    Private Sub MoveParent()


        If Me.ActiveControl.Name = cobDISPFILETAG.Name OrElse
                            Me.ActiveControl.Name = cobDISPFILEKEYWORD.Name Then

            Me.pnlVIEWBOARD.Select()

        End If

        ' Only file listings have a parent. Their saved state is deleted, DisplayType is reset to
        ' None, and a left click is simulated on library root node 0, 1 or 2 for album, tag or
        ' keyword. All other display types are left as they are.
        Select Case Me.DisplayType
            Case xbFindType.AlbumFile, xbFindType.TagFile, xbFindType.KeywordFile
                If Me.DisplayType = xbFindType.AlbumFile Then
                    DeleteState(xbFindType.AlbumFile)
                    Me.DisplayType = xbFindType.None
                    trvLIBRARY_NodeMouseClick(trvLIBRARY, New TreeNodeMouseClickEventArgs(trvLIBRARY.Nodes(0), MouseButtons.Left, 1, 0, 0))
                End If
                If Me.DisplayType = xbFindType.TagFile Then
                    DeleteState(xbFindType.TagFile)
                    Me.DisplayType = xbFindType.None
                    trvLIBRARY_NodeMouseClick(trvLIBRARY, New TreeNodeMouseClickEventArgs(trvLIBRARY.Nodes(1), MouseButtons.Left, 1, 0, 0))
                End If
                If Me.DisplayType = xbFindType.KeywordFile Then
                    DeleteState(xbFindType.KeywordFile)
                    Me.DisplayType = xbFindType.None
                    trvLIBRARY_NodeMouseClick(trvLIBRARY, New TreeNodeMouseClickEventArgs(trvLIBRARY.Nodes(2), MouseButtons.Left, 1, 0, 0))
                End If
        End Select

    End Sub

    ''' <summary>
    ''' In Library mode every listed tool follows flg. In Viewer mode the selection, slide and edit
    ''' tools are always disabled and only export follows flg. Any other mode leaves them unchanged.
    ''' </summary>
    Private Sub PictureToolEnabledControl(ByVal flg As Boolean)

        Select Case Me.DisplayMode
            Case xbDisplayMode.Library
                tsbSELECTOPTION.Enabled = flg
                tsbSELECTOPTION_1.Enabled = flg
                tsbSELECTOPTION_2.Enabled = flg
                tsbFILESELECTALL.Enabled = flg
                tsbFILESELECTCLR.Enabled = flg
                tsbSLIDE_START.Enabled = flg
                tsbEDIT_PICTURE.Enabled = flg
                tsmLIBRARY_EXPORT.Enabled = flg
            Case xbDisplayMode.Viewer
                tsbSELECTOPTION.Enabled = False
                tsbSELECTOPTION_1.Enabled = False
                tsbSELECTOPTION_2.Enabled = False
                tsbFILESELECTALL.Enabled = False
                tsbFILESELECTCLR.Enabled = False
                tsbSLIDE_START.Enabled = False
                tsbEDIT_PICTURE.Enabled = False
                If flg = True Then
                    tsmLIBRARY_EXPORT.Enabled = True
                Else
                    tsmLIBRARY_EXPORT.Enabled = False
                End If

        End Select

    End Sub

    ''' <summary>
    ''' The menu items route to the same routines as the ALLSELECTSET, ALLSELECTCLR and DELETE_FILE
    ''' key actions.
    ''' </summary>
    Private Sub mnuITEMSELSET_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuITEMSELSET.Click
        SelectedItemAllSet()
    End Sub
    Private Sub mnuITEMSELCLR_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuITEMSELCLR.Click
        Me.SelectedItemReset(True, True)
    End Sub
    Private Sub tsmiPICTUREDEL_Click(sender As Object, e As EventArgs) Handles tsmiPICTUREDEL.Click
        ExecutePictureDelete()
    End Sub

    ''' <summary>
    ''' Entering the search box clears it and switches the IME to Hiragana input.
    ''' </summary>
    Private Sub tsmFIND_Enter(sender As Object, e As EventArgs) Handles tsmFIND.Enter
        tsmFIND.Text = ""
        tsmFIND.TextBox.ImeMode = System.Windows.Forms.ImeMode.Hiragana
    End Sub

    ''' <summary>
    ''' Enter fires only when focus arrives, so the IME mode is set again on mouse down for clicks
    ''' on a box that already has focus.
    ''' </summary>
    Private Sub tsmFIND_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles tsmFIND.MouseDown
        tsmFIND.TextBox.ImeMode = System.Windows.Forms.ImeMode.Hiragana
    End Sub
End Class

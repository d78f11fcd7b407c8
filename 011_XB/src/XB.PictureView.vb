' Moves a picture between library folders by drag and drop, and keeps the XML catalogs, the tag
' and keyword indexes and the album counts in step. It also scrolls and zooms the thumbnail board,
' selects items, cycles panel visibility, and opens and closes the full-screen picture viewer.
' Most methods work through shared form state. dsCurrentBmp holds the current list, TargetIndex,
' SelectedItem and SelectedItemCount hold the selection, and DisplayType decides whether the list
' shows files or groups such as albums and tags. OpenPictureView saves the layout and panel
' visibility that ClosePictureView restores, so the two are used as a pair.
Option Strict Off
Option Explicit On

Imports csCore
Imports System.IO
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports csView


Partial Public Class XB
    Inherits csCore.Forms.csXBForm

  '----------------------------------------------------------------------------------------------------
  '  メソッド　★☆★☆★　D&D編集
  '----------------------------------------------------------------------------------------------------

  Private Function CatalogEdit(ByRef SrcDoc As Xml.XmlDocument, ByRef DstDoc As Xml.XmlDocument, SrcFolderPath As String, DstFolderPath As String, FileName As String, SrcAlbumDel As Boolean, DstAlbumAdd As Boolean, SrcTagDel As Boolean, DstTagAdd As Boolean, SrcKeywordDel As Boolean, DstKeywordAdd As Boolean, SrcDelete As Boolean, AddAlbumInfo As Boolean) As Boolean

    ' The moved picture and thumbnail as {new path, old path}, until the new node is in DstDoc.
    Dim Moved As New List(Of String())

    Try
      ' Album path relative to the library: a DstFolderPath of P/library/Trip with a library
      ' folder of P/library gives Trip. It is used for the album lookup and for both index
      ' updates.
      Dim AlbumPath As String = Replace(DstFolderPath, CurrentProjectLibraryFolder & "/", "")


      Dim DstAlbumId As Integer = GetAlbumIndex(AlbumList, AlbumPath)

      ' Only the first file node whose Name equals FileName is handled. If none matches, nothing
      ' moves and the function still returns True.
      For Each Node As Xml.XmlNode In SrcDoc("root")

        If Node.Name = "file" Then
          If Node.Attributes.GetNamedItem("Name").Value <> FileName Then
            Continue For
          End If

          Dim k As Integer
          Dim NewName As String
          Dim sName As String
          k = 2
          sName = FileName
          NewName = FileName
          ' Only the image folder is checked for a clash. With a.jpg and a(2).jpg already there,
          ' the loop tries a(2).jpg, then a(3).jpg, and keeps that. A name with no dot makes Mid
          ' get a negative length and throw before any file moves.
          Do While System.IO.File.Exists(DstFolderPath & "/" & NewName)
            NewName = Mid(sName, 1, InStrRev(sName, ".") - 1) & "(" & CStr(k) & ")" & Mid(sName, InStrRev(sName, "."))
            k = k + 1
          Loop

          ' The image moves before its thumbnail. If the thumbnail move throws, the image is
          ' moved back, neither document has changed, and the error goes to the caller. The
          ' thumbnail folder is found by replacing every "library" in the path with "thumb".
          File.Move(SrcFolderPath & "/" & sName, DstFolderPath & "/" & NewName)
          Moved.Add({DstFolderPath & "/" & NewName, SrcFolderPath & "/" & sName})
          File.Move(Replace(SrcFolderPath, "library", "thumb") & "/" & sName, Replace(DstFolderPath, "library", "thumb") & "/" & NewName)
          Moved.Add({Replace(DstFolderPath, "library", "thumb") & "/" & NewName, Replace(SrcFolderPath, "library", "thumb") & "/" & sName})

          Dim NewNode As Xml.XmlElement

          With DstDoc
            NewNode = .CreateElement("file")
            Dim Filename_ As Xml.XmlAttribute = .CreateAttribute("Name")
            Dim Ext_ As Xml.XmlAttribute = .CreateAttribute("Ext")
            Dim FileSize_ As Xml.XmlAttribute = .CreateAttribute("FileSize")
            Dim Width_ As Xml.XmlAttribute = .CreateAttribute("Width")
            Dim Height_ As Xml.XmlAttribute = .CreateAttribute("Height")
            Dim Hidden_ As Xml.XmlAttribute = .CreateAttribute("Hidden")
            Dim Hash_ As Xml.XmlAttribute = .CreateAttribute("Hash")
            Dim KeyWord_ As Xml.XmlAttribute = .CreateAttribute("KeyWord")
            Dim Flag_ As Xml.XmlAttribute = .CreateAttribute("Flag")
            Dim Priority_ As Xml.XmlAttribute = .CreateAttribute("Priority")
            Dim Type_ As Xml.XmlAttribute = .CreateAttribute("Type")
            Dim Group_ As Xml.XmlAttribute = .CreateAttribute("Group")
            Dim Rate_ As Xml.XmlAttribute = .CreateAttribute("Rate")
            Dim Key_ As Xml.XmlAttribute = .CreateAttribute("Key")
            Dim Index_ As Xml.XmlAttribute = .CreateAttribute("Index")

            ' Every attribute is copied except Name, which takes the possibly renumbered name. All
            ' of them must exist on the source node, or GetNamedItem returns Nothing and the copy
            ' throws after the files have moved, which moves them back.
            With Node.Attributes
              Filename_.Value = NewName
              Ext_.Value = .GetNamedItem("Ext").Value
              FileSize_.Value = .GetNamedItem("FileSize").Value
              Width_.Value = .GetNamedItem("Width").Value
              Height_.Value = .GetNamedItem("Height").Value
              Hidden_.Value = .GetNamedItem("Hidden").Value
              Hash_.Value = .GetNamedItem("Hash").Value
              KeyWord_.Value = .GetNamedItem("KeyWord").Value
              Flag_.Value = .GetNamedItem("Flag").Value
              Priority_.Value = .GetNamedItem("Priority").Value
              Type_.Value = .GetNamedItem("Type").Value
              Group_.Value = .GetNamedItem("Group").Value
              Rate_.Value = .GetNamedItem("Rate").Value 'Rate属性を追加。互換OK
              Key_.Value = .GetNamedItem("Key").Value
              Index_.Value = .GetNamedItem("Index").Value
            End With

            Dim tLoop As Integer
            Dim tTag As TagInfo
            Dim BackNode As Xml.XmlElement
            ' Each tag child of the source node is counted in TagList, copied onto the new node
            ' and written to the tag index.
            If DstTagAdd Then

              For Each BackNode In Node.ChildNodes
                If BackNode.Name = "tag" Then
                  ' The {無し} tag always uses the first TagList entry. Other tags are matched by
                  ' name, and an unknown name goes through TagAdd instead of being counted.
                  If BackNode.InnerText = "{無し}" Then
                    tTag = TagList.Item(0)

                    tTag.Count += 1
                    TagList(0) = tTag

                  Else
                    Dim mFlag As Boolean = False
                    For tLoop = 0 To TagList.Count - 1
                      tTag = TagList.Item(tLoop)
                      If tTag.TagName = BackNode.InnerText Then

                        tTag = TagList.Item(tLoop)
                        tTag.Count += 1
                        TagList(tLoop) = tTag
                        mFlag = True
                        Exit For
                      End If
                    Next tLoop
                    If Not mFlag Then
                      TagAdd(BackNode.InnerText)
                    End If
                  End If

                  Dim Tag As Xml.XmlElement = DstDoc.CreateElement("tag")

                  Tag.InnerText = BackNode.InnerText

                  NewNode.AppendChild(Tag)

                  ' Index entries take the album path and the possibly renumbered name, so they
                  ' point at the file's new location.
                  TagIndexCatalogAdd(CurrentProjectIndexFolder, TagList, Tag.InnerText, AlbumPath, NewName, Nothing, csFileInfoType.XBFile, "")

                End If

              Next

            End If

            ' Only the first KeywordList entry whose value equals the whole KeyWord attribute is
            ' indexed. An empty attribute or an empty list adds nothing.
            If DstKeywordAdd Then
              If Len(Node.Attributes.GetNamedItem("KeyWord").Value) <> 0 Then
                If KeywordList.Count <> 0 Then
                  Dim kCnt As Integer
                  For kCnt = 0 To KeywordList.Count - 1

                    If KeywordList.Item(kCnt).Value = Node.Attributes.GetNamedItem("KeyWord").Value Then
                      KeywordIndexCatalogAdd(CurrentProjectIndexFolder, KeywordList, KeywordList.Item(kCnt).Value, AlbumPath, NewName, Nothing)

                      Exit For
                    End If
                  Next
                End If
              End If
            End If


            ' Removing the node inside the For Each is followed by Exit For below, so the
            ' enumeration never continues over the changed child list. The attribute values were
            ' copied earlier.
            If SrcDelete Then SrcDoc.Item("root").RemoveChild(Node)


            ' Attributes are appended in a fixed order, so the destination node's attribute order
            ' does not depend on the source node.
            With NewNode.Attributes
              .Append(Filename_)
              .Append(Ext_)
              .Append(FileSize_)
              .Append(Width_)
              .Append(Height_)
              .Append(Hidden_)
              .Append(Hash_)
              .Append(KeyWord_)
              .Append(Flag_)
              .Append(Priority_)
              .Append(Type_)
              .Append(Group_)
              .Append(Rate_)
              .Append(Key_)
              .Append(Index_)
            End With

            DstDoc.Item("root").AppendChild(NewNode)
            Moved.Clear()

            ' The AlbumInfo entry is read out, its count raised and the entry written back into
            ' AlbumList at the same index.
            If DstAlbumAdd = True Then
              Dim aInfo As AlbumInfo = AlbumList(DstAlbumId)
              aInfo.Count += 1
              AlbumList(DstAlbumId) = aInfo
            End If

            Exit For
          End With
        End If
      Next
      Return True


    Catch ex As Exception
      ' An exception before anything moved, or after the new node is in DstDoc (an album id of
      ' -1), ends here with False, and the caller saves both documents. One in between, such as
      ' a missing thumbnail or attribute, moves the files back and goes to the caller, so that
      ' neither document is saved. Index entries already added are not undone.
      If Moved.Count = 0 Then Return False
      For Each m As String() In Moved
        File.Move(m(0), m(1))
      Next
      Throw
    End Try

  End Function

  '----------------------------------------------------------------------------------------------------
  '  メソッド　★☆★☆★　カレントカタログデータ関連
  '----------------------------------------------------------------------------------------------------

  '  ●　カレントターゲット（popupしたコントロールが親か子かで対象を判断する。）をマウスホイール/スクロールバーの値に応じて移動する
  '　ポイント：UPDOWNは移動量が小さいので、格子をクリックする度に判定描写するとモッサリするが、
  '　マウスホイール/スクロールバーの場合、マウスが離れるまでに大きく移動するため、
  '　格子のデータをすべて構成してからスクロールバーの値をもとに格子を移動しないと重すぎる。
  Private Sub CurrentTargetMoveScroll( _
             TopToFit As Boolean)

    If IsNothing(dsCurrentBmp) Then Exit Sub

    ' The scroll values are set before the board is moved to the target.
    ScrollValueSet()


    'オブジェクトがビュー（ictDIRBOARD）かTVかで対象の移動を分ける
    SetScrollBarValue(TopToFit)


  End Sub

    ''' <summary>
    ''' Builds a view board helper from the form's current layout settings and lets MoveScroll place
    ''' TargetIndex, passing TopToFit through. Only Library mode scrolls; the two tree modes do
    ''' nothing.
    ''' </summary>
    Private Sub SetScrollBarValue(TopToFit As Boolean)

        If IsNothing(dsCurrentBmp) Then Exit Sub

        Dim VB As New csCore.clsViewBoardControl

        Select Case DisplayMode
            Case xbDisplayMode.Library

                VB.CurrentBmp = dsCurrentBmp
                VB.pnlViewBoard = pnlVIEWBOARD
                VB.vsbFLP = vsbFLP
                VB.ViewBoardPaintCourseOption = CurrentViewBoardPaintCourseOption

                VB.ViewBoardPaddingLeft = CurrentViewBoardPaddingLeft
                VB.ViewBoardPaddingTop = CurrentViewBoardPaddingTop
                VB.ViewBoardPaddingRight = CurrentViewBoardPaddingRight
                VB.ViewBoardPaddingBottom = CurrentViewBoardPaddingBottom
                VB.PCLSize = CurrentPclSize
                VB.PCLPadding = CurrentPCLPadding
                VB.PCLMargin = CurrentPCLMargin
                VB.TargetIndex = TargetIndex
                VB.ViewScrollDirection = CurrentViewScrollDirection
                VB.MoveScroll(NowPaintInfo, TopToFit)

            Case xbDisplayMode.TreeAndViewBoard
            Case xbDisplayMode.TreeAndPropaty
        End Select

    End Sub


  '----------------------------------------------------------------------------------------------------
  '  メソッド　★☆★☆★　カレントターゲット・画像選択
  '----------------------------------------------------------------------------------------------------
  Private Sub FileSelect(ByVal i As Integer)

    ' Passes the item's current check state, so i becomes the target and the file info and
    ' selection stack refresh without a toggle. In multi selection the count is left as it is.
    FileSelect(i, dsCurrentBmp(i).Checked)

  End Sub

  ''' <summary>
  ''' TargetIndex always changes. Check state and selection change only for file lists
  ''' (isChildObjects); group lists only save the selection stack.
  ''' </summary>
  Private Sub FileSelect(ByVal i As Integer, ByVal ck As Boolean)

    Dim mChange As Boolean = False

    '   項目選択
    TargetIndex = i

    If isChildObjects Then

      ' Option 1 is single selection: the selection is reset, then either item i alone is checked
      ' or nothing is.
      If FileSelectOption = "1" Then

        '単一画像選択
        SelectedItemReset(False, True)

        dsCurrentBmp.Item(i).Checked = ck
        If ck Then
          SelectedItemCount = 1
          SelectedItem.Add(i, dsCurrentBmp(i).FileInfo)
        Else
          SelectedItemCount = 0

        End If
      Else

        '複数画像選択
        If dsCurrentBmp(i).Checked = ck Then
          mChange = False
        Else
          mChange = True
        End If
        dsCurrentBmp(i).Checked = ck

        If mChange Then
          If dsCurrentBmp(i).Checked Then
            SelectedItemCount += 1
            SelectedItem.Add(i, dsCurrentBmp(i).FileInfo)
          Else
            SelectedItemCount -= 1
            SelectedItem.Remove(i)
          End If
        End If
      End If
      DispFileInfo()
    End If

    SelectStackSave(True)
  End Sub


  Private Sub ChangeLibraryViewVisible()

    ' Cycles Show_1, Show_2, Hidden and back to Show_1; any other value leaves the view as it is.
    Select Case LibraryViewVisibleType
      Case xbLibraryViewVisibleType.Show_1
        LibraryViewDispSet(xbLibraryViewVisibleType.Show_2)

      Case xbLibraryViewVisibleType.Show_2
        LibraryViewDispSet(xbLibraryViewVisibleType.Hidden)

      Case xbLibraryViewVisibleType.Hidden
        LibraryViewDispSet(xbLibraryViewVisibleType.Show_1)

    End Select
  End Sub


  Private Sub ChangeFileInfoViewVisible()
    ' Same three-step cycle for the file info view.
    Select Case FileInfoViewVisibleType
      Case xbFileInfoViewVisibleType.Show_1
        FileInfoViewDispSet(xbFileInfoViewVisibleType.Show_2)
      Case xbFileInfoViewVisibleType.Show_2
        FileInfoViewDispSet(xbFileInfoViewVisibleType.Hidden)
      Case xbFileInfoViewVisibleType.Hidden
        FileInfoViewDispSet(xbFileInfoViewVisibleType.Show_1)
    End Select
  End Sub

  Private Sub ChangeSelectOption()
    ' The toolbar image shows the current mode, so single switches to option 2 and multi to option
    ' 1. Any other key does nothing.
    Select Case tsbSELECTOPTION.ImageKey
      Case "single-picture-select"
        FileSelectOptionSet("2")

      Case "multi-picture-select"
        FileSelectOptionSet("1")


    End Select
  End Sub

  Private Sub OpenExport()

    ' Export is offered only for file lists other than queue files. Group lists and QueueFile
    ' lists return at once.
    If isParentObjects() Then Exit Sub
    If DisplayType = xbFindType.QueueFile Then Exit Sub


    Dim frmExport As New ExportForm

    ' The modal dialog gets the current items as an array together with the selection count.
    frmExport.ContainerBmp = dsCurrentBmp.ToArray
    frmExport.SelectedItemCount = SelectedItemCount

    frmExport.ShowDialog()

  End Sub

  Private Sub OpenImport()

    Dim frmImport As New ImportForm

    ' An accepted path is passed as a one-element DragDroppedPath array before ExecuteImport runs.
    If frmImport.ShowDialog() = DialogResult.OK Then
      DragDroppedPath = New String() {frmImport.Path}
      ExecuteImport()
    End If

  End Sub


  ''' <summary>
  ''' True means the form should act on the key. The key is ignored while a tag or keyword box has
  ''' text or an open list, inside the memo box, and when no list or an empty list is loaded.
  ''' </summary>
  Private Function DoFormKeyEvent() As Boolean

    '多機能ステータスバーのテキストが選択中の場合は、キーイベントの効力を除外する
    Dim ctl As Control = Me.ActiveControl

    If ctl.Name = cobDISPFILETAG.Name Then
      ' Len gives a number, so any non-empty text counts as True.
      If Len(cobDISPFILETAG.Text) Then Return False
      If cobDISPFILETAG.DroppedDown Then Return False
    End If

    If ctl.Name = cobDISPFILEKEYWORD.Name Then
      If Len(cobDISPFILEKEYWORD.Text) Then Return False
      If cobDISPFILEKEYWORD.DroppedDown Then Return False
    End If


    '     txtDISPFILEMEMOボックス内では各種キー入力を無効にする
    If ctl.Name = txtDISPFILEMEMO.Name Then
      Return False
    End If

    '     カレントターゲットが未指定の場合は、各種キー入力を無効にする
    If IsNothing(dsCurrentBmp) Then
      Return False
    Else
      If dsCurrentBmp.Count = 0 Then

        Return False
      End If
    End If

    Return True
  End Function

  Private Function isParentObjects() As Boolean
    Return isParentObjects(DisplayType)
  End Function
  ''' <summary>
  ''' The six group types (Queue, Keyword, Album, ReFile, SearchPharase, Tag) are parents.
  ''' isChildObjects and isSelectableObjects list the same six and return the opposite, so for any
  ''' type both equal Not isParentObjects.
  ''' </summary>
  Private Function isParentObjects(Type As xbFindType) As Boolean

    Select Case Type

      Case xbFindType.Queue, xbFindType.Keyword, xbFindType.Album, xbFindType.ReFile, xbFindType.SearchPharase, xbFindType.Tag
        Return True

      Case Else
        Return False
    End Select

  End Function

  Private Function isChildObjects() As Boolean
    Return isChildObjects(DisplayType)
  End Function
  Private Function isChildObjects(Type As xbFindType) As Boolean
    Select Case Type
      Case xbFindType.Queue, xbFindType.Keyword, xbFindType.Album, xbFindType.ReFile, xbFindType.SearchPharase, xbFindType.Tag
        Return False
      Case Else
        Return True
    End Select
  End Function


  Private Function isSelectableObjects() As Boolean
    Return isSelectableObjects(DisplayType)
  End Function
  Private Function isSelectableObjects(Type As xbFindType) As Boolean
    Select Case Type
      Case xbFindType.Queue, xbFindType.Keyword, xbFindType.Album, xbFindType.ReFile, xbFindType.SearchPharase, xbFindType.Tag
        Return False
      Case Else
        Return True
    End Select
  End Function
  Private Sub ZoomUp()

    ' Zoom moves the track bar by 20, clamped at its maximum: with Maximum 300 and Value 290 it
    ' becomes 300. The new value becomes both the project and current PCL size, the old index list
    ' is emptied, the board is redrawn and the value is saved under PCL Size.
    Dim ZoomWheelWidth As Integer = 20

    If TrackBar1.Value + ZoomWheelWidth > TrackBar1.Maximum Then
      TrackBar1.Value = TrackBar1.Maximum
    Else
      TrackBar1.Value += ZoomWheelWidth
    End If
    'PCLContrlessには、スライダーコントロールのマウス移動量を判断する処理がある為、このメソッドが実行されないからmainのスライダーコントロールは移動しない
    ProjectPclSize = TrackBar1.Value
    CurrentPclSize = ProjectPclSize
    CurrentVC.OldIndexList = New List(Of Integer)


    If Not IsNothing(dsCurrentBmp) Then ScrollValueSet()

    pnlVIEWBOARD.Refresh()

    WriteConfig(CurrentProjectPath, "PCL Size", CStr(TrackBar1.Value))
  End Sub

  Private Sub ZoomDown()
    Dim ZoomWheelWidth As Integer = 20

    ' Clamped at the minimum instead: with Minimum 40 and Value 50 the value becomes 40.
    If TrackBar1.Value - ZoomWheelWidth < TrackBar1.Minimum Then
      TrackBar1.Value = TrackBar1.Minimum
    Else
      TrackBar1.Value -= ZoomWheelWidth
    End If

    'PCLContrlessには、スライダーコントロールのマウス移動量を判断する処理がある為、このメソッドが実行されないからmainのスライダーコントロールは移動しない
    ProjectPclSize = TrackBar1.Value
    CurrentPclSize = ProjectPclSize

    CurrentVC.OldIndexList = New List(Of Integer)


    If Not IsNothing(dsCurrentBmp) Then ScrollValueSet()

    pnlVIEWBOARD.Refresh()

    WriteConfig(CurrentProjectPath, "PCL Size", CStr(TrackBar1.Value))
  End Sub

  Private Sub WheelPageUp()

    ' A scroll bar maximum of 0 means there is nothing to scroll.
    If Me.vsbFLP.Maximum = 0 Then Exit Sub

    ' A page is the board panel height, and scrolling up stops at 0: with Value 150 and a height
    ' of 400 the value becomes 0. Only this method also repaints pnlOBJECT.
    Dim mEndPage As Integer = pnlVIEWBOARD.Height

    If Me.vsbFLP.Value >= mEndPage Then
      vsbFLP.Value -= mEndPage
    Else
      vsbFLP.Value -= Me.vsbFLP.Value
    End If

    pnlVIEWBOARD.Refresh()
    pnlOBJECT.Refresh()

  End Sub

  Private Sub WheelPageDown()

    If Me.vsbFLP.Maximum = 0 Then Exit Sub

    Dim mEndPage As Integer = pnlVIEWBOARD.Height

    ' Scrolling down stops at Maximum: with Value 900, a height of 400 and Maximum 1000 the value
    ' becomes 1000.
    If Me.vsbFLP.Value + mEndPage <= Me.vsbFLP.Maximum Then
      vsbFLP.Value += mEndPage
    Else
      Me.vsbFLP.Value = Me.vsbFLP.Maximum
    End If

    pnlVIEWBOARD.Refresh()

  End Sub

  Private Sub WheelLineUp()

    If Me.vsbFLP.Maximum = 0 Then Exit Sub

    ' A line is the current track bar value, the same number the zoom methods store as the PCL
    ' size, so one line step grows with the zoom.
    Dim mEndPage As Integer = TrackBar1.Value

    If Me.vsbFLP.Value >= mEndPage Then
      vsbFLP.Value -= mEndPage
    Else
      vsbFLP.Value -= Me.vsbFLP.Value
    End If

    pnlVIEWBOARD.Refresh()

  End Sub

  Private Sub WheelLineDown()

    If Me.vsbFLP.Maximum = 0 Then Exit Sub

    ' Stops at Maximum, as WheelPageDown does.
    Dim mEndPage As Integer = TrackBar1.Value


    If Me.vsbFLP.Value + mEndPage <= Me.vsbFLP.Maximum Then
      vsbFLP.Value += mEndPage
    Else
      Me.vsbFLP.Value = Me.vsbFLP.Maximum
    End If

    pnlVIEWBOARD.Refresh()


  End Sub

  Private Sub OpenAppInfoForm()
    Dim frmAPPI As New AppInfoForm
    frmAPPI.ShowDialog()

  End Sub

  ''' <summary>
  ''' Index -1 means no item, so nothing opens.
  ''' </summary>
  Private Sub OpenPictureView(Index As Integer)
    If Index = -1 Then Exit Sub
    Cursor = Cursors.WaitCursor
    Processing = True

    ' Side panel widths are saved only while a panel shows, so a hidden panel keeps its last saved
    ' width.
    If LibraryViewVisibleType <> xbLibraryViewVisibleType.Hidden Then
      LeftContainerWidth = TableLayoutPanel3.ColumnStyles(LeftContainerIndex).Width
    End If
    If FileInfoViewVisibleType <> xbFileInfoViewVisibleType.Hidden Then
      RightContainerWidth = TableLayoutPanel3.ColumnStyles(RightContainerIndex).Width

    End If

    ' The layout is hidden and suspended while rows 0, 2 and 4 collapse and row 1 takes the
    ' viewer's height; ClosePictureView sets these rows back.
    TableLayoutPanel3.Visible = False
    TableLayoutPanel3.SuspendLayout()
    TableLayoutPanel3.RowStyles(0).Height = 0
    TableLayoutPanel3.RowStyles(1).Height = pvtMAIN.Height
    TableLayoutPanel3.RowStyles(2).Height = 0
    TableLayoutPanel3.RowStyles(4).Height = 0

    PictureView.Visible = False
    PictureView.Suspend = True
    vsbFLP.Visible = False

    PictureView.SuspendLayout()

    Dim vIndex As Integer

    Dim mDim As New List(Of String)
    Dim mIndexs As New List(Of Integer)

    Dim mCnt As Integer = 0


    ' Only XBFile items go to the viewer. mDim holds their paths, mIndexs their positions in
    ' dsCurrentBmp, and vIndex the viewer position of the opened item. With types XB, other, XB,
    ' XB and Index 2, mIndexs is 0, 2, 3 and vIndex is 1. If the opened item is not an XBFile and
    ' no XBFile shares its path, vIndex stays 0.
    For j As Integer = 0 To dsCurrentBmp.Count - 1

      Select Case dsCurrentBmp(j).FileInfo.InfoType
        Case csFileInfoType.XBFile, csFileInfoType.XBFile
          mDim.Add(dsCurrentBmp(j).FolderPath & "/" & dsCurrentBmp(j).FileName)

          mIndexs.Add(j)
          If dsCurrentBmp(Index).FolderPath & "/" & dsCurrentBmp(Index).FileName = dsCurrentBmp(j).FolderPath & "/" & dsCurrentBmp(j).FileName Then
            vIndex = mCnt
          End If
          mCnt += 1
      End Select


    Next

    PictureView.BringToFront()

    PictureView.Location = New Point(0, 0)

    PictureView.Margin = New Padding(CurrentPCLPadding)
    PictureView.FormSize = New Size(pnlVIEWBOARD.Width, pnlVIEWBOARD.Height)

    PictureView.BackColor = Color.Transparent

    PictureView.IMVBackColorOption = CurrentIMVBackColorOption
    PictureView.IMVBackColor = CurrentIMVBackColor
    PictureView.IMVBackColorOpacityOption = CurrentIMVBackColorOpacityOption
    PictureView.IMVBackColorOpacityValue = CurrentIMVBackColorOpacityValue


    PictureView.ThumbnailBarSize = Val(ReadConfig(CurrentProjectPath, "IMV Thumbnail Size"))
    PictureView.ThumbnailTextBackColor = CurrentThumbnailTextBackColor
    PictureView.ThumbnailTextForeColor = CurrentThumbnailTextForeColor
    PictureView.DispTagInfo = ProjectIMVDisplayImageTagInfo

    PictureView.ProjectPath = CurrentProjectPath

    PictureView.ContainerBmp = dsCurrentBmp
    PictureView.ContainerDim = mDim.ToArray
    PictureView.ContainerIndexs = mIndexs

    PictureView.QueueList = Me.QueueList
    PictureView.InitForm()
    PictureView.ContextMenuStrip = ctmPICTURE


    ' Album file lists take the viewer options stored with the opened item's album. All other
    ' lists open as a single right-to-left page with no thumbnail or bookmark bar.
    If DisplayType = xbFindType.AlbumFile Then
      Dim j As Integer
      Dim aId As String = dsCurrentBmp(Index).FileInfo.AlbumId
      j = GetAlbumIndex(AlbumList, aId)

      PictureView.ViewMode = AlbumList(j).ImageViewOption.ViewMode
      PictureView.ViewStyle = AlbumList(j).ImageViewOption.ViewStyle
      PictureView.ViewCource = AlbumList(j).ImageViewOption.ViewCource


      PictureView.ThumbnailDisp = AlbumList(j).ImageViewOption.ViewThumbnailDisp
      PictureView.ThumbnailPosition = AlbumList(j).ImageViewOption.ViewThumbnailPosition
      PictureView.BookmarkDisp = AlbumList(j).ImageViewOption.ViewBookmarkDisp


    Else
      PictureView.ViewMode = pvViewMode.Page
      PictureView.ViewStyle = pvViewStyle.Single
      PictureView.ViewCource = pvViewCource.RightToLeft
      PictureView.ThumbnailDisp = False
      PictureView.ThumbnailPosition = pvThumbnailPosition.Right
      PictureView.BookmarkDisp = False

    End If

    PictureView.ThumbnailBarDispSet()
    PictureView.BookmarkBarDispSet()


    ' The current panel states are saved for ClosePictureView. The library view is always hidden;
    ' the file info view is hidden only for the double style.
    LastLibraryViewVisibleType = LibraryViewVisibleType
    LibraryViewDispSet(xbLibraryViewVisibleType.Hidden)
    LastFileInfoViewVisibleType = FileInfoViewVisibleType
    If PictureView.ViewStyle = pvViewStyle.Double Then
      FileInfoViewDispSet(xbFileInfoViewVisibleType.Hidden)
    End If
    ' ExitEvents stays True while the viewer, selection and file info are set up, and is cleared
    ' near the end.
    ExitEvents = True

    PictureView.ResumeLayout()
    TableLayoutPanel3.ResumeLayout()

    PictureView.ZoomRatio = 1

    PictureView.Index = -1
    PictureView.SetIndex(vIndex, False)
    PictureView.ImageDisp(False)

    PictureView.Suspend = False
    PictureView.Visible = True

    TableLayoutPanel3.Visible = True

    ' The selection stack is saved before the selection is reset to the opened item alone, with a
    ' count of 1.
    SelectStackSave(True)
    SelectedItemReset(True, False)
    dsCurrentBmp(Index).Checked = True

    SelectedItemCount = 1
    SelectedItem.Add(Index, dsCurrentBmp(Index).FileInfo)

    LoadDispFileInfo(dsCurrentBmp(Index).FileInfo)

    Processing = False
    Cursor = Cursors.Default
    ExitEvents = False
    Me.ResumeLayout()

    ' The viewer takes focus and keeps ctmPICTURE, while the form and the board get new empty
    ' context menus.
    Me.ActiveControl = PictureView
    Me.ContextMenuStrip = New ContextMenuStrip
    pnlVIEWBOARD.ContextMenuStrip = New ContextMenuStrip
    PictureView.timActivateTimer.Enabled = True
  End Sub

  Private Sub ClosePictureView()

    ' Does nothing when the viewer is not showing, so a second call has no effect.
    If PictureView.Visible = False Then Exit Sub

    PictureView.StopAnime()

    PictureView.Visible = False

    PictureView.ImageDispose()
    Me.SuspendLayout()
    TableLayoutPanel3.Visible = False
    TableLayoutPanel3.SuspendLayout()
    pnlVIEWBOARD.SuspendLayout()

    ' Restores the rows OpenPictureView collapsed, then the panel states it saved.
    TableLayoutPanel3.RowStyles(0).Height = 24
    TableLayoutPanel3.RowStyles(1).Height = 0
    TableLayoutPanel3.RowStyles(2).Height = MainToolBarHeight
    TableLayoutPanel3.RowStyles(4).Height = 20

    LibraryViewVisibleType = LastLibraryViewVisibleType
    LibraryViewDispSet(LibraryViewVisibleType)
    FileInfoViewVisibleType = LastFileInfoViewVisibleType
    FileInfoViewDispSet(FileInfoViewVisibleType)

    cmdEXEC.Enabled = True

    pnlVIEWBOARD.ResumeLayout()
    TableLayoutPanel3.ResumeLayout()
    TableLayoutPanel3.Visible = True
    Me.ResumeLayout()

    ' For album file lists, the entry at the viewer's Index is recorded, as folder/name, as the
    ' album's last displayed file and in LastDispFilePath. An album that is not found (-1) is
    ' skipped.
    If DisplayType = xbFindType.AlbumFile Then
      Dim bmpInfo As BitmapInfo = dsCurrentBmp(PictureView.Index)
      Dim j As Integer = GetAlbumIndex(AlbumList, bmpInfo.FileInfo.AlbumId)

      If j <> -1 Then
        Dim aInfo As AlbumInfo = AlbumList(j)
        aInfo.LastDispFile = bmpInfo.FileInfo.FolderPath & "/" & bmpInfo.FileInfo.FileName
        LastDispFilePath = aInfo.LastDispFile
        AlbumList(j) = aInfo

      End If
    End If

    ' Switches the selection back to stack entry SelectStackNo.
    SelectStackChange(SelectStackNo, False)

  End Sub

End Class

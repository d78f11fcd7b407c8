' Writes a tree of album nodes into XML and imports image files into new library albums.
' WriteMiniAlbumInfoS walks the tree depth-first and turns each child node into a "node" element
' carrying its criteria, sort parameters and display options. The three import routines share one
' pattern: disable the form and show a splash, count the files that pass
' csCoreModulesFile.CheckFile, stop with a message if there are none, create an album whose
' library folder is named from the current time, and import each image while updating progress.
' They then close the splash and call SaveMainCatalog before re-enabling the form. The splash
' lives in the shared frmSplash field, which is cleared to Nothing on both the no-images exit and
' the normal exit. Folder import also fills a catalog XML file in the new folder, and tag-set
' import updates tag counts and the tag index for each file it brings in.
Imports System.IO
Imports System.Runtime.InteropServices

Imports System.Xml

Imports Microsoft.Win32

Imports csCore
Imports csCore.csCoreModules
Imports csCore.Forms
Imports csView
Imports csCore.Lib.Extend

Imports XB.Win32API
Imports XB.XbModules

Partial Public Class XB
    Inherits csXBForm




#Region "ミニアルバムセーブ"

    ''' <summary>
    ''' Recurses depth-first. Each child is fully built, subtree included, before it is attached to
    ''' enNode. For a tree root→"Trips" (folder)→"Beach" (mini album), the root call appends
    ''' &lt;node NodeName="Trips" NodeType="folder"&gt;, and inside it sits &lt;node
    ''' NodeName="Beach" NodeType="minialbum"&gt;. Because recursion runs first, nested node
    ''' elements always come before that element's own criteria and sortparam children. A node with
    ''' no children appends nothing.
    ''' </summary>
    Private Overloads Sub WriteMiniAlbumInfoS(ByVal node As csCore.Forms.csTreeNode, ByVal XmlDocument As XmlDocument, ByRef enNode As XmlElement)
        For Each cn As csCore.Forms.csTreeNode In node.Nodes
            ' en is created before the recursive call so that the call can append this child's own
            ' children into it.
            Dim en As XmlElement = XmlDocument.CreateElement("node")
            '再帰処理
            Call WriteMiniAlbumInfoS(cn, XmlDocument, en)
            'ノード名を書き込む
            Dim atrNodeName As XmlAttribute = XmlDocument.CreateAttribute("NodeName")
            atrNodeName.Value = cn.Text

            Dim atrNodeType As XmlAttribute = XmlDocument.CreateAttribute("NodeType")
            ' Any Type other than exactly "folder" is saved as a mini album, including an empty
            ' type.
            If cn.Type = "folder" Then
                atrNodeType.Value = "folder"
            Else
                atrNodeType.Value = "minialbum"
            End If

            '順に調べる
            For i As Integer = 0 To UBound(cn.MACriteria)
                ' Len returns 0 for both Nothing and an empty string, so unused criteria slots are
                ' skipped. An empty array has UBound -1, so the loop does not run.
                If Len(cn.MACriteria(i).TypeName) Then
                    Dim enCriteria As XmlElement = XmlDocument.CreateElement("criteria")

                    Dim atrCriteriaTypeName As XmlAttribute = XmlDocument.CreateAttribute("TypeName")
                    atrCriteriaTypeName.Value = cn.MACriteria(i).TypeName
                    Dim atrCriteriaValue As XmlAttribute = XmlDocument.CreateAttribute("Value")
                    atrCriteriaValue.Value = cn.MACriteria(i).Value
                    Dim atrCriteriaMark As XmlAttribute = XmlDocument.CreateAttribute("Mark")
                    atrCriteriaMark.Value = cn.MACriteria(i).Mark

                    enCriteria.Attributes.Append(atrCriteriaTypeName)
                    enCriteria.Attributes.Append(atrCriteriaValue)
                    enCriteria.Attributes.Append(atrCriteriaMark)

                    ' Criteria become child elements in array order, after any nested node
                    ' elements added by the recursion.
                    en.AppendChild(enCriteria)
                End If
            Next i

            '内包するタグを設定する
            Dim atrInherit As XmlAttribute = XmlDocument.CreateAttribute("Inherit")
            ' Writes lowercase literal text instead of converting the Boolean, which would give
            ' "True" or "False".
            If cn.Inherit Then
                atrInherit.Value = "true"
            Else
                atrInherit.Value = "false"
            End If

            Dim UserOption As UserOptionInfo = cn.UserOption

            Dim atrUse As XmlAttribute = XmlDocument.CreateAttribute("Use")
            atrUse.Value = UserOption.Use
            Dim atrUserSort As XmlAttribute = XmlDocument.CreateAttribute("UserSort")
            atrUserSort.Value = UserOption.UserSort
            Dim SortInfo As SortInfo = UserOption.SortInfo

            ' Uses the type decided above, so folders never get sortparam elements even if their
            ' SortInfo holds entries.
            If atrNodeType.Value = "minialbum" Then
                For i As Integer = 0 To UBound(SortInfo.SortParam)
                    ' Applies the same skip rule as the criteria: entries with an empty or Nothing
                    ' SortType are not written.
                    If Len(SortInfo.SortParam(i).SortType) Then
                        Dim enSortParam As XmlElement = XmlDocument.CreateElement("sortparam")

                        Dim atrSortType As XmlAttribute = XmlDocument.CreateAttribute("SortType")
                        atrSortType.Value = SortInfo.SortParam(i).SortType
                        Dim atrAsc As XmlAttribute = XmlDocument.CreateAttribute("Asc")
                        atrAsc.Value = SortInfo.SortParam(i).Asc

                        enSortParam.Attributes.Append(atrSortType)
                        enSortParam.Attributes.Append(atrAsc)


                        en.AppendChild(enSortParam)
                    End If
                Next i
            End If

            Dim atrUseKeyPicture As XmlAttribute = XmlDocument.CreateAttribute("UseKeyPicture")
            atrUseKeyPicture.Value = UserOption.UseKeyPicture
            Dim atrKeyPicturePath As XmlAttribute = XmlDocument.CreateAttribute("KeyPicturePath")
            atrKeyPicturePath.Value = UserOption.KeyPicturePath

            Dim atrHiddenFileDisp As XmlAttribute = XmlDocument.CreateAttribute("HiddenFileDisp")
            atrHiddenFileDisp.Value = UserOption.HiddenFileDisp

            Dim atrUserViewBoard As XmlAttribute = XmlDocument.CreateAttribute("UserViewBoard")
            atrUserViewBoard.Value = UserOption.UserViewBoard

            Dim atrViewBoardOption As XmlAttribute = XmlDocument.CreateAttribute("ViewBoardOption")
            atrViewBoardOption.Value = UserOption.ViewBoardOption
            Dim atrViewBoardOption1BackColor As XmlAttribute = XmlDocument.CreateAttribute("ViewBoardOption1BackColor")
            atrViewBoardOption1BackColor.Value = UserOption.ViewBoardOption1BackColor
            Dim atrViewBoardOption2BackColor1 As XmlAttribute = XmlDocument.CreateAttribute("ViewBoardOption2BackColor1")
            atrViewBoardOption2BackColor1.Value = UserOption.ViewBoardOption2BackColor1
            Dim atrViewBoardOption2BackColor2 As XmlAttribute = XmlDocument.CreateAttribute("ViewBoardOption2BackColor2")
            atrViewBoardOption2BackColor2.Value = UserOption.ViewBoardOption2BackColor2
            Dim atrViewBoardOption2Cource As XmlAttribute = XmlDocument.CreateAttribute("ViewBoardOption2Cource")
            atrViewBoardOption2Cource.Value = UserOption.ViewBoardOption2Cource
            Dim atrViewBoardOption3FilePath As XmlAttribute = XmlDocument.CreateAttribute("ViewBoardOption3FilePath")
            atrViewBoardOption3FilePath.Value = UserOption.ViewBoardOption3FilePath
            Dim atrViewBoardOption4FolderPath As XmlAttribute = XmlDocument.CreateAttribute("ViewBoardOption4FolderPath")
            atrViewBoardOption4FolderPath.Value = UserOption.ViewBoardOption4FolderPath
            Dim atrViewBoardOption4Random As XmlAttribute = XmlDocument.CreateAttribute("ViewBoardOption4Random")
            atrViewBoardOption4Random.Value = UserOption.ViewBoardOption4Random
            Dim atrViewBoardOption4RefreshTime As XmlAttribute = XmlDocument.CreateAttribute("ViewBoardOption4RefreshTime")
            atrViewBoardOption4RefreshTime.Value = UserOption.ViewBoardOption4RefreshTime

            Dim atrViewBoardPadding As XmlAttribute = XmlDocument.CreateAttribute("ViewBoardPadding")
            atrViewBoardPadding.Value = UserOption.ViewBoardPadding
            Dim atrViewBoardPaddingTop As XmlAttribute = XmlDocument.CreateAttribute("ViewBoardPaddingTop")
            atrViewBoardPaddingTop.Value = UserOption.ViewBoardPaddingTop
            Dim atrViewBoardPaddingBottom As XmlAttribute = XmlDocument.CreateAttribute("ViewBoardPaddingBottom")
            atrViewBoardPaddingBottom.Value = UserOption.ViewBoardPaddingBottom
            Dim atrViewBoardPaddingLeft As XmlAttribute = XmlDocument.CreateAttribute("ViewBoardPaddingLeft")
            atrViewBoardPaddingLeft.Value = UserOption.ViewBoardPaddingLeft
            Dim atrViewBoardPaddingRight As XmlAttribute = XmlDocument.CreateAttribute("ViewBoardPaddingRight")
            atrViewBoardPaddingRight.Value = UserOption.ViewBoardPaddingRight

            Dim atrPCLViewBoardDispTimingOption As XmlAttribute = XmlDocument.CreateAttribute("PCLViewBoardDispTimingOption")
            atrPCLViewBoardDispTimingOption.Value = UserOption.PCLViewBoardDispTimingOption
            Dim atrPCLViewBoardPaintCourseOption As XmlAttribute = XmlDocument.CreateAttribute("PCLViewBoardPaintCourseOption")
            ' CInt makes the stored text the option's integer value.
            atrPCLViewBoardPaintCourseOption.Value = CInt(UserOption.PCLViewBoardPaintCourseOption)
            Dim atrPCLViewBoardImageSourceOption As XmlAttribute = XmlDocument.CreateAttribute("PCLViewBoardImageSourceOption")
            atrPCLViewBoardImageSourceOption.Value = UserOption.PCLViewBoardImageSourceOption

            Dim atrPCLSize As XmlAttribute = XmlDocument.CreateAttribute("PCLSize")
            atrPCLSize.Value = UserOption.PCLSize
            Dim atrPCLPadding As XmlAttribute = XmlDocument.CreateAttribute("PCLPadding")
            atrPCLPadding.Value = UserOption.PCLPadding
            Dim atrPCLPaddingTop As XmlAttribute = XmlDocument.CreateAttribute("PCLPaddingTop")
            atrPCLPaddingTop.Value = UserOption.PCLPaddingTop
            Dim atrPCLPaddingBottom As XmlAttribute = XmlDocument.CreateAttribute("PCLPaddingBottom")
            atrPCLPaddingBottom.Value = UserOption.PCLPaddingBottom
            Dim atrPCLPaddingLeft As XmlAttribute = XmlDocument.CreateAttribute("PCLPaddingLeft")
            atrPCLPaddingLeft.Value = UserOption.PCLPaddingLeft
            Dim atrPCLPaddingRight As XmlAttribute = XmlDocument.CreateAttribute("PCLPaddingRight")
            atrPCLPaddingRight.Value = UserOption.PCLPaddingRight

            Dim atrPCLBackColorOption As XmlAttribute = XmlDocument.CreateAttribute("PCLBackColorOption")
            atrPCLBackColorOption.Value = UserOption.PCLBackColorOption
            Dim atrPCLBackColorOption2BackColor As XmlAttribute = XmlDocument.CreateAttribute("PCLBackColorOption2BackColor")
            atrPCLBackColorOption2BackColor.Value = UserOption.PCLBackColorOption2BackColor
            Dim atrPCLBackColorOption2Opacity As XmlAttribute = XmlDocument.CreateAttribute("PCLBackColorOption2Opacity")
            atrPCLBackColorOption2Opacity.Value = UserOption.PCLBackColorOption2Opacity
            Dim atrPCLBackColorOption2OpacityValue As XmlAttribute = XmlDocument.CreateAttribute("PCLBackColorOption2OpacityValue")
            atrPCLBackColorOption2OpacityValue.Value = UserOption.PCLBackColorOption2OpacityValue


            Dim atrPCLBorderColorOption As XmlAttribute = XmlDocument.CreateAttribute("PCLBorderColorOption")
            atrPCLBorderColorOption.Value = UserOption.PCLBorderColorOption
            Dim atrPCLBorderColorOption2BackColor As XmlAttribute = XmlDocument.CreateAttribute("PCLBorderColorOption2BackColor")
            atrPCLBorderColorOption2BackColor.Value = UserOption.PCLBorderColorOption2BackColor

            Dim atrPCLSelectBackColorOption As XmlAttribute = XmlDocument.CreateAttribute("PCLSelectBackColorOption")
            atrPCLSelectBackColorOption.Value = UserOption.PCLSelectBackColorOption
            Dim atrPCLSelectBackColorOption2BackColor As XmlAttribute = XmlDocument.CreateAttribute("PCLSelectBackColorOption2BackColor")
            atrPCLSelectBackColorOption2BackColor.Value = UserOption.PCLSelectBackColorOption2BackColor

            Dim atrPCLHighLightColorOption As XmlAttribute = XmlDocument.CreateAttribute("PCLHighLightColorOption")
            atrPCLHighLightColorOption.Value = UserOption.PCLHighLightColorOption
            Dim atrPCLHighLightColorOption2Color As XmlAttribute = XmlDocument.CreateAttribute("PCLHighLightColorOption2Color")
            atrPCLHighLightColorOption2Color.Value = UserOption.PCLHighLightColorOption2Color

            ' Nothing is attached to en until this block, so adding a new saved option needs both
            ' a CreateAttribute above and an Append here, or the attribute is silently dropped.
            With en.Attributes
                .Append(atrNodeName)
                .Append(atrNodeType)
                .Append(atrInherit)

                .Append(atrUse)
                .Append(atrUserSort)
                .Append(atrUseKeyPicture)
                .Append(atrKeyPicturePath)
                .Append(atrHiddenFileDisp)
                .Append(atrUserViewBoard)

                .Append(atrViewBoardOption)
                .Append(atrViewBoardOption1BackColor)
                .Append(atrViewBoardOption2BackColor1)
                .Append(atrViewBoardOption2BackColor2)
                .Append(atrViewBoardOption2Cource)
                .Append(atrViewBoardOption3FilePath)
                .Append(atrViewBoardOption4FolderPath)
                .Append(atrViewBoardOption4Random)
                .Append(atrViewBoardOption4RefreshTime)

                .Append(atrViewBoardPadding)
                .Append(atrViewBoardPaddingTop)
                .Append(atrViewBoardPaddingBottom)
                .Append(atrViewBoardPaddingLeft)
                .Append(atrViewBoardPaddingRight)
                .Append(atrPCLViewBoardDispTimingOption)
                .Append(atrPCLViewBoardPaintCourseOption)
                .Append(atrPCLViewBoardImageSourceOption)

                .Append(atrPCLSize)
                .Append(atrPCLPadding)
                .Append(atrPCLPaddingTop)
                .Append(atrPCLPaddingBottom)
                .Append(atrPCLPaddingLeft)
                .Append(atrPCLPaddingRight)

                .Append(atrPCLBackColorOption)
                .Append(atrPCLBackColorOption2BackColor)
                .Append(atrPCLBackColorOption2Opacity)
                .Append(atrPCLBackColorOption2OpacityValue)
                .Append(atrPCLBorderColorOption)
                .Append(atrPCLBorderColorOption2BackColor)
                .Append(atrPCLSelectBackColorOption)
                .Append(atrPCLSelectBackColorOption2BackColor)
                .Append(atrPCLHighLightColorOption)
                .Append(atrPCLHighLightColorOption2Color)
            End With

            ' en joins the parent only after its attributes and all child elements are in place.
            enNode.AppendChild(en)
        Next

    End Sub
#End Region

#Region "ライブラリインポート"

#Region "Import"
    ''' <summary>
    ''' NowValue and MaxValue only shape the splash title. Importing the second of three folders
    ''' named "Trip" shows "フォルダ【Trip】を読込中( 2 / 3 )", while MaxValue 1 shows no counter.
    ''' </summary>
    Private Function ImportFolder(ByVal FolderPath As String, ByVal NowValue As Integer, ByVal MaxValue As Integer) As Boolean
        Dim i As Integer

        ' Disabling the form blocks user input to it while Application.DoEvents keeps the message
        ' loop running during the import.
        Me.Enabled = False

        ' Takes the text after the last separator, so "C:\Pics\Trip" gives "Trip". With no
        ' separator the whole path is used, and with a trailing separator the name is empty.
        Dim AlbumName As String = Mid(FolderPath, InStrRev(FolderPath, IO.Path.DirectorySeparatorChar) + 1)
        frmSplash = New csCore.SplashForm
        frmSplash.prgValue = 0
        ' A placeholder maximum of 1 is used until the image count is known.
        frmSplash.prgMaximum = 1
        If MaxValue = 1 Then
            frmSplash.Text = "フォルダ【" & AlbumName & "】を読込中"
        Else
            frmSplash.Text = "フォルダ【" & AlbumName & "】を読込中( " & NowValue & " / " & MaxValue & " )"
        End If

        frmSplash.Show(Me)
        frmSplash.Msg = "ファイル読込中・・・"

        tslSTATUS.Text = "画像をインポートしています"


        Dim clm As Integer = 0
        ' First pass, used only for counting. Directory.GetFiles with no pattern lists only files
        ' directly in the folder, so images in subfolders are neither counted nor imported.
        For Each IndPath As String In Directory.GetFiles(FolderPath)
            '画像だけをインポートする
            If csCoreModulesFile.CheckFile(IndPath, False) Then
                clm = clm + 1
            End If
        Next
        ' With no images, the method cleans up and returns False before any album or library
        ' folder is created.
        If clm = 0 Then
            MsgBox("画像ファイルが見つかりません")
            frmSplash.Close()
            frmSplash.Dispose()
            frmSplash = Nothing
            Me.Enabled = True
            Return False
        End If

        If LicenseMode = xbLicenseMode.Evaluation Then
            Dim TotalImgCnt As Integer = csCore.CoreModules.GetLibraryAllImageFileCountSetDoEvents(Me.CurrentProjectLibraryFolder)
        End If

        ' The timestamp goes year first down to milliseconds and uses dots, so folder names sort
        ' chronologically as plain text.
        Dim LibFileName As String = Format(Now, "yyyy.MM.dd.HH.mm.ss.fff")
        ' The parts are joined with "/", which Windows file APIs accept alongside "\".
        Dim LibFolder As String = Me.CurrentProjectLibraryFolder & "/" & LibFileName
        '新規にアルバムを作成する
        CreateAlbum(AlbumName, LibFileName, FolderPath)

        ' The image count is kept in OneFileCnt so clm can be reused as the running progress
        ' counter.
        Dim OneFileCnt As Integer = clm
        clm = 0

        Me.frmSplash.prgValue = 0
        Me.frmSplash.prgMaximum = OneFileCnt

        tslSTATUS.Text = "画像をインポートしています( " & clm & " / " & OneFileCnt & " )"
        tslSTATUS.Invalidate()


        Dim CatalogFilePath As String = LibFolder & "/catalog.xif"
        ' Create must run before Load, because Load reads the catalog file from disk. The single
        ' in-memory document is shared by every ImportFile call in the loop below.
        Dim cEdit As New csCore.CatalogEdit(CatalogFilePath)
        cEdit.Create()

        Dim xcEdit As New XmlDocument
        xcEdit.Load(CatalogFilePath)

        ' Second pass, using the same CheckFile filter as the counting pass so the progress bar
        ' reaches OneFileCnt.
        For Each IndPath As String In Directory.GetFiles(FolderPath)
            '画像だけをインポートする
            If csCoreModulesFile.CheckFile(IndPath, False) Then
                ' DoEvents lets the splash and status bar repaint between files.
                Application.DoEvents()

                clm = clm + 1
                Me.frmSplash.PerformStep()
                Me.frmSplash.Msg = "画像ファイルをインポートしています( " & clm & " / " & OneFileCnt & " )"

                Call ImportFile(LibFolder, IndPath, xcEdit)

                tslSTATUS.Text = "画像をインポートしています( " & clm & " / " & OneFileCnt & " )"
            End If
        Next

        ' The catalog is written to disk once, after all files have been imported into the
        ' in-memory document.
        xcEdit.Save(CatalogFilePath)

        tslSTATUS.Text = "画像をインポートしました( " & clm & " / " & OneFileCnt & " )"

        frmSplash.Close()
        frmSplash.Dispose()
        frmSplash = Nothing

        '新しいWriteインデックス
        Call SaveMainCatalog()
        Me.Enabled = True

        Return i
    End Function

    ''' <summary>
    ''' Overrides the base entry point. It converts the list to an array and reorders the arguments
    ''' for ImportFiles.
    ''' </summary>
    Public Overrides Sub ImportFilesMethod(ByVal AlbumName As String, ByVal Files As System.Collections.Generic.List(Of String), ByVal DeleteOriginal As Boolean)
        ImportFiles(Files.ToArray, AlbumName, DeleteOriginal)
    End Sub

    ''' <summary>
    ''' Imports individual files into a new album. The album name defaults to the current time with
    ''' hyphens. The folder name uses dots and goes down to milliseconds, like ImportFolder.
    ''' </summary>
    Private Function ImportFiles(ByVal FilePath() As String, Optional ByVal AlbumName As String = "", Optional DeleteOriginal As Boolean = False) As Boolean
        Dim i As Integer

        Me.Enabled = False

        frmSplash = New csCore.SplashForm
        frmSplash.prgValue = 0
        frmSplash.prgMaximum = 1
        frmSplash.Text = "フォルダを読み込んでいます"
        frmSplash.Show(Me)
        frmSplash.Msg = "ファイル読込中・・・"

        tslSTATUS.Text = "画像を読み込んでいます"

        Dim clm As Integer = 0
        ' Counting pass. For an empty array UBound is -1, so clm stays 0 and the no-images branch
        ' below runs.
        For i = 0 To UBound(FilePath)
            '画像ファイルのみ取り込む
            If csCoreModulesFile.CheckFile(FilePath(i), False) Then
                clm = clm + 1
            End If
        Next
        If clm = 0 Then
            MsgBox("画像ファイルが見つかりません")
            frmSplash.Close()
            frmSplash.Dispose()
            frmSplash = Nothing
            Me.Enabled = True
            Return False
        End If

        Dim LibFileName As String = Format(Now, "yyyy.MM.dd.HH.mm.ss.fff")
        Dim LibFolder As String = Me.CurrentProjectLibraryFolder & "/" & LibFileName
        'アルバムを作成
        If Len(AlbumName) = 0 Then
            ' The album name and LibFileName come from separate reads of Now, so their seconds can
            ' differ if the clock ticks in between.
            CreateAlbum(Format(Now, "yyyy-MM-dd-HH-mm-ss"), LibFileName, "")
        Else
            CreateAlbum(AlbumName, LibFileName, "")
        End If

        If LicenseMode = xbLicenseMode.Evaluation Then
            Dim lngTotalImageCount As Integer = csCore.CoreModules.GetLibraryAllImageFileCountSetDoEvents(Me.CurrentProjectLibraryFolder)
        End If

        Dim OneFileCnt As Integer = clm
        clm = 0

        Me.frmSplash.prgValue = 0
        Me.frmSplash.prgMaximum = OneFileCnt

        tslSTATUS.Text = "画像を読み込んでいます( " & clm & " / " & OneFileCnt & " )"
        ' Repaints the whole form so the reset status text shows before the loop starts.
        Me.Refresh()

        For i = 0 To UBound(FilePath)
            '画像ファイルのみ取り込む
            If csCoreModulesFile.CheckFile(FilePath(i), False) Then

                Application.DoEvents()
                Me.frmSplash.PerformStep()
                ' clm is only incremented after the import here, so clm + 1 is the number of the
                ' file being saved. The first image of five shows "( 1 / 5 )".
                Me.frmSplash.Msg = "画像ファイルを保存しています( " & (clm + 1) & " / " & OneFileCnt & " )"


                ' Nothing is passed where ImportFolder passes its loaded catalog document.
                Call ImportFile(LibFolder, FilePath(i), Nothing)

                ' The source file is deleted only after ImportFile returns. Any delete error is
                ' swallowed, so a locked or read-only file stays in place and the loop continues.
                If DeleteOriginal Then
                    Try
                        File.Delete(FilePath(i))
                    Catch e As Exception
                    End Try
                End If

                clm = clm + 1
                tslSTATUS.Text = "画像を読み込んでいます( " & clm & " / " & OneFileCnt & " )"
            End If
        Next

        tslSTATUS.Text = "画像を読み込みました( " & clm & " / " & OneFileCnt & " )"

        frmSplash.Close()
        frmSplash.Dispose()
        frmSplash = Nothing

        '新しいインデックス
        Call SaveMainCatalog()
        Me.Enabled = True

        Me.Refresh()
        Return False
    End Function

    ''' <summary>
    ''' Overload for files that carry their own tags; it forwards to ImportTagSetFiles.
    ''' </summary>
    Public Overrides Sub ImportFilesMethod(ByVal AlbumName As String, ByVal Files As System.Collections.Generic.List(Of csCore.TagSetFileInfo), ByVal DeleteOriginal As Boolean)
        ImportTagSetFiles(Files, AlbumName, DeleteOriginal)
    End Sub

    ''' <summary>
    ''' タグセットとしてインポートする
    ''' </summary>
    Private Function ImportTagSetFiles(ByVal Files As List(Of csCore.TagSetFileInfo), Optional ByVal AlbumName As String = "", Optional DeleteOriginal As Boolean = False) As Boolean
        Dim i As Integer

        Me.Enabled = False

        frmSplash = New csCore.SplashForm
        frmSplash.prgValue = 0
        frmSplash.prgMaximum = 1
        frmSplash.Text = "フォルダを読み込んでいます"
        frmSplash.Show(Me)
        frmSplash.Msg = "ファイル読込中・・・"

        tslSTATUS.Text = "画像を読み込んでいます"

        Dim clm As Integer = 0
        ' Counts only the FilePath of each entry; tags play no part in deciding whether a file is
        ' an image.
        For i = 0 To Files.Count - 1
            '画像ファイルのみ取り込む
            If csCoreModulesFile.CheckFile(Files.Item(i).FilePath, False) Then
                clm = clm + 1
            End If
        Next
        If clm = 0 Then
            MsgBox("画像ファイルが見つかりません")
            frmSplash.Close()
            frmSplash.Dispose()
            frmSplash = Nothing
            Me.Enabled = True
            Return False
        End If

        Dim LibFileName As String = Format(Now, "yyyy.MM.dd.HH.mm.ss.fff")
        Dim LibFolder As String = Me.CurrentProjectLibraryFolder & "/" & LibFileName
        'アルバムを作成
        If Len(AlbumName) = 0 Then
            CreateAlbum(Format(Now, "yyyy-MM-dd-HH-mm-ss"), LibFileName, "")
        Else
            CreateAlbum(AlbumName, LibFileName, "")
        End If

        If LicenseMode = xbLicenseMode.Evaluation Then
            Dim lngTotalImageCount As Integer = csCore.CoreModules.GetLibraryAllImageFileCountSetDoEvents(Me.CurrentProjectLibraryFolder)
        End If

        Dim OneFileCnt As Integer = clm
        clm = 0

        Me.frmSplash.prgValue = 0
        Me.frmSplash.prgMaximum = OneFileCnt

        tslSTATUS.Text = "画像を読み込んでいます( " & clm & " / " & OneFileCnt & " )"

        For i = 0 To Files.Count - 1
            '画像ファイルのみ取り込む
            If csCoreModulesFile.CheckFile(Files.Item(i).FilePath, False) Then

                Application.DoEvents()
                ' Unlike ImportFiles, clm is incremented before the import, so the status and
                ' splash show the current file number directly.
                clm = clm + 1
                tslSTATUS.Text = "画像を読み込んでいます( " & clm & " / " & OneFileCnt & " )"

                Me.frmSplash.PerformStep()
                Me.frmSplash.Msg = "画像ファイルを保存しています( " & clm & " / " & OneFileCnt & " )"

                ' The two-argument form is used, with no catalog document passed.
                Call ImportFile(LibFolder, Files.Item(i).FilePath)

                If DeleteOriginal Then
                    Try
                        File.Delete(Files.Item(i).FilePath)
                    Catch e As Exception
                    End Try
                End If

                ' A nonzero tag count is taken as True, so files without tags skip all tag
                ' bookkeeping. For a file tagged A (already listed, count 3) and B (new), the
                ' "{無し}" count drops by one (say 10 to 9), A goes from 3 to 4, B goes through
                ' TagAdd, and both names get index and file-info entries.
                If Files.Item(i).Tag.Count Then

                    If TagList.Count Then
                        For lngTagIdx As Integer = 0 To TagList.Count - 1
                            ' Only the first "{無し}" entry is decremented, and only once per tagged
                            ' file, however many tags the file has.
                            If TagList.Item(lngTagIdx).TagName = "{無し}" Then
                                Dim TagInfo As TagInfo = TagList.Item(lngTagIdx)
                                TagInfo.Count = TagInfo.Count - 1
                                ' The entry is read, modified and stored back. This is what makes
                                ' the change stick if TagInfo is a structure, since List(Of
                                ' T).Item returns a copy of a value type.
                                TagList.Item(lngTagIdx) = TagInfo
                                Exit For
                            End If
                        Next
                    End If

                    For lngTagIdx As Integer = 0 To Files.Item(i).Tag.Count - 1
                        Dim strTagName As String = Files.Item(i).Tag.Item(lngTagIdx).TagName

                        Dim FlgAddedTag As Boolean = False
                        ' Linear search by exact name. A name repeated in one file's tag list is
                        ' counted and indexed once per occurrence.
                        For bTagIdx As Integer = 0 To TagList.Count - 1
                            If TagList.Item(bTagIdx).TagName = strTagName Then
                                Dim TagInfo As TagInfo = TagList.Item(bTagIdx)
                                TagInfo.Count = TagInfo.Count + 1
                                TagList.Item(bTagIdx) = TagInfo
                                FlgAddedTag = True
                                Exit For
                            End If
                        Next
                        ' Names not yet in TagList go through TagAdd instead of the count
                        ' increment above.
                        If FlgAddedTag = False Then
                            'ミニアルバムに追加
                            Call TagAdd(strTagName)
                        End If
                        'catalogに書き込み
                        Call csCore.CoreModules.TagIndexCatalogAdd(Me.CurrentProjectIndexFolder, Me.TagList, strTagName, LibFileName, Path.GetFileName(Files.Item(i).FilePath))
                        ' Records the same tag against the file's information inside the new
                        ' library folder.
                        Call WriteFileInfoTagAdd(LibFolder, Path.GetFileName(Files.Item(i).FilePath), strTagName)
                    Next
                End If

            End If
        Next

        ' clm equals OneFileCnt here unless the files changed between the two passes.
        tslSTATUS.Text = "画像を読み込みました( " & clm & " / " & OneFileCnt & " )"

        frmSplash.Close()
        frmSplash.Dispose()
        frmSplash = Nothing

        '新しいインデックス
        Call SaveMainCatalog()
        Me.Enabled = True

        Me.Refresh()
        Return False
    End Function

#End Region

#End Region

End Class

' Finds, lists and deletes images in the project library for the XB form. DelFileInfo removes one
' file's entry from its folder's catalog.xif, lowers the tag, extension and size counts that entry
' added, and then deletes the image and its thumbnail. A tree search gathers criteria from a node
' and its inheriting ancestors through GetMACriteria, then calls FindFile; the short FindFile
' overloads all forward to the full one. The full FindFile and the other search helpers each fill
' a clsSearch with the current project's folders and the form's shared lists, then call
' SearchLibrary. They differ in whether they update the button, counts and display, and in which
' result array they return.
Option Strict On
Imports csCore
Imports csCore.csStrFormatValue
Imports csCore.csDirFileEdit
Imports csCore.ValueEnum
Imports csCore.GlobalMisc
Imports csCore.Forms.GlobalForm
Imports System.IO
Imports System.Threading.Thread
Partial Public Class XB
    Inherits csCore.Forms.csXBForm


      '検索対象にしているデータベースタイプ


    '各種アイテムリスト

    Private Sub DelFileInfo(FolderPath As String, FileName As String)
        Dim FilePath As String = FolderPath & "/" & "catalog.xif"
        Dim ip As New CatalogEdit(FilePath) : ip.Create()
        Dim xd As New System.Xml.XmlDocument() : xd.Load(FilePath)

        ' Only the first "file" node whose Name attribute equals FileName is processed; the Exit
        ' For after RemoveChild stops the For Each from going on over the child list it just
        ' changed.
        For Each xn As System.Xml.XmlNode In xd("root")
            If xn.Name = "file" Then
                If xn.Attributes.GetNamedItem("Name").Value = FileName Then
                    For Each xe As System.Xml.XmlElement In xn.ChildNodes
                        If xe.Name = "tag" Then
                            ' Each tag element lowers the Count of the first TagList entry with
                            ' the same name by one. Tags with no matching entry are skipped. The
                            ' entry is copied out, changed and written back, which is what keeps
                            ' the change in the list when TagInfo is a structure.
                            For i As Integer = 0 To TagList.Count - 1
                                If TagList(i).TagName = xe.InnerText Then
                                    Dim ti As TagInfo = TagList(i)
                                    ti.Count -= 1
                                    TagList(i) = ti
                                    Exit For
                                End If
                            Next
                        End If
                    Next

                    ExtInfoDec(ExtList, xn.Attributes.GetNamedItem("Ext").Value)
                    ' Val reads the leading number, so "640px" gives 640 and text that does not
                    ' start with a number gives 0.
                    SizeInfoDec(SizeList, CInt(Val(xn.Attributes.GetNamedItem("Width").Value)), CInt(Val(xn.Attributes.GetNamedItem("Height").Value)))
                    xd("root").RemoveChild(xn)
                    Exit For
                End If
            End If
        Next
        ' The catalog is saved before any file is deleted, so if Kill throws, the entry is already
        ' gone from catalog.xif.
        xd.Save(FilePath)

        Kill(FolderPath & "/" & FileName)
        ' The thumbnail path comes from replacing every "library" in the folder path with "thumb",
        ' so "proj/library/a" becomes "proj/thumb/a".
        Kill(Replace(FolderPath, "library", "thumb") & "/" & FileName)
    End Sub

    Private Sub FindAlbumByTree(tn As csCore.Forms.csTreeNode)
        If IsNothing(tn) Then Exit Sub

        Dim fi As dsFindFileInfo '検索するためのパラメータを保存
        fi.MACriteria = GetMACriteria(tn)    'Criteriaを設定
        fi.SortInfo = GetDefaultSortInfo(True) '並び順情報を設定

        '各ﾒﾆｭｰｱｲﾃﾑのEnabled帖l定を行う
        PictureToolEnabledControl(False)
        ' DisplayType is set before the search runs. Both outcomes then save the state and reset
        ' the status text.
        DisplayType = xbFindType.MiniAlbumFile  '検索結果のタイプを保存

        'ファイルが見つからない場合はメッセージを表示
        If Not FindFile(xbFindType.MiniAlbumFile, fi, tn.UserOption, Me.LoadAsync) Then
            MsgBox("対象画像が見つかりませんでした")
            ' With no results the button goes back to 表示; after a successful search it becomes 更新,
            ' so the next run refreshes the list.
            cmdEXEC.Text = "表示" : cmdEXEC.ImageKey = "oparate-start"
        Else
            '各ﾒﾆｭｰｱｲﾃﾑのEnabled帖l定を行う
            PictureToolEnabledControl(True)
            cmdEXEC.Text = "更新" : cmdEXEC.ImageKey = "oparate-start" '更新ボタンに変化
        End If

        SaveState(xbFindType.MiniAlbumFile, Nothing)
        SetStatus("")
        tslSTATUS.Text = "実行中の処理はありません"
    End Sub

    ''' <summary>
    ''' The node's own criteria are all added, even those with an empty TypeName. Ancestors add only
    ''' criteria that have a TypeName. Climbing continues while each parent has Inherit set, and the
    ''' first parent without it adds nothing. Example: node, then parent (Inherit True), then
    ''' grandparent (Inherit False) gives the node's criteria plus the parent's. The loop needs such
    ''' a non-inheriting ancestor before Parent becomes Nothing.
    ''' </summary>
    Public Function GetMACriteria(tn As csCore.Forms.csTreeNode) As dsMACriteria()
        Dim ic As New List(Of dsMACriteria)
        Dim wTreeNode As csCore.Forms.csTreeNode = tn
        '1回目、自分の設定情報を取得
        For Each s As dsMACriteria In wTreeNode.MACriteria
            ic.Add(s)
        Next
        '2回目以降、Inherit機能に応じて上位項目を検索
        Do
            '親ノードを取得
            wTreeNode = DirectCast(wTreeNode.Parent, csCore.Forms.csTreeNode)
            '上位を検索する必要がある場合
            If wTreeNode.Inherit Then
                For Each s As dsMACriteria In wTreeNode.MACriteria
                    If Len(s.TypeName) <> 0 Then
                        ic.Add(s)
                    End If
                Next
            Else
                Exit Do
            End If
        Loop
        Return ic.ToArray
    End Function

    ''' <summary>
    ''' Only ffi.MACriteria is passed on. Results are always displayed, and no result array is
    ''' returned to the caller.
    ''' </summary>
    Private Function FindFile(FindType As xbFindType, ffi As dsFindFileInfo, Optional Async As Boolean = False) As Boolean
        Return FindFile(FindType, ffi.MACriteria, Nothing, True, Nothing, Async)
    End Function

    Private Function FindFile(FindType As xbFindType, ffi As dsFindFileInfo, UserOption As UserOptionInfo, Optional Async As Boolean = False) As Boolean
        Return FindFile(FindType, ffi.MACriteria, UserOption, True, Nothing, Async)
    End Function

    Private Function FindFile(FindType As xbFindType, Cr() As dsMACriteria, Optional Async As Boolean = False) As Boolean
        Return FindFile(FindType, Cr, Nothing, True, Nothing, Async)
    End Function


    ''' <summary>
    ''' The button turns into 中断 and the shown thumbnails are cleared before searching. On success
    ''' the results go to rsFileInfo ByRef, AllItemCount is set, sort item 1 is checked, and the
    ''' list is filled only when DispFileOption is True. If an exception occurs, the function
    ''' returns its default value, False.
    ''' </summary>
    Private Function FindFile(FindType As xbFindType, Cr() As dsMACriteria, UserOption As UserOptionInfo, _
                              Optional ByVal DispFileOption As Boolean = True, _
                              Optional ByRef rsFileInfo() As csFileInfo = Nothing, _
                              Optional ByVal Async As Boolean = False) As Boolean
        '対象ファイルを抽出し、結果をrsFileInfoに返す

        'サムネール一覧で表示中の画像をいったんクリア
        cmdEXEC.Text = "中断" : cmdEXEC.Enabled = True : cmdEXEC.ImageKey = "oparate-stop"
        ClearDispFileInfo()
        Dim s As New clsSearch
        s.ProjectConfigPath = Me.CurrentProjectPath
        s.LibraryPath = Me.CurrentProjectLibraryFolder
        s.LinkPath = Me.CurrentProjectLinkFolder
        s.FilterPath = Me.CurrentProjectFilterFolder
        s.IndexPath = Me.CurrentProjectIndexFolder
        s.TrushPath = Me.CurrentProjectTrushFolder
        s.AlbumList = Me.AlbumList
        s.TagList = Me.TagList
        s.QueueList = Me.QueueList
        s.KeywordList = Me.KeywordList
        s.Dir = IO.Directory.GetDirectories(CurrentProjectLibraryFolder)
        s.FindType = FindType
        s.Cr = Cr

        ' The selection is reset because the thumbnail list it pointed into was just cleared.
        Me.TargetIndex = -1
        Try
            If s.SearchLibrary(Me) Then 'ライブラリを検索して結果を返す
                ResetSortCheck()  '並び順メニューにチェックを入れる
                SetSortCheck(1)

                rsFileInfo = s.dsFileInfo '検索結果をセット
                AllItemCount = rsFileInfo.Count
                If DispFileOption Then DisplayItemCount = DispFindFile(FindType, rsFileInfo, UserOption, Async) '検索結果をファイルリストに表示
                Return True  ' 検索結果あり
            Else
                AllItemCount = 0
                DisplayItemCount = 0
                Return False  '検索結果なし
            End If
        Catch ex As Exception
        Finally
        End Try
    End Function

    ''' <summary>
    ''' Searches without touching the button or the display. Counts come from dsFileInfoOriginal,
    ''' and isSort picks the sorted dsFileInfo instead. On no results or an exception it returns
    ''' Nothing, and after no results both counts are also zero.
    ''' </summary>
    Private Function GetSearchFileInfo(FindType As xbFindType, Cr() As dsMACriteria, Optional ByVal isSort As Boolean = False) As csFileInfo()
        Dim s As New clsSearch
        s.ProjectConfigPath = Me.CurrentProjectPath
        s.LibraryPath = Me.CurrentProjectLibraryFolder
        s.IndexPath = Me.CurrentProjectIndexFolder
        s.FilterPath = Me.CurrentProjectFilterFolder
        s.TrushPath = Me.CurrentProjectTrushFolder
        s.AlbumList = Me.AlbumList
        s.TagList = Me.TagList
        s.QueueList = Me.QueueList
        s.KeywordList = Me.KeywordList
        s.Dir = IO.Directory.GetDirectories(CurrentProjectLibraryFolder)
        s.FindType = FindType
        s.Cr = Cr
        Try
            If s.SearchLibrary(Me) Then 'ライブラリを検索して結果を返す
                AllItemCount = s.dsFileInfoOriginal.Count
                DisplayItemCount = AllItemCount

                If isSort Then
                    Return s.dsFileInfo
                Else
                    Return s.dsFileInfoOriginal
                End If
            Else
                AllItemCount = 0
                DisplayItemCount = 0
                Return Nothing
            End If
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns results only through rsFileInfo. It leaves the counts, the button and the display
    ''' unchanged, and it returns False if an exception occurs.
    ''' </summary>
    Private Function FindFileForThumbnail(FindType As xbFindType, Cr() As dsMACriteria, UserOption As UserOptionInfo, _
                             Optional ByVal DispFileOption As Boolean = True, _
                             Optional ByRef rsFileInfo() As csFileInfo = Nothing, _
                             Optional ByVal Async As Boolean = False) As Boolean
        Dim s As New clsSearch
        s.ProjectConfigPath = Me.CurrentProjectPath
        s.LibraryPath = Me.CurrentProjectLibraryFolder
        s.IndexPath = Me.CurrentProjectIndexFolder
        s.FilterPath = Me.CurrentProjectFilterFolder
        s.TrushPath = Me.CurrentProjectTrushFolder
        s.AlbumList = Me.AlbumList
        s.TagList = Me.TagList
        s.KeywordList = Me.KeywordList
        s.Dir = IO.Directory.GetDirectories(CurrentProjectLibraryFolder)
        s.FindType = FindType
        s.Cr = Cr

        Try
            If s.SearchLibrary(Me) Then 'ライブラリを検索して結果を返す
                rsFileInfo = s.dsFileInfo '検索結果をセット

                Return True  ' 検索結果あり
            Else

                Return False  '検索結果なし
            End If
        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' Runs a tag search over the library with the given criteria, using only the paths and the
    ''' album and tag lists, and returns the TagInfo array from clsSearch.SearchFileTag(True).
    ''' </summary>
    Private Function SearchFileTag(Cr() As dsMACriteria) As TagInfo()
        Dim s As New clsSearch()
        s.ProjectConfigPath = Me.CurrentProjectPath
        s.LibraryPath = Me.CurrentProjectLibraryFolder
        s.IndexPath = Me.CurrentProjectIndexFolder
        s.FilterPath = Me.CurrentProjectFilterFolder
        s.AlbumList = Me.AlbumList
        s.TagList = Me.TagList
        s.Cr = Cr
        Return s.SearchFileTag(True)
    End Function

End Class

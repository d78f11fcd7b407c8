' Builds SortInfo criteria lists and runs clsFileInfoSort over file records. The built-in builders
' fill SortParam with a fixed priority order of criterion names, starting with album ascending and
' priority descending, and invert every direction when Asc is False. GetUserSortInfo reads the
' same kind of list from an XML file instead. SortFileInfo and SortFileList store the chosen
' SortInfo in the Shared clsFileInfoSort.SortInfo before sorting, so the criteria from the latest
' call are the ones every comparison uses. TagInfoSorter separately orders tag records by name.
Imports System.IO

Public Module SortModules

    ''' <summary>
    ''' FileInfoをソートする
    ''' </summary>
    ''' <param name="list">並べ替えるFileInfoのコレクション</param>
    ''' <param name="si">ソート項目</param>
    ''' <returns>ソートされたFileInfo</returns>
    ''' <remarks></remarks>
    Public Function SortFileInfo(ByVal list() As csFileInfo, ByVal si As SortInfo) As csFileInfo()

        Dim fis As clsFileInfoSort
        fis = New clsFileInfoSort

        ' The array passed in is sorted in place, and that same array object comes back through
        ' Result.
        fis.FileInfo = list
        ' Set on the class rather than on the instance, because the comparer reads the Shared
        ' value.
        clsFileInfoSort.SortInfo = si

        fis.SortByDim()

        Return fis.Result
    End Function

    ' タグを名前順で並び替え
    Public Function SortedTagFromFileTagElementForXmlToArray(ByVal Element As Object) As ArrayList

        Dim result As ArrayList
        result = New ArrayList

        ' Element is late-bound, and each child node contributes its InnerText as one entry, so
        ' any markup nested inside a node is flattened to its text.
        For Each subNode As Xml.XmlNode In Element
            Call result.Add(subNode.InnerText)
        Next

        ' ArrayList.Sort uses the default comparer, which orders the strings by culture-sensitive
        ' comparison rather than through the StrCmpLogicalW call that TagInfoSorter makes.
        result.Sort()

        Return result
    End Function

    Public Function GetSortInfo(ByVal FindType As String) As SortInfo

        Dim result As SortInfo
        result = GetDefaultSortInfo()

        ' The only Case, album, has no body, so every FindType, known or not, returns the default
        ' criteria unchanged.
        Select Case FindType

            Case "album"


        End Select

        Return result

    End Function

    ''' <summary>
    ''' デフォルトのソート情報を返す
    ''' </summary>
    ''' <param name="Asc">ソート方向</param>
    ''' <returns>ソート情報</returns>
    ''' <remarks></remarks>
    Public Function GetDefaultSortInfo(Optional ByVal Asc As Boolean = True) As SortInfo

        Dim result As SortInfo

        ' Creates ten criteria, indices 0 to 9, which the comparer walks in this order until one
        ' separates two records.
        ReDim result.SortParam(9)
        result.SortParam(0).SortType = "album"
        result.SortParam(0).Asc = True
        result.SortParam(1).SortType = "priority"
        ' Priority is the only criterion stored as descending, so higher priorities lead within an
        ' album.
        result.SortParam(1).Asc = False
        result.SortParam(2).SortType = "filename"
        result.SortParam(2).Asc = True
        result.SortParam(3).SortType = "ext"
        result.SortParam(3).Asc = True
        result.SortParam(4).SortType = "filesize"
        result.SortParam(4).Asc = True
        result.SortParam(5).SortType = "width"
        result.SortParam(5).Asc = True
        result.SortParam(6).SortType = "height"
        result.SortParam(6).Asc = True
        result.SortParam(7).SortType = "tag"
        result.SortParam(7).Asc = True
        result.SortParam(8).SortType = "keyword"
        result.SortParam(8).Asc = True
        result.SortParam(9).SortType = "folderpath"
        result.SortParam(9).Asc = True

        ' Each flag is inverted rather than overwritten, so the pattern is kept reversed: priority
        ' becomes ascending while all the others become descending.
        If Asc = False Then
            For i As Integer = 0 To UBound(result.SortParam)
                result.SortParam(i).Asc = Not (result.SortParam(i).Asc)
            Next
        End If

        Return result

    End Function


    ''' <summary>
    ''' ハッシュ優先のソート情報を返す
    ''' </summary>
    ''' <param name="Asc">ソート方向</param>
    ''' <returns>ソート情報</returns>
    ''' <remarks></remarks>
    Public Function GetHashSortInfo(Optional ByVal Asc As Boolean = True) As SortInfo

        Dim result As SortInfo

        ReDim result.SortParam(9)
        result.SortParam(0).SortType = "album"
        result.SortParam(0).Asc = True
        result.SortParam(1).SortType = "priority"
        result.SortParam(1).Asc = False
        ' Hash comes right after priority, so records that share a hash end up next to each other
        ' within the same album and priority.
        result.SortParam(2).SortType = "hash"
        result.SortParam(2).Asc = True
        result.SortParam(3).SortType = "filename"
        result.SortParam(3).Asc = True
        result.SortParam(4).SortType = "ext"
        result.SortParam(4).Asc = True
        result.SortParam(5).SortType = "filesize"
        result.SortParam(5).Asc = True
        result.SortParam(6).SortType = "width"
        result.SortParam(6).Asc = True
        result.SortParam(7).SortType = "height"
        result.SortParam(7).Asc = True
        result.SortParam(8).SortType = "tag"
        result.SortParam(8).Asc = True
        result.SortParam(9).SortType = "keyword"
        result.SortParam(9).Asc = True

        If Asc = False Then
            For i As Integer = 0 To UBound(result.SortParam)
                result.SortParam(i).Asc = Not (result.SortParam(i).Asc)
            Next
        End If

        Return result

    End Function


    ''' <summary>
    ''' ハッシュ優先のソート情報を返す
    ''' </summary>
    ''' <param name="Asc">ソート方向</param>
    ''' <returns>ソート情報</returns>
    ''' <remarks></remarks>
    Public Function GetHashSortInfo2(Optional ByVal Asc As Boolean = True) As SortInfo

        Dim result As SortInfo

        ReDim result.SortParam(9)
        result.SortParam(0).SortType = "album"
        result.SortParam(0).Asc = True
        result.SortParam(1).SortType = "priority"
        result.SortParam(1).Asc = False
        ' nOption comes before hash and sorts descending, so larger nOption values lead. This list
        ' has no keyword or folderpath criterion, so records still tied after tag stay equal.
        result.SortParam(2).SortType = "nOption"
        result.SortParam(2).Asc = False
        result.SortParam(3).SortType = "hash"
        result.SortParam(3).Asc = True
        result.SortParam(4).SortType = "filename"
        result.SortParam(4).Asc = True
        result.SortParam(5).SortType = "ext"
        result.SortParam(5).Asc = True
        result.SortParam(6).SortType = "filesize"
        result.SortParam(6).Asc = True
        result.SortParam(7).SortType = "width"
        result.SortParam(7).Asc = True
        result.SortParam(8).SortType = "height"
        result.SortParam(8).Asc = True
        result.SortParam(9).SortType = "tag"
        result.SortParam(9).Asc = True

        If Asc = False Then
            For i As Integer = 0 To UBound(result.SortParam)
                result.SortParam(i).Asc = Not (result.SortParam(i).Asc)
            Next
        End If

        Return result

    End Function

    ''' <summary>
    ''' 幅ベースのソート情報を返す
    ''' </summary>
    ''' <param name="Asc">ソート方向</param>
    ''' <returns>ソート情報</returns>
    ''' <remarks></remarks>
    Public Function GetWidthSortInfo(Optional ByVal Asc As Boolean = True) As SortInfo

        Dim result As SortInfo

        ReDim result.SortParam(9)
        result.SortParam(0).SortType = "album"
        result.SortParam(0).Asc = True
        result.SortParam(1).SortType = "priority"
        result.SortParam(1).Asc = False
        ' Width decides before height, and the name-based criteria only break ties between records
        ' of identical dimensions.
        result.SortParam(2).SortType = "width"
        result.SortParam(2).Asc = True
        result.SortParam(3).SortType = "height"
        result.SortParam(3).Asc = True
        result.SortParam(4).SortType = "filename"
        result.SortParam(4).Asc = True
        result.SortParam(5).SortType = "ext"
        result.SortParam(5).Asc = True
        result.SortParam(6).SortType = "filesize"
        result.SortParam(6).Asc = True
        result.SortParam(7).SortType = "tag"
        result.SortParam(7).Asc = True
        result.SortParam(8).SortType = "keyword"
        result.SortParam(8).Asc = True
        result.SortParam(9).SortType = "hash"
        result.SortParam(9).Asc = True

        If Asc = False Then
            For i As Integer = 0 To UBound(result.SortParam)
                result.SortParam(i).Asc = Not (result.SortParam(i).Asc)
            Next
        End If

        Return result

    End Function


    ''' <summary>
    ''' 高さベースのソート情報を返す
    ''' </summary>
    ''' <param name="Asc">ソート方向</param>
    ''' <returns>ソート情報</returns>
    ''' <remarks></remarks>
    Public Function GetHeightSortInfo(Optional ByVal Asc As Boolean = True) As SortInfo

        Dim result As SortInfo

        ReDim result.SortParam(9)
        result.SortParam(0).SortType = "album"
        result.SortParam(0).Asc = True
        result.SortParam(1).SortType = "priority"
        result.SortParam(1).Asc = False
        ' Mirrors GetWidthSortInfo with height and width swapped, so height is the first measure
        ' after priority.
        result.SortParam(2).SortType = "height"
        result.SortParam(2).Asc = True
        result.SortParam(3).SortType = "width"
        result.SortParam(3).Asc = True
        result.SortParam(4).SortType = "filename"
        result.SortParam(4).Asc = True
        result.SortParam(5).SortType = "ext"
        result.SortParam(5).Asc = True
        result.SortParam(6).SortType = "filesize"
        result.SortParam(6).Asc = True
        result.SortParam(7).SortType = "tag"
        result.SortParam(7).Asc = True
        result.SortParam(8).SortType = "keyword"
        result.SortParam(8).Asc = True
        result.SortParam(9).SortType = "hash"
        result.SortParam(9).Asc = True

        If Asc = False Then
            For i As Integer = 0 To UBound(result.SortParam)
                result.SortParam(i).Asc = Not (result.SortParam(i).Asc)
            Next
        End If

        Return result

    End Function


    ''' <summary>
    ''' タグ優先のソート情報を返す
    ''' </summary>
    ''' <param name="Asc">ソート方向</param>
    ''' <returns>ソート情報</returns>
    ''' <remarks></remarks>
    Public Function GetTagSortInfo(Optional ByVal Asc As Boolean = True) As SortInfo

        Dim result As SortInfo

        ReDim result.SortParam(9)
        result.SortParam(0).SortType = "album"
        result.SortParam(0).Asc = True
        result.SortParam(1).SortType = "priority"
        result.SortParam(1).Asc = False
        ' Tag comes third and uses the tag case's count-first comparison, so records with fewer
        ' tags come first when ascending.
        result.SortParam(2).SortType = "tag"
        result.SortParam(2).Asc = True
        result.SortParam(3).SortType = "filename"
        result.SortParam(3).Asc = True
        result.SortParam(4).SortType = "ext"
        result.SortParam(4).Asc = True
        result.SortParam(5).SortType = "filesize"
        result.SortParam(5).Asc = True
        result.SortParam(6).SortType = "width"
        result.SortParam(6).Asc = True
        result.SortParam(7).SortType = "height"
        result.SortParam(7).Asc = True
        result.SortParam(8).SortType = "keyword"
        result.SortParam(8).Asc = True
        result.SortParam(9).SortType = "hash"
        result.SortParam(9).Asc = True

        If Asc = False Then
            For i As Integer = 0 To UBound(result.SortParam)
                result.SortParam(i).Asc = Not (result.SortParam(i).Asc)
            Next
        End If

        Return result

    End Function

    ''' <summary>
    ''' 面積優先のソート情報を返す
    ''' </summary>
    ''' <param name="Asc">ソート方向</param>
    ''' <returns>ソート情報</returns>
    ''' <remarks></remarks>
    Public Function GetPictureSizeToFileSizeSortInfo(Optional ByVal Asc As Boolean = True) As SortInfo

        Dim result As SortInfo

        ReDim result.SortParam(9)
        result.SortParam(0).SortType = "album"
        result.SortParam(0).Asc = True
        result.SortParam(1).SortType = "priority"
        result.SortParam(1).Asc = False
        ' No combined area is computed: width alone decides before height, and file size only
        ' separates records whose dimensions are equal.
        result.SortParam(2).SortType = "width"
        result.SortParam(2).Asc = True
        result.SortParam(3).SortType = "height"
        result.SortParam(3).Asc = True
        result.SortParam(4).SortType = "filesize"
        result.SortParam(4).Asc = True
        result.SortParam(5).SortType = "filename"
        result.SortParam(5).Asc = True
        result.SortParam(6).SortType = "ext"
        result.SortParam(6).Asc = True
        result.SortParam(7).SortType = "tag"
        result.SortParam(7).Asc = True
        result.SortParam(8).SortType = "keyword"
        result.SortParam(8).Asc = True
        result.SortParam(9).SortType = "hash"
        result.SortParam(9).Asc = True

        If Asc = False Then
            For i As Integer = 0 To UBound(result.SortParam)
                result.SortParam(i).Asc = Not (result.SortParam(i).Asc)
            Next
        End If

        Return result

    End Function


    ''' <summary>
    ''' 面積優先のソート情報を返す
    ''' </summary>
    ''' <param name="Asc">ソート方向</param>
    ''' <returns>ソート情報</returns>
    ''' <remarks></remarks>
    Public Function GetPictureSizeToSystemKeySortInfo(Optional ByVal Asc As Boolean = True) As SortInfo

        Dim result As SortInfo

        ' Eleven criteria here, indices 0 to 10. nOption and key follow the dimensions and come
        ' before file size.
        ReDim result.SortParam(10)
        result.SortParam(0).SortType = "album"
        result.SortParam(0).Asc = True
        result.SortParam(1).SortType = "priority"
        result.SortParam(1).Asc = False
        result.SortParam(2).SortType = "width"
        result.SortParam(2).Asc = True
        result.SortParam(3).SortType = "height"
        result.SortParam(3).Asc = True
        result.SortParam(4).SortType = "nOption"
        result.SortParam(4).Asc = True
        result.SortParam(5).SortType = "key"
        result.SortParam(5).Asc = True
        result.SortParam(6).SortType = "filesize"
        result.SortParam(6).Asc = True
        result.SortParam(7).SortType = "filename"
        result.SortParam(7).Asc = True
        result.SortParam(8).SortType = "tag"
        result.SortParam(8).Asc = True
        result.SortParam(9).SortType = "keyword"
        result.SortParam(9).Asc = True
        result.SortParam(10).SortType = "hash"
        result.SortParam(10).Asc = True

        If Asc = False Then
            For i As Integer = 0 To UBound(result.SortParam)
                result.SortParam(i).Asc = Not (result.SortParam(i).Asc)
            Next
        End If

        Return result

    End Function


    ''' <summary>
    ''' キー情報に情報レベルは２の場合優先された情報が優先されるソート情報を返す
    ''' </summary>
    ''' <param name="Asc">ソート方向</param>
    ''' <returns>ソート情報</returns>
    ''' <remarks></remarks>
    Public Function GetPictureSystemKeyToSizeSortInfo(Optional ByVal Asc As Boolean = True) As SortInfo

        Dim result As SortInfo

        ReDim result.SortParam(10)
        result.SortParam(0).SortType = "album"
        result.SortParam(0).Asc = True
        result.SortParam(1).SortType = "priority"
        result.SortParam(1).Asc = False
        ' Same criteria as GetPictureSizeToSystemKeySortInfo, but nOption and key come before
        ' width and height, so they outrank the dimensions.
        result.SortParam(2).SortType = "nOption"
        result.SortParam(2).Asc = True
        result.SortParam(3).SortType = "key"
        result.SortParam(3).Asc = True
        result.SortParam(4).SortType = "width"
        result.SortParam(4).Asc = True
        result.SortParam(5).SortType = "height"
        result.SortParam(5).Asc = True
        result.SortParam(6).SortType = "filesize"
        result.SortParam(6).Asc = True
        result.SortParam(7).SortType = "filename"
        result.SortParam(7).Asc = True
        result.SortParam(8).SortType = "tag"
        result.SortParam(8).Asc = True
        result.SortParam(9).SortType = "keyword"
        result.SortParam(9).Asc = True
        result.SortParam(10).SortType = "hash"
        result.SortParam(10).Asc = True

        If Asc = False Then
            For i As Integer = 0 To UBound(result.SortParam)
                result.SortParam(i).Asc = Not (result.SortParam(i).Asc)
            Next
        End If

        Return result

    End Function


    ''' <summary>
    ''' ユーザー定義のソート情報を返す
    ''' </summary>
    ''' <param name="SettingPath">設定ファイルの保存ディレクトリパス</param>
    ''' <param name="SortFileName">設定ファイルの文字列</param>
    ''' <param name="Asc">ソート方向</param>
    ''' <returns>ソート情報</returns>
    ''' <remarks></remarks>
    Public Function GetUserSortInfo(ByVal SettingPath As String, ByVal SortFileName As String, Optional ByVal Asc As Boolean = True) As SortInfo

        Dim result As SortInfo
        Dim Path As String

        ' The path is joined with a forward slash. A missing file, or any failure while loading or
        ' reading attributes, makes the function return Nothing instead of throwing.
        Try

            ' ソート情報ファイルが保存されているパス
            Path = SettingPath & "/" & SortFileName

            ' ファイルがあるかどうか
            If File.Exists(Path) = False Then Return Nothing

            Dim Doc As Xml.XmlDocument = New Xml.XmlDocument()
            ' ファイルがあれば読み込み
            Doc.Load(Path)
            ' The document element must be named root. Otherwise this lookup yields Nothing, the
            ' loop below throws, and the catch returns Nothing.
            Dim Root As Xml.XmlElement = Doc("root")

            Dim i As Integer = 0
            ' sort情報
            For Each Element As Xml.XmlNode In Root
                ' Only elements named sort count; other children are skipped without taking an
                ' index, so i always holds the next free slot.
                If Element.Name = "sort" Then

                    ' The array grows by one slot for each sort element while earlier entries are
                    ' kept, so a file with three sort elements ends with indices 0 to 2.
                    ReDim Preserve result.SortParam(i)
                    ' A sort element lacking SortType or Asc makes GetNamedItem return Nothing and
                    ' the Value access throw, so the whole file yields Nothing.
                    result.SortParam(i).SortType = Element.Attributes.GetNamedItem("SortType").Value

                    ' Only the exact lowercase text true means ascending; values such as True or 1
                    ' give descending.
                    If Element.Attributes.GetNamedItem("Asc").Value = "true" Then
                        result.SortParam(i).Asc = True
                    Else
                        result.SortParam(i).Asc = False
                    End If

                    i += 1

                End If
            Next

            ' 掃除
            Doc = Nothing
        Catch ex As Exception
            Return Nothing
        End Try

        ' Flips the file's flags rather than overriding them, so a criterion stored as descending
        ' becomes ascending. With no sort elements, SortParam is left unset and nothing is
        ' flipped.
        If Asc = False AndAlso result.SortParam IsNot Nothing Then
            For i As Integer = 0 To UBound(result.SortParam)
                result.SortParam(i).Asc = Not (result.SortParam(i).Asc)
            Next
        End If


        Return result

    End Function

    ''' <summary>
    ''' ハッシュ格納ファイルをソートし結果を返す
    ''' </summary>
    ''' <param name="list">格納したいFileInfoのコレクション</param>
    ''' <param name="si">ソート項目</param>
    ''' <returns>ソートされたFileInfo</returns>
    ''' <remarks></remarks>
    Public Function SortFileList(ByVal list As Hashtable, ByVal si As SortInfo) As csFileInfo()

        Dim fis As clsFileInfoSort
        fis = New clsFileInfoSort

        ' The records must be the Hashtable keys; the values are not read.
        fis.FileList = list
        clsFileInfoSort.SortInfo = si

        ' Copies the keys into a new array before sorting, so the Hashtable itself is left
        ' unchanged.
        fis.SortByHash()

        ' Returns a new array; an empty table gives a zero-length result.
        Return fis.Result
    End Function

End Module
''' <summary>
''' Orders TagInfo objects by TagName through CoreModules.StrCmpLogicalW, the same comparison
''' clsFileInfoSort uses for file names and folder paths.
''' </summary>
Public Class TagInfoSorter
    Implements IComparer(Of TagInfo)

    Public Function Compare(ByVal x As TagInfo, ByVal y As TagInfo) As Integer Implements System.Collections.Generic.IComparer(Of TagInfo).Compare
        Return CoreModules.StrCmpLogicalW(x.TagName, y.TagName)
    End Function

End Class

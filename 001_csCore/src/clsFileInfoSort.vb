''' <summary>
''' Sorts csFileInfo records by a chain of criteria taken from the Shared SortInfo. Input comes
''' either as an array in FileInfo, which SortByDim sorts in place, or as a Hashtable in FileList
''' whose keys are the records, which SortByHash copies into a new array. Either way the sorted
''' array is exposed through Result. The nested Comp walks SortInfo.SortParam in order and uses the
''' first criterion that tells two records apart. SortInfo must therefore be set before either sort
''' method runs, and because it is Shared it governs every instance.
''' </summary>
Public Class clsFileInfoSort

    Public Property FileInfo() As csFileInfo()
        Get
            Return c_FileInfo
        End Get
        Set(ByVal value As csFileInfo())
            c_FileInfo = value
        End Set
    End Property
    Private c_FileInfo As csFileInfo()


    Public Property FileList() As Hashtable
        Get
            Return c_FileList
        End Get
        Set(ByVal value As Hashtable)
            c_FileList = value
        End Set
    End Property
    Private c_FileList As Hashtable


    Public ReadOnly Property Result() As csFileInfo()
        Get
            Return c_Result
        End Get
    End Property
    Private c_Result As csFileInfo()


    Public Shared Property SortInfo() As SortInfo
        Get
            Return c_SortInfo
        End Get
        Set(ByVal value As SortInfo)
            c_SortInfo = value
        End Set
    End Property
    Private Shared c_SortInfo As SortInfo

    Private Shared c_Member1 As String
    Private Shared c_Member2 As String
    Private Shared c_Asc1 As Boolean
    Private Shared c_Asc2 As Boolean

    Public Sub New()

    End Sub

    ''' <summary>
    ''' ハッシュ格納ファイルをソートし結果を返す
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SortByHash()

        Dim comp As New Comp
        ' Sized from the key count so each key gets a slot. An empty table gives an upper bound of
        ' -1, which is a zero-length array.
        Dim tmpFileInfo() As csFileInfo = New csFileInfo(FileList.Keys.Count - 1) {}

        ' Fills the array from the table's keys; the values stored against them are never read.
        ConvertHashToDim(tmpFileInfo)

        Array.Sort(tmpFileInfo, comp)

        c_Result = tmpFileInfo

    End Sub

    ''' <summary>
    ''' FileInfoをソートし結果を返す
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SortByDim()

        Dim comp As New Comp
        ' Sorts the caller's own array, so Result refers to the same array object as FileInfo, not
        ' a copy.
        Array.Sort(FileInfo, comp)
        c_Result = FileInfo
    End Sub


    ''' <summary>
    ''' ハッシュ格納ファイルをソートし結果を返す
    ''' </summary>
    ''' <param name="fi">格納したいFileInfo配列</param>
    ''' <remarks></remarks>
    Private Sub ConvertHashToDim(ByRef fi() As csFileInfo)

        For i As Integer = 0 To FileList.Keys.Count - 1
            fi(i) = DirectCast(FileList.Keys(i), csFileInfo)
        Next
    End Sub

    ''' <summary>
    ''' FileInfo配列を返す
    ''' </summary>
    ''' <param name="fi">格納したいFileInfo配列</param>
    ''' <remarks></remarks>
    Private Function ConvertDimToHash(ByRef fi() As csFileInfo) As Hashtable

        Dim result As Hashtable
        result = New Hashtable
        For i As Integer = 0 To UBound(fi)
            ' Each record becomes a key with Nothing as its value, the shape SortByHash reads.
            ' Hashtable.Add throws if the same record appears twice.
            result.Add(fi(i), Nothing)
        Next

        Return result

    End Function

    Private Class Comp
        Implements IComparer
        ''' <summary>
        ''' Tries the criteria in SortParam order until one returns non-zero or the list runs out.
        ''' With the default list, two records in the same album tie on album and return 0. If their
        ''' priorities are 5 and 3, the descending priority criterion returns 5-3=2, so the
        ''' priority-5 record comes first and the later criteria are never evaluated.
        ''' </summary>
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare

            Dim Result As Integer

            Dim i As Integer
            Dim c As Integer
            i = 0
            c = 0

            ' Any exception, such as SortParam being unset, leaves Result at 0, so the pair is
            ' treated as equal and Array.Sort carries on.
            Try
                Do While c = 0

                    c = GetCompare(x, y, SortInfo.SortParam(i).SortType, SortInfo.SortParam(i).Asc)

                    i += 1

                    ' Checked after i is advanced, so the last criterion is still evaluated before
                    ' the loop stops on a tie.
                    If UBound(SortInfo.SortParam) < i Then Exit Do
                    If c <> 0 Then Exit Do

                Loop


                Result = c
            Catch ex As Exception
            End Try

            Return Result

        End Function

        ''' <summary>
        ''' Each case returns a value whose sign gives the order, and swapping the arguments turns
        ''' ascending into descending. An unrecognised Type falls through to a zero result, so it
        ''' never decides the order and Compare moves on to the next criterion.
        ''' </summary>
        Private Function GetCompare(ByVal x As csFileInfo, ByVal y As csFileInfo, ByVal Type As String, ByVal Asc As Boolean) As Integer

            Dim result As Integer

            ' type
            Select Case Type

                Case "album"
                    If Asc = True Then
                        ' vbTextCompare makes album names compare without regard to case.
                        Return StrComp(x.AlbumName, y.AlbumName, vbTextCompare)
                    Else
                        Return StrComp(y.AlbumName, x.AlbumName, vbTextCompare)
                    End If


                Case "priority"
                    If Asc = True Then
                        Return x.Priority - y.Priority
                    Else
                        Return y.Priority - x.Priority
                    End If


                Case "filename"
                    If Asc = True Then
                        ' File names and folder paths go through CoreModules.StrCmpLogicalW,
                        ' unlike the StrComp used for the other text criteria.
                        Return CoreModules.StrCmpLogicalW(x.FileName, y.FileName)
                    Else
                        Return CoreModules.StrCmpLogicalW(y.FileName, x.FileName)
                    End If


                Case "ext"
                    If Asc = True Then
                        ' No compare method is passed here, so extensions follow the project's
                        ' Option Compare setting. The tag, keyword, hash and key cases instead
                        ' request binary comparison explicitly.
                        Return StrComp(x.Ext, y.Ext)
                    Else
                        Return StrComp(y.Ext, x.Ext)
                    End If


                Case "filesize"
                    If Asc = True Then
                        Return x.FileSize - y.FileSize
                    Else
                        Return y.FileSize - x.FileSize
                    End If


                Case "width"
                    If Asc = True Then
                        ' Numeric criteria return the raw difference. Ascending width 800 against
                        ' 600 gives 200, so the 600-wide record is placed first.
                        Return x.Width - y.Width
                    Else
                        Return y.Width - x.Width
                    End If


                Case "height"
                    If Asc = True Then
                        Return x.Height - y.Height
                    Else
                        Return y.Height - x.Height
                    End If


                Case "tag"
                    Dim xT, yT As String
                    Dim i As Integer
                    If Asc = True Then
                        ' The tag count decides first. Ascending, a record with two tags against
                        ' one with a single tag gives 1, so the single-tag record comes first.
                        i = x.Tag.Count - y.Tag.Count
                    Else
                        i = y.Tag.Count - x.Tag.Count
                    End If


                    If i <> 0 Then Return i 'タグ数が違う場合は、sort終了

                    ' With equal counts, the tag names are joined in their stored order with no
                    ' separator and compared as binary text; for example, tags a,b against a,c
                    ' compare ab with ac. Names are not sorted first, so the same tags stored in a
                    ' different order can compare unequal.
                    xT = ""
                    yT = ""

                    If x.Tag.Count <> 0 Then

                        For i = 0 To x.Tag.Count - 1
                            xT = xT & x.Tag.Item(i).TagName
                        Next

                    End If

                    If y.Tag.Count <> 0 Then

                        For i = 0 To y.Tag.Count - 1
                            yT = yT & y.Tag.Item(i).TagName
                        Next

                    End If

                    If Asc = True Then
                        Return StrComp(xT, yT, CompareMethod.Binary)
                    Else
                        Return StrComp(yT, xT, CompareMethod.Binary)
                    End If


                Case "keyword"
                    If Asc = True Then
                        Return StrComp(x.KeyWord, y.KeyWord, CompareMethod.Binary)
                    Else
                        Return StrComp(y.KeyWord, x.KeyWord, CompareMethod.Binary)
                    End If


                Case "hash"
                    If Asc = True Then
                        Return StrComp(x.Hash, y.Hash, CompareMethod.Binary)
                    Else
                        Return StrComp(y.Hash, x.Hash, CompareMethod.Binary)
                    End If

                Case "key"
                    If Asc = True Then
                        Return StrComp(x.Key, y.Key, CompareMethod.Binary)
                    Else
                        Return StrComp(y.Key, x.Key, CompareMethod.Binary)
                    End If

                Case "nOption"
                    If Asc = True Then
                        Return x.nOption - y.nOption
                    Else
                        Return y.nOption - x.nOption
                    End If


                Case "folderpath"
                    If Asc = True Then
                        Return CoreModules.StrCmpLogicalW(x.FolderPath, y.FolderPath)
                    Else
                        Return CoreModules.StrCmpLogicalW(y.FolderPath, x.FolderPath)
                    End If


            End Select

            ' Reached only for an unrecognised Type; result was never assigned, so the method
            ' returns 0.
            Return result

        End Function

    End Class

End Class

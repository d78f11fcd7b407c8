' Builds the mini-album tree view from an XML project file, reads per-file hidden flags and tags
' from a folder's catalog.xif, and recolors menu dropdowns. LoadMiniAlbumInfo clears the tree,
' picks the root label from MAList, and hands the first child element of "root" to
' LoadMiniAlbumInfoS. LoadMiniAlbumInfoS walks "node" elements depth-first, turning each into a
' csTreeNode that carries criteria, sort parameters and a UserOptionInfo, with defaults for most
' absent or unparseable attributes. The finished root is added to trvMINIALBUM only after the
' whole subtree is built. GetFileTag can share parsed catalog documents across calls through a
' caller-owned Hashtable keyed by catalog path.
Imports System.Xml

Imports csCore
Imports csCore.Forms

Partial Public Class XB
    Inherits csCore.Forms.csXBForm

    ''' <summary>
    ''' Recursively applies a color to every item under parent. A flg of "1" sets BackColor and "2"
    ''' sets ForeColor. Any other flg changes nothing, but the walk over the items still happens.
    ''' </summary>
    Private Sub SetMenuItemColor(ByVal parent As ToolStripMenuItem, ByVal value As System.Drawing.Color, ByVal flg As String)
        For Each mi As ToolStripItem In parent.DropDownItems
            Select Case flg
                Case "1"
                    mi.BackColor = value
                Case "2"
                    mi.ForeColor = value
            End Select
            ' The color is applied before this check, so separators are recolored too; they are
            ' only excluded from the descent. Every other item is cast to ToolStripMenuItem before
            ' the recursive call.
            If mi.GetType.Name = "ToolStripSeparator" Then
            Else
                SetMenuItemColor(CType(mi, ToolStripMenuItem), value, flg)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns False when the project file does not exist, leaving only the bare root node in the
    ''' tree. Returns True after a successful load. NoSplash suppresses the splash progress step and
    ''' message.
    ''' </summary>
    Private Function LoadMiniAlbumInfo(Optional ByVal NoSplash As Boolean = False) As Boolean
        If NoSplash = False Then
            frmSplash.PerformStep()
            frmSplash.Msg = "ミニアルバム情報を読込中・・・"
        End If

        ' The path is joined with "/" to the current mini-album file name. That same name is
        ' matched against MAList below.
        Dim strProjFile As String = CurrentProjectMaFolder & "/" & CurrentMiniAlbumFileName
        ' Cleared first so that repeated loads replace the tree instead of appending a second
        ' root.
        trvMINIALBUM.Nodes.Clear()

        ' This default label is kept when MAList is empty, when no entry matches, or when the
        ' matching entry has both an empty DisplayName and an empty Name.
        Dim strName As String = "ホーム"
        If Not MAList.Count = 0 Then
            For i As Integer = 0 To MAList.Count - 1
                ' CompareMethod.Text makes the file-name match case-insensitive. The first
                ' matching entry decides the label, because every branch below leaves the loop.
                If StrComp(MAList(i).FileName, CurrentMiniAlbumFileName, CompareMethod.Text) = 0 Then
                    ' Preference order is DisplayName, then Name, then the default. For example,
                    ' with DisplayName "" and Name "Trip", the root is labelled "Trip".
                    If Len(MAList(i).DisplayName) = 0 Then
                        If Len(MAList(i).Name) = 0 Then
                            Exit For
                        Else
                            strName = MAList(i).Name
                        End If
                    Else
                        strName = MAList(i).DisplayName
                    End If
                    Exit For
                End If
            Next
        End If

        Dim tnRoot As New csTreeNode(strName)
        tnRoot.ImageKey = "ma-home"
        tnRoot.SelectedImageKey = "ma-home"

        ' The root node is still added when the file is missing, so the tree always shows at least
        ' the home node.
        If System.IO.File.Exists(strProjFile) = False Then
            trvMINIALBUM.Nodes.Add(tnRoot)
            Return False
        End If

        Dim doc As New XmlDocument
        ' With no resolver, the document does not fetch external DTDs or entities while loading.
        doc.XmlResolver = Nothing
        doc.Load(strProjFile)
        ' The file must have a "root" element whose first child is an element. That element's
        ' "node" children become the root's children. A missing root, or a non-element first
        ' child, throws here and the function never reaches the Add below.
        LoadMiniAlbumInfoS(CType(doc.Item("root").ChildNodes(0), XmlElement), tnRoot)

        trvMINIALBUM.Nodes.Add(tnRoot)
        Return True
    End Function

    ''' <summary>
    ''' Recursively adds one tree node per direct "node" child of the given element, then descends
    ''' into that child. Children with any other name are ignored at this level. The function always
    ''' returns True if it completes.
    ''' </summary>
    Private Function LoadMiniAlbumInfoS(ByVal node As XmlElement, ByVal tn As csTreeNode) As Boolean
        Dim index As Integer
        For Each stdChildNode As XmlNode In node.ChildNodes
            If stdChildNode.Name = "node" Then
                ' NodeName and NodeType are read without a Try, so a node lacking either attribute
                ' throws out of the whole load. Most later attributes fall back to defaults
                ' instead.
                Dim tnChild As New csTreeNode(stdChildNode.Attributes().GetNamedItem("NodeName").Value)
                tnChild.Type = stdChildNode.Attributes().GetNamedItem("NodeType").Value
                ' Every type other than "folder" gets the mini-album icon, not only "minialbum".
                If tnChild.Type = "folder" Then
                    tnChild.ImageKey = "ma-folder"
                    tnChild.SelectedImageKey = "ma-folder"
                Else
                    tnChild.ImageKey = "ma-minialbum"
                    tnChild.SelectedImageKey = "ma-minialbum"
                End If

                ' The array starts with one element, so a node with no criteria still carries a
                ' single empty entry. With two criteria, ReDim Preserve grows it to (0) and then
                ' (1), giving length 2.
                ReDim tnChild.MACriteria(0)
                index = 0
                For Each stdNode As XmlNode In stdChildNode.ChildNodes
                    If stdNode.Name = "criteria" Then
                        ReDim Preserve tnChild.MACriteria(index)
                        tnChild.MACriteria(index).TypeName = stdNode.Attributes().GetNamedItem("TypeName").Value
                        tnChild.MACriteria(index).Value = stdNode.Attributes().GetNamedItem("Value").Value
                        ' TypeName, Value and Mark are all required on a criteria element. A
                        ' missing one throws rather than defaulting.
                        tnChild.MACriteria(index).Mark = stdNode.Attributes().GetNamedItem("Mark").Value
                        index += 1
                    End If
                Next

                ' Inherit defaults to False when the attribute is missing (a null reference) or
                ' not convertible by CBool.
                Try
                    tnChild.Inherit = CBool(stdChildNode.Attributes().GetNamedItem("Inherit").Value)
                Catch ex As Exception
                    tnChild.Inherit = False
                End Try

                Dim uoi As UserOptionInfo

                ' Each optional setting below follows the same pattern: read the attribute and
                ' convert it, and on any exception store a fixed default.
                Try
                    uoi.Use = CBool(stdChildNode.Attributes().GetNamedItem("Use").Value)
                Catch ex As Exception
                    uoi.Use = False
                End Try

                Try
                    uoi.UserSort = CBool(stdChildNode.Attributes().GetNamedItem("UserSort").Value)
                Catch ex As Exception
                    uoi.UserSort = False
                End Try

                ' SortParam starts with one empty slot, so folders, and mini-albums without
                ' sortparam elements, still hold a one-element array.
                Dim sti As SortInfo
                ReDim sti.SortParam(0)
                ' Sort parameters are read only for the "minialbum" type. Sortparam elements under
                ' other types are ignored.
                If tnChild.Type = "minialbum" Then
                    index = 0
                    For Each stdNode As XmlNode In stdChildNode.ChildNodes
                        If stdNode.Name = "sortparam" Then
                            ReDim Preserve sti.SortParam(index)
                            sti.SortParam(index).SortType = stdNode.Attributes().GetNamedItem("SortType").Value
                            ' SortType and Asc have no fallback. A missing attribute, or an Asc
                            ' value CBool cannot convert, aborts the entire load.
                            sti.SortParam(index).Asc = CBool(stdNode.Attributes().GetNamedItem("Asc").Value)
                            index += 1
                        End If
                    Next

                End If

                ' The sort info is embedded in the user options, not stored on the tree node
                ' directly.
                uoi.SortInfo = sti

                Try
                    uoi.UseKeyPicture = CBool(stdChildNode.Attributes().GetNamedItem("UseKeyPicture").Value)
                Catch ex As Exception
                    uoi.UseKeyPicture = False
                End Try

                Try
                    uoi.KeyPicturePath = stdChildNode.Attributes().GetNamedItem("KeyPicturePath").Value
                Catch ex As Exception
                    uoi.KeyPicturePath = ""
                End Try

                Try
                    uoi.HiddenFileDisp = CBool(stdChildNode.Attributes().GetNamedItem("HiddenFileDisp").Value)
                Catch ex As Exception
                    uoi.HiddenFileDisp = False
                End Try

                Try
                    uoi.UserViewBoard = CBool(stdChildNode.Attributes().GetNamedItem("UserViewBoard").Value)
                Catch ex As Exception
                    uoi.UserViewBoard = False
                End Try

                ' View-board options are kept as strings. The default selects option "1".
                Try
                    uoi.ViewBoardOption = stdChildNode.Attributes().GetNamedItem("ViewBoardOption").Value
                Catch ex As Exception
                    uoi.ViewBoardOption = "1"
                End Try

                Try
                    uoi.ViewBoardOption1BackColor = stdChildNode.Attributes().GetNamedItem("ViewBoardOption1BackColor").Value
                Catch ex As Exception
                    ' Colors are kept as six-digit hex strings, for example "FFFFFF" here and
                    ' "000000" for the first option-2 color.
                    uoi.ViewBoardOption1BackColor = "FFFFFF"
                End Try

                Try
                    uoi.ViewBoardOption2BackColor1 = stdChildNode.Attributes().GetNamedItem("ViewBoardOption2BackColor1").Value
                Catch ex As Exception
                    uoi.ViewBoardOption2BackColor1 = "000000"
                End Try

                Try
                    uoi.ViewBoardOption2BackColor2 = stdChildNode.Attributes().GetNamedItem("ViewBoardOption2BackColor2").Value
                Catch ex As Exception
                    uoi.ViewBoardOption2BackColor2 = "FFFFFF"
                End Try

                Try
                    uoi.ViewBoardOption2Cource = stdChildNode.Attributes().GetNamedItem("ViewBoardOption2Cource").Value
                Catch ex As Exception
                    uoi.ViewBoardOption2Cource = "1"
                End Try

                Try
                    uoi.ViewBoardOption3FilePath = stdChildNode.Attributes().GetNamedItem("ViewBoardOption3FilePath").Value
                Catch ex As Exception
                    uoi.ViewBoardOption3FilePath = ""
                End Try

                Try
                    uoi.ViewBoardOption4FolderPath = stdChildNode.Attributes().GetNamedItem("ViewBoardOption4FolderPath").Value
                Catch ex As Exception
                    uoi.ViewBoardOption4FolderPath = ""
                End Try

                Try
                    uoi.ViewBoardOption4Random = CBool(stdChildNode.Attributes().GetNamedItem("ViewBoardOption4Random").Value)
                Catch ex As Exception
                    ' This is the only boolean here that defaults to True when absent.
                    uoi.ViewBoardOption4Random = True
                End Try

                Try
                    ' CInt accepts numeric text and rounds fractions, for example "10.6" becomes
                    ' 11. Non-numeric or missing values fall back to 10.
                    uoi.ViewBoardOption4RefreshTime = CInt(stdChildNode.Attributes().GetNamedItem("ViewBoardOption4RefreshTime").Value)
                Catch ex As Exception
                    uoi.ViewBoardOption4RefreshTime = 10
                End Try

                Try
                    uoi.ViewBoardPadding = CInt(stdChildNode.Attributes().GetNamedItem("ViewBoardPadding").Value)
                Catch ex As Exception
                    uoi.ViewBoardPadding = 10
                End Try

                Try
                    uoi.ViewBoardPaddingTop = CInt(stdChildNode.Attributes().GetNamedItem("ViewBoardPaddingTop").Value)
                Catch ex As Exception
                    uoi.ViewBoardPaddingTop = 10
                End Try

                Try
                    uoi.ViewBoardPaddingBottom = CInt(stdChildNode.Attributes().GetNamedItem("ViewBoardPaddingBottom").Value)
                Catch ex As Exception
                    uoi.ViewBoardPaddingBottom = 10
                End Try

                Try
                    uoi.ViewBoardPaddingLeft = CInt(stdChildNode.Attributes().GetNamedItem("ViewBoardPaddingLeft").Value)
                Catch ex As Exception
                    uoi.ViewBoardPaddingLeft = 10
                End Try

                Try
                    uoi.ViewBoardPaddingRight = CInt(stdChildNode.Attributes().GetNamedItem("ViewBoardPaddingRight").Value)
                Catch ex As Exception
                    uoi.ViewBoardPaddingRight = 10
                End Try

                Try
                    uoi.UserPCL = CBool(stdChildNode.Attributes().GetNamedItem("UserPCL").Value)
                Catch ex As Exception
                    uoi.UserPCL = False
                End Try

                Try
                    uoi.PCLViewBoardDispTimingOption = stdChildNode.Attributes().GetNamedItem("PCLViewBoardDispTimingOption").Value
                Catch ex As Exception
                    uoi.PCLViewBoardDispTimingOption = "item"
                End Try

                Try
                    ' The stored integer is converted to pvViewCource with CType, which does not
                    ' check that the value is a defined member. Only a parse failure or a missing
                    ' attribute yields LeftToRight.
                    uoi.PCLViewBoardPaintCourseOption = CType(CInt(stdChildNode.Attributes().GetNamedItem("PCLViewBoardPaintCourseOption").Value), pvViewCource)
                Catch ex As Exception
                    uoi.PCLViewBoardPaintCourseOption = pvViewCource.LeftToRight
                End Try

                Try
                    uoi.PCLViewBoardImageSourceOption = stdChildNode.Attributes().GetNamedItem("PCLViewBoardImageSourceOption").Value
                Catch ex As Exception
                    uoi.PCLViewBoardImageSourceOption = "thumbnail"
                End Try

                Try
                    uoi.PCLSize = CInt(stdChildNode.Attributes().GetNamedItem("PCLSize").Value)
                Catch ex As Exception
                    ' PCLSize defaults to 150, while the PCL padding values below default to 10.
                    uoi.PCLSize = 150
                End Try

                Try
                    uoi.PCLPadding = CInt(stdChildNode.Attributes().GetNamedItem("PCLPadding").Value)
                Catch ex As Exception
                    uoi.PCLPadding = 10
                End Try

                Try
                    uoi.PCLPaddingTop = CInt(stdChildNode.Attributes().GetNamedItem("PCLPaddingTop").Value)
                Catch ex As Exception
                    uoi.PCLPaddingTop = 10
                End Try

                Try
                    uoi.PCLPaddingBottom = CInt(stdChildNode.Attributes().GetNamedItem("PCLPaddingBottom").Value)
                Catch ex As Exception
                    uoi.PCLPaddingBottom = 10
                End Try

                Try
                    uoi.PCLPaddingLeft = CInt(stdChildNode.Attributes().GetNamedItem("PCLPaddingLeft").Value)
                Catch ex As Exception
                    uoi.PCLPaddingLeft = 10
                End Try

                Try
                    uoi.PCLPaddingRight = CInt(stdChildNode.Attributes().GetNamedItem("PCLPaddingRight").Value)
                Catch ex As Exception
                    uoi.PCLPaddingRight = 10
                End Try

                Try
                    uoi.PCLBackColorOption = stdChildNode.Attributes().GetNamedItem("PCLBackColorOption").Value
                Catch ex As Exception
                    uoi.PCLBackColorOption = "1"
                End Try

                Try
                    uoi.PCLBackColorOption2BackColor = stdChildNode.Attributes().GetNamedItem("PCLBackColorOption2BackColor").Value
                Catch ex As Exception
                    uoi.PCLBackColorOption2BackColor = "FFFFFF"
                End Try

                Try
                    uoi.PCLBackColorOption2Opacity = CBool(stdChildNode.Attributes().GetNamedItem("PCLBackColorOption2Opacity").Value)
                Catch ex As Exception
                    uoi.PCLBackColorOption2Opacity = False
                End Try

                Try
                    uoi.PCLBackColorOption2OpacityValue = CInt(stdChildNode.Attributes().GetNamedItem("PCLBackColorOption2OpacityValue").Value)
                Catch ex As Exception
                    ' The opacity value defaults to 100 when it is absent or non-numeric.
                    uoi.PCLBackColorOption2OpacityValue = 100
                End Try

                Try
                    uoi.PCLBorderColorOption = stdChildNode.Attributes().GetNamedItem("PCLBorderColorOption").Value
                Catch ex As Exception
                    uoi.PCLBorderColorOption = "2"
                End Try

                Try
                    uoi.PCLBorderColorOption2BackColor = stdChildNode.Attributes().GetNamedItem("PCLBorderColorOption2BackColor").Value
                Catch ex As Exception
                    uoi.PCLBorderColorOption2BackColor = "000000"
                End Try

                Try
                    uoi.PCLSelectBackColorOption = stdChildNode.Attributes().GetNamedItem("PCLSelectBackColorOption").Value
                Catch ex As Exception
                    uoi.PCLSelectBackColorOption = "2"
                End Try

                Try
                    uoi.PCLSelectBackColorOption2BackColor = stdChildNode.Attributes().GetNamedItem("PCLSelectBackColorOption2BackColor").Value
                Catch ex As Exception
                    uoi.PCLSelectBackColorOption2BackColor = "FFC0CB"
                End Try

                Try
                    uoi.PCLHighLightColorOption = stdChildNode.Attributes().GetNamedItem("PCLHighLightColorOption").Value
                Catch ex As Exception
                    uoi.PCLHighLightColorOption = "2"
                End Try

                Try
                    uoi.PCLHighLightColorOption2Color = stdChildNode.Attributes().GetNamedItem("PCLHighLightColorOption2Color").Value
                Catch ex As Exception
                    uoi.PCLHighLightColorOption2Color = "ADFF2F"
                End Try

                ' The options are attached only after every setting has been resolved.
                tnChild.UserOption = uoi

                ' The child is attached to its parent before recursing, so its own "node" children
                ' become grandchildren of tn.
                tn.Nodes.Add(tnChild)
                LoadMiniAlbumInfoS(CType(stdChildNode, XmlElement), tnChild)
            End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' Parses catalog.xif from the folder on every call, with no caching. The file must exist and
    ''' have a "root" element.
    ''' </summary>
    Private Function GetFileHidden(ByVal FolderPath As String, ByVal FileName As String) As Boolean
        Dim strCatalog As String = FolderPath & "/catalog.xif"
        Dim doc As New XmlDocument
        doc.XmlResolver = Nothing
        doc.Load(strCatalog)
        ' GetElementsByTagName searches all descendants of root, not just its direct children.
        For Each node As XmlNode In CType(doc.Item("root"), XmlElement).GetElementsByTagName("file")
            If node.Attributes.GetNamedItem("Name").Value = FileName Then
                ' Any Hidden value that does not compare equal to "False" counts as hidden. A
                ' matching file without a Hidden attribute throws.
                If node.Attributes.GetNamedItem("Hidden").Value = "False" Then
                    Return False
                Else
                    Return True
                End If
            End If
        Next
        ' A file not listed in the catalog is reported as not hidden.
        Return False
    End Function

    ''' <summary>
    ''' Returns the tag names of one file from the folder's catalog.xif. When TagCatalogDocHash is
    ''' supplied, parsed documents are cached in it by catalog path, so repeated calls for the same
    ''' folder parse only once. When it is Nothing, the catalog is parsed fresh and not cached.
    ''' </summary>
    Private Function GetFileTag(ByVal FolderPath As String, ByVal FileName As String, Optional ByRef TagCatalogDocHash As Hashtable = Nothing) As List(Of TagInfo)
        Dim lstTag As New List(Of TagInfo)
        Dim strCatalog As String = FolderPath & "/catalog.xif"
        Dim doc As XmlDocument
        If IsNothing(TagCatalogDocHash) Then
            doc = New XmlDocument
            doc.XmlResolver = Nothing
            doc.Load(strCatalog)
        Else
            If TagCatalogDocHash.ContainsKey(strCatalog) Then
                doc = CType(TagCatalogDocHash(strCatalog), XmlDocument)
            Else
                doc = New XmlDocument
                doc.XmlResolver = Nothing
                doc.Load(strCatalog)
                ' The document is cached only after Load succeeds, so a failed parse leaves the
                ' table unchanged.
                TagCatalogDocHash.Add(strCatalog, doc)
            End If
        End If

        Dim tmpTagInfo As TagInfo
        Dim count As Integer = 0
        For Each node As XmlNode In CType(doc.Item("root"), XmlElement).GetElementsByTagName("file")
            ' Only the first file element with this name is used, because the loop exits after it.
            If node.Attributes.GetNamedItem("Name").Value = FileName Then
                For Each xnode As XmlNode In node.ChildNodes
                    If xnode.Name = "tag" Then
                        tmpTagInfo = New TagInfo
                        ' InnerText includes the text of any nested markup within the tag element.
                        tmpTagInfo.TagName = xnode.InnerText
                        lstTag.Add(tmpTagInfo)
                        count += 1
                    End If
                Next
                Exit For
            End If
        Next

        ' The list is never empty. When the file has no tag elements or is not in the catalog, it
        ' holds a single "{無し}" placeholder.
        If count = 0 Then
            'タグがなかった場合
            tmpTagInfo = New TagInfo
            tmpTagInfo.TagName = "{無し}"
            lstTag.Add(tmpTagInfo)

        End If

        Return lstTag
    End Function


End Class

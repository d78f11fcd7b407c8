' Moves one image's record from one album's XML catalogue to another's, together with the image
' file and its thumbnail. The method finds the matching file element in the source document and
' picks a free file name in the destination folder. It rebuilds the element in the destination
' document and re-registers its tags and keyword in the project index catalogs under the new album
' path and name. It then removes the source element, moves both files on disk and adjusts the two
' albums' counts in AlbumList; it does not save either document.
Imports csCore
Imports csEdit
Imports quasaTro
Imports csView
Imports csCore.csMessageBox
Imports System.Xml
Imports csCore.csLanguage.csLanguageMng
Imports csCore.csEXIF
Imports csCore.csParser
Imports System.IO
Imports csCore.Forms
Imports csCore.Lib.Images
Imports csCore.Lib.Anime
Imports csCore.Lib.Extend
Imports csCore.PRTLib

Partial Public Class XB
    Inherits csXBForm

    ''' <summary>
    ''' Matches file elements by exact Name value. All fifteen copied attributes must exist on the
    ''' match, since each value is read without a check.
    ''' </summary>
    Private Sub MoveFileInfoOnAlbumFileToAlbumFile(ByRef SrcXmlDocument As XmlDocument, ByVal SrcFolderPath As String, ByVal SrcFileName As String, ByRef DstXmlDocument As XmlDocument, ByVal DstFolderPath As String, ByVal DstFileName As String)
        For Each I As XmlNode In SrcXmlDocument("root")
            If I.Name = "file" AndAlso _
                I.Attributes.GetNamedItem("Name").Value = SrcFileName Then
                ' The suffix counter starts at 2, so the first clash becomes name(2).
                Dim ItemPassed As Integer = 2
                SrcFileName = I.Attributes.GetNamedItem("Name").Value
                DstFileName = I.Attributes.GetNamedItem("Name").Value
                ' Each try is rebuilt from the source name, so suffixes do not pile up. Example:
                ' with cat.jpg and cat(2).jpg already in the destination folder, the loop tries
                ' cat(2).jpg, then settles on cat(3).jpg.
                While File.Exists(DstFolderPath & "/" & DstFileName)
                    DstFileName = Mid(SrcFileName, 1, InStrRev(SrcFileName, ".") - 1)
                    DstFileName = DstFileName & "(" & CStr(ItemPassed) & ")" & Mid(SrcFileName, InStrRev(SrcFileName, "."))
                    ItemPassed = ItemPassed + 1
                End While
                ' The new element and its attributes are created by DstXmlDocument because nodes
                ' can only be added to the document that made them. Copying values, rather than
                ' moving I, leaves the source node free to be removed later.
                Dim NewFileElement As XmlElement = DstXmlDocument.CreateElement("file")
                Dim AttributeName As XmlAttribute = DstXmlDocument.CreateAttribute("Name")
                AttributeName.Value = DstFileName
                Dim AttributeExt As XmlAttribute = DstXmlDocument.CreateAttribute("Ext")
                AttributeExt.Value = I.Attributes.GetNamedItem("Ext").Value
                Dim AttributeSize As XmlAttribute = DstXmlDocument.CreateAttribute("FileSize")
                AttributeSize.Value = I.Attributes.GetNamedItem("FileSize").Value
                Dim AttributeWidth As XmlAttribute = DstXmlDocument.CreateAttribute("Width")
                AttributeWidth.Value = I.Attributes.GetNamedItem("Width").Value
                Dim AttributeHeight As XmlAttribute = DstXmlDocument.CreateAttribute("Height")
                AttributeHeight.Value = I.Attributes.GetNamedItem("Height").Value
                Dim AttributeHidden As XmlAttribute = DstXmlDocument.CreateAttribute("Hidden")
                AttributeHidden.Value = I.Attributes.GetNamedItem("Hidden").Value
                Dim AttributeHash As XmlAttribute = DstXmlDocument.CreateAttribute("Hash")
                AttributeHash.Value = I.Attributes.GetNamedItem("Hash").Value
                Dim AttributeKeyWord As XmlAttribute = DstXmlDocument.CreateAttribute("KeyWord")
                AttributeKeyWord.Value = I.Attributes.GetNamedItem("KeyWord").Value
                Dim AttributeFlag As XmlAttribute = DstXmlDocument.CreateAttribute("Flag")
                AttributeFlag.Value = I.Attributes.GetNamedItem("Flag").Value
                Dim AttributePriority As XmlAttribute = DstXmlDocument.CreateAttribute("Priority")
                AttributePriority.Value = I.Attributes.GetNamedItem("Priority").Value
                Dim AttributeType As XmlAttribute = DstXmlDocument.CreateAttribute("Type")
                AttributeType.Value = I.Attributes.GetNamedItem("Type").Value
                Dim AttributeGroup As XmlAttribute = DstXmlDocument.CreateAttribute("Group")
                AttributeGroup.Value = I.Attributes.GetNamedItem("Group").Value
                Dim AttributeRate As XmlAttribute = DstXmlDocument.CreateAttribute("Rate")
                AttributeRate.Value = I.Attributes.GetNamedItem("Rate").Value
                Dim AttributeKey As XmlAttribute = DstXmlDocument.CreateAttribute("Key")
                AttributeKey.Value = I.Attributes.GetNamedItem("Key").Value
                Dim AttributeIndex As XmlAttribute = DstXmlDocument.CreateAttribute("Index")
                AttributeIndex.Value = I.Attributes.GetNamedItem("Index").Value
                Dim SrcAlbumPath As String
                Dim DstAlbumPath As String
                Dim SrcAlbumIndex As Integer
                Dim DstAlbumIndex As Integer
                ' Album paths are folder paths with the library folder prefix and its slash
                ' stripped. This is the form passed to GetAlbumIndex and the catalog calls.
                ' Example: CurrentProjectLibraryFolder/trip/day1 becomes trip/day1.
                SrcAlbumPath = Replace(SrcFolderPath, CurrentProjectLibraryFolder & "/", "")
                DstAlbumPath = Replace(DstFolderPath, CurrentProjectLibraryFolder & "/", "")
                SrcAlbumIndex = GetAlbumIndex(AlbumList, SrcAlbumPath)
                DstAlbumIndex = GetAlbumIndex(AlbumList, DstAlbumPath)
                ' For each tag child, the catalog entry for the source album and old name is
                ' removed, and one is added for the destination album and the possibly renamed
                ' file. This keeps tag lookups pointing at the moved file.
                For Each Tag As XmlElement In I.ChildNodes
                    If Tag.Name = "tag" Then
                        TagIndexCatalogDel(CurrentProjectIndexFolder, TagList, Tag.InnerText, SrcAlbumPath, SrcFileName, Nothing)
                        Dim NewTagInfo As XmlElement = DstXmlDocument.CreateElement("tag")
                        NewTagInfo.InnerText = Tag.InnerText
                        NewFileElement.AppendChild(NewTagInfo)
                        TagIndexCatalogAdd(CurrentProjectIndexFolder, TagList, NewTagInfo.InnerText, DstAlbumPath, DstFileName, Nothing, csFileInfoType.XBFile, "")
                    End If
                Next
                ' A non-empty KeyWord gives a non-zero length, which counts as True. Only the
                ' first KeywordList entry whose Value equals the whole attribute string is
                ' re-registered.
                If Len(I.Attributes.GetNamedItem("KeyWord").Value) Then
                    For A As Integer = 0 To KeywordList.Count - 1
                        If KeywordList(A).Value = I.Attributes.GetNamedItem("KeyWord").Value Then
                            KeywordIndexCatalogDel(CurrentProjectIndexFolder, KeywordList, KeywordList(A).Value, SrcAlbumPath, SrcFileName, Nothing)
                            KeywordIndexCatalogAdd(CurrentProjectIndexFolder, KeywordList, KeywordList(A).Value, DstAlbumPath, DstFileName, Nothing)
                            Exit For
                        End If
                    Next
                End If

                ' The source element is removed only after its attributes and tags have been
                ' copied into NewFileElement.
                SrcXmlDocument("root").RemoveChild(I)
                NewFileElement.Attributes.Append(AttributeName)
                NewFileElement.Attributes.Append(AttributeExt)
                NewFileElement.Attributes.Append(AttributeSize)
                NewFileElement.Attributes.Append(AttributeWidth)
                NewFileElement.Attributes.Append(AttributeHeight)
                NewFileElement.Attributes.Append(AttributeHidden)
                NewFileElement.Attributes.Append(AttributeHash)
                NewFileElement.Attributes.Append(AttributeKeyWord)
                NewFileElement.Attributes.Append(AttributeFlag)
                NewFileElement.Attributes.Append(AttributePriority)
                NewFileElement.Attributes.Append(AttributeType)
                NewFileElement.Attributes.Append(AttributeGroup)
                NewFileElement.Attributes.Append(AttributeRate)
                NewFileElement.Attributes.Append(AttributeKey)
                NewFileElement.Attributes.Append(AttributeIndex)
                ' The rebuilt element becomes the last child of the destination root.
                DstXmlDocument("root").AppendChild(NewFileElement)
                ' Files are moved only after both documents and catalogs are updated. The
                ' destination name was checked above for an existing file.
                File.Move(SrcFolderPath & "/" & SrcFileName, DstFolderPath & "/" & DstFileName)
                ' Thumbnail folders are found by replacing every occurrence of library with thumb
                ' in the folder path. The thumbnail keeps the same file name as the image.
                File.Move(Replace(SrcFolderPath, "library", "thumb") & "/" & SrcFileName, Replace(DstFolderPath, "library", "thumb") & "/" & DstFileName)
                ' Each album entry is read into NA, its Count changed, and then stored back. This
                ' way the list holds the new count even if AlbumInfo is a value type.
                Dim NA As AlbumInfo = AlbumList(SrcAlbumIndex)
                NA.Count = NA.Count - 1
                AlbumList(SrcAlbumIndex) = NA
                NA = AlbumList(DstAlbumIndex)
                NA.Count = NA.Count + 1
                AlbumList(DstAlbumIndex) = NA
            End If
        Next
    End Sub

End Class

' Maintains the per-folder catalog.xif XML catalogs and the hash-keyed link catalogs, which record
' images with their attributes, keywords and tags. Each routine calls CatalogEdit.Create on the
' catalog path and loads it into an XmlDocument. It then finds or builds a file or link element
' under root, and saves. New entries all get the same default attributes and a single "{無し}" tag,
' which the tag routines treat as the no-tag placeholder and replace when real tags arrive. The
' form-driven routines read the hidden checkbox, keyword combo and tag list, and keep the shared
' KeywordList counts in step with keyword changes.
Imports System.IO
Imports System.Runtime.InteropServices
Imports csCore
Imports csCore.CoreModules
Imports csCore.Lib.Images

Partial Public Class XB
    Inherits csCore.Forms.csXBForm



    ''' <summary>
    ''' Appends one file element describing FilePath to FolderPath's catalog. When XmlDocument is
    ''' passed in, it is edited in memory only and the caller must save it, so a batch of files can
    ''' share one load and one save. When it is Nothing, the catalog is loaded here, handed back
    ''' through the ByRef parameter and saved. Existing entries are not checked, so calling twice
    ''' for one file gives two elements.
    ''' </summary>
    Private Sub WriteFileInfo(ByVal FolderPath As String, ByVal FilePath As String, ByVal ImageWidth As Integer, ByVal ImageHeight As Integer, Optional ByVal el As ExifLib = Nothing, Optional ByRef XmlDocument As Xml.XmlDocument = Nothing)
        Dim ProjectPath As String = FolderPath & "/" & "catalog.xif"

        ' True means the caller owns the document. It turns False only when this method loaded the
        ' document itself, and that is the only case that saves at the end.
        Dim CloseFlag As Boolean = True
        If IsNothing(XmlDocument) Then
            Dim newPC As New CatalogEdit(ProjectPath)
            newPC.Create()

            XmlDocument = New Xml.XmlDocument
            XmlDocument.Load(ProjectPath)
            CloseFlag = False
        End If

        Dim fi As New IO.FileInfo(FilePath)
        Dim news, newext, newfilesize, newkey, newhash, newflag, newrate, newpriority, newkeyword, newfiletype, newfilegroup, newimportdate, newindex, newhidden As Xml.XmlAttribute
        Dim newwidth, newheight As Xml.XmlAttribute

        Dim newFileNode, newtagN As Xml.XmlElement

        ' Item("root") further down needs the catalog's document element to be named root; if
        ' there is none, the append throws.
        newFileNode = XmlDocument.CreateElement("file")

        'ファイル名追加
        news = XmlDocument.CreateAttribute("Name")
        news.Value = fi.Name
        'ファイル拡張子追加
        newext = XmlDocument.CreateAttribute("Ext")
        ' Drops the leading dot and lower-cases, so ".JPG" becomes "jpg"; a file with no extension
        ' gets an empty string.
        newext.Value = Mid(LCase(fi.Extension), 2)

        'ファイルサイズ追加
        newfilesize = XmlDocument.CreateAttribute("FileSize")
        ' Numbers are stored through implicit string conversion, e.g. a 2048-byte file gives
        ' "2048".
        newfilesize.Value = fi.Length

        newwidth = XmlDocument.CreateAttribute("Width")
        newwidth.Value = ImageWidth
        newheight = XmlDocument.CreateAttribute("Height")
        newheight.Value = ImageHeight

        newhidden = XmlDocument.CreateAttribute("Hidden")
        newhidden.Value = "False"


        'ハッシュ値を計算
        Dim hash As String = GetFileHash(FilePath)

        newhash = XmlDocument.CreateAttribute("Hash")
        newhash.Value = hash


        ' Keyword, flag, type, group and key start empty, while priority, rate and index start at
        ' "0". The link routines below write the same defaults, so a change here should be
        ' mirrored there.
        newkeyword = XmlDocument.CreateAttribute("KeyWord")
        newkeyword.Value = ""
        newflag = XmlDocument.CreateAttribute("Flag")
        newflag.Value = ""
        newpriority = XmlDocument.CreateAttribute("Priority")
        newpriority.Value = "0"
        newfiletype = XmlDocument.CreateAttribute("Type")
        newfiletype.Value = ""
        newfilegroup = XmlDocument.CreateAttribute("Group")
        newfilegroup.Value = ""
        newrate = XmlDocument.CreateAttribute("Rate")
        newrate.Value = "0"
        newkey = XmlDocument.CreateAttribute("Key")
        newkey.Value = ""
        newindex = XmlDocument.CreateAttribute("Index")
        newindex.Value = "0"
        newimportdate = XmlDocument.CreateAttribute("ImportDate")
        ' Now is converted to text with the current culture's date format, so the stored value
        ' depends on the machine's regional settings.
        newimportdate.Value = Now

        newtagN = XmlDocument.CreateElement("tag")
        ' A new entry always carries exactly one tag, the "{無し}" placeholder; WriteFileInfoTag and
        ' WriteFileInfoTagAdd recognise this text and replace it.
        newtagN.InnerText = "{無し}"

        newFileNode.AppendChild(newtagN)


        ' Attributes are appended in a fixed order, which is the order they appear in the saved
        ' XML.
        With newFileNode.Attributes
            .Append(news)
            .Append(newext)
            .Append(newfilesize)
            .Append(newwidth)
            .Append(newheight)
            .Append(newhidden)
            .Append(newhash)

            .Append(newkeyword)
            .Append(newflag)
            .Append(newpriority)
            .Append(newfiletype)
            .Append(newfilegroup)
            .Append(newrate)

            .Append(newkey)
            .Append(newindex)
            .Append(newimportdate)
        End With

        'rootにnewFileNodeを追加
        XmlDocument.Item("root").AppendChild(newFileNode)

        ' Only a document loaded by this method is saved here; a caller-supplied document stays
        ' unsaved until the caller saves it.
        If CloseFlag = False Then XmlDocument.Save(ProjectPath)

    End Sub

    ''' <summary>
    ''' Applies the form's hidden checkbox and keyword combo to the file element named FileName in
    ''' FolderPath's catalog, keeping KeywordList counts and the keyword index catalogs in step. The
    ''' catalog is saved only if the file is found.
    ''' </summary>
    Private Sub WriteFileInfoForForm(ByVal FolderPath As String, ByVal FileName As String)
        ' Gives the folder path relative to the project library, e.g. library "C:/Lib" and folder
        ' "C:/Lib/Trip" give "Trip"; it identifies the file in the keyword index calls.
        Dim DispFolder As String = Replace(FolderPath, CurrentProjectLibraryFolder & "/", "")
        Dim ProjectPath As String = FolderPath & "/" & "catalog.xif"

        Dim newPC As New CatalogEdit(ProjectPath)
        newPC.Create()

        Dim catalogDoc As New Xml.XmlDocument
        catalogDoc.Load(ProjectPath)

        Dim fin As Xml.XmlNode = Nothing
        ' Only the first element with a matching Name is updated. StrComp compares in binary mode
        ' by default, so the match is case-sensitive.
        For Each f As Xml.XmlNode In catalogDoc.Item("root").GetElementsByTagName("file")
            If StrComp(f.Attributes.GetNamedItem("Name").Value, FileName) = 0 Then
                fin = f
                ' Indeterminate leaves Hidden as it is; Checked and Unchecked write "True" or
                ' "False".
                If chkDISPFILEHIDDEN.CheckState <> CheckState.Indeterminate Then
                    If chkDISPFILEHIDDEN.CheckState = CheckState.Checked Then
                        f.Attributes.GetNamedItem("Hidden").Value = "True"
                    Else
                        f.Attributes.GetNamedItem("Hidden").Value = "False"
                    End If
                End If

                ' With the keyword unchanged, the loop ends here and skips all count changes. fin
                ' is already set, so the Hidden update is still saved.
                If f.Attributes.GetNamedItem("KeyWord").Value = cobDISPFILEKEYWORD.Text Then
                    Exit For
                End If

                ' The old keyword's count is lowered first. An empty keyword is counted in
                ' KeywordList(0), any other in its matching entry, whose index entry for this file
                ' is also removed. Any exception is swallowed, so a failed count update never
                ' stops the attribute change below.
                Try
                    If Len(f.Attributes.GetNamedItem("KeyWord").Value) = 0 Then
                        Dim ki As KeywordInfo = KeywordList(0)
                        ki.Count -= 1
                        KeywordList(0) = ki
                    Else
                        For l2 As Integer = 0 To KeywordList.Count - 1
                            If KeywordList(l2).Value = f.Attributes.GetNamedItem("KeyWord").Value Then
                                ' The entry is copied out, changed and stored back, so the change
                                ' reaches the list even if KeywordInfo is a value type.
                                Dim ki As KeywordInfo = KeywordList(l2)
                                ki.Count -= 1
                                KeywordList(l2) = ki

                                KeywordIndexCatalogDel(CurrentProjectIndexFolder, KeywordList, ki.Value, DispFolder, FileName)

                                Exit For
                            End If
                        Next
                    End If
                Catch ex As Exception
                End Try

                ' Written between the decrement and the increment, so the old keyword is read
                ' before it is overwritten.
                f.Attributes.GetNamedItem("KeyWord").Value = cobDISPFILEKEYWORD.Text

                Try
                    If Len(cobDISPFILEKEYWORD.Text) = 0 Then
                        Dim ki As KeywordInfo = KeywordList(0)
                        ki.Count += 1
                        KeywordList(0) = ki
                    Else
                        ' findFlag is reset on each pass, but the loop exits right after a match.
                        ' After the loop it is therefore True only if some entry matched, and with
                        ' an empty KeywordList it stays False.
                        Dim findFlag As Boolean
                        For l2 As Integer = 0 To KeywordList.Count - 1
                            findFlag = False
                            If KeywordList(l2).Value = cobDISPFILEKEYWORD.Text Then
                                Dim ki As KeywordInfo = KeywordList(l2)
                                ki.Count += 1
                                KeywordList(l2) = ki

                                findFlag = True

                                Exit For
                            End If
                        Next
                        If findFlag = False Then
                            ' An unknown keyword is registered through KeywordAdd instead of being
                            ' counted here.
                            Call KeywordAdd(cobDISPFILEKEYWORD.Text)
                        End If
                    End If

                    ' Runs for an empty keyword too; it is skipped only if an exception was thrown
                    ' earlier in this Try.
                    KeywordIndexCatalogAdd(CurrentProjectIndexFolder, KeywordList, cobDISPFILEKEYWORD.Text, DispFolder, FileName)
                Catch ex As Exception
                End Try
                Exit For
            End If

        Next

        ' Nothing is written when no element matched FileName.
        If IsNothing(fin) = False Then
            catalogDoc.Save(ProjectPath)
        End If

    End Sub

    ''' <summary>
    ''' Applies the form's hidden and keyword settings to the link element for Hash in its link
    ''' catalog. When no link matches, it adds a new link with default attributes and one file
    ''' child. Unlike WriteFileInfoForForm, no keyword index catalog is touched, and a newly created
    ''' link does not take the form's values.
    ''' </summary>
    Private Sub WriteLinkFileInfoForForm(ByVal LinkFolderPath As String, ByVal Hash As String, ByVal fi As csFileInfo)
        ' Link catalogs are located by hash through ProjectEdit.GetLinkHashPath rather than by
        ' folder.
        Dim ProjectPath As String = ProjectEdit.GetLinkHashPath(LinkFolderPath, Hash)

        Dim newPC As New CatalogEdit(ProjectPath)
        newPC.Create()

        Dim catalogDoc As New Xml.XmlDocument
        catalogDoc.Load(ProjectPath)

        Dim fin As Xml.XmlNode = Nothing

        Dim linkFlag As Boolean = False

        For Each f As Xml.XmlNode In catalogDoc.Item("root").GetElementsByTagName("link")
            ' fin is set for every link visited, matching or not. It is therefore non-Nothing
            ' whenever the catalog has any link element, and the final save depends on that, not
            ' on a match.
            fin = f
            ' StrComp in binary mode, so the hash text must match exactly, including case.
            If StrComp(f.Attributes.GetNamedItem("Hash").Value, Hash) = 0 Then
                linkFlag = True
                If chkDISPFILEHIDDEN.CheckState <> CheckState.Indeterminate Then
                    If chkDISPFILEHIDDEN.CheckState = CheckState.Checked Then
                        f.Attributes.GetNamedItem("Hidden").Value = "True"
                    Else
                        f.Attributes.GetNamedItem("Hidden").Value = "False"
                    End If
                End If

                ' Same early exit as in WriteFileInfoForForm: only Hidden changes when the keyword
                ' is the same.
                If f.Attributes.GetNamedItem("KeyWord").Value = cobDISPFILEKEYWORD.Text Then
                    Exit For
                End If

                ' Count bookkeeping mirrors WriteFileInfoForForm but makes no keyword index calls;
                ' errors are ignored.
                Try
                    If Len(f.Attributes.GetNamedItem("KeyWord").Value) = 0 Then
                        Dim ki As KeywordInfo = KeywordList(0)
                        ki.Count -= 1
                        KeywordList(0) = ki
                    Else
                        For l2 As Integer = 0 To KeywordList.Count - 1
                            If KeywordList(l2).Value = f.Attributes.GetNamedItem("KeyWord").Value Then
                                Dim ki As KeywordInfo = KeywordList(l2)
                                ki.Count -= 1
                                KeywordList(l2) = ki

                                Exit For
                            End If
                        Next
                    End If
                Catch ex As Exception
                End Try

                f.Attributes.GetNamedItem("KeyWord").Value = cobDISPFILEKEYWORD.Text

                Try
                    If Len(cobDISPFILEKEYWORD.Text) = 0 Then
                        Dim ki As KeywordInfo = KeywordList(0)
                        ki.Count += 1
                        KeywordList(0) = ki
                    Else
                        Dim findFlag As Boolean
                        For l2 As Integer = 0 To KeywordList.Count - 1
                            findFlag = False
                            If KeywordList(l2).Value = cobDISPFILEKEYWORD.Text Then
                                Dim ki As KeywordInfo = KeywordList(l2)
                                ki.Count += 1
                                KeywordList(l2) = ki

                                findFlag = True

                                Exit For
                            End If
                        Next
                        If findFlag = False Then
                            Call KeywordAdd(cobDISPFILEKEYWORD.Text)
                        End If
                    End If
                Catch ex As Exception
                End Try
                Exit For
            End If

        Next

        ' Reached when no link had this hash. The new link takes size and dimensions from fi and
        ' starts with an empty keyword and Hidden set to False.
        If linkFlag = False Then
            Dim newlinkNode As Xml.XmlElement
            newlinkNode = catalogDoc.CreateElement("link")

            'hash値追加
            Dim newhash As Xml.XmlAttribute
            newhash = catalogDoc.CreateAttribute("Hash")
            newhash.Value = Hash

            'ファイルサイズ追加
            Dim newfilesize As Xml.XmlAttribute
            newfilesize = catalogDoc.CreateAttribute("FileSize")
            newfilesize.Value = fi.FileSize

            Dim newWidth As Xml.XmlAttribute
            newWidth = catalogDoc.CreateAttribute("Width")
            newWidth.Value = fi.Width

            Dim newHeight As Xml.XmlAttribute
            newHeight = catalogDoc.CreateAttribute("Height")
            newHeight.Value = fi.Height

            Dim newhidden As Xml.XmlAttribute
            newhidden = catalogDoc.CreateAttribute("Hidden")
            newhidden.Value = "False"

            Dim newkeyword As Xml.XmlAttribute
            newkeyword = catalogDoc.CreateAttribute("KeyWord")
            newkeyword.Value = ""
            Dim newflag As Xml.XmlAttribute
            newflag = catalogDoc.CreateAttribute("Flag")
            newflag.Value = ""
            Dim newpriority As Xml.XmlAttribute
            newpriority = catalogDoc.CreateAttribute("Priority")
            newpriority.Value = "0"
            Dim newfiletype As Xml.XmlAttribute
            newfiletype = catalogDoc.CreateAttribute("Type")
            newfiletype.Value = ""
            Dim newfilegroup As Xml.XmlAttribute
            newfilegroup = catalogDoc.CreateAttribute("Group")
            newfilegroup.Value = ""
            Dim newrate As Xml.XmlAttribute
            newrate = catalogDoc.CreateAttribute("Rate")
            newrate.Value = "0"
            Dim newkey As Xml.XmlAttribute
            newkey = catalogDoc.CreateAttribute("Key")
            newkey.Value = ""
            Dim newindex As Xml.XmlAttribute
            newindex = catalogDoc.CreateAttribute("Index")
            newindex.Value = "0"
            Dim newimportdate As Xml.XmlAttribute
            newimportdate = catalogDoc.CreateAttribute("ImportDate")
            newimportdate.Value = Now

            Dim newtagN As Xml.XmlElement
            newtagN = catalogDoc.CreateElement("tag")
            newtagN.InnerText = "{無し}"

            newlinkNode.AppendChild(newtagN)


            Dim newfileN As Xml.XmlElement
            newfileN = catalogDoc.CreateElement("file")

            Dim newfilepath As Xml.XmlAttribute
            newfilepath = catalogDoc.CreateAttribute("Path")
            ' Records where the linked file lives, e.g. folder "C:/Img" and name "a.jpg" give
            ' "C:/Img/a.jpg"; AddLinkFileInfoForForm matches against this exact string.
            newfilepath.Value = fi.FolderPath & "/" & fi.FileName

            newfileN.Attributes.Append(newfilepath)

            newlinkNode.AppendChild(newfileN)

            With newlinkNode.Attributes
                .Append(newhash)

                .Append(newfilesize)
                .Append(newWidth)
                .Append(newHeight)

                .Append(newhidden)

                .Append(newkeyword)
                .Append(newflag)
                .Append(newpriority)
                .Append(newfiletype)
                .Append(newfilegroup)
                .Append(newrate)

                .Append(newkey)
                .Append(newindex)
                .Append(newimportdate)
            End With

            'rootにnewFileNodeを追加
            catalogDoc.Item("root").AppendChild(newlinkNode)

            catalogDoc.Save(ProjectPath)
        End If

        ' Saves whenever any link element existed, which covers updates made to a matched link.
        If IsNothing(fin) = False Then
            catalogDoc.Save(ProjectPath)
        End If

    End Sub

    ''' <summary>
    ''' Makes sure the link catalog for Hash records fi's path. If no link has the hash, it creates
    ''' one with defaults and a file child. If the link exists without this path, it appends a file
    ''' child. If both are present, it does nothing and saves nothing.
    ''' </summary>
    Private Sub AddLinkFileInfoForForm(ByVal LinkFolderPath As String, ByVal Hash As String, ByVal fi As csFileInfo)
        Dim ProjectPath As String = ProjectEdit.GetLinkHashPath(LinkFolderPath, Hash)

        Dim newPC As New CatalogEdit(ProjectPath)
        newPC.Create()

        Dim catalogDoc As New Xml.XmlDocument
        catalogDoc.Load(ProjectPath)

        Dim fin As Xml.XmlNode = Nothing

        Dim linkFlag As Boolean = False
        Dim fileAddFlag As Boolean = False
        For Each f As Xml.XmlNode In catalogDoc.Item("root").GetElementsByTagName("link")
            If StrComp(f.Attributes.GetNamedItem("Hash").Value, Hash) = 0 Then
                linkFlag = True

                fin = f

                ' An exact path match leaves only this child loop. The outer loop keeps scanning
                ' links, so fin ends as the last link whose hash matched.
                For Each t As Xml.XmlNode In f.ChildNodes
                    Select Case t.Name
                        Case "file"
                            ' The path must match exactly the string built as FolderPath & "/" &
                            ' FileName, compared under Option Compare.
                            If t.Attributes.GetNamedItem("Path").Value = fi.FolderPath & "/" & fi.FileName Then
                                fileAddFlag = True
                                Exit For
                            End If
                    End Select
                Next
            End If
        Next

        ' A new link already includes its file child, so it is saved and the method returns.
        If linkFlag = False Then
            Dim newlinkNode As Xml.XmlElement
            newlinkNode = catalogDoc.CreateElement("link")

            'hash値追加
            Dim newhash As Xml.XmlAttribute
            newhash = catalogDoc.CreateAttribute("Hash")
            newhash.Value = Hash

            'ファイルサイズ追加
            Dim newfilesize As Xml.XmlAttribute
            newfilesize = catalogDoc.CreateAttribute("FileSize")
            newfilesize.Value = fi.FileSize

            Dim newWidth As Xml.XmlAttribute
            newWidth = catalogDoc.CreateAttribute("Width")
            newWidth.Value = fi.Width
            Dim newHeight As Xml.XmlAttribute
            newHeight = catalogDoc.CreateAttribute("Height")
            newHeight.Value = fi.Height

            Dim newhidden As Xml.XmlAttribute
            newhidden = catalogDoc.CreateAttribute("Hidden")
            newhidden.Value = "False"

            Dim newkeyword As Xml.XmlAttribute
            newkeyword = catalogDoc.CreateAttribute("KeyWord")
            newkeyword.Value = ""
            Dim newflag As Xml.XmlAttribute
            newflag = catalogDoc.CreateAttribute("Flag")
            newflag.Value = ""
            Dim newpriority As Xml.XmlAttribute
            newpriority = catalogDoc.CreateAttribute("Priority")
            newpriority.Value = "0"
            Dim newfiletype As Xml.XmlAttribute
            newfiletype = catalogDoc.CreateAttribute("Type")
            newfiletype.Value = ""
            Dim newfilegroup As Xml.XmlAttribute
            newfilegroup = catalogDoc.CreateAttribute("Group")
            newfilegroup.Value = ""
            Dim newrate As Xml.XmlAttribute
            newrate = catalogDoc.CreateAttribute("Rate")
            newrate.Value = "0"
            Dim newkey As Xml.XmlAttribute
            newkey = catalogDoc.CreateAttribute("Key")
            newkey.Value = ""
            Dim newindex As Xml.XmlAttribute
            newindex = catalogDoc.CreateAttribute("Index")
            newindex.Value = "0"
            Dim newimportdate As Xml.XmlAttribute
            newimportdate = catalogDoc.CreateAttribute("ImportDate")
            newimportdate.Value = Now

            Dim newtagN As Xml.XmlElement
            newtagN = catalogDoc.CreateElement("tag")
            newtagN.InnerText = "{無し}"

            newlinkNode.AppendChild(newtagN)

            Dim newfileN As Xml.XmlElement
            newfileN = catalogDoc.CreateElement("file")

            Dim newfilepath As Xml.XmlAttribute
            newfilepath = catalogDoc.CreateAttribute("Path")
            newfilepath.Value = fi.FolderPath & "/" & fi.FileName

            newfileN.Attributes.Append(newfilepath)

            newlinkNode.AppendChild(newfileN)

            With newlinkNode.Attributes
                .Append(newhash)

                .Append(newfilesize)
                .Append(newWidth)
                .Append(newHeight)

                .Append(newhidden)

                .Append(newkeyword)
                .Append(newflag)
                .Append(newpriority)
                .Append(newfiletype)
                .Append(newfilegroup)
                .Append(newrate)

                .Append(newkey)
                .Append(newindex)
                .Append(newimportdate)
            End With

            'rootにnewFileNodeを追加
            catalogDoc.Item("root").AppendChild(newlinkNode)

            catalogDoc.Save(ProjectPath)
            Exit Sub
        End If
        ' The link exists but lacks this path, so one more file child is appended to fin; one link
        ' can thus list several files that share the same hash.
        If fileAddFlag = False Then
            Dim newfileN As Xml.XmlElement
            newfileN = catalogDoc.CreateElement("file")
            Dim newfilepath As Xml.XmlAttribute
            newfilepath = catalogDoc.CreateAttribute("Path")
            newfilepath.Value = fi.FolderPath & "/" & fi.FileName
            newfileN.Attributes.Append(newfilepath)
            fin.AppendChild(newfileN)

            catalogDoc.Save(ProjectPath)
        End If

    End Sub

    ''' <summary>
    ''' Adds every selected Windows file in the current view to the project's link catalog after an
    ''' OK/Cancel confirmation, then marks each one as linked.
    ''' </summary>
    Private Sub SelectedItemLinkCatalogAdd()
        Try


            ' Returns quietly when nothing is loaded or selected; the confirmation text shows
            ' SelectedItemCount.
            If dsCurrentBmp.Count = 0 Then Exit Sub
            If SelectedItemCount = 0 Then Exit Sub

            If MsgBox("選択されている" & SelectedItemCount & "枚の画像をカタログに登録します" & vbCrLf & "宜しいですか？", MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then Exit Sub

            Me.Cursor = Cursors.WaitCursor
            For Each keyInt As Integer In SelectedItem.Keys

                Dim fi As csFileInfo = dsCurrentBmp(keyInt).FileInfo
                ' Entries of any other InfoType are skipped and keep their state.
                If fi.InfoType = csFileInfoType.WinFile Then
                    AddLinkFileInfoForForm(CurrentProjectLinkFolder, fi.Hash, fi)

                    ' fi is updated and assigned back to the entry, so the view shows the Link
                    ' state after the refresh below.
                    fi.State = csFileInfoStateType.Link
                    dsCurrentBmp(keyInt).FileInfo = fi
                End If
            Next
            Me.Cursor = Cursors.Default

            pnlVIEWBOARD.Refresh()
        Catch ex As Exception
            ' On any failure the remaining items are not processed. Items handled before the error
            ' stay written to their catalogs and marked Link.
            Me.Cursor = Cursors.Default
            MessageBox.Show(ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Replaces all tags of the file named FileName with the items checked in lstDISPFILETAG, or
    ''' with the single "{無し}" placeholder when none are checked. The catalog is saved even when no
    ''' file matches.
    ''' </summary>
    Private Sub WriteFileInfoTag(ByVal FolderPath As String, ByVal FileName As String)
        Dim ProjectPath As String = FolderPath & "/" & "catalog.xif"

        Dim newPC As New CatalogEdit(ProjectPath)
        newPC.Create()

        Dim catalogDoc As New Xml.XmlDocument
        catalogDoc.Load(ProjectPath)

        For Each f As Xml.XmlNode In catalogDoc.Item("root").GetElementsByTagName("file")
            ' Uses =, so the match follows Option Compare, unlike the StrComp match in
            ' WriteFileInfoForForm.
            If f.Attributes.GetNamedItem("Name").Value = FileName Then
                Dim tags As IEnumerable(Of Xml.XmlNode)

                ' Each pass removes only the first tag child and then runs the query again,
                ' because removing from ChildNodes shifts later indexes. The inner loop therefore
                ' stops after one removal. Passes repeat until the query finds no tag, e.g. three
                ' tags take three removals plus a final empty check.
                Do
                    tags = From t As Xml.XmlNode In (From n As Object In f.ChildNodes Select CType(n, Xml.XmlNode)) Where t.Name = "tag"
                    If tags.Count = 0 Then Exit Do

                    For l As Integer = 0 To f.ChildNodes.Count - 1
                        If f.ChildNodes(l).Name = "tag" Then
                            f.RemoveChild(f.ChildNodes(l))
                            Exit For
                        End If
                    Next
                Loop


                ' An empty selection restores the placeholder, so the file never ends up without a
                ' tag element.
                If lstDISPFILETAG.CheckedItems.Count = 0 Then
                    Dim newtagN As Xml.XmlElement
                    newtagN = catalogDoc.CreateElement("tag")
                    newtagN.InnerText = "{無し}"
                    f.AppendChild(newtagN)
                Else
                    For Each str As String In lstDISPFILETAG.CheckedItems
                        Dim newtagN As Xml.XmlElement
                        newtagN = catalogDoc.CreateElement("tag")
                        newtagN.InnerText = str
                        f.AppendChild(newtagN)
                    Next
                End If

                Exit For
            End If
        Next

        ' The save is outside the loop, so the file is rewritten even if nothing changed.
        catalogDoc.Save(ProjectPath)

    End Sub

    ''' <summary>
    ''' Adds NewTag to the file named FileName unless it already has that tag, removing the "{無し}"
    ''' placeholder first. With TagCatalogDocHash, documents are cached by catalog path across calls
    ''' and left unsaved here, so the caller must save each cached document. Without it, the catalog
    ''' is loaded and saved on every call.
    ''' </summary>
    Private Sub WriteFileInfoTagAdd(ByVal FolderPath As String, ByVal FileName As String, ByVal NewTag As String, Optional ByRef TagCatalogDocHash As Hashtable = Nothing)
        Dim ProjectPath As String = FolderPath & "/" & "catalog.xif"
        Dim newPC As New CatalogEdit(ProjectPath)
        ' Called even when the document comes from the cache.
        newPC.Create()

        Dim catalogDoc As Xml.XmlDocument
        If IsNothing(TagCatalogDocHash) Then
            catalogDoc = New Xml.XmlDocument
            catalogDoc.Load(ProjectPath)
        Else
            If TagCatalogDocHash.ContainsKey(ProjectPath) Then
                catalogDoc = CType(TagCatalogDocHash(ProjectPath), Xml.XmlDocument)
            Else
                catalogDoc = New Xml.XmlDocument
                catalogDoc.Load(ProjectPath)
                TagCatalogDocHash.Add(ProjectPath, catalogDoc)
            End If
        End If

        For Each f As Xml.XmlNode In catalogDoc.Item("root").GetElementsByTagName("file")
            If f.Attributes.GetNamedItem("Name").Value = FileName Then

                Dim tags As IEnumerable(Of Xml.XmlNode)

                ' The query is deferred, so each tags.Count and tags(l) reads f.ChildNodes again.
                ' After the placeholder is removed, later uses see only the remaining tags.
                tags = From t As Xml.XmlNode In (From n As Object In f.ChildNodes Select CType(n, Xml.XmlNode)) Where t.Name = "tag"
                If tags.Count Then
                    For l As Integer = 0 To tags.Count - 1
                        ' Only one placeholder is removed. The loop must stop after it because the
                        ' re-run sequence has shifted.
                        If tags(l).InnerText = "{無し}" Then
                            f.RemoveChild(tags(l))
                            Exit For
                        End If
                    Next
                End If

                ' Stays True unless a remaining tag already equals NewTag. E.g. tags "sea" and
                ' "sky" with NewTag "sky" add nothing, while NewTag "{無し}" removes the placeholder
                ' and then adds it back.
                Dim flag As Boolean = True
                If tags.Count Then
                    For l As Integer = 0 To tags.Count - 1
                        If tags(l).InnerText = NewTag Then
                            flag = False
                            Exit For
                        End If
                    Next
                End If


                If flag = True Then
                    Dim newtagN As Xml.XmlElement
                    newtagN = catalogDoc.CreateElement("tag")
                    newtagN.InnerText = NewTag
                    f.AppendChild(newtagN)
                End If

                Exit For
            End If
        Next

        ' A cached document is stored back under its path, where the lookup above already placed
        ' it, and must be saved by the caller.
        If IsNothing(TagCatalogDocHash) Then
            catalogDoc.Save(ProjectPath)
        Else
            TagCatalogDocHash(ProjectPath) = catalogDoc
        End If

    End Sub


End Class

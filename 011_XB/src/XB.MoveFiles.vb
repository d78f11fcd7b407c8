' Moves image entries from one album folder of the project library to another, keeping four things
' in step: each folder's catalog.xif XML, the parallel thumbnail folder, the tag and keyword index
' catalogs, and the in-memory album counts. MoveFileInfoOnAlbumToAlbum moves every file element of
' an album, with an optional progress splash. When all of them move, it deletes the source folder
' and its thumbnail twin, and MoveUnknownFile first sweeps any leftover files into a timestamped
' folder. MoveFileInfoOnAlbumFileToAlbumFile moves one named file the same way. Both load the two
' catalogs, rebuild each entry in the destination, re-point its index entries and save the
' catalogs only at the end.
#Region "Imports"

Imports System.IO
Imports System.Drawing
Imports System.Xml
Imports System.Collections.SortedList
Imports System.Collections.Generic
Imports System.Security.Cryptography
Imports System.Windows.Forms
Imports csCore
Imports csCore.Utility
Imports csCore.MCore
Imports csCore.CoreModules

#End Region

Partial Public Class XB
	Inherits csCore.Forms.csXBForm

#Region "Private Field"
	'スプラッシュフォーム

	'現在のプロジェクトのライブラリフォルダ
	'現在のプロジェクトのインデックスフォルダ
	'現在のプロジェクトの未登録ファイルフォルダ

	'現在のプロジェクトのアルバムリスト
	'現在のプロジェクトのタグリスト
	'現在のプロジェクトのキーワードリスト

#End Region

	'------------------------------------------------------------------------
	'アルバムに登録されているファイルを別のアルバムに移動させるメソッド
	'------------------------------------------------------------------------
	'引数：	SrcFolderPath -> 移動元のフォルダパス
	'引数：	DstFolderPath -> 移動先のフォルダパス
	'------------------------------------------------------------------------
	Private Sub MoveFileInfoOnAlbumToAlbum(ByVal SrcFolderPath As String, ByVal DstFolderPath As String, Optional ByVal ShowSplash As Boolean = False)

		' Album names are paths relative to the library folder; they are the keys used by
		' GetAlbumIndex and the tag and keyword index calls.
		Dim SrcAlbumName As String
		Dim DstAlbumName As String
		Dim DstAlbumIndex As Integer
		Dim SrcFileName As String
		Dim DstFileName As String

		'移動元はライブラリフォルダまでのパスをトリム
		SrcAlbumName = Replace(SrcFolderPath, CurrentProjectLibraryFolder & "/", "")
		' Example: with library folder "C:/p/library" and DstFolderPath "C:/p/library/trip/day1",
		' the album name becomes "trip/day1".
		DstAlbumName = Replace(DstFolderPath, CurrentProjectLibraryFolder & "/", "")

		' counter counts every file element seen and MoveCount only those actually moved;
		' comparing them afterwards decides between deleting the source album and reporting
		' failures.
		Dim FileCount As Integer = 0
		Dim counter As Integer = 0
		Dim MoveCount As Integer = 0

		' Both indices are looked up once and reused for every file, to adjust the per-album
		' counts after each successful move.
		Dim SrcAlbumIndex As Integer = csCore.ProjectEdit.GetAlbumIndex(Me.AlbumList, SrcAlbumName)
		DstAlbumIndex = csCore.ProjectEdit.GetAlbumIndex(Me.AlbumList, DstAlbumName)

		If ShowSplash Then
			'スプラッシュ表示
			Dim tmp_album As AlbumInfo = Me.AlbumList(SrcAlbumIndex)
			' The album's stored Count only sets the progress maximum; a negative value is clamped
			' to 0 so the progress bar gets a valid range.
			FileCount = tmp_album.Count
			If FileCount < 0 Then FileCount = 0
			frmSplash = New csCore.SplashForm
			frmSplash.prgValue = 0
			frmSplash.prgMaximum = FileCount
			frmSplash.Text = "画像を移動中・・・"
			frmSplash.Msg = "画像を移動中・・・"
			frmSplash.Show(Me)
		End If

		Dim SrcXmlPath As String = SrcFolderPath & "/catalog.xif"
		Dim DstXmlPath As String = DstFolderPath & "/catalog.xif"

		' Both folders must already hold a catalog.xif, since XmlDocument.Load throws when the
		' file is missing.
		Dim SrcXmlDoc As New System.Xml.XmlDocument
		SrcXmlDoc.Load(SrcXmlPath)

		Dim DstXmlDoc As New System.Xml.XmlDocument
		DstXmlDoc.Load(DstXmlPath)

		' Moved nodes are collected here and removed after the loop, so the source root's child
		' list is not changed while For Each walks it.
		Dim remove_list As New List(Of XmlNode)
		For Each xmlNode As XmlNode In SrcXmlDoc("root")
			' Only "file" elements are counted and moved; other children of root stay in the
			' source catalog.
			If xmlNode.Name = "file" Then
				counter += 1
				'スプラッシュを前面に出して進捗状況を表示
				If ShowSplash Then
					' DoEvents lets the splash repaint while this loop runs on the UI thread.
					System.Windows.Forms.Application.DoEvents()
					frmSplash.PerformStep()
					frmSplash.Msg = "画像を移動中( " & counter & " / " & FileCount & " )"
					frmSplash.Refresh()
				End If
				Dim count As Integer = 2
				SrcFileName = xmlNode.Attributes.GetNamedItem("Name").Value
				DstFileName = xmlNode.Attributes.GetNamedItem("Name").Value
				' Only the destination library folder is checked for clashes. Example: if "a.jpg"
				' exists, it tries "a(2).jpg", then "a(3).jpg", inserting the number before the
				' last dot.
				While File.Exists(DstFolderPath & "/" & DstFileName)
					DstFileName = Mid(SrcFileName, 1, InStrRev(SrcFileName, ".") - 1) & "(" & count & ")" & Mid(SrcFileName, InStrRev(SrcFileName, "."))
					count = count + 1
				End While
				Dim move_ok As Boolean
				Try
					' The thumbnail path swaps "library" for "thumb" (for example
					' "C:/p/library/trip" becomes "C:/p/thumb/trip"). The thumbnail moves first,
					' then the image; an exception from either sets move_ok False, and that entry
					' stays in the source catalog.
					File.Move(Replace(SrcFolderPath, "library", "thumb") & "/" & SrcFileName, Replace(DstFolderPath, "library", "thumb") & "/" & DstFileName)
					File.Move(SrcFolderPath & "/" & SrcFileName, DstFolderPath & "/" & DstFileName)
					move_ok = True
				Catch ex As Exception
					move_ok = False
				End Try
				If move_ok Then
					' The new element is built from DstXmlDoc so it can be appended there. All
					' fifteen attributes are copied unchanged except Name, which takes the
					' possibly renumbered destination name.
					Dim fileNode As XmlElement = DstXmlDoc.CreateElement("file")
					Dim name As XmlAttribute = DstXmlDoc.CreateAttribute("Name")
					name.Value = DstFileName
					Dim ext As XmlAttribute = DstXmlDoc.CreateAttribute("Ext")
					ext.Value = xmlNode.Attributes.GetNamedItem("Ext").Value
					Dim filesize As XmlAttribute = DstXmlDoc.CreateAttribute("FileSize")
					filesize.Value = xmlNode.Attributes.GetNamedItem("FileSize").Value
					Dim width As XmlAttribute = DstXmlDoc.CreateAttribute("Width")
					width.Value = xmlNode.Attributes.GetNamedItem("Width").Value
					Dim height As XmlAttribute = DstXmlDoc.CreateAttribute("Height")
					height.Value = xmlNode.Attributes.GetNamedItem("Height").Value
					Dim hidden As XmlAttribute = DstXmlDoc.CreateAttribute("Hidden")
					hidden.Value = xmlNode.Attributes.GetNamedItem("Hidden").Value
					Dim hash As XmlAttribute = DstXmlDoc.CreateAttribute("Hash")
					hash.Value = xmlNode.Attributes.GetNamedItem("Hash").Value
					Dim keyword As XmlAttribute = DstXmlDoc.CreateAttribute("KeyWord")
					keyword.Value = xmlNode.Attributes.GetNamedItem("KeyWord").Value
					Dim flag As XmlAttribute = DstXmlDoc.CreateAttribute("Flag")
					flag.Value = xmlNode.Attributes.GetNamedItem("Flag").Value
					Dim priority As XmlAttribute = DstXmlDoc.CreateAttribute("Priority")
					priority.Value = xmlNode.Attributes.GetNamedItem("Priority").Value
					Dim type As XmlAttribute = DstXmlDoc.CreateAttribute("Type")
					type.Value = xmlNode.Attributes.GetNamedItem("Type").Value
					Dim group As XmlAttribute = DstXmlDoc.CreateAttribute("Group")
					group.Value = xmlNode.Attributes.GetNamedItem("Group").Value
					Dim rate As XmlAttribute = DstXmlDoc.CreateAttribute("Rate")
					rate.Value = xmlNode.Attributes.GetNamedItem("Rate").Value
					Dim key As XmlAttribute = DstXmlDoc.CreateAttribute("Key")
					key.Value = xmlNode.Attributes.GetNamedItem("Key").Value
					Dim index As XmlAttribute = DstXmlDoc.CreateAttribute("Index")
					index.Value = xmlNode.Attributes.GetNamedItem("Index").Value
					Dim node As XmlElement
					For Each node In xmlNode.ChildNodes
						' For each tag, the index entry under the old album and name is deleted
						' and a new one is added under the destination album and name, so tag
						' searches find the moved file.
						If node.Name = "tag" Then
							csCore.CoreModules.TagIndexCatalogDel(Me.CurrentProjectIndexFolder, Me.TagList, node.InnerText, SrcAlbumName, SrcFileName, Nothing)
							Dim tagNode As XmlElement = DstXmlDoc.CreateElement("tag")
							tagNode.InnerText = node.InnerText
							fileNode.AppendChild(tagNode)
							csCore.CoreModules.TagIndexCatalogAdd(Me.CurrentProjectIndexFolder, Me.TagList, tagNode.InnerText, DstAlbumName, DstFileName, Nothing, csCore.csFileInfoType.Album, "")
						End If
					Next
					' An empty KeyWord is skipped. Otherwise only the first KeywordList entry with
					' an equal value is re-pointed from the source album and name to the
					' destination.
					If Len(xmlNode.Attributes.GetNamedItem("KeyWord").Value) <> 0 Then
						For n As Integer = 0 To Me.KeywordList.Count - 1
							Dim keywordinfo As KeywordInfo = Me.KeywordList(n)
							If keywordinfo.Value = xmlNode.Attributes.GetNamedItem("KeyWord").Value Then
								csCore.CoreModules.KeywordIndexCatalogDel(Me.CurrentProjectIndexFolder, Me.KeywordList, keywordinfo.Value, SrcAlbumName, SrcFileName, Nothing)
								csCore.CoreModules.KeywordIndexCatalogAdd(Me.CurrentProjectIndexFolder, Me.KeywordList, keywordinfo.Value, DstAlbumName, DstFileName, Nothing)
								Exit For
							End If
						Next
					End If

					' Attributes are appended in this fixed order after the index work, so the
					' destination element always lists them in the same sequence.
					fileNode.Attributes.Append(name)
					fileNode.Attributes.Append(ext)
					fileNode.Attributes.Append(filesize)
					fileNode.Attributes.Append(width)
					fileNode.Attributes.Append(height)
					fileNode.Attributes.Append(hidden)
					fileNode.Attributes.Append(hash)
					fileNode.Attributes.Append(keyword)
					fileNode.Attributes.Append(flag)
					fileNode.Attributes.Append(priority)
					fileNode.Attributes.Append(type)
					fileNode.Attributes.Append(group)
					fileNode.Attributes.Append(rate)
					fileNode.Attributes.Append(key)
					fileNode.Attributes.Append(index)
					DstXmlDoc("root").AppendChild(fileNode)

					' The source node is queued for removal only after a successful move, so
					' failed files keep their catalog entry.
					remove_list.Add(xmlNode)

					' Each AlbumInfo is read, changed and stored back into AlbumList, moving one
					' from the source count to the destination count per file.
					Dim SrcAlbum As AlbumInfo = AlbumList(SrcAlbumIndex)
					SrcAlbum.Count = SrcAlbum.Count - 1
					AlbumList(SrcAlbumIndex) = SrcAlbum

					Dim DstAlbum As AlbumInfo = AlbumList(DstAlbumIndex)
					DstAlbum.Count = DstAlbum.Count + 1
					AlbumList(DstAlbumIndex) = DstAlbum

					MoveCount += 1

				End If
			End If
		Next
		' Each queued node is removed from the source root, then dropped from the list until the
		' list is empty.
		Do While remove_list.Count <> 0
			Dim n As XmlNode = remove_list(0)
			SrcXmlDoc("root").RemoveChild(n)
			remove_list.Remove(n)
		Loop

		' Both catalogs are written once, after every file has been tried, so the on-disk XML
		' reflects all moves from this call.
		SrcXmlDoc.Save(SrcXmlPath)
		DstXmlDoc.Save(DstXmlPath)

		If ShowSplash Then
			' The splash is hidden and the form activated before closing, so focus returns to this
			' form; the field is cleared so a later call creates a fresh splash.
			frmSplash.Visible = False
			Me.Activate()
			frmSplash.Close()
			frmSplash.Dispose()
			frmSplash = Nothing
		End If

		' Nothing further happens for an album with no file elements, or when no file moved at
		' all; in the second case no message is shown either.
		If counter <> 0 AndAlso MoveCount <> 0 Then
			If counter = MoveCount Then
				' The catalog is deleted first so it is not swept up as a leftover file.
				If System.IO.File.Exists(SrcFolderPath & "/catalog.xif") Then System.IO.File.Delete(SrcFolderPath & "/catalog.xif")
				If System.IO.Directory.Exists(SrcFolderPath) Then
					' Directory.Delete without the recursive flag needs an empty folder, so
					' leftover files are moved to the unknown folder first; subfolders are not
					' handled here.
					If System.IO.Directory.GetFiles(SrcFolderPath).Count > 0 Then MoveUnknownFile(SrcFolderPath)
					System.IO.Directory.Delete(SrcFolderPath)
				End If
				If System.IO.Directory.Exists(Replace(SrcFolderPath, "library", "thumb")) Then
					If System.IO.Directory.GetFiles(Replace(SrcFolderPath, "library", "thumb")).Count > 0 Then MoveUnknownFile(Replace(SrcFolderPath, "library", "thumb"))
					System.IO.Directory.Delete(Replace(SrcFolderPath, "library", "thumb"))
				End If
			Else
				' Reports how many files stayed behind. Example: counter 10 and MoveCount 7 gives
				' "3枚の画像が移動出来ませんでした".
				MsgBox("" & counter - MoveCount & "枚の画像が移動出来ませんでした" & vbCrLf & "再度実行してください")
			End If
		End If

	End Sub

	Private Sub MoveUnknownFile(ByVal FolderPath As String)

		' The folder name is the current time down to milliseconds, so each call normally gets its
		' own folder under the unknown-files folder.
		Dim current As DateTime = Now
		Dim current_str As String = Format(current, "yyyy.MM.dd.HH.mm.ss.fff")

		Dim UnknownAlbum As String = CurrentProjectUnknownFolder & "/" & current_str
		If Not Directory.Exists(UnknownAlbum) Then Directory.CreateDirectory(UnknownAlbum)

		' Directory.GetFiles returns full paths; only files at the top level of FolderPath are
		' moved.
		For Each FileName As String In Directory.GetFiles(FolderPath)
			' The file keeps its own name, the text after the last separator.
			File.Move(FileName, UnknownAlbum & "/" & Mid(FileName, InStrRev(FileName, IO.Path.DirectorySeparatorChar) + 1))
		Next

	End Sub

	'------------------------------------------------------------------------
	'アルバムの画像登録情報をアルバムの画像登録情報に移動させるメソッド(アルバムコピーの処理用)
	'------------------------------------------------------------------------
	'引数：	SrcFolderPath -> 移動元のフォルダパス
	'引数：	SrcFileName -> 移動元のファイル名
	'引数：	DstFolderPath -> 移動先のフォルダパス
	'引数：	DstFileName -> 移動先のファイル名
	'------------------------------------------------------------------------
	Private Sub MoveFileInfoOnAlbumFileToAlbumFile(ByVal SrcFolderPath As String, ByVal SrcFileName As String, ByVal DstFolderPath As String, ByVal DstFileName As String)

		'移動先はライブラリフォルダまでのパスをトリム
		Dim DstFilePath As String
		' The album indices are computed inside the loop, from the folder paths, once the matching
		' file element is found.
		Dim SrcAlbumIndex As Integer
		Dim DstAlbumIndex As Integer

		Dim SrcXmlPath As String = SrcFolderPath & "/catalog.xif"
		Dim DstXmlPath As String = DstFolderPath & "/catalog.xif"

		Dim SrcXmlDoc As New System.Xml.XmlDocument
		SrcXmlDoc.Load(SrcXmlPath)

		Dim DstXmlDoc As New System.Xml.XmlDocument
		DstXmlDoc.Load(DstXmlPath)

		For Each xmlNode As XmlNode In SrcXmlDoc("root")
			If xmlNode.Name = "file" Then
				' Only the element whose Name equals SrcFileName is moved; the destination name is
				' derived from that source name with the same numbering as the album move.
				If xmlNode.Attributes.GetNamedItem("Name").Value = SrcFileName Then
					Dim count As Integer = 2
					SrcFileName = xmlNode.Attributes.GetNamedItem("Name").Value
					DstFileName = xmlNode.Attributes.GetNamedItem("Name").Value
					While System.IO.File.Exists(DstFolderPath & "/" & DstFileName)
						DstFileName = Mid(SrcFileName, 1, InStrRev(SrcFileName, ".") - 1) & "(" & count & ")" & Mid(SrcFileName, InStrRev(SrcFileName, "."))
						count = count + 1
					End While
					Dim fileNode As XmlElement = DstXmlDoc.CreateElement("file")
					Dim name As XmlAttribute = DstXmlDoc.CreateAttribute("Name")
					name.Value = DstFileName
					Dim ext As XmlAttribute = DstXmlDoc.CreateAttribute("Ext")
					ext.Value = xmlNode.Attributes.GetNamedItem("Ext").Value
					Dim filesize As XmlAttribute = DstXmlDoc.CreateAttribute("FileSize")
					filesize.Value = xmlNode.Attributes.GetNamedItem("FileSize").Value
					Dim width As XmlAttribute = DstXmlDoc.CreateAttribute("Width")
					width.Value = xmlNode.Attributes.GetNamedItem("Width").Value
					Dim height As XmlAttribute = DstXmlDoc.CreateAttribute("Height")
					height.Value = xmlNode.Attributes.GetNamedItem("Height").Value
					Dim hidden As XmlAttribute = DstXmlDoc.CreateAttribute("Hidden")
					hidden.Value = xmlNode.Attributes.GetNamedItem("Hidden").Value
					Dim hash As XmlAttribute = DstXmlDoc.CreateAttribute("Hash")
					hash.Value = xmlNode.Attributes.GetNamedItem("Hash").Value
					Dim keyword As XmlAttribute = DstXmlDoc.CreateAttribute("KeyWord")
					keyword.Value = xmlNode.Attributes.GetNamedItem("KeyWord").Value
					Dim flag As XmlAttribute = DstXmlDoc.CreateAttribute("Flag")
					flag.Value = xmlNode.Attributes.GetNamedItem("Flag").Value
					Dim priority As XmlAttribute = DstXmlDoc.CreateAttribute("Priority")
					priority.Value = xmlNode.Attributes.GetNamedItem("Priority").Value
					Dim type As XmlAttribute = DstXmlDoc.CreateAttribute("Type")
					type.Value = xmlNode.Attributes.GetNamedItem("Type").Value
					Dim group As XmlAttribute = DstXmlDoc.CreateAttribute("Group")
					group.Value = xmlNode.Attributes.GetNamedItem("Group").Value
					Dim rate As XmlAttribute = DstXmlDoc.CreateAttribute("Rate")
					rate.Value = xmlNode.Attributes.GetNamedItem("Rate").Value
					Dim key As XmlAttribute = DstXmlDoc.CreateAttribute("Key")
					key.Value = xmlNode.Attributes.GetNamedItem("Key").Value
					Dim index As XmlAttribute = DstXmlDoc.CreateAttribute("Index")
					index.Value = xmlNode.Attributes.GetNamedItem("Index").Value
					' album and DstFilePath hold the source and destination album names relative
					' to the library folder, used as index and AlbumList keys.
					Dim album As String = Replace(SrcFolderPath, CurrentProjectLibraryFolder & "/", "")
					DstFilePath = Replace(DstFolderPath, CurrentProjectLibraryFolder & "/", "")
					SrcAlbumIndex = csCore.ProjectEdit.GetAlbumIndex(Me.AlbumList, album)
					DstAlbumIndex = csCore.ProjectEdit.GetAlbumIndex(Me.AlbumList, DstFilePath)
					Dim node As XmlElement
					For Each node In xmlNode.ChildNodes
						If node.Name = "tag" Then
							' Tags and the keyword are re-pointed exactly as in the whole-album
							' move: delete the source-keyed index entry, then add the
							' destination-keyed one.
							csCore.CoreModules.TagIndexCatalogDel(Me.CurrentProjectIndexFolder, Me.TagList, node.InnerText, album, SrcFileName, Nothing)
							Dim tagNode As XmlElement = DstXmlDoc.CreateElement("tag")
							tagNode.InnerText = node.InnerText
							fileNode.AppendChild(tagNode)
							csCore.CoreModules.TagIndexCatalogAdd(Me.CurrentProjectIndexFolder, Me.TagList, tagNode.InnerText, DstFilePath, DstFileName, Nothing, csCore.csFileInfoType.Album, "")
						End If
					Next
					If Len(xmlNode.Attributes.GetNamedItem("KeyWord").Value) <> 0 Then
						For n As Integer = 0 To Me.KeywordList.Count - 1
							Dim keywordinfo As KeywordInfo = Me.KeywordList(n)
							If keywordinfo.Value = xmlNode.Attributes.GetNamedItem("KeyWord").Value Then
								csCore.CoreModules.KeywordIndexCatalogDel(Me.CurrentProjectIndexFolder, Me.KeywordList, keywordinfo.Value, album, SrcFileName, Nothing)
								csCore.CoreModules.KeywordIndexCatalogAdd(Me.CurrentProjectIndexFolder, Me.KeywordList, keywordinfo.Value, DstFilePath, DstFileName, Nothing)
								Exit For
							End If
						Next
					End If
					' The matching node is removed from the source catalog here, before the
					' element is finished and the files are moved.
					SrcXmlDoc("root").RemoveChild(xmlNode)

					fileNode.Attributes.Append(name)
					fileNode.Attributes.Append(ext)
					fileNode.Attributes.Append(filesize)
					fileNode.Attributes.Append(width)
					fileNode.Attributes.Append(height)
					fileNode.Attributes.Append(hidden)
					fileNode.Attributes.Append(hash)
					fileNode.Attributes.Append(keyword)
					fileNode.Attributes.Append(flag)
					fileNode.Attributes.Append(priority)
					fileNode.Attributes.Append(type)
					fileNode.Attributes.Append(group)
					fileNode.Attributes.Append(rate)
					fileNode.Attributes.Append(key)
					fileNode.Attributes.Append(index)
					DstXmlDoc("root").AppendChild(fileNode)

					' The image moves before its thumbnail, and nothing catches errors. An
					' exception leaves the method before either catalog is saved, but after the
					' index catalogs have been updated.
					System.IO.File.Move(SrcFolderPath & "/" & SrcFileName, DstFolderPath & "/" & DstFileName)
					System.IO.File.Move(Replace(SrcFolderPath, "library", "thumb") & "/" & SrcFileName, Replace(DstFolderPath, "library", "thumb") & "/" & DstFileName)

					' Counts move by one from the source album to the destination album, stored
					' back into AlbumList as in the whole-album move.
					Dim SrcAlbum As AlbumInfo = AlbumList(SrcAlbumIndex)
					SrcAlbum.Count = SrcAlbum.Count - 1
					AlbumList(SrcAlbumIndex) = SrcAlbum

					Dim DstAlbum As AlbumInfo = AlbumList(DstAlbumIndex)
					DstAlbum.Count = DstAlbum.Count + 1
					AlbumList(DstAlbumIndex) = DstAlbum
				End If
			End If
		Next
		' Both catalogs are saved only after the loop has completed without an exception.
		SrcXmlDoc.Save(SrcXmlPath)
		DstXmlDoc.Save(DstXmlPath)
	End Sub

End Class

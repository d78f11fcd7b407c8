' Upgrades a saved project one version at a time: each class rewrites the project's XML catalog or
' album files where needed, then writes the new version into the project config through
' CatalogModules.WriteConfig. A caller creates a class with an owner form, sets ProjectPath so the
' data and library folders are derived next to the project file, calls UpgradeProject, and on True
' reads MSG for the change note. UpgradeProject shows a SplashForm owned by that form while it
' works and closes and disposes it in Finally. Any exception turns into a False result, and that
' call then leaves MSG unset.
Imports System.IO
Imports csCore

''' <summary>
''' Rewrites the stored values of two Exif ID entries in every library catalog, then marks the
''' project as 1.2.0.2.
''' </summary>
Public Class UpgradeClass_1202

	''' <summary>
	''' Owner window for the splash form; set only by the constructor.
	''' </summary>
	Private c_owner As Form
	Private c_MSG As String
	''' <summary>
	''' Change note built by a successful UpgradeProject; Nothing before that, and a failed run does
	''' not clear an earlier value.
	''' </summary>
	Public ReadOnly Property MSG As String
		Get
			Return c_MSG
		End Get
	End Property

	Private c_ProjectPath As String
	''' <summary>
	''' Must be set before UpgradeProject, because the folder paths used there come only from this
	''' setter.
	''' </summary>
	Public Property ProjectPath As String
		Get
			Return c_ProjectPath
		End Get
		Set(value As String)
			c_ProjectPath = value
			' ProjectFolder is everything before the last path separator. For example, "a\b\p.xbp" gives
			' "a\b". A path with no path separator makes Mid throw, because the length becomes -1.
			ProjectFolder = Mid(c_ProjectPath, 1, InStrRev(c_ProjectPath, IO.Path.DirectorySeparatorChar) - 1)
			' The subfolders are joined with "/" while the parent is split on the platform
			' separator; Windows accepts both separators in one path.
			DataFolderPath = ProjectFolder & "/" & "data"
			LibraryFolderPath = ProjectFolder & "/" & "library"
		End Set
	End Property
	Private ProjectFolder As String, DataFolderPath As String, LibraryFolderPath As String

	Public Sub New(ByVal frm As Form)
		Me.c_owner = frm
	End Sub

	''' <summary>
	''' Kept at class level, unlike in the older upgrade classes, so LibraryUpd can update the
	''' message and progress of the same form.
	''' </summary>
	Private frmSplash As SplashForm
	Public Function UpgradeProject() As Boolean

		frmSplash = Nothing
		Try
			frmSplash = New SplashForm()
			' Two steps are planned for the start phase, but only one is taken before the bar is
			' reset for the library pass.
			frmSplash.prgValue = 0
			frmSplash.prgMaximum = 2
			frmSplash.Text = "プロジェクトをアップデート中"
			frmSplash.Msg = "プロジェクトをアップデート中"
			frmSplash.Show(c_owner)
			frmSplash.PerformStep()

			frmSplash.prgValue = 0
			' One step per library subfolder, matching the single PerformStep at the end of each
			' LibraryUpd iteration, whether or not that folder has a catalog.
			frmSplash.prgMaximum = Directory.GetDirectories(Me.LibraryFolderPath).Count
			LibraryUpd()

			' The version is written only after every catalog has been saved, so a failure in
			' LibraryUpd leaves the old version in place, while catalogs saved before the failure
			' keep their changes.
			CatalogModules.WriteConfig(Me.ProjectPath, "Project Version", "1.2.0.2")
			CatalogModules.WriteConfig(Me.ProjectPath, "Project Readerble Version", "1.2.0.2")

			c_MSG = ""
			c_MSG &= vbCrLf
			c_MSG &= "【 Ver.1.2.0.2 での変更点 】" & vbCrLf
			c_MSG &= vbCrLf
			c_MSG &= "　　○不具合の修正" & vbCrLf
			c_MSG &= vbCrLf
			c_MSG &= "　　　・Exif情報「アーティスト」「撮影著作権者／編集著作権者」の情報をリカバリ" & vbCrLf
			c_MSG &= vbCrLf

			Return True
		Catch ex As Exception
			Return False
		Finally
			' Runs on success and failure alike, so the splash is never left open.
			If IsNothing(frmSplash) = False Then
				frmSplash.Close()
				frmSplash.Dispose()
				frmSplash = Nothing
			End If
		End Try

	End Function

	''' <summary>
	''' Visits each library subfolder. Where it holds catalog.xif, the catalog is loaded, the
	''' matching Exif entries of every file element under root are rewritten, and the file is saved
	''' back in place.
	''' </summary>
	Private Function LibraryUpd() As Boolean

		For Each f As String In Directory.GetDirectories(Me.LibraryFolderPath)
			' Lets the splash repaint between folders, since the whole pass runs on the UI thread.
			Application.DoEvents()
			frmSplash.Msg = "ライブラリをアップデート中( " & frmSplash.prgValue & " / " & frmSplash.prgMaximum & " )"

			Dim catalogXmlPath As String = f & "/catalog.xif"
			If File.Exists(catalogXmlPath) Then

				Dim doc As New Xml.XmlDocument
				doc.Load(catalogXmlPath)
				Dim max As Integer = 0
				' Only direct children of root named file are touched; other elements are saved
				' back unchanged. A catalog with no root element makes doc("root") Nothing, and
				' the failure ends the whole upgrade.
				For Each node As Xml.XmlNode In doc("root")
					If node.Name = "file" Then
						'Item
						Dim filePath As String = f & "/" & node.Attributes.GetNamedItem("Name").Value

						' This is a lazy query, so Count and the For Each below each rerun it over
						' the file's current children.
						Dim exifNodes = From nl As Xml.XmlNode In node.ChildNodes
										Where nl.Name = "Exif"

						'Exif情報の更新
						If exifNodes.Count <> 0 Then
							'Exif情報がある場合
							For Each exifInfoNode As Xml.XmlNode In exifNodes

								' The text has leading whitespace removed, is turned into bytes by
								' ConvertStringToBytes, and is decoded as ASCII, so bytes above
								' 127 become "?". NUL characters are then stripped at both ends
								' before the result replaces the stored value.
								If exifInfoNode.Attributes("ID").Value = "315" Then
									Dim exifValue As String = Text.Encoding.ASCII.GetString(ConvertStringToBytes(exifInfoNode.Attributes("Value").Value.TrimStart))
									exifValue = exifValue.Trim(Chr(0))
									exifInfoNode.Attributes("Value").Value = exifValue
								End If
								' Handled exactly like the previous ID; an entry whose ID matches
								' neither is left as it is.
								If exifInfoNode.Attributes("ID").Value = "33432" Then
									Dim exifValue As String = Text.Encoding.ASCII.GetString(ConvertStringToBytes(exifInfoNode.Attributes("Value").Value.TrimStart))
									exifValue = exifValue.Trim(Chr(0))
									exifInfoNode.Attributes("Value").Value = exifValue
								End If

							Next
						End If

						max += 1
					End If
				Next

				'Save
				doc.Save(catalogXmlPath)

			End If

			' Taken for every folder, catalog or not, so the bar reaches prgMaximum after the last
			' folder.
			frmSplash.PerformStep()
		Next

	End Function
End Class


''' <summary>
''' Rebuilds every file's Exif entries in each library catalog from the image files themselves,
''' records each file's byte order, and marks the project as 1.1.0.4.
''' </summary>
Public Class UpgradeClass_1104

	Private c_owner As Form
	Private c_MSG As String
	Public ReadOnly Property MSG As String
		Get
			Return c_MSG
		End Get
	End Property

	Private c_ProjectPath As String
	Public Property ProjectPath As String
		Get
			Return c_ProjectPath
		End Get
		Set(value As String)
			c_ProjectPath = value
			ProjectFolder = Mid(c_ProjectPath, 1, InStrRev(c_ProjectPath, IO.Path.DirectorySeparatorChar) - 1)
			DataFolderPath = ProjectFolder & "/" & "data"
			LibraryFolderPath = ProjectFolder & "/" & "library"
		End Set
	End Property
	Private ProjectFolder As String, DataFolderPath As String, LibraryFolderPath As String

	Public Sub New(ByVal frm As Form)
		Me.c_owner = frm
	End Sub

	''' <summary>
	''' Shared with LibraryUpd for progress text, as in UpgradeClass_1202.
	''' </summary>
	Private frmSplash As SplashForm
	Public Function UpgradeProject() As Boolean

		frmSplash = Nothing
		Try
			frmSplash = New SplashForm()
			frmSplash.prgValue = 0
			frmSplash.prgMaximum = 2
			frmSplash.Text = "プロジェクトをアップデート中"
			frmSplash.Msg = "プロジェクトをアップデート中"
			frmSplash.Show(c_owner)
			frmSplash.PerformStep()

			frmSplash.prgValue = 0
			frmSplash.prgMaximum = Directory.GetDirectories(Me.LibraryFolderPath).Count
			LibraryUpd()

			' Reached only after every catalog has been saved, so a failed pass keeps the old
			' version.
			CatalogModules.WriteConfig(Me.ProjectPath, "Project Version", "1.1.0.4")
			CatalogModules.WriteConfig(Me.ProjectPath, "Project Readerble Version", "1.1.0.4")

			c_MSG = ""
			c_MSG &= vbCrLf
			c_MSG &= "【 Ver.1.1.0.4 での変更点 】" & vbCrLf
			c_MSG &= vbCrLf
			c_MSG &= "　　○不具合の修正" & vbCrLf
			c_MSG &= vbCrLf
			c_MSG &= "　　　・不正なExif情報が表示される不具合の一部対応とリカバリ" & vbCrLf
			c_MSG &= vbCrLf

			Return True
		Catch ex As Exception
			Return False
		Finally
			If IsNothing(frmSplash) = False Then
				frmSplash.Close()
				frmSplash.Dispose()
				frmSplash = Nothing
			End If
		End Try

	End Function

	''' <summary>
	''' For each library subfolder with a catalog.xif, this replaces the Exif children of every file
	''' element with data read from the image on disk, sets the EBO attribute, and saves the catalog
	''' in place.
	''' </summary>
	Private Function LibraryUpd() As Boolean

		For Each f As String In Directory.GetDirectories(Me.LibraryFolderPath)
			Application.DoEvents()
			frmSplash.Msg = "ライブラリをアップデート中( " & frmSplash.prgValue & " / " & frmSplash.prgMaximum & " )"

			Dim catalogXmlPath As String = f & "/catalog.xif"
			If File.Exists(catalogXmlPath) Then

				Dim doc As New Xml.XmlDocument
				doc.Load(catalogXmlPath)
				Dim max As Integer = 0
				For Each node As Xml.XmlNode In doc("root")
					If node.Name = "file" Then
						'Item
						Dim filePath As String = f & "/" & node.Attributes.GetNamedItem("Name").Value

						'Exif情報の更新
						Do
							' The query reads the live child list, which RemoveChild changes
							' during the For Each. The Do repeats query and removal until no Exif
							' child is left, so all old entries are gone before new ones are
							' added.
							Dim exifNodes = From nl As Xml.XmlNode In node.ChildNodes
											Where nl.Name = "Exif"
							If exifNodes.Count = 0 Then
								Exit Do
							Else
								For Each exifInfoNode As Xml.XmlNode In exifNodes
									node.RemoveChild(exifInfoNode)
								Next
							End If
						Loop

						' Reads Exif from the image named by the file element's Name attribute,
						' relative to its library subfolder.
						Dim exifData As New [Lib].Images.ExifLib
						exifData.LoadExif(filePath)
						' Entries are added only when a byte order was detected and dsExif is
						' present; otherwise the file element ends up with no Exif children.
						If exifData.ByteOrder <> enExifByteOrder.none Then

							If IsNothing(exifData.dsExif) = False Then
								For Each exifItem As ExifInfo In exifData.dsExif
									' Each item becomes an Exif element with ID, Type and Value
									' attributes, the shape UpgradeClass_1202 later reads.
									Dim exifInfoElement As Xml.XmlElement = doc.CreateElement("Exif")
									Dim atrId As Xml.XmlAttribute = doc.CreateAttribute("ID")
									atrId.Value = exifItem.ID
									Dim atrType As Xml.XmlAttribute = doc.CreateAttribute("Type")
									atrType.Value = exifItem.Type
									Dim atrValue As Xml.XmlAttribute = doc.CreateAttribute("Value")
									atrValue.Value = exifItem.Value
									exifInfoElement.Attributes.Append(atrId)
									exifInfoElement.Attributes.Append(atrType)
									exifInfoElement.Attributes.Append(atrValue)
									node.AppendChild(exifInfoElement)
								Next
							End If
						End If

						' Byte order is stored as one letter: none gives n, big-endian gives b and
						' little-endian gives l. Append replaces an existing EBO attribute instead
						' of adding a second one, so a rerun keeps a single value.
						Dim atrByteOrder As Xml.XmlAttribute = doc.CreateAttribute("EBO")
						Select Case exifData.ByteOrder
							Case enExifByteOrder.none
								atrByteOrder.Value = "n"
							Case enExifByteOrder.bigEndian
								atrByteOrder.Value = "b"
							Case enExifByteOrder.littleEndian
								atrByteOrder.Value = "l"
						End Select
						node.Attributes.Append(atrByteOrder)
						max += 1
					End If
				Next

				'Save
				doc.Save(catalogXmlPath)

			End If

			frmSplash.PerformStep()
		Next

	End Function
End Class


''' <summary>
''' Adds a Count attribute holding the number of files to every album in data/album.xif, then marks
''' the project as 1.1.0.3.
''' </summary>
Public Class UpgradeClass_1103

	Private ProjectFolder As String, DataFolderPath As String, LibraryFolderPath As String

	Private c_ProjectPath As String
	Public Property ProjectPath As String
		Get
			Return c_ProjectPath
		End Get
		Set(value As String)
			c_ProjectPath = value
			ProjectFolder = Mid(c_ProjectPath, 1, InStrRev(c_ProjectPath, IO.Path.DirectorySeparatorChar) - 1)
			DataFolderPath = ProjectFolder & "/" & "data"
			LibraryFolderPath = ProjectFolder & "/" & "library"
		End Set
	End Property


	Private c_owner As Form

	Public Sub New(ByVal frm As Form)
		Me.c_owner = frm
	End Sub

	Private c_MSG As String
	Public ReadOnly Property MSG As String
		Get
			Return c_MSG
		End Get
	End Property


	Public Function UpgradeProject() As Boolean

		' Local here because LibraryUpd reports no progress of its own.
		Dim frmSplash As SplashForm = Nothing
		Try
			frmSplash = New SplashForm()
			frmSplash.prgValue = 0
			frmSplash.prgMaximum = 2
			frmSplash.Text = "プロジェクトをアップデート中"
			frmSplash.Msg = "プロジェクトをアップデート中"
			frmSplash.Show(c_owner)
			frmSplash.PerformStep()

			' Two steps in all, one when the splash opens and one after the album pass, matching
			' prgMaximum of 2.
			LibraryUpd()
			frmSplash.PerformStep()

			CatalogModules.WriteConfig(Me.ProjectPath, "Project Version", "1.1.0.3")
			CatalogModules.WriteConfig(Me.ProjectPath, "Project Readerble Version", "1.1.0.3")

			c_MSG = ""
			c_MSG &= vbCrLf
			c_MSG &= "【 Ver.1.1.0.3 での変更点 】" & vbCrLf
			c_MSG &= vbCrLf
			c_MSG &= "　　○機能改善" & vbCrLf
			c_MSG &= vbCrLf
			c_MSG &= "　　　・アルバム管理の枚数表示に対応" & vbCrLf
			c_MSG &= vbCrLf
			c_MSG &= "　　○不具合の修正" & vbCrLf
			c_MSG &= vbCrLf
			c_MSG &= "　　　・バージョン比較時の内部不具合の対応" & vbCrLf
			c_MSG &= vbCrLf

			Return True
		Catch ex As Exception
			Return False
		Finally
			If IsNothing(frmSplash) = False Then
				frmSplash.Close()
				frmSplash.Dispose()
				frmSplash = Nothing
			End If
		End Try

	End Function

	''' <summary>
	''' Loads album.xif from the data folder, annotates each album element directly under root, and
	''' saves the file in place. A missing album.xif throws, and UpgradeProject turns that into
	''' False.
	''' </summary>
	Private Function LibraryUpd() As Boolean

		Dim fn As String = DataFolderPath & "/" & "album.xif"

		Dim doc As New Xml.XmlDocument
		doc.Load(fn)
		Dim max As Integer = 0
		Dim albumName As String
		For Each node As Xml.XmlNode In doc("root")
			If node.Name = "album" Then
				Application.DoEvents()
				albumName = node.Attributes.GetNamedItem("DirectoryName").Value
				' The number comes from GetAlbumFileCount for the album's DirectoryName under the
				' library folder, and it is stored as decimal text, so 42 becomes "42".
				Dim cnt As Integer = GetAlbumFileCount(LibraryFolderPath, albumName)

				Dim atrCount As Xml.XmlAttribute = doc.CreateAttribute("Count")
				atrCount.Value = cnt
				' Append replaces an existing Count attribute, so a rerun refreshes the number
				' instead of duplicating it.
				node.Attributes.Append(atrCount)
				max += 1
			End If
		Next

		'Save
		doc.Save(fn)

	End Function
End Class


''' <summary>
''' Turns on three view-mode options, sets the thumbnail text colours, and marks the project as
''' 0.9.6.0. UpgradeProject changes no album or catalog file.
''' </summary>
Public Class UpgradeClass_0960

	Private ProjectFolder As String, DataFolderPath As String, LibraryFolderPath As String

	Private c_ProjectPath As String
	Public Property ProjectPath As String
		Get
			Return c_ProjectPath
		End Get
		Set(value As String)
			c_ProjectPath = value
			ProjectFolder = Mid(c_ProjectPath, 1, InStrRev(c_ProjectPath, IO.Path.DirectorySeparatorChar) - 1)
			DataFolderPath = ProjectFolder & "/" & "data"
			LibraryFolderPath = ProjectFolder & "/" & "library"
		End Set
	End Property


	Private c_owner As Form

	Public Sub New(ByVal frm As Form)
		Me.c_owner = frm
	End Sub

	Private c_MSG As String
	Public ReadOnly Property MSG As String
		Get
			Return c_MSG
		End Get
	End Property


	Public Function UpgradeProject() As Boolean

		Dim frmSplash As SplashForm = Nothing
		Try
			frmSplash = New SplashForm()
			frmSplash.prgValue = 0
			frmSplash.prgMaximum = 2
			frmSplash.Text = "プロジェクトをアップデート中"
			frmSplash.Msg = "プロジェクトをアップデート中"
			frmSplash.Show(c_owner)
			frmSplash.PerformStep()

			' Each option is written as text into the config of the file at ProjectPath. Colours
			' are six hex digits, here white text on a black background.
			CatalogModules.WriteConfig(Me.ProjectPath, "Use ViewMode XB Thumbnail", "true")
			CatalogModules.WriteConfig(Me.ProjectPath, "Use ViewMode Win Detail", "true")
			CatalogModules.WriteConfig(Me.ProjectPath, "Use ViewMode Win Tile", "true")
			CatalogModules.WriteConfig(Me.ProjectPath, "Thumbnail Text ForeColor", "FFFFFF")
			CatalogModules.WriteConfig(Me.ProjectPath, "Thumbnail Text BackColor", "000000")
			' Second of the two planned steps; the option writes together count as one.
			frmSplash.PerformStep()

			' Written after the options, so the version changes only once all five options are
			' stored.
			CatalogModules.WriteConfig(Me.ProjectPath, "Project Version", "0.9.6.0")
			CatalogModules.WriteConfig(Me.ProjectPath, "Project Readerble Version", "0.9.6.0")

			c_MSG = ""
			c_MSG &= vbCrLf
			c_MSG &= "【 Ver.0.9.6.0 での変更点 】" & vbCrLf
			c_MSG &= vbCrLf
			c_MSG &= "　　○オプション項目の追加" & vbCrLf
			c_MSG &= vbCrLf
			c_MSG &= "　　　・「使用する表示方法」" & vbCrLf
			c_MSG &= vbCrLf
			c_MSG &= "　　○不具合の修正" & vbCrLf
			c_MSG &= vbCrLf
			c_MSG &= "　　　・" & vbCrLf
			c_MSG &= vbCrLf

			Return True
		Catch ex As Exception
			Return False
		Finally
			If IsNothing(frmSplash) = False Then
				frmSplash.Close()
				frmSplash.Dispose()
				frmSplash = Nothing
			End If
		End Try

	End Function

	Private Function LibraryUpd() As Boolean

		Dim fn As String = DataFolderPath & "/" & "album.xif"

		Dim doc As New Xml.XmlDocument
		doc.Load(fn)
		Dim max As Integer = 0
		For Each node As Xml.XmlNode In doc("root")
			If node.Name = "album" Then
				Application.DoEvents()
				Dim atrLastFndFile As Xml.XmlAttribute = doc.CreateAttribute("LastDispFile")
				atrLastFndFile.Value = ""
				node.Attributes.Append(atrLastFndFile)
				max += 1
			End If
		Next

		'Save
		doc.Save(fn)

	End Function
End Class

''' <summary>
''' Adds a LastDispFile attribute to every album in data/album.xif, then marks the project as
''' 0.9.2.0.
''' </summary>
Public Class UpgradeClass_0920

	Private ProjectFolder As String, DataFolderPath As String, LibraryFolderPath As String

	Private c_ProjectPath As String
	Public Property ProjectPath As String
		Get
			Return c_ProjectPath
		End Get
		Set(value As String)
			c_ProjectPath = value
			ProjectFolder = Mid(c_ProjectPath, 1, InStrRev(c_ProjectPath, IO.Path.DirectorySeparatorChar) - 1)
			DataFolderPath = ProjectFolder & "/" & "data"
			LibraryFolderPath = ProjectFolder & "/" & "library"
		End Set
	End Property


	Private c_owner As Form

	Public Sub New(ByVal frm As Form)
		Me.c_owner = frm
	End Sub

	Private c_MSG As String
	Public ReadOnly Property MSG As String
		Get
			Return c_MSG
		End Get
	End Property


	Public Function UpgradeProject() As Boolean

		Dim frmSplash As SplashForm = Nothing
		Try
			frmSplash = New SplashForm()
			frmSplash.prgValue = 0
			frmSplash.prgMaximum = 2
			frmSplash.Text = "プロジェクトをアップデート中"
			frmSplash.Msg = "プロジェクトをアップデート中"
			frmSplash.Show(c_owner)
			frmSplash.PerformStep()

			' Runs before the version is written, so a failure in the album pass leaves the
			' project at its old version.
			LibraryUpd()
			frmSplash.PerformStep()

			CatalogModules.WriteConfig(Me.ProjectPath, "Project Version", "0.9.2.0")
			CatalogModules.WriteConfig(Me.ProjectPath, "Project Readerble Version", "0.9.2.0")

			c_MSG = ""
			c_MSG &= vbCrLf
			c_MSG &= "【 Ver.0.9.2.0 での変更点 】" & vbCrLf
			c_MSG &= vbCrLf
			c_MSG &= "　　○機能改善" & vbCrLf
			c_MSG &= vbCrLf
			c_MSG &= "　　　・インポート処理の速度改善" & vbCrLf
			c_MSG &= vbCrLf
			c_MSG &= "　　○不具合の修正" & vbCrLf
			c_MSG &= vbCrLf
			c_MSG &= "　　　・読込日時が正常に設定されていなかった不具合の対応" & vbCrLf
			c_MSG &= vbCrLf

			Return True
		Catch ex As Exception
			Return False
		Finally
			If IsNothing(frmSplash) = False Then
				frmSplash.Close()
				frmSplash.Dispose()
				frmSplash = Nothing
			End If
		End Try

	End Function

	''' <summary>
	''' Only album elements directly under root get the attribute. Append replaces one that already
	''' exists, so a rerun overwrites any value stored since then.
	''' </summary>
	Private Function LibraryUpd() As Boolean

		Dim fn As String = DataFolderPath & "/" & "album.xif"

		Dim doc As New Xml.XmlDocument
		doc.Load(fn)
		Dim max As Integer = 0
		For Each node As Xml.XmlNode In doc("root")
			If node.Name = "album" Then
				Application.DoEvents()
				Dim atrLastFndFile As Xml.XmlAttribute = doc.CreateAttribute("LastDispFile")
				atrLastFndFile.Value = ""
				node.Attributes.Append(atrLastFndFile)
				max += 1
			End If
		Next

		'Save
		doc.Save(fn)

	End Function
End Class

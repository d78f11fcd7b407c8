' Collects one search condition and two slider values for a similar-file search, and hands them
' back to the caller through properties. On load, the single row of combo boxes (row 0) gets its
' list of condition types. Picking a type fills that row's value and operator lists, reading tag
' or album names from XML files in CurrentProjectDataFolder. Execute copies the two track bars
' into errorrange and range, turns the row into a dsMACriteria entry with codes for the type and
' operator, and closes with DialogResult.OK. Cancel closes with Cancel. CurrentProjectDataFolder
' has to be set before a tag or album type is picked, since both XML paths are built from it.
Imports csCore

Imports System.Xml

Public Class FindSimilarFileOption
	Inherits csCore.Forms.csDialogBaseForm
#Region "プロパティ"
    ''' <summary>
    ''' Folder holding tag.xif and album.xif. It is only written from outside, and LoadTagInfo and
    ''' LoadAlbumInfo read it to build their paths.
    ''' </summary>
    Private c_CurrentProjectDataFolder As String
	Public WriteOnly Property CurrentProjectDataFolder() As String
		Set
			c_CurrentProjectDataFolder = Value
		End Set
	End Property

    ''' <summary>
    ''' Overwritten from TrackBar1 when execute is pressed; until then it keeps whatever the caller
    ''' set.
    ''' </summary>
    Private c_errorrange As Integer
    Public Property errorrange() As Integer
        Get
            Return c_errorrange
        End Get
        Set
            c_errorrange = Value
        End Set
    End Property

    ''' <summary>
    ''' Overwritten from TrackBar2 when execute is pressed.
    ''' </summary>
    Private c_range As Integer
    Public Property range() As Integer
        Get
            Return c_range
        End Get
        Set
            c_range = Value
        End Set
    End Property

    Private c_CurrentBmp() As BitmapInfo
    Public Property CurrentBmp() As BitmapInfo()
        Get
            Return c_CurrentBmp
        End Get
        Set
            c_CurrentBmp = Value
        End Set
    End Property

    Private c_SyoriFlg As String
    Public Property SyoriFlg() As String
        Get
            Return c_SyoriFlg
        End Get
        Set
            c_SyoriFlg = Value
        End Set
    End Property

    Private c_Type As String
    Public Property Type() As String
        Get
            Return c_Type
        End Get
        Set
            c_Type = Value
        End Set
    End Property


    ''' <summary>
    ''' Conditions built by cmdEXECUTE_Click; each element holds a type code, the entered value and
    ''' an operator code.
    ''' </summary>
    Private c_MACriteria() As dsMACriteria
	Public Property MACriteria() As dsMACriteria()
		Get
			Return c_MACriteria
		End Get
		Set
			c_MACriteria = Value
		End Set
    End Property

    Private c_UserOption As UserOptionInfo
    Public Property UserOption() As UserOptionInfo
        Get
            Return c_UserOption
        End Get
        Set
            c_UserOption = Value
        End Set
    End Property

#End Region

	''' <summary>
	''' Sizes MACriteria to one element up front, so a caller reading it after a cancel gets an
	''' array rather than Nothing.
	''' </summary>
	Public Sub New()

		' この呼び出しはデザイナーで必要です。
		InitializeComponent()

		' InitializeComponent() 呼び出しの後で初期化を追加します。
		ReDim c_MACriteria(0)
	End Sub

	'-----------------------------------------------------------------------
	'フォームロード・終了
	'-----------------------------------------------------------------------
	Private Sub Form_Load( _
				ByVal sender As Object, _
				ByVal e As System.EventArgs _
			) Handles MyBase.Load
		Dim cb As ComboBox

		Dim i As Integer
		' The loop runs once, for row 0; the row's controls are looked up by the names
		' cobTypeName, cobValue and cobMark with the row number appended.
		For i = 0 To 0
			'cobTypeName コンボボックスの作成
			cb = CType(FindControl(Me, "cobTypeName" & i), ComboBox)
			cb.Items.Clear()
            ' Both cmdEXECUTE_Click and cobTypeName_SelectedIndexChanged branch on this item text,
            ' so renaming an entry means changing it in all three places.
            cb.Items.AddRange(New String() {"", "タグ", "タグ設定数", "アルバム名", "キーワード", "ファイル名", "拡張子", "ファイルサイズ", "横の大きさ", "縦の大きさ", "作成日", "更新日", "読込日"})
			' The handler is attached before the index is set, so setting SelectedIndex to 0 below
			' already runs it for the blank entry, leaving the value and operator boxes disabled.
			AddHandler cb.SelectedIndexChanged, New System.EventHandler(AddressOf cobTypeName_SelectedIndexChanged)
			cb.SelectedIndex = 0
		Next i
	End Sub

	Private Sub Form_KeyDown( _
				ByVal sender As Object, _
				ByVal e As System.Windows.Forms.KeyEventArgs _
			) Handles MyBase.KeyDown
		If e.KeyCode = Keys.Enter Then
			' KeyPreview sends keys to the form first, so sender is the form; Enter moves focus
			' from the active control to the next tab stop.
			Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
		End If
	End Sub

	'-----------------------------------------------------------------------
	'実行ボタンクリック
	'-----------------------------------------------------------------------
	Private Sub cmdEXECUTE_Click( _
				ByVal sender As System.Object, _
			   ByVal e As System.EventArgs _
			) Handles cmdEXECUTE.Click
        ' The track bar positions are stored as plain integers, with no scaling.
        c_errorrange = Me.TrackBar1.Value
        c_range = Me.TrackBar2.Value

        '対象のコントロールシリアライズ
        Dim cb1 As ComboBox
		Dim cb2 As ComboBox
		Dim cb3 As ComboBox

		'作成される検索条件数
		ReDim c_MACriteria(0)
		Dim n As Integer = 0


		Dim i As Integer
		For i = 0 To 0
            cb1 = CType(FindControl(Me, "cobTypeName" & i), ComboBox)
            cb2 = CType(FindControl(Me, "cobValue" & i), ComboBox)
            cb3 = CType(FindControl(Me, "cobMark" & i), ComboBox)

            ' A blank type means no condition for this row.
            If Len(cb1.Text) = 0 Then
				Continue For
			End If

			'検索条件数追加
			ReDim Preserve c_MACriteria(n)

			' Each type maps to a fixed TypeName code, and the operator combo's SelectedIndex maps
			' to a Mark code. The indexes follow the item order added in
			' cobTypeName_SelectedIndexChanged, where index 0 is the blank item and gives an empty
			' Mark. Example: ファイルサイズ with 以下 (index 4) gives TypeName "filesize" and Mark "<=".
			Select Case cb1.Text
				Case "タグ"
					c_MACriteria(n).TypeName = "tag"
					c_MACriteria(n).Value = cb2.Text
					Select Case cb3.SelectedIndex
						Case 1
							c_MACriteria(n).Mark = "="
						Case 2
							c_MACriteria(n).Mark = "<>"
						Case Else
							c_MACriteria(n).Mark = ""
					End Select
				Case "タグ設定数"
					c_MACriteria(n).TypeName = "tagcnt"
					c_MACriteria(n).Value = cb2.Text
					Select Case cb3.SelectedIndex
						Case 1
							c_MACriteria(n).Mark = "="
						Case 2
							c_MACriteria(n).Mark = "<>"
						Case 3
							c_MACriteria(n).Mark = "<"
						Case 4
							c_MACriteria(n).Mark = "<="
						Case 5
							c_MACriteria(n).Mark = ">="
						Case 6
							c_MACriteria(n).Mark = ">"
						Case Else
							c_MACriteria(n).Mark = ""
					End Select
				Case "アルバム名"
					c_MACriteria(n).TypeName = "album"
					c_MACriteria(n).Value = cb2.Text
					Select Case cb3.SelectedIndex
						Case 1
							c_MACriteria(n).Mark = "="
						Case 2
							c_MACriteria(n).Mark = "<>"
						Case 3
							' For text types, indexes 3 to 5 are the prefix, contains and suffix
							' choices and become L, M and R; for example アルバム名 with を含む (index 4)
							' yields Mark "M".
							c_MACriteria(n).Mark = "L"
						Case 4
							c_MACriteria(n).Mark = "M"
						Case 5
							c_MACriteria(n).Mark = "R"
						Case Else
							c_MACriteria(n).Mark = ""
					End Select
				Case "ファイル名"
					c_MACriteria(n).TypeName = "name"
					c_MACriteria(n).Value = cb2.Text
					Select Case cb3.SelectedIndex
						Case 1
							c_MACriteria(n).Mark = "="
						Case 2
							c_MACriteria(n).Mark = "<>"
						Case 3
							c_MACriteria(n).Mark = "L"
						Case 4
							c_MACriteria(n).Mark = "M"
						Case 5
							c_MACriteria(n).Mark = "R"
						Case Else
							c_MACriteria(n).Mark = ""
					End Select
				Case "拡張子"
					c_MACriteria(n).TypeName = "ext"
					c_MACriteria(n).Value = cb2.Text
					Select Case cb3.SelectedIndex
						Case 1
							c_MACriteria(n).Mark = "="
						Case 2
							c_MACriteria(n).Mark = "<>"
						Case Else
							c_MACriteria(n).Mark = ""
					End Select
				Case "ファイルサイズ"
					c_MACriteria(n).TypeName = "filesize"
					' Value is the combo's raw text, with no numeric check even for the size and
					' dimension types.
					c_MACriteria(n).Value = cb2.Text
					Select Case cb3.SelectedIndex
						Case 1
							c_MACriteria(n).Mark = "="
						Case 2
							c_MACriteria(n).Mark = "<>"
						Case 3
							c_MACriteria(n).Mark = "<"
						Case 4
							c_MACriteria(n).Mark = "<="
						Case 5
							c_MACriteria(n).Mark = ">="
						Case 6
							c_MACriteria(n).Mark = ">"
						Case Else
							c_MACriteria(n).Mark = ""
					End Select
				Case "横の大きさ"
					c_MACriteria(n).TypeName = "width"
					c_MACriteria(n).Value = cb2.Text
					Select Case cb3.SelectedIndex
						Case 1
							c_MACriteria(n).Mark = "="
						Case 2
							c_MACriteria(n).Mark = "<>"
						Case 3
							c_MACriteria(n).Mark = "<"
						Case 4
							c_MACriteria(n).Mark = "<="
						Case 5
							c_MACriteria(n).Mark = ">="
						Case 6
							c_MACriteria(n).Mark = ">"
						Case Else
							c_MACriteria(n).Mark = ""
					End Select
				Case "縦の大きさ"
					c_MACriteria(n).TypeName = "height"
					c_MACriteria(n).Value = cb2.Text
					Select Case cb3.SelectedIndex
						Case 1
							c_MACriteria(n).Mark = "="
						Case 2
							c_MACriteria(n).Mark = "<>"
						Case 3
							c_MACriteria(n).Mark = "<"
						Case 4
							c_MACriteria(n).Mark = "<="
						Case 5
							c_MACriteria(n).Mark = ">="
						Case 6
							c_MACriteria(n).Mark = ">"
						Case Else
							c_MACriteria(n).Mark = ""
					End Select
				Case "キーワード"
					c_MACriteria(n).TypeName = "keyword"
					c_MACriteria(n).Value = cb2.Text
					Select Case cb3.SelectedIndex
						Case 1
							c_MACriteria(n).Mark = "="
						Case 2
							c_MACriteria(n).Mark = "<>"
						Case 3
							c_MACriteria(n).Mark = "L"
						Case 4
							c_MACriteria(n).Mark = "M"
						Case 5
							c_MACriteria(n).Mark = "R"
						Case Else
							c_MACriteria(n).Mark = ""
					End Select
			End Select

			'検索条件数カウントアップ
			n = n + 1
		Next i


		' The caller reads the outcome through DialogResult and then the properties after Close.
		Me.DialogResult = System.Windows.Forms.DialogResult.OK
		Me.Close()
	End Sub

	Private Sub cmdCANCEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCANCEL.Click
		' Cancel leaves errorrange, range and MACriteria untouched by this press.
		Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Close()
	End Sub
	'-----------------------------------------------------------------------
	'cobTypeNameコンボボックス変更
	'-----------------------------------------------------------------------
	Private Sub cobTypeName_SelectedIndexChanged( _
				ByVal sender As Object, _
				ByVal e As System.EventArgs _
			)
        ' GetTag on the sender gives the row number, so the same handler can serve any row's type
        ' combo.
        Dim n As Integer = GetTag(CType(sender, Control))
        Dim cbName As ComboBox = CType(FindControl(Me, "cobTypeName" & n), ComboBox)
        Dim cbValue As ComboBox = CType(FindControl(Me, "cobValue" & n), ComboBox)
        Dim cbMark As ComboBox = CType(FindControl(Me, "cobMark" & n), ComboBox)

        '初期化
        cbValue.Enabled = False
		cbMark.Enabled = False
		Select Case cbName.Text
			Case "タグ"
				cbValue.Enabled = True
				cbMark.Enabled = True
				' Lists are cleared before refilling, so switching types repeatedly doesn't stack
				' items.
				cbValue.Items.Clear()
				cbMark.Items.Clear()
				LoadTagInfo(cbValue)
				cbMark.Items.Add("")
				cbMark.Items.Add("に等しい")
				cbMark.Items.Add("に等しくない")
			Case "タグ設定数"
				cbValue.Enabled = True
				cbMark.Enabled = True
				cbValue.Items.Clear()
				cbMark.Items.Clear()
				Dim i As Integer
				' The tag-count values are the integers 1 to 20, added as numbers; execute reads
				' them back through Text.
				For i = 1 To 20
					cbValue.Items.Add(i)
				Next i
				' The order of these operator items must match the Case indexes in
				' cmdEXECUTE_Click, since only the index is read there.
				cbMark.Items.Add("")
				cbMark.Items.Add("に等しい")
				cbMark.Items.Add("に等しくない")
				cbMark.Items.Add("より少ない")
				cbMark.Items.Add("以下")
				cbMark.Items.Add("以上")
				cbMark.Items.Add("より多い")
			Case "アルバム名"
				cbValue.Enabled = True
				cbMark.Enabled = True
				cbValue.Items.Clear()
				cbMark.Items.Clear()
				LoadAlbumInfo(cbValue)
				cbMark.Items.Add("")
				cbMark.Items.Add("に等しい")
				cbMark.Items.Add("に等しくない")
				cbMark.Items.Add("が頭に付く")
				cbMark.Items.Add("を含む")
				cbMark.Items.Add("が後ろに付く")
			Case "ファイル名"
				cbValue.Enabled = True
				cbMark.Enabled = True
				' File name, extension, size, width, height and keyword get an empty value list,
				' so the value comes only from the combo's text.
				cbValue.Items.Clear()
				cbMark.Items.Clear()
				cbMark.Items.Add("")
				cbMark.Items.Add("に等しい")
				cbMark.Items.Add("に等しくない")
				cbMark.Items.Add("が頭に付く")
				cbMark.Items.Add("を含む")
				cbMark.Items.Add("が後ろに付く")
			Case "拡張子"
				cbValue.Enabled = True
				cbMark.Enabled = True
				cbValue.Items.Clear()
				cbMark.Items.Clear()
				cbMark.Items.Add("")
				cbMark.Items.Add("に等しい")
				cbMark.Items.Add("に等しくない")
			Case "ファイルサイズ"
                cbValue.Enabled = True
                cbMark.Enabled = True
                cbValue.Items.Clear()
				cbMark.Items.Clear()
                cbMark.Items.Add("")
                cbMark.Items.Add("に等しい")
                cbMark.Items.Add("に等しくない")
                cbMark.Items.Add("より小さい")
                cbMark.Items.Add("以下")
                cbMark.Items.Add("以上")
                cbMark.Items.Add("より大きい")
			Case "横の大きさ"
                cbValue.Enabled = True
                cbMark.Enabled = True
                cbValue.Items.Clear()
				cbMark.Items.Clear()
                cbMark.Items.Add("")
                cbMark.Items.Add("に等しい")
                cbMark.Items.Add("に等しくない")
                cbMark.Items.Add("より小さい")
                cbMark.Items.Add("以下")
                cbMark.Items.Add("以上")
                cbMark.Items.Add("より大きい")
			Case "縦の大きさ"
                cbValue.Enabled = True
                cbMark.Enabled = True
                cbValue.Items.Clear()
				cbMark.Items.Clear()
                cbMark.Items.Add("")
                cbMark.Items.Add("に等しい")
                cbMark.Items.Add("に等しくない")
                cbMark.Items.Add("より小さい")
                cbMark.Items.Add("以下")
                cbMark.Items.Add("以上")
                cbMark.Items.Add("より大きい")
			Case "キーワード"
				cbValue.Enabled = True
				cbMark.Enabled = True
				cbValue.Items.Clear()
				cbMark.Items.Clear()
				cbMark.Items.Add("")
				cbMark.Items.Add("に等しい")
				cbMark.Items.Add("に等しくない")
				cbMark.Items.Add("が頭に付く")
				cbMark.Items.Add("を含む")
				cbMark.Items.Add("が後ろに付く")
			Case ""
                ' Only the text is cleared; items from the previous type stay in the lists, but
                ' the boxes remain disabled.
                cbValue.Text = ""
                cbMark.Text = ""
        End Select


	End Sub
#Region "CreateAlbumForm参照"
	''' <summary>
	''' Adds a blank item, then each tag name found under the root element of tag.xif. It returns
	''' False without loading when the file is absent, leaving just the blank item; the caller
	''' ignores the return value.
	''' </summary>
	Private Function LoadTagInfo(ByVal Target As ComboBox) As Boolean

		Target.Items.Add("")

		Dim TagInfoXifFilePath As String = c_CurrentProjectDataFolder & "/tag.xif"

		If Not IO.File.Exists(TagInfoXifFilePath) Then
			Return False
		End If

		'タグ名読み込み
		Dim TagInfoXmlDocument As New XmlDocument
		' With XmlResolver set to Nothing, the document doesn't resolve external resources such as
		' DTDs while loading.
		TagInfoXmlDocument.XmlResolver = Nothing
		TagInfoXmlDocument.Load(TagInfoXifFilePath)

		Dim TagCount As Integer = 0
		' Only direct children of root named tag are read; other nodes are skipped, and each tag
		' node is expected to carry a TagName attribute.
		For Each TagInfoXmlNode As XmlNode In TagInfoXmlDocument("root")
			If TagInfoXmlNode.Name = "tag" Then
				'タグ名を格納
				Target.Items.Add(TagInfoXmlNode.Attributes.GetNamedItem("TagName").Value)
				TagCount += 1
			End If
		Next
		Return True
	End Function
	'-----------------------------------------------------------------------
	'アルバム情報の読み込み
	'-----------------------------------------------------------------------
	Private Function LoadAlbumInfo(ByVal cb2 As ComboBox) As Boolean
		' Unlike LoadTagInfo, there is no existence check, so a missing album.xif lets the
		' exception from XmlDocument.Load reach the selection handler.
		Dim strAlbumInfoXifFilePath As String = c_CurrentProjectDataFolder & "/album.xif"
		Dim xmlAlbumInfo As New XmlDocument
		xmlAlbumInfo.XmlResolver = Nothing
		xmlAlbumInfo.Load(strAlbumInfoXifFilePath)

		' Clears the list itself, so the result is the same whether or not the caller already
		' cleared it.
		cb2.Items.Clear()
		cb2.Items.Add("")

        Dim intAlbumCount As Integer = 0
        ' Reads direct children of root named album and adds each one's AlbumName attribute after
        ' the blank item.
        For Each xndAlbumInfo As XmlNode In xmlAlbumInfo("root")
            If xndAlbumInfo.Name = "album" Then
                'アルバム名を格納
                cb2.Items.Add(xndAlbumInfo.Attributes.GetNamedItem("AlbumName").Value)
                intAlbumCount += 1
            End If
        Next

		Return True
	End Function

#End Region
End Class

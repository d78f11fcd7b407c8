' Exposes this form's state through properties and builds its window title; the six album, tag and
' keyword bitmap properties each read the Bmp list of the state object that GetState returns for
' one xbFindType, while the other properties simply read and write the c_ backing fields.
Imports csCore.Lib.Images

Partial Public Class XB
	Inherits csCore.Forms.csXBForm

#Region "メンバー変数"

#End Region
#Region "Public Unused"
	''' <summary>
	''' Returns False and has no other effect.
	''' </summary>
	Public Overloads Shared Function dummy() As Boolean
		Return False
	End Function
#End Region
#Region "Public Property"
	Public Property TargetIndex() As Integer
		Get
			Return c_TargetIndex
		End Get
		Set(ByVal value As Integer)
			c_TargetIndex = value
		End Set
	End Property

	''' <summary>
	''' Hands back the dsCurrentBmp list reference itself, so callers see and change the same list
	''' this form holds.
	''' </summary>
	Public Overrides ReadOnly Property CurrentBmp As List(Of csCore.BitmapInfo)
		Get
			Return dsCurrentBmp
		End Get
	End Property
	Public Overrides ReadOnly Property CurrentTagList As List(Of csCore.TagInfo)
		Get
			Return Me.TagList
		End Get
	End Property
	'アルバムの全てを取得
	Public Overrides ReadOnly Property AlbumBmp As List(Of csCore.BitmapInfo)
		Get
			' Calls GetState on each read, so the list reflects whatever state is stored for Album
			' at that moment; the sibling properties differ only in the xbFindType passed.
			Return GetState(csCore.xbFindType.Album).Bmp
		End Get
	End Property
	'アルバムの全てを取得
	Public Overrides ReadOnly Property AlbumFileBmp As List(Of csCore.BitmapInfo)
		Get
			Return GetState(csCore.xbFindType.AlbumFile).Bmp
		End Get
	End Property
	Public Overrides ReadOnly Property TagBmp As List(Of csCore.BitmapInfo)
		Get
			Return GetState(csCore.xbFindType.Tag).Bmp
		End Get
	End Property
	Public Overrides ReadOnly Property TagFileBmp As List(Of csCore.BitmapInfo)
		Get
			Return GetState(csCore.xbFindType.TagFile).Bmp
		End Get
	End Property
	Public Overrides ReadOnly Property KeywordBmp As List(Of csCore.BitmapInfo)
		Get
			Return GetState(csCore.xbFindType.Keyword).Bmp
		End Get
	End Property
	Public Overrides ReadOnly Property KeywordFileBmp As List(Of csCore.BitmapInfo)
		Get
			Return GetState(csCore.xbFindType.KeywordFile).Bmp
		End Get
	End Property

	Public Property Processing As Boolean
		Get
			Return c_Processing
		End Get
		Set(ByVal value As Boolean)
			c_Processing = value
		End Set
	End Property
	''' <summary>サスペンドモードかどうか</summary>
	Public Property Suspend As Boolean
		Get
			Return c_Suspend
		End Get
		Set(ByVal value As Boolean)
			c_Suspend = value
		End Set
	End Property
	''' <summary>終了イベント</summary>
	Public Property ExitEvents() As Boolean
		Get
			Return c_ExitEvents
		End Get
		Set(ByVal Value As Boolean)
			c_ExitEvents = Value
		End Set
	End Property
#End Region
#Region "Exif Wrapper"
	Private Function iExifLoad() As Boolean
		' Passes through iExifCreate's result for the shared iExif resource.
		Return iExifCreate(csCore.GlobalResource.iExif)
	End Function
#End Region

	'******************************************************************************
	'機能      :ウインドのタイトル文字列を設定する
	'
	'パラメータ:DispText As String    (I/ )追加的名表示名（任意)
	'
	'機能説明  :開発時/評価時/プロジェクトのタイトルをセットする
	'
	'備考      :
	'
	'******************************************************************************
	Private Sub SetFormText(Optional ByVal DispText As String = "")
		Dim MeText As String = ""

		' The title is built in a fixed order: product name and version, then the license-mode
		' marker, then the project name, then DispText.
		MeText = "" + Application.ProductName + " (ver." + Application.ProductVersion + ")　"

		' Only Test and Evaluation add a marker; any other license mode leaves the text unchanged.
		Select Case LicenseMode
			Case csCore.xbLicenseMode.Test
				MeText = MeText & " 【テストモード】 "
			Case csCore.xbLicenseMode.Evaluation
				MeText = MeText & " 【評価モード】 "
		End Select
		If Len(CurrentProjectName) Then
			MeText = MeText + "　【" + CurrentProjectName + "】"
		End If

		If Len(DispText) Then
			MeText = MeText + "  -  " + DispText + "  "

		End If
		Me.Text = MeText
	End Sub

End Class

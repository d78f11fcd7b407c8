' Collects the album name, output image type, quality and size for a conversion, and the caller
' reads them back through the read-only properties, which return whatever the controls currently
' hold. On load, the type list is filled and the quality and size track bars are given starting
' values. The track bars and their numeric boxes keep each other in step through the Scroll and
' ValueChanged handlers. Execute reports OK only when an album name has been entered, and Cancel
' simply closes the form.
Option Explicit On

Public Class ImageConvertForm
#Region "プロパティ"

	''' <summary>アルバム名を取得</summary>
	Public ReadOnly Property AlbumName As String
		Get
			Return txtALBUM_NAME.Text
		End Get
	End Property

	''' <summary>画像種類を取得</summary>
	Public ReadOnly Property FileType As String
		Get
			' Returns the display text of the chosen item, for example "JPEG(*.jpg)", not an index
			' or an extension.
			Return cobFILE_TYPE.Text
		End Get
	End Property

	''' <summary>画像品質を取得</summary>
	Public ReadOnly Property FileQuality As Integer
		Get
			Return tckFILE_QUALITY.Value
		End Get
	End Property

	''' <summary>画像の大きさを取得</summary>
	Public ReadOnly Property PictureSize As Integer
		Get
			Return tckPICTURE_SIZE.Value
		End Get
	End Property

#End Region

#Region "イベント処理"
#Region "フォーム"

	''' <summary>フォームを初期化</summary>
	Private Sub InitForm()

		'ファイル種類選択を初期化
		cobFILE_TYPE.Items.Clear()
		cobFILE_TYPE.Items.AddRange({"JPEG(*.jpg)", "PNG(*.png)"})
		cobFILE_TYPE.SelectedIndex = 0
		'品質を初期化
		tckFILE_QUALITY.Value = 80
		' Setting Value in code does not raise Scroll, so the handler is called directly to copy
		' the starting value of 80 into the numeric box.
		tckFILE_QUALITY_Scroll(tckFILE_QUALITY, New EventArgs)
		'大きさを初期化
		tckPICTURE_SIZE.Value = 100
		tckPICTURE_SIZE_Scroll(tckPICTURE_SIZE, New EventArgs)

	End Sub

	Private Sub Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
		Call InitForm()
	End Sub

#End Region

#Region "ボタン"

	Private Sub cmdEXEC_Click(sender As Object, e As EventArgs) Handles cmdEXEC.Click

		' Len treats an empty or Nothing text as 0, so the form stays open until a name is typed.
		If Len(txtALBUM_NAME.Text) = 0 Then
			MsgBox("アルバム名を指定してください")
			txtALBUM_NAME.Select()
			Exit Sub
		End If

		'DialogResult設定　実行ボタン
		DialogResult = DialogResult.OK

		'フォームを非表示
		Me.Close()

	End Sub

	Private Sub cmdCANCEL_Click(sender As Object, e As EventArgs) Handles cmdCANCEL.Click
		' DialogResult is not set here; a form shown with ShowDialog reports Cancel when it is
		' closed this way.
		Me.Close()
	End Sub

#End Region
#Region "その他"

	Private Sub tckFILE_QUALITY_Scroll(sender As Object, e As EventArgs) Handles tckFILE_QUALITY.Scroll
		' Writing the numeric box raises its ValueChanged, which writes the same value back to the
		' track bar; Scroll is not raised by that, so the two do not loop.
		nudFILE_QUALITY.Value = tckFILE_QUALITY.Value
	End Sub

	Private Sub tckPICTURE_SIZE_Scroll(sender As Object, e As EventArgs) Handles tckPICTURE_SIZE.Scroll
		nudPICTURE_SIZE.Value = tckPICTURE_SIZE.Value
	End Sub

	Private Sub nudFILE_QUALITY_ValueChanged(sender As Object, e As EventArgs) Handles nudFILE_QUALITY.ValueChanged
		tckFILE_QUALITY.Value = CInt(nudFILE_QUALITY.Value)
	End Sub

	Private Sub nudPICTURE_SIZE_ValueChanged(sender As Object, e As EventArgs) Handles nudPICTURE_SIZE.ValueChanged
		tckPICTURE_SIZE.Value = CInt(nudPICTURE_SIZE.Value)
	End Sub
#End Region
#End Region

End Class

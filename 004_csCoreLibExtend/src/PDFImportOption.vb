''' <summary>
''' Dialog that gathers image settings for a PDF import: the caller shows it, checks the dialog
''' result, then reads the file type, quality and size properties straight from the controls. On
''' load, InitForm sets the defaults, and paired slider and numeric-box handlers keep each pair
''' showing the same value.
''' </summary>
Public Class PDFImportOption
    ''' <summary>
    ''' [PROPERTY]ファイルタイプ
    ''' </summary>
    Public ReadOnly Property FileType() As String
        Get
            ' Returns the displayed item text, such as "JPEG(*.jpg)", not a bare extension.
            Return cobFILE_TYPE.Text
        End Get
    End Property

    ''' <summary>
    ''' [PROPERTY]ファイル品質
    ''' </summary>
    Public ReadOnly Property FileQuality() As Integer
        Get
            ' Taken from the slider, which the numeric box keeps in step, so this is 80 unless the
            ' user changed it.
            Return tckFILE_QUALITY.Value
        End Get
    End Property

    ''' <summary>
    ''' [PROPERTY]画像の大きさ
    ''' </summary>
    Public ReadOnly Property PictureSize() As Integer
        Get
            Return tckPICTURE_SIZE.Value
        End Get
    End Property

#Region "Private_function"
    ''' <summary>
    ''' [INIT]初期化処理
    ''' </summary>
    Private Sub InitForm()
        '-- ｺﾝﾎﾞﾎﾞｯｸｽの設定
        cobFILE_TYPE.Items.Clear()
        cobFILE_TYPE.Items.AddRange(New String() {"JPEG(*.jpg)"})
        cobFILE_TYPE.SelectedIndex = 0

        '---------------------------------
        '-- 変換品質(初期値80%)
        tckFILE_QUALITY.Value = 80
        ' Setting Value in code does not raise Scroll, so the handler is called directly to copy
        ' 80 into the numeric box.
        tckFILE_QUALITY_Scroll(tckFILE_QUALITY, New EventArgs())

        '-- 変換する画像の大きさ(初期値100%)
        tckPICTURE_SIZE.Value = 100
        ' Called directly for the same reason, copying 100 into the numeric box.
        tckPICTURE_SIZE_Scroll(tckPICTURE_SIZE, New EventArgs())

        '-- アウトラインで取り込む(初期値 NOn-check)
        chkIMPORT_OUTLINE.Checked = False
        '-- ※XBOOK2では有効
        chkIMPORT_OUTLINE.Enabled = False
    End Sub

#End Region

#Region "Event_function"
    ''' <summary>
    ''' フォームのロード
    ''' </summary>
    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '-- 初期化処理
        Call InitForm()
    End Sub

    ''' <summary>
    ''' インポートボタンのクリックイベント
    ''' </summary>
    Private Sub cmdEXEC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEXEC.Click
        ' Setting OK is the only way the caller can tell an import from a cancel.
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' キャンセルボタンのクリックイベント
    ''' </summary>
    Private Sub cmdCANCEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCANCEL.Click
        ' DialogResult is left unset, so ShowDialog reports Cancel.
        Me.Close()
    End Sub

    ''' <summary>
    ''' [画像品質]スライダーバーのｽｸﾛｰﾙイベント
    ''' </summary>
    Private Sub tckFILE_QUALITY_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tckFILE_QUALITY.Scroll
        ' The numeric box then writes the same value back to the slider, which raises no Scroll,
        ' so the round trip stops there.
        nudFILE_QUALITY.Value = tckFILE_QUALITY.Value
    End Sub

    ''' <summary>
    ''' [画像の大きさ]スライダーバーのｽｸﾛｰﾙイベント
    ''' </summary>
    Private Sub tckPICTURE_SIZE_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tckPICTURE_SIZE.Scroll
        nudPICTURE_SIZE.Value = tckPICTURE_SIZE.Value
    End Sub

    ''' <summary>
    ''' [画像品質]ヌメリックアップダウンの値変更イベント
    ''' </summary>
    Private Sub nudFILE_QUALITY_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudFILE_QUALITY.ValueChanged
        tckFILE_QUALITY.Value = CType(nudFILE_QUALITY.Value, Integer)
    End Sub

    ''' <summary>
    ''' [画像の大きさ]ヌメリックアップダウンの値変更イベント
    ''' </summary>
    Private Sub nudPICTURE_SIZE_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudPICTURE_SIZE.ValueChanged
        tckPICTURE_SIZE.Value = CType(nudPICTURE_SIZE.Value, Integer)
    End Sub

#End Region

End Class

' Shows a modal dialog that collects an album name and a tag import mode and stores them in public
' properties for the caller to read after an OK result. Before opening, the caller supplies the
' two tag setting paths and the bitmap list. The two setting buttons pass these values on to child
' dialogs, along with the tag list taken from the application's first open form.
Imports csCore.Forms.csXBForm

Public Class NetDanbooruCreateAlbum
    Inherits csCore.Forms.csDialogBaseForm

    Private c_AlbumName As String
    ''' <summary>
    ''' Holds 1 when tags that have no conversion rule are kept, otherwise 0; it only matters when
    ''' TagImportOption is 1.
    ''' </summary>
    Private c_TagConvertOption As Integer
    ''' <summary>
    ''' Holds 1 to convert tags on import, 2 to import them unchanged, or 3 to import none.
    ''' </summary>
    Private c_TagImportOption As Integer
    ''' <summary>
    ''' Set by the caller and handed unchanged to the tag convert dialog.
    ''' </summary>
    Private c_CurrentTagConvertPath As String
    ''' <summary>
    ''' Set by the caller and handed unchanged to the tag remove dialog.
    ''' </summary>
    Private c_CurrentTagRemovePath As String
    ''' <summary>
    ''' Given to both child dialogs so they can work on the same bitmaps.
    ''' </summary>
    Private c_BmpList As List(Of csCore.BitmapInfo)

#Region " プロパティ "
    Public Property AlbumName() As String
        Get
            Return Me.c_AlbumName
        End Get
        Set(ByVal Value As String)
            Me.c_AlbumName = Value
        End Set
    End Property
    Public Property TagImportOption() As Integer
        Get
            Return Me.c_TagImportOption
        End Get
        Set(ByVal value As Integer)
            Me.c_TagImportOption = value
        End Set
    End Property
    Public Property TagConvertOption() As Integer
        Get
            Return Me.c_TagConvertOption
        End Get
        Set(ByVal value As Integer)
            Me.c_TagConvertOption = value
        End Set
    End Property
    Public Property CurrentTagConvertPath() As String
        Get
            Return Me.c_CurrentTagConvertPath
        End Get
        Set(ByVal value As String)
            Me.c_CurrentTagConvertPath = value
        End Set
    End Property
    Public Property CurrentTagRemovePath() As String
        Get
            Return Me.c_CurrentTagRemovePath
        End Get
        Set(ByVal value As String)
            Me.c_CurrentTagRemovePath = value
        End Set
    End Property
    Public Property BmpList() As List(Of csCore.BitmapInfo)
        Get
            Return Me.c_BmpList
        End Get
        Set(ByVal value As List(Of csCore.BitmapInfo))
            Me.c_BmpList = value
        End Set
    End Property
#End Region

    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The first import mode and the keep-unconverted-tags box are checked by default, so
        ' cmdCREATE always finds a checked radio button unless the user changes it.
        Me.rdoTAGOPT_1.Checked = True
        Me.chkTAGOPT_1.Checked = True
    End Sub

    Private Sub Form_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Enter Then ''エンターで次へ
            ' Enter moves focus to the next tab stop, including nested controls, and wraps from
            ' the last control back to the first.
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub
    Private Sub cmdCREATE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCREATE.Click
        ''==================================
        ''アルバム名指定の有無チェック
        ''==================================
        If Len(Me.txtAlbumName.Text) = 0 Then
            MsgBox("アルバム名を指定してください")
            Me.txtAlbumName.Select()
            Exit Sub
        End If
        ''--------------------------------------------------
        ''アルバム名をプロパティに格納
        ''--------------------------------------------------
        Me.c_AlbumName = Me.txtAlbumName.Text

        ''--------------------------------------------------
        ''ラジオボタンのチェック状態からインポートオプションを格納
        ''--------------------------------------------------
        Select Case True
            ' Select Case True picks the first radio button that is checked; if none were checked,
            ' both options would keep their earlier values.
            Case Me.rdoTAGOPT_1.Checked
                ' The string literal is converted to Integer, so "1" is stored as 1.
                Me.TagImportOption = "1" ''変換して取り込む
                If Me.chkTAGOPT_1.Checked Then
                    Me.TagConvertOption = "1"  ''変換未設定のタグを残す
                Else
                    Me.TagConvertOption = "0"  ''変換未設定のタグを残さない
                End If
            ' Modes 2 and 3 always force TagConvertOption to 0, whatever the checkbox shows.
            Case Me.rdoTAGOPT_2.Checked
                Me.TagImportOption = "2"   ''そのまま取り込む
                Me.TagConvertOption = "0" ''変換未設定のタグを残さない
            Case Me.rdoTAGOPT_3.Checked
                Me.TagImportOption = "3"   ''取り込まない(すべて消去)
                Me.TagConvertOption = "0" ''変換未設定のタグを残さない
        End Select

        ''--------------------------------------------------
        ''アルバム名をセットして終了
        ''--------------------------------------------------
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdCANCEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCANCEL.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub rdoTAGOPT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoTAGOPT_3.Click, rdoTAGOPT_2.Click, rdoTAGOPT_1.Click
        ' Each mode enables only the buttons it uses: mode 1 enables both setting buttons and the
        ' checkbox, mode 2 enables only the remove setting, and mode 3 disables all three.
        Select Case True
            Case Me.rdoTAGOPT_1.Checked
                cmdTAG_CNV_SETTING.Enabled = True   ''タグ変換設定ボタン
                Me.cmdTAG_REMOVE_SETTING.Enabled = True
                chkTAGOPT_1.Enabled = True ''「変換未設定のタグも取り込む」チェックボタン
            Case Me.rdoTAGOPT_2.Checked
                cmdTAG_CNV_SETTING.Enabled = False   ''タグ変換設定ボタン
                Me.cmdTAG_REMOVE_SETTING.Enabled = True
                chkTAGOPT_1.Enabled = False ''「変換未設定のタグも取り込む」チェックボタン
            Case Me.rdoTAGOPT_3.Checked
                cmdTAG_CNV_SETTING.Enabled = False   ''タグ変換設定ボタン
                Me.cmdTAG_REMOVE_SETTING.Enabled = False
                chkTAGOPT_1.Enabled = False ''「変換未設定のタグも取り込む」チェックボタン
        End Select
    End Sub

    Private Sub cmdTAG_CNV_SETTING_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTAG_CNV_SETTING.Click
        Dim frmTagConv = New quasaTro.NetDanbooruTagConvertForm
        frmTagConv.CurrentTagConvertPath = Me.CurrentTagConvertPath
        frmTagConv.BmpList = Me.BmpList
        ' OpenForms(0) is the first form opened in the application; the cast throws if that form
        ' is not a csXBForm.
        frmTagConv.TagList = CType(Application.OpenForms(0), csCore.Forms.csXBForm).CurrentTagList
        If frmTagConv.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
        End If
        ' A form shown with ShowDialog is hidden rather than disposed when it closes, so it has to
        ' be disposed here.
        frmTagConv.Dispose()

    End Sub

    Private Sub cmdTAG_REMOVE_SETTING_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTAG_REMOVE_SETTING.Click
        Dim frmTagRem = New quasaTro.NetDanbooruTagRemoveForm
        frmTagRem.CurrentTagRemovePath = Me.CurrentTagRemovePath
        frmTagRem.BmpList = Me.BmpList
        ' Gets the same tag list as the convert dialog, read from the application's first open
        ' form.
        frmTagRem.TagList = CType(Application.OpenForms(0), csCore.Forms.csXBForm).CurrentTagList
        If frmTagRem.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
        End If
        frmTagRem.Dispose()
    End Sub
End Class

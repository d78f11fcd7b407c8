''' <summary>
''' Dialog that asks for an album name, either for a new album or to rename an existing one. The
''' caller sets SyoriFlg ("1" for new, "2" for rename) and, when renaming, AlbumName before showing
''' the form. Form_Load uses the flag to set the caption and prefill the text box. cmdCREATE_Click
''' checks the name, saves it to AlbumName and, for a new album, sets AlbumDirectoryName from the
''' current time. The caller should read those values only after the dialog returns OK.
''' </summary>
Public Class CreateAlbum
    Inherits csCore.Forms.csDialogBaseForm

    '呼び出し元から設定されるパラメータ
    Private c_CurrentProjectDataFolder As String
    Private c_CurrentProjectLibraryFolder As String
    Private c_CurrentProjectThumbFolder As String
    Private c_CurrentAlbumDirectoryName As String
    Private c_AlbumName As String
    ''' <summary>
    ''' Only cmdCREATE_Click writes this, and only in new-album mode; in any other mode it keeps
    ''' whatever value it already had.
    ''' </summary>
    Private c_AlbumDirectoryName As String
    Private c_SyoriFlg As String

    Public WriteOnly Property CurrentProjectDataFolder() As String
        Set(ByVal value As String)
            c_CurrentProjectDataFolder = value
        End Set
    End Property
    Public WriteOnly Property CurrentProjectLibraryFolder() As String
        Set(ByVal value As String)
            c_CurrentProjectLibraryFolder = value
        End Set
    End Property
    Public WriteOnly Property CurrentProjectThumbFolder() As String
        Set(ByVal value As String)
            c_CurrentProjectThumbFolder = value
        End Set
    End Property
    Public WriteOnly Property CurrentAlbumDirectoryName() As String
        Set(ByVal value As String)
            c_CurrentAlbumDirectoryName = value
        End Set
    End Property
    Public Property SyoriFlg() As String
        Get
            Return c_SyoriFlg
        End Get
        Set(ByVal value As String)
            c_SyoriFlg = value
        End Set
    End Property
    Public Property AlbumName() As String
        Get
            Return c_AlbumName
        End Get
        Set(ByVal value As String)
            c_AlbumName = value
        End Set
    End Property
    '呼び出し元から参照されるパラメータ
    Public ReadOnly Property AlbumDirectoryName() As String
        Get
            Return c_AlbumDirectoryName
        End Get
    End Property

    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'フォームの初期動作
        'SyoriFlgは、処理フラグとして1=新規登録、2=変更とする
        If Len(Me.SyoriFlg) = 0 Then
            Me.SyoriFlg = "1"
        End If
        Select Case Me.SyoriFlg
            Case "1"  '新規登録
                Me.Text = "アルバムの新規作成"
            Case "2" '編集
                Me.Text = "アルバム名の変更"
                Me.txtAlbumName.Text = Me.AlbumName
            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' SelectNextControl is called with wrap set to True, so pressing Enter on the last tab stop
    ''' moves focus back to the first.
    ''' </summary>
    Private Sub Form_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        'FormのキープレビューをTrueにしておき、キーイベントをフォームで受け取る
        'もしエンター処理ならば、フォーカスのある位置に応じてTabキーを押した事にする
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            '次のコントロールのフォーカス
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub cmdCREATE_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCREATE.Click
        'タイトルチェック
        If Len(Me.txtAlbumName.Text) = 0 Then
            MsgBox("アルバム名を指定して下さい", MsgBoxStyle.OkOnly)
            Me.txtAlbumName.Select()
            Exit Sub
        End If
        Dim getNow As String
        Select Case Me.SyoriFlg
            Case "1"  '新規登録
                ' HH is the 24-hour clock, so 2 PM appears as 14, and the seconds field means a
                ' new name is produced each second.
                getNow = Format(Now, "yyyy.MM.dd.HH.mm.ss")
                c_AlbumDirectoryName = getNow
            Case "2" '編集
            Case Else
                'アルバムディレクトリ名は処理前と同一
        End Select
        c_AlbumName = Me.txtAlbumName.Text

        ' This value is what ShowDialog returns to the caller; cancelling returns Cancel and
        ' leaves the properties as they were.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdCANCEL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCANCEL.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtAlbumName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAlbumName.KeyDown
        '登録ボタンのイベント(クリック)を発生する。
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            ' PerformClick sends Enter through the same validation as clicking the button.
            Me.cmdCREATE.PerformClick()
        End If

    End Sub
End Class

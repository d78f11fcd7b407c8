' A modal dialog that collects a mini album name and a display name, to create, copy or rename a
' mini album entry. Before showing it, the caller sets SyoriFlg, MiniAlbumName, DisplayName,
' MAList and Index. On load, the mode picks the caption and the starting text. On OK, both names
' are checked for blanks and for a case-insensitive clash with other list entries, then written
' back to the properties. Typing in the name box copies the text into the display name box.
Imports System
Imports System.ComponentModel
Imports System.Windows.Forms

Public Class MiniAlbumSettingCreateForm
    Inherits csCore.Forms.csDialogBaseForm

    '処理種別[1:新規作成/2:コピー作成/3:名前を変更]
    Private c_SyoriFlg As String
    'ユーザー用指標
    Private c_MAList As List(Of csCore.MAInfo)
    'ミニアルバム名
    Private c_MiniAlbumName As String
    '表示名
    Private c_DisplayName As String
    'インデックス
    Public c_Index As Integer

    Public Property SyoriFlg() As String
        Get
            Return c_SyoriFlg
        End Get
        Set(ByVal Value As String)
            c_SyoriFlg = Value
        End Set
    End Property

    Public Property MAList() As List(Of csCore.MAInfo)
        Get
            Return c_MAList
        End Get
        Set(ByVal Value As List(Of csCore.MAInfo))
            c_MAList = Value
        End Set
    End Property

    Public Property MiniAlbumName() As String
        Get
            Return c_MiniAlbumName
        End Get
        Set(ByVal Value As String)
            c_MiniAlbumName = Value
        End Set
    End Property

    Public Property DisplayName() As String
        Get
            Return c_DisplayName
        End Get
        Set(ByVal Value As String)
            c_DisplayName = Value
        End Set
    End Property

    Public Property Index() As Integer
        Get
            Return c_Index
        End Get
        Set(ByVal Value As Integer)
            c_Index = Value
        End Set
    End Property

    '初期設定
    '  在り方：Private
    Private Sub InitForm()
        ' An unset or empty mode falls back to new creation ("1").
        If Len(SyoriFlg) = 0 Then SyoriFlg = "1"
        Select Case SyoriFlg
            Case "1"
                Text = "ミニアルバムファイルの新規作成"
                txtMINIALBUM_NAME.Text = ""
                txtDISPLAY_NAME.Text = ""
                ' Index -1 matches no list position, so the duplicate check on OK compares against
                ' every entry.
                Index = -1
            Case "2"
                Text = "ミニアルバムファイルのコピー(" & MiniAlbumName & "から)"
                txtMINIALBUM_NAME.Text = ""
                txtDISPLAY_NAME.Text = ""
                Index = -1
            Case "3"
                Text = "ミニアルバムファイルの名前変更"
                ' Setting this text fires TextChanged, which overwrites the display name box, so
                ' the display name must be set after this line.
                txtMINIALBUM_NAME.Text = MiniAlbumName
                txtDISPLAY_NAME.Text = DisplayName
                ' Rename mode needs Index to be a valid position in MAList; a "system" entry keeps
                ' its name locked and only its display name can change.
                If MAList(Index).Type = "system" Then
                    txtMINIALBUM_NAME.Enabled = False
                End If
        End Select
        If txtMINIALBUM_NAME.Enabled = True Then
            txtMINIALBUM_NAME.Select()
        Else
            txtDISPLAY_NAME.Select()
        End If
    End Sub

    '画面がロードされる時の初期設定処理
    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitForm()
    End Sub

    'オーケーボタンの処理 
    '  在り方：Private
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If Len(txtMINIALBUM_NAME.Text) = 0 Then
            MsgBox("ミニアルバム名を指定してください")
            txtMINIALBUM_NAME.Select()
            Exit Sub
        End If
        ' The text is converted to half-width before trimming, so a name made only of full-width
        ' spaces also counts as blank.
        If Len(Trim(StrConv(txtMINIALBUM_NAME.Text, VbStrConv.Narrow))) = 0 Then
            MsgBox("有効な名前を指定してください")
            txtMINIALBUM_NAME.Select()
            Exit Sub
        End If
        If Len(txtDISPLAY_NAME.Text) = 0 Then
            MsgBox("表示名を指定してください")
            txtDISPLAY_NAME.Select()
            Exit Sub
        End If
        If Len(Trim(StrConv(txtDISPLAY_NAME.Text, VbStrConv.Narrow))) = 0 Then
            MsgBox("有効な名前を指定してください")
            txtDISPLAY_NAME.Select()
            Exit Sub
        End If
        If MAList.Count <> 0 Then
            Dim I As Integer
            For I = 0 To MAList.Count - 1
                ' Skipping Index lets an entry being renamed keep its own name. For example,
                ' renaming entry 2 to its current name passes, while matching entry 0's name
                ' fails.
                If Index <> I Then
                    ' CompareMethod.Text ignores case, so "Album" clashes with "album"; the
                    ' untrimmed text is compared.
                    If StrComp(MAList(I).Name, txtMINIALBUM_NAME.Text, CompareMethod.Text) = 0 Then
                        MsgBox("指定されたミニアルバム名は既に存在する為、使用出来ません" & vbCrLf & _
                               "別の名前を指定してください")
                        txtMINIALBUM_NAME.Select()
                        Exit Sub
                    End If
                End If
            Next
        End If
        ' The properties change only after every check passes; the caller should read them only
        ' when DialogResult is OK.
        MiniAlbumName = txtMINIALBUM_NAME.Text
        DisplayName = txtDISPLAY_NAME.Text
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    '閉じるボタンの処理
    '　在り方：Private 
    Private Sub cmdCANCEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCANCEL.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtMINIALBUM_NAME_TextChanged(sender As Object, e As EventArgs) Handles txtMINIALBUM_NAME.TextChanged

        ' Each edit of the name replaces whatever was typed as the display name.
        txtDISPLAY_NAME.Text = txtMINIALBUM_NAME.Text

    End Sub
End Class

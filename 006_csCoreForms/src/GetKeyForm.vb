''' <summary>
''' A dialog that captures one key combination, shows it as text in lblKeys and hands it back split
''' into four Keys values. The caller sets Keys1 to Keys4 and ValidateKeys before showing it, since
''' Form_Load renders those four values into the label. Form_KeyDown rewrites the label on every
''' press, and Form_KeyUp then clears text for combinations that are not allowed. cmdSET rejects
''' text found in ValidateKeys, converts the label back into Keys1 to Keys4 and closes with OK,
''' while cmdCANCEL closes with Cancel.
''' </summary>
Public Class GetKeyForm

    '有効な文字列かどうかを検証するための文字列配列（上書き用）
    Public Property ValidateKeys As String()
        Get
            Return c_ValidateKeys
        End Get
        Set(ByVal value As String())
            c_ValidateKeys = value
        End Set
    End Property

#Region "実装部"
    ''' <summary>
    ''' Label texts already used elsewhere; cmdSET compares the captured text against each entry for
    ''' an exact match.
    ''' </summary>
    Private c_ValidateKeys As String()
    Private c_Keys1 As Keys
    Private c_Keys2 As Keys
    Private c_Keys3 As Keys
    Private c_Keys4 As Keys

    ''' <summary>
    ''' Lets the caller read the final text after the dialog closes.
    ''' </summary>
    Public ReadOnly Property KeysString As String
        Get
            Return lblKeys.Text
        End Get
    End Property
    Public Property Keys1 As Keys
        Get
            Return c_Keys1
        End Get
        Set(ByVal value As Keys)
            c_Keys1 = value
        End Set
    End Property
    Public Property Keys2 As Keys
        Get
            Return c_Keys2
        End Get
        Set(ByVal value As Keys)
            c_Keys2 = value
        End Set
    End Property
    Public Property Keys3 As Keys
        Get
            Return c_Keys3
        End Get
        Set(ByVal value As Keys)
            c_Keys3 = value
        End Set
    End Property
    Public Property Keys4 As Keys
        Get
            Return c_Keys4
        End Get
        Set(ByVal value As Keys)
            c_Keys4 = value
        End Set
    End Property

    Private Sub InitForm()
        ' The four stored keys are passed in property order to build the starting text.
        lblKeys.Text = GetKeysString(Keys1, Keys2, Keys3, Keys4)
        Me.Select()
    End Sub

    Private Sub Form_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        InitForm()
    End Sub

    Private Sub Form_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Handled is set before the Tab check, so even Tab gets no default handling here.
        e.Handled = True
        'tabは無視
        If e.KeyCode = Keys.Tab Then Exit Sub

        ' A modifier that is not held stays Keys.None; Ctrl+Shift+A becomes GetKeysString(Control,
        ' Shift, None, A).
        Dim Key1 As Keys
        Dim Key2 As Keys
        Dim Key3 As Keys

        If e.Control Then
            Key2 = Keys.Control
        End If
        If e.Shift Then
            Key3 = Keys.Shift
        End If
        If e.Alt Then
            Key1 = Keys.Alt
        End If

        'したキーを表示
        lblKeys.Text = GetKeysString(Key2, Key3, Key1, e.KeyCode)
    End Sub
    ''' <summary>
    ''' Validation waits for key release because one keystroke can raise more than one KeyDown, so
    ''' the label only holds the final combination here.
    ''' </summary>
    Private Sub Form_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        '許容できない組み合わせであれば、キーテキストをクリア
        '1文字打ったイベント扱いでも、2イベントのキーノックダウンを発生している為、
        'キーアップ時に確認する
        If e.KeyCode = Keys.Tab Then
            ' Tab is the way to move focus to the set button, since KeyDown swallows it.
            cmdSET.Select()
            Exit Sub
        End If
        Dim bAlt As Boolean
        Dim bCtrl As Boolean
        Dim bShift As Boolean
        ' Texts made of modifiers alone, such as "Ctrl + Shift", are cleared because they lack a
        ' main key.
        Select Case lblKeys.Text
            Case "Ctrl" : lblKeys.Text = ""
            Case "Ctrl + Alt" : lblKeys.Text = ""
            Case "Ctrl + Shift" : lblKeys.Text = ""
            Case "Ctrl + Shift + Alt" : lblKeys.Text = ""
            Case "Shift" : lblKeys.Text = ""
            Case "Shift + Alt" : lblKeys.Text = ""
            Case "Alt" : lblKeys.Text = ""
            ' Bare F1 to F12 are accepted without any modifier.
            Case "F1", "F2", "F3", "F4", "F5", "F6", "F7", "F8", "F9", "F10", "F11", "F12"
            Case Else
                If InStr(lblKeys.Text, "Ctrl") > 0 Then bCtrl = True Else bCtrl = False
                If InStr(lblKeys.Text, "Shift") > 0 Then bShift = True Else bShift = False
                If InStr(lblKeys.Text, "Alt") > 0 Then bAlt = True Else bAlt = False
                '簡易チェック（これだけじゃ駄目だけど・・・）
                If bCtrl = False AndAlso bAlt = False AndAlso bShift = False Then
                    lblKeys.Text = ""
                End If
                If InStr(lblKeys.Text, "Enter") > 0 Then
                    lblKeys.Text = ""
                End If
                '共通制御用キーは使わせない
                Select Case lblKeys.Text
                    ' These shortcuts are reserved for editing, so they are refused.
                    Case "Ctrl + Z", "Ctrl + X", "Ctrl + C", "Ctrl + V"
                        lblKeys.Text = ""
                End Select
        End Select
    End Sub

    Private Sub cmdCLEAR_Click(sender As System.Object, e As System.EventArgs) Handles cmdCLEAR.Click
        lblKeys.Text = ""
    End Sub

    Private Sub cmdSET_Click(sender As System.Object, e As System.EventArgs) Handles cmdSET.Click
        '重複キーチェック
        For Each Key As String In ValidateKeys
            If Key = lblKeys.Text Then
                MsgBox("指定されたキーは他のキーマップと重なる為、設定できません")
                Exit Sub
            End If
        Next
        ' The conversion result must hold at least four elements, because indexes 0 to 3 are read.
        Dim Keys() As Keys = ConvKeysStringToKeysDim(lblKeys.Text)
        Keys1 = Keys(0)
        Keys2 = Keys(1)
        Keys3 = Keys(2)
        Keys4 = Keys(3)

        ' Setting OK here lets the caller tell a confirmed key from a cancel.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdCANCEL_Click(sender As System.Object, e As System.EventArgs) Handles cmdCANCEL.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

#End Region
End Class

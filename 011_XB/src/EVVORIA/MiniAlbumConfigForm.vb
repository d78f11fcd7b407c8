' Drives a dialog that creates or edits a folder or mini album entry: its name, a parent-inherit
' flag, a user option object, and up to five search criterion rows. The caller sets the properties
' before showing the form. Form_Load decides between create and change mode from whether
' MAMiniAlbumName is empty, resets every row, and puts the saved criteria back into the rows.
' Picking a criterion type runs cobTypeName_SelectedIndexChanged, which fills that row's value
' list from XML files in the project data folder and builds its operator list. On OK,
' cmdCREATE_Click validates every row and then writes the name, type, criteria and inheritance
' back into the properties for the caller to read.
Imports XB
Imports csCore

Namespace Global.EVVORIA
Partial Public Class MiniAlbumConfigForm

    ''' <summary>
    ''' Base folder holding album.xif, tag.xif, keyword.xif and size.xif. It can only be set from
    ''' outside, and it is read whenever a criterion row loads its value choices, so the caller must
    ''' set it before the form loads criteria.
    ''' </summary>
    Private c_CurrentProjectDataFolder As String
    ''' <summary>
    ''' Name of the entry being edited. An empty or unset value puts the form in create mode;
    ''' anything else puts it in change mode.
    ''' </summary>
    Private c_MAMiniAlbumName As String
    ''' <summary>
    ''' Only passed through to MiniAlbumOptionForm; nothing else in this form reads it.
    ''' </summary>
    Private c_CurrentBmp As List(Of BitmapInfo)
    ''' <summary>
    ''' Holds "1" for create and "2" for change. Form_Load sets it, and rdoTYP_CheckedChanged uses
    ''' it to pick the window title and the button caption.
    ''' </summary>
    Private c_SyoriFlg As String
    ''' <summary>
    ''' Either "folder" or "minialbum" after Form_Load, which turns any other value into "folder".
    ''' cmdCREATE_Click writes it back from the radio buttons.
    ''' </summary>
    Private c_Type As String
    ''' <summary>
    ''' Saved criteria, one element per filled row, in row order. Element i is restored into row i
    ''' on load, and the whole array is rebuilt from scratch on OK.
    ''' </summary>
    Private c_MACriteria() As dsMACriteria
    ''' <summary>
    ''' Mirrors the parent-inherit check box: copied into it on load and read back from it on OK.
    ''' </summary>
    Private c_Inherit As Boolean
    ''' <summary>
    ''' Handed to the option dialog and replaced only when that dialog returns OK.
    ''' </summary>
    Private c_UserOption As UserOptionInfo

    Public WriteOnly Property CurrentProjectDataFolder As String
        Set(ByVal value As String)
            c_CurrentProjectDataFolder = value
        End Set
    End Property

    Public Property MAMiniAlbumName() As String
        Get
            Return c_MAMiniAlbumName
        End Get
        Set(ByVal value As String)
            c_MAMiniAlbumName = value
        End Set
    End Property

    Public Property CurrentBmp As List(Of BitmapInfo)
        Get
            Return c_CurrentBmp
        End Get
        Set(ByVal value As List(Of BitmapInfo))
            c_CurrentBmp = value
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

    Public Property Type As String
        Get
            Return c_Type
        End Get
        Set(ByVal value As String)
            c_Type = value
        End Set
    End Property

    Public Property MACriteria() As dsMACriteria()
        Get
            Return c_MACriteria
        End Get
        Set(ByVal value As dsMACriteria())
            c_MACriteria = value
        End Set
    End Property

    Public Property Inherit As Boolean
        Get
            Return c_Inherit
        End Get
        Set(ByVal value As Boolean)
            c_Inherit = value
        End Set
    End Property

    Public Property UserOption As UserOptionInfo
        Get
            Return c_UserOption
        End Get
        Set(ByVal value As UserOptionInfo)
            c_UserOption = value
        End Set
    End Property

    ''' <summary>
    ''' Sizes the criteria array to one slot after designer setup, so Form_Load's UBound loop has an
    ''' array to walk even when the caller never assigns MACriteria.
    ''' </summary>
    Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        ReDim c_MACriteria(0)
    End Sub

    ''' <summary>
    ''' Order matters here. The mode flag must be set before the title refresh, the five type combos
    ''' must be reset before saved criteria are written into them, and each row's type must be
    ''' applied before its value and operator, because applying a type clears and refills those
    ''' lists.
    ''' </summary>
    Private Sub Form_Load _
            ( _
                ByVal sender As System.Object, _
                ByVal e As System.EventArgs _
            ) Handles MyBase.Load

        ' Len treats an unset (Nothing) name as length 0, so both Nothing and "" mean a new entry.
        If Len(MAMiniAlbumName) = 0 Then
            SyoriFlg = "1"
        Else
            SyoriFlg = "2"
        End If

        '   表示項目作成
        Select Case Type
            Case "folder"
                rdoTYP1.Checked = True
            Case "minialbum"
                rdoTYP2.Checked = True
            ' Any Type other than the two known codes, including Nothing, is normalised to
            ' "folder" so the radio buttons and the stored value agree.
            Case Else
                Type = "folder"
                rdoTYP1.Checked = True
        End Select
        ' Called directly because setting Checked only raises CheckedChanged when the state
        ' actually changes. This guarantees the title, button caption and name label reflect
        ' SyoriFlg even if the radio button was already checked.
        Call rdoTYP_CheckedChanged(Nothing, Nothing)

        txtName.Text = MAMiniAlbumName

        Dim iCnt As Integer

        ' Rows 0 through 4 are found by name suffix; for example, row 2 uses cobTypeName2,
        ' cobValue2 and cobMark2.
        For iCnt = 0 To 4 Step 1

            Dim CobboTYpe As System.Windows.Forms.ComboBox = csCore.FindControl(Me, "cobTypeName" & CType(iCnt, String))

            CobboTYpe.Items.Clear()
            ' The list order is the display order. Index 0 is the blank entry that means the row
            ' is unused.
            CobboTYpe.Items.AddRange(New String() {"", "タグ", "タグ設定数", "アルバム名", "キーワード", "ファイル名", "拡張子", "ファイルサイズ", "横の大きさ", "縦の大きさ"})
            ' The handler is attached before the reset below, so resetting the index runs it and
            ' leaves the row's value and operator combos disabled and blank.
            AddHandler CobboTYpe.SelectedIndexChanged, AddressOf cobTypeName_SelectedIndexChanged

            ' After Items.Clear the selection is -1, so moving it to 0 always raises
            ' SelectedIndexChanged.
            CobboTYpe.SelectedIndex = 0

        Next


        ' Saved criteria are packed without gaps, so element i goes to row i. An element whose
        ' TypeName has zero length leaves its row blank.
        For iCnt = 0 To UBound(c_MACriteria, 1) Step 1
            ' Len returns an Integer that serves directly as the condition, so any non-zero length
            ' counts as True.
            If Len(c_MACriteria(iCnt).TypeName) Then
                Dim CobboTYpe As System.Windows.Forms.ComboBox = csCore.FindControl(Me, "cobTypeName" & CType(iCnt, String))
                Dim CobboValue As System.Windows.Forms.ComboBox = csCore.FindControl(Me, "cobValue" & CType(iCnt, String))
                Dim CobboMark As System.Windows.Forms.ComboBox = csCore.FindControl(Me, "cobMark" & CType(iCnt, String))
                Select Case c_MACriteria(iCnt).TypeName
                    Case "tag"
                        ' Text is set first and the handler is called explicitly so the value and
                        ' operator lists for this type exist before the saved value and operator
                        ' are put into them.
                        CobboTYpe.Text = "タグ"
                        Call cobTypeName_SelectedIndexChanged(CobboTYpe, Nothing)

                        CobboValue.Text = c_MACriteria(iCnt).Value
                        ' Operator codes map to fixed positions in the operator list, mirrored in
                        ' cmdCREATE_Click: "=" is 1, "<>" is 2, and anything else falls back to
                        ' the blank entry at 0.
                        Select Case c_MACriteria(iCnt).Mark
                            Case "="
                                CobboMark.SelectedIndex = 1
                            Case "<>"
                                CobboMark.SelectedIndex = 2
                            Case Else
                                CobboMark.SelectedIndex = 0
                        End Select

                    Case "tagcnt"
                        CobboTYpe.Text = "タグ設定数"
                        Call cobTypeName_SelectedIndexChanged(CobboTYpe, Nothing)

                        CobboValue.Text = c_MACriteria(iCnt).Value
                        ' For numeric criteria, "<", "<=", ">=" and ">" continue at positions 3 to
                        ' 6. This matches the seven-entry operator lists built for tag count, file
                        ' size, width and height.
                        Select Case c_MACriteria(iCnt).Mark
                            Case "="
                                CobboMark.SelectedIndex = 1
                            Case "<>"
                                CobboMark.SelectedIndex = 2
                            Case "<"
                                CobboMark.SelectedIndex = 3
                            Case "<="
                                CobboMark.SelectedIndex = 4
                            Case ">="
                                CobboMark.SelectedIndex = 5
                            Case ">"
                                CobboMark.SelectedIndex = 6
                            Case Else
                                CobboMark.SelectedIndex = 0
                        End Select

                    Case "album"
                        CobboTYpe.Text = "アルバム名"
                        Call cobTypeName_SelectedIndexChanged(CobboTYpe, Nothing)

                        CobboValue.Text = c_MACriteria(iCnt).Value
                        ' Text criteria use the letter codes "L", "M" and "R" at positions 3 to 5.
                        ' In the file-name operator list these are the starts-with, contains and
                        ' ends-with entries.
                        Select Case c_MACriteria(iCnt).Mark
                            Case "="
                                CobboMark.SelectedIndex = 1
                            Case "<>"
                                CobboMark.SelectedIndex = 2
                            Case "L"
                                CobboMark.SelectedIndex = 3
                            Case "M"
                                CobboMark.SelectedIndex = 4
                            Case "R"
                                CobboMark.SelectedIndex = 5
                            Case Else
                                CobboMark.SelectedIndex = 0
                        End Select
                    Case "name"
                        CobboTYpe.Text = "ファイル名"
                        Call cobTypeName_SelectedIndexChanged(CobboTYpe, Nothing)

                        CobboValue.Text = c_MACriteria(iCnt).Value
                        Select Case c_MACriteria(iCnt).Mark
                            Case "="
                                CobboMark.SelectedIndex = 1
                            Case "<>"
                                CobboMark.SelectedIndex = 2
                            Case "L"
                                CobboMark.SelectedIndex = 3
                            Case "M"
                                CobboMark.SelectedIndex = 4
                            Case "R"
                                CobboMark.SelectedIndex = 5
                            Case Else
                                CobboMark.SelectedIndex = 0
                        End Select
                    Case "filesize"
                        CobboTYpe.Text = "ファイルサイズ"
                        Call cobTypeName_SelectedIndexChanged(CobboTYpe, Nothing)

                        CobboValue.Text = c_MACriteria(iCnt).Value
                        Select Case c_MACriteria(iCnt).Mark
                            Case "="
                                CobboMark.SelectedIndex = 1
                            Case "<>"
                                CobboMark.SelectedIndex = 2
                            Case "<"
                                CobboMark.SelectedIndex = 3
                            Case "<="
                                CobboMark.SelectedIndex = 4
                            Case ">="
                                CobboMark.SelectedIndex = 5
                            Case ">"
                                CobboMark.SelectedIndex = 6
                            Case Else
                                CobboMark.SelectedIndex = 0
                        End Select
                    Case "width"
                        CobboTYpe.Text = "横の大きさ"
                        Call cobTypeName_SelectedIndexChanged(CobboTYpe, Nothing)

                        CobboValue.Text = c_MACriteria(iCnt).Value
                        Select Case c_MACriteria(iCnt).Mark
                            Case "="
                                CobboMark.SelectedIndex = 1
                            Case "<>"
                                CobboMark.SelectedIndex = 2
                            Case "<"
                                CobboMark.SelectedIndex = 3
                            Case "<="
                                CobboMark.SelectedIndex = 4
                            Case ">="
                                CobboMark.SelectedIndex = 5
                            Case ">"
                                CobboMark.SelectedIndex = 6
                            Case Else
                                CobboMark.SelectedIndex = 0
                        End Select

                    Case "height"
                        CobboTYpe.Text = "縦の大きさ"
                        Call cobTypeName_SelectedIndexChanged(CobboTYpe, Nothing)

                        CobboValue.Text = c_MACriteria(iCnt).Value
                        Select Case c_MACriteria(iCnt).Mark
                            Case "="
                                CobboMark.SelectedIndex = 1
                            Case "<>"
                                CobboMark.SelectedIndex = 2
                            Case "<"
                                CobboMark.SelectedIndex = 3
                            Case "<="
                                CobboMark.SelectedIndex = 4
                            Case ">="
                                CobboMark.SelectedIndex = 5
                            Case ">"
                                CobboMark.SelectedIndex = 6
                            Case Else
                                CobboMark.SelectedIndex = 0
                        End Select
                    Case "keyword"
                        CobboTYpe.Text = "キーワード"

                        Call cobTypeName_SelectedIndexChanged(CobboTYpe, Nothing)
                        CobboValue.Text = c_MACriteria(iCnt).Value
                        Select Case c_MACriteria(iCnt).Mark
                            Case "="
                                CobboMark.SelectedIndex = 1
                            Case "<>"
                                CobboMark.SelectedIndex = 2
                            Case "L"
                                CobboMark.SelectedIndex = 3
                            Case "M"
                                CobboMark.SelectedIndex = 4
                            Case "R"
                                CobboMark.SelectedIndex = 5
                            Case Else
                                CobboMark.SelectedIndex = 0
                        End Select
                End Select
            End If
        Next

        ' Restored last, independent of the criterion rows.
        chkPARENT_INHERIT.Checked = Inherit

        '   アクティブコントロール
        Me.ActiveControl = txtName
    End Sub


    ''' <summary>
    ''' Turns Enter into forward focus movement. The arguments ask for forward order, tab stops
    ''' only, nested containers included, and wrapping from the last control back to the first.
    ''' </summary>
    Private Sub Form_KeyDown _
            ( _
                ByVal sender As Object, _
                ByVal e As System.Windows.Forms.KeyEventArgs _
            ) Handles Me.KeyDown

        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    '   イベントプロシージャ定義
    Private Sub cmdCREATE_Click _
            ( _
                ByVal sender As System.Object, _
                ByVal e As System.EventArgs _
            ) Handles cmdCREATE.Click
        ' Works in two passes. The first loop only validates: it stops at the first problem, shows
        ' a message and puts focus on the offending control, so nothing is written back unless
        ' every row is acceptable. The second loop rebuilds the criteria array from the same
        ' controls.
        Dim CobboTYpe As System.Windows.Forms.ComboBox
        Dim CobboValue As System.Windows.Forms.ComboBox
        Dim CobboMark As System.Windows.Forms.ComboBox

        Dim iCnt As Integer

        ' The prompt reuses lblName's caption, which rdoTYP_CheckedChanged sets from the chosen
        ' type.
        If Len(txtName.Text) = 0 Then
            MsgBox(lblName.Text & "を指定して下さい")
            txtName.Select()
            Exit Sub
        End If

        ' Counts every row whose type is not blank, whatever its kind, despite the variable's
        ' name.
        Dim KeywordCnt As Integer = 0


        For iCnt = 0 To 4 Step 1
            CobboTYpe = csCore.FindControl(Me, "cobTypeName" & CType(iCnt, String))
            CobboValue = csCore.FindControl(Me, "cobValue" & CType(iCnt, String))
            CobboMark = csCore.FindControl(Me, "cobMark" & CType(iCnt, String))

            ' A row with no type is skipped entirely, even if its value or operator combo still
            ' holds text.
            If Len(CobboTYpe.Text) = 0 Then Continue For


            If Len(CobboValue.Text) = 0 Then
                MsgBox("条件を指定して下さい")
                CobboValue.Select()
                Exit Sub
            End If

            ' The operator list starts with a blank entry, so a row whose operator is left at
            ' position 0 fails this check.
            If Len(CobboMark.Text) = 0 Then
                MsgBox("判定条件を指定して下さい")
                CobboMark.Select()
                Exit Sub
            End If

            If CobboTYpe.Text = "タグ" Then
                ' Typed text must exactly match a loaded tag. LoadTagInfo lists only tags whose
                ' Count is above zero.
                If Not CobboValue.Items.Contains(CobboValue.Text) Then
                    MsgBox("設定された条件のタグが存在しません")
                    CobboValue.Select()
                    Exit Sub
                End If
            End If

            If CobboTYpe.Text = "タグ設定数" Then
                ' IsNumeric runs before Val because Val returns 0 for non-numeric text. For
                ' example, "abc" fails here, "0" and "-3" pass here but fail the next check, and
                ' "2.5" passes both.
                If IsNumeric(CobboValue.Text) = False Then
                    MsgBox("不正な条件が指定されています")
                    CobboValue.Select()
                    Exit Sub
                End If

                If Val(CobboValue.Text) <= 0 Then
                    MsgBox("０以上の数値を指定してください")
                    CobboValue.Select()
                    Exit Sub
                End If
            End If

            If CobboTYpe.Text = "アルバム名" Then

            End If

            If CobboTYpe.Text = "ファイル名" Then

            End If

            ' File size, width and height get the same two numeric checks as tag count.
            If CobboTYpe.Text = "ファイルサイズ" Then

                If IsNumeric(CobboValue.Text) = False Then
                    MsgBox("不正な条件が指定されています")
                    CobboValue.Select()
                    Exit Sub
                End If

                If Val(CobboValue.Text) <= 0 Then
                    MsgBox("０以上の数値を指定してください")
                    CobboValue.Select()
                    Exit Sub
                End If

            End If
            If CobboTYpe.Text = "横の大きさ" Then

                If IsNumeric(CobboValue.Text) = False Then
                    MsgBox("不正な条件が指定されています")
                    CobboValue.Select()
                    Exit Sub
                End If

                If Val(CobboValue.Text) <= 0 Then
                    MsgBox("０以上の数値を指定してください")
                    CobboValue.Select()
                    Exit Sub
                End If
            End If

            If CobboTYpe.Text = "縦の大きさ" Then

                If IsNumeric(CobboValue.Text) = False Then
                    MsgBox("不正な条件が指定されています")
                    CobboValue.Select()
                    Exit Sub
                End If

                If Val(CobboValue.Text) <= 0 Then
                    MsgBox("０以上の数値を指定してください")
                    CobboValue.Select()
                    Exit Sub
                End If
            End If

            If CobboTYpe.Text = "キーワード" Then
            End If

            KeywordCnt += 1
        Next


        ' A mini album needs at least one criterion row; a folder may have none.
        If rdoTYP2.Checked Then
            If KeywordCnt = 0 Then
                MsgBox("ミニアルバム時は１つ以上の検索条件を指定して下さい")
                Exit Sub
            End If
        End If

        ' Select Case True takes the first checked radio button. If neither is checked, Type keeps
        ' its earlier value.
        Select Case True
            Case rdoTYP1.Checked : Type = "folder"
            Case rdoTYP2.Checked : Type = "minialbum"
        End Select


        ' The name is copied only after every check has passed.
        MAMiniAlbumName = txtName.Text

        ' Discards the criteria passed in. Blank rows are skipped, so if rows 0 and 3 are filled
        ' they become elements 0 and 1.
        ReDim c_MACriteria(0)
        KeywordCnt = 0

        For iCnt = 0 To 4 Step 1
            CobboTYpe = csCore.FindControl(Me, "cobTypeName" & CType(iCnt, String))
            CobboValue = csCore.FindControl(Me, "cobValue" & CType(iCnt, String))
            CobboMark = csCore.FindControl(Me, "cobMark" & CType(iCnt, String))
            If Len(CobboTYpe.Text) = 0 Then Continue For

            ' Grows the array by one slot per kept row while keeping earlier elements. With no
            ' kept rows, the single slot from the ReDim above remains.
            ReDim Preserve c_MACriteria(KeywordCnt)

            Select Case CobboTYpe.Text
                Case "タグ"
                    c_MACriteria(KeywordCnt).TypeName = "tag"
                    c_MACriteria(KeywordCnt).Value = CobboValue.Text
                    ' Inverse of the mapping in Form_Load: the operator-list position becomes the
                    ' stored code, and position 0 or any unlisted position stores an empty string.
                    Select Case CobboMark.SelectedIndex
                        Case 1
                            c_MACriteria(KeywordCnt).Mark = "="
                        Case 2
                            c_MACriteria(KeywordCnt).Mark = "<>"
                        Case Else
                            c_MACriteria(KeywordCnt).Mark = ""

                    End Select

                Case "タグ設定数"
                    c_MACriteria(KeywordCnt).TypeName = "tagcnt"
                    c_MACriteria(KeywordCnt).Value = CobboValue.Text
                    Select Case CobboMark.SelectedIndex
                        Case 1
                            c_MACriteria(KeywordCnt).Mark = "="
                        Case 2
                            c_MACriteria(KeywordCnt).Mark = "<>"
                        Case 3
                            c_MACriteria(KeywordCnt).Mark = "<"
                        Case 4
                            c_MACriteria(KeywordCnt).Mark = "<="
                        Case 5
                            c_MACriteria(KeywordCnt).Mark = ">="
                        Case 6
                            c_MACriteria(KeywordCnt).Mark = ">"
                        Case Else
                            c_MACriteria(KeywordCnt).Mark = ""
                    End Select

                Case "アルバム名"
                    c_MACriteria(KeywordCnt).TypeName = "album"
                    c_MACriteria(KeywordCnt).Value = CobboValue.Text
                    Select Case CobboMark.SelectedIndex
                        Case 1
                            c_MACriteria(KeywordCnt).Mark = "="
                        Case 2
                            c_MACriteria(KeywordCnt).Mark = "<>"
                        Case 3
                            c_MACriteria(KeywordCnt).Mark = "L"
                        Case 4
                            c_MACriteria(KeywordCnt).Mark = "M"
                        Case 5
                            c_MACriteria(KeywordCnt).Mark = "R"
                        Case Else
                            c_MACriteria(KeywordCnt).Mark = ""
                    End Select

                Case "ファイル名"
                    c_MACriteria(KeywordCnt).TypeName = "name"
                    c_MACriteria(KeywordCnt).Value = CobboValue.Text
                    Select Case CobboMark.SelectedIndex
                        Case 1
                            c_MACriteria(KeywordCnt).Mark = "="
                        Case 2
                            c_MACriteria(KeywordCnt).Mark = "<>"
                        Case 3
                            c_MACriteria(KeywordCnt).Mark = "L"
                        Case 4
                            c_MACriteria(KeywordCnt).Mark = "M"
                        Case 5
                            c_MACriteria(KeywordCnt).Mark = "R"
                        Case Else
                            c_MACriteria(KeywordCnt).Mark = ""

                    End Select
                Case "ファイルサイズ"
                    c_MACriteria(KeywordCnt).TypeName = "filesize"
                    c_MACriteria(KeywordCnt).Value = CobboValue.Text
                    Select Case CobboMark.SelectedIndex
                        Case 1
                            c_MACriteria(KeywordCnt).Mark = "="
                        Case 2
                            c_MACriteria(KeywordCnt).Mark = "<>"
                        Case 3
                            c_MACriteria(KeywordCnt).Mark = "<"
                        Case 4
                            c_MACriteria(KeywordCnt).Mark = "<="
                        Case 5
                            c_MACriteria(KeywordCnt).Mark = ">="
                        Case 6
                            c_MACriteria(KeywordCnt).Mark = ">"

                        Case Else
                            c_MACriteria(KeywordCnt).Mark = ""
                    End Select
                Case "横の大きさ"
                    c_MACriteria(KeywordCnt).TypeName = "width"
                    c_MACriteria(KeywordCnt).Value = CobboValue.Text
                    Select Case CobboMark.SelectedIndex
                        Case 1
                            c_MACriteria(KeywordCnt).Mark = "="
                        Case 2
                            c_MACriteria(KeywordCnt).Mark = "<>"
                        Case 3
                            c_MACriteria(KeywordCnt).Mark = "<"
                        Case 4
                            c_MACriteria(KeywordCnt).Mark = "<="
                        Case 5
                            c_MACriteria(KeywordCnt).Mark = ">="
                        Case 6
                            c_MACriteria(KeywordCnt).Mark = ">"

                        Case Else
                            c_MACriteria(KeywordCnt).Mark = ""
                    End Select
                Case "縦の大きさ"
                    c_MACriteria(KeywordCnt).TypeName = "height"
                    c_MACriteria(KeywordCnt).Value = CobboValue.Text
                    Select Case CobboMark.SelectedIndex
                        Case 1
                            c_MACriteria(KeywordCnt).Mark = "="
                        Case 2
                            c_MACriteria(KeywordCnt).Mark = "<>"
                        Case 3
                            c_MACriteria(KeywordCnt).Mark = "<"
                        Case 4
                            c_MACriteria(KeywordCnt).Mark = "<="
                        Case 5
                            c_MACriteria(KeywordCnt).Mark = ">="
                        Case 6
                            c_MACriteria(KeywordCnt).Mark = ">"

                        Case Else
                            c_MACriteria(KeywordCnt).Mark = ""
                    End Select
                Case "キーワード"
                    c_MACriteria(KeywordCnt).TypeName = "keyword"
                    c_MACriteria(KeywordCnt).Value = CobboValue.Text
                    Select Case CobboMark.SelectedIndex
                        Case 1
                            c_MACriteria(KeywordCnt).Mark = "="
                        Case 2
                            c_MACriteria(KeywordCnt).Mark = "<>"
                        Case 3
                            c_MACriteria(KeywordCnt).Mark = "L"
                        Case 4
                            c_MACriteria(KeywordCnt).Mark = "M"
                        Case 5
                            c_MACriteria(KeywordCnt).Mark = "R"
                        Case Else
                            c_MACriteria(KeywordCnt).Mark = ""
                    End Select
            End Select

            KeywordCnt += 1
        Next

        Inherit = chkPARENT_INHERIT.Checked

        ' The caller is expected to check for OK before reading Type, MAMiniAlbumName, MACriteria,
        ' Inherit and UserOption.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdCANCEL_Click _
            ( _
                ByVal sender As System.Object, _
                ByVal e As System.EventArgs _
            ) Handles cmdCANCEL.Click
        ' Cancel writes nothing back from the rows or name. Only Form_Load's normalisation of
        ' Type, its SyoriFlg value, and any UserOption accepted in the option dialog differ from
        ' what the caller set.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Handles both radio buttons and is also called directly from Form_Load with Nothing
    ''' arguments, so it reads only control state and never the sender.
    ''' </summary>
    Private Sub rdoTYP_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoTYP1.CheckedChanged, rdoTYP2.CheckedChanged
        Dim TypeName As String = ""
        Select Case True
            ' Either choice enables the criteria group. If neither is checked, TypeName stays
            ' empty and the title becomes just the mode suffix.
            Case rdoTYP1.Checked : TypeName = "フォルダ" : grpCRITERIA.Enabled = True
            Case rdoTYP2.Checked : TypeName = "ミニアルバム" : grpCRITERIA.Enabled = True
        End Select

        ' SyoriFlg must already be set, which Form_Load does before its direct call. Any value
        ' other than "1" is treated as change mode.
        If SyoriFlg = "1" Then
            Me.Text = TypeName & "の新規作成"
            cmdCREATE.Text = "作成"
        Else
            Me.Text = TypeName & "の設定変更"
            cmdCREATE.Text = "変更"
        End If

        lblName.Text = TypeName & "名"
    End Sub

    ''' <summary>
    ''' Not wired with Handles. Form_Load attaches it to all five type combos and also calls it
    ''' directly when restoring rows.
    ''' </summary>
    Private Sub cobTypeName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The row number comes from the sender's tag via csCore.GetTag, so each type combo must
        ' carry its row index. The value and operator combos are then found by that suffix.
        Dim iCtl As Integer = csCore.GetTag(CType(sender, Control))

        Dim CobboTyp As System.Windows.Forms.ComboBox = csCore.FindControl(Me, "cobTypeName" & CType(iCtl, String))
        Dim CobboVal As System.Windows.Forms.ComboBox = csCore.FindControl(Me, "cobValue" & CType(iCtl, String))
        Dim CobboMrk As System.Windows.Forms.ComboBox = csCore.FindControl(Me, "cobMark" & CType(iCtl, String))

        ' Both dependent combos start disabled and are re-enabled by every non-blank type, so a
        ' blank type leaves the row inert.
        CobboVal.Enabled = False
        CobboMrk.Enabled = False

        Select Case CobboTyp.Text
            Case "タグ"
                CobboVal.Enabled = True
                CobboMrk.Enabled = True

                ' Style choices differ per type. DropDown lets the user type or pick, Simple keeps
                ' an edit box with its list always shown, and DropDownList, used for keywords,
                ' allows only listed items.
                CobboVal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
                CobboVal.ImeMode = Windows.Forms.ImeMode.Hiragana

                ' Lists are cleared first because the same row can switch type many times. Without
                ' this, items from the earlier type would remain.
                CobboVal.Items.Clear()
                CobboMrk.Items.Clear()

                ' LoadTagInfo adds its own leading blank item, so position 0 of the value list is
                ' empty.
                Call LoadTagInfo(CobboVal)
                CobboMrk.Items.Add("")
                CobboMrk.Items.Add("に等しい")

            Case "タグ設定数"
                CobboVal.Enabled = True
                CobboMrk.Enabled = True

                CobboVal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
                CobboVal.ImeMode = Windows.Forms.ImeMode.Disable

                CobboVal.Items.Clear()
                CobboMrk.Items.Clear()

                Dim Count As Integer

                ' Tag counts are offered as the integers 1 to 20, but the user may type any text;
                ' cmdCREATE_Click checks it.
                For Count = 1 To 20 Step 1
                    CobboVal.Items.Add(Count)
                Next Count

                ' Positions 0 to 6 here line up with the codes "", "=", "<>", "<", "<=", ">=" and
                ' ">" used when saving and loading.
                CobboMrk.Items.Add("")
                CobboMrk.Items.Add("に等しい")
                CobboMrk.Items.Add("に等しくない")
                CobboMrk.Items.Add("より少ない")
                CobboMrk.Items.Add("以下")
                CobboMrk.Items.Add("以上")
                CobboMrk.Items.Add("より多い")

            Case "アルバム名"
                CobboVal.Enabled = True
                CobboMrk.Enabled = True

                CobboVal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
                CobboVal.ImeMode = Windows.Forms.ImeMode.Disable

                CobboVal.Items.Clear()
                CobboMrk.Items.Clear()

                ' LoadAlbumInfo clears the list again itself before adding a blank entry and the
                ' album names.
                Call LoadAlbumInfo(CobboVal)
                CobboMrk.Items.Add("")
                CobboMrk.Items.Add("に等しい")

            Case "ファイル名"
                CobboVal.Enabled = True
                CobboMrk.Enabled = True

                CobboVal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
                CobboVal.ImeMode = Windows.Forms.ImeMode.Hiragana

                CobboVal.Items.Clear()
                CobboMrk.Items.Clear()

                ' File-name operators occupy positions 0 to 5, matching the codes "", "=", "<>",
                ' "L", "M" and "R".
                CobboMrk.Items.Add("")
                CobboMrk.Items.Add("に等しい")
                CobboMrk.Items.Add("に等しくない")
                CobboMrk.Items.Add("が頭に付く")
                CobboMrk.Items.Add("を含む")
                CobboMrk.Items.Add("が後ろに付く")


            Case "ファイルサイズ"
                CobboVal.Enabled = True
                CobboMrk.Enabled = True

                CobboVal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
                CobboVal.ImeMode = Windows.Forms.ImeMode.Disable

                ' File size gets no suggested values; only the operator list is filled.
                CobboVal.Items.Clear()
                CobboMrk.Items.Clear()

                CobboMrk.Items.Add("")
                CobboMrk.Items.Add("に等しい")
                CobboMrk.Items.Add("に等しくない")
                CobboMrk.Items.Add("より小さい")
                CobboMrk.Items.Add("以下")
                CobboMrk.Items.Add("以上")
                CobboMrk.Items.Add("より大きい")

            Case "横の大きさ"
                CobboVal.Enabled = True
                CobboMrk.Enabled = True

                CobboVal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
                CobboVal.ImeMode = Windows.Forms.ImeMode.Disable

                CobboVal.Items.Clear()
                CobboMrk.Items.Clear()

                ' Width and height suggestions come from size.xif through LoadWidthInfo and
                ' LoadHeightInfo.
                Call LoadWidthInfo(CobboVal)
                CobboMrk.Items.Add("")
                CobboMrk.Items.Add("に等しい")
                CobboMrk.Items.Add("に等しくない")
                CobboMrk.Items.Add("より小さい")
                CobboMrk.Items.Add("以下")
                CobboMrk.Items.Add("以上")
                CobboMrk.Items.Add("より大きい")
            Case "縦の大きさ"
                CobboVal.Enabled = True
                CobboMrk.Enabled = True

                CobboVal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
                CobboVal.ImeMode = Windows.Forms.ImeMode.Disable

                CobboVal.Items.Clear()
                CobboMrk.Items.Clear()

                Call LoadHeightInfo(CobboVal)
                CobboMrk.Items.Add("")
                CobboMrk.Items.Add("に等しい")
                CobboMrk.Items.Add("に等しくない")
                CobboMrk.Items.Add("より小さい")
                CobboMrk.Items.Add("以下")
                CobboMrk.Items.Add("以上")
                CobboMrk.Items.Add("より大きい")


            Case "キーワード"
                CobboVal.Enabled = True
                CobboMrk.Enabled = True

                CobboVal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
                CobboVal.ImeMode = Windows.Forms.ImeMode.Disable

                CobboVal.Items.Clear()
                CobboMrk.Items.Clear()

                Call LoadKeywordInfo(CobboVal)
                CobboMrk.Items.Add("")
                CobboMrk.Items.Add("に等しい")

            ' Choosing the blank type also clears any typed value and operator text, so a reused
            ' row starts empty.
            Case ""
                CobboVal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
                CobboVal.ImeMode = Windows.Forms.ImeMode.Disable

                CobboVal.Text = ""
                CobboMrk.Text = ""
        End Select

    End Sub

    ''' <summary>
    ''' Lists every album element directly under root in album.xif, after a blank entry, using its
    ''' AlbumName attribute. It always returns True.
    ''' </summary>
    Private Function LoadAlbumInfo _
            ( _
                ByVal cb2 As System.Windows.Forms.ComboBox _
            ) As Boolean
        Dim Path As String = c_CurrentProjectDataFolder & "/album.xif"
        Dim docXML As New System.Xml.XmlDocument
        ' With no resolver, Load does not fetch external resources such as DTDs referenced by the
        ' file.
        docXML.XmlResolver = Nothing
        docXML.Load(Path)

        cb2.Items.Clear()
        cb2.Items.Add("")

        Dim Count As Integer = 0
        ' docXML.Item("root") is the first child element named root. Only its direct children are
        ' examined, in document order.
        For Each chrXMLNode As Xml.XmlNode In docXML.Item("root")
            If chrXMLNode.Name = "album" Then
                cb2.Items.Add(chrXMLNode.Attributes.GetNamedItem("AlbumName").Value)
                Count += 1
            End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' Appends to the list without clearing it, so the caller clears first. The blank entry is
    ''' added before the existence check, so the list still has it when tag.xif is missing and False
    ''' is returned.
    ''' </summary>
    Private Function LoadTagInfo _
            ( _
                ByVal Target As System.Windows.Forms.ComboBox _
            ) As Boolean

        Target.Items.Add("")

        Dim Path As String = c_CurrentProjectDataFolder & "/tag.xif"

        If IO.File.Exists(Path) = False Then
            Return False
        End If


        Dim docXML As New System.Xml.XmlDocument
        docXML.XmlResolver = Nothing
        docXML.Load(Path)

        Dim Count As Integer = 0

        For Each chrXMLNode As Xml.XmlNode In docXML.Item("root")
            ' Tags whose Count attribute is zero or non-numeric (Val gives 0) are left out.
            If chrXMLNode.Name = "tag" AndAlso Val(chrXMLNode.Attributes.GetNamedItem("Count").Value) > 0 Then
                Target.Items.Add(chrXMLNode.Attributes.GetNamedItem("TagName").Value)

                Count += 1
            End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' Same pattern as LoadTagInfo, applied to keyword.xif and its Value attribute.
    ''' </summary>
    Private Function LoadKeywordInfo _
            ( _
                ByVal Target As System.Windows.Forms.ComboBox _
            ) As Boolean

        Target.Items.Add("")

        Dim Path As String = c_CurrentProjectDataFolder & "/keyword.xif"

        If IO.File.Exists(Path) = False Then
            Return False
        End If


        Dim docXML As New System.Xml.XmlDocument
        docXML.XmlResolver = Nothing
        docXML.Load(Path)

        Dim Count As Integer = 0

        For Each chrXMLNode As Xml.XmlNode In docXML.Item("root")
            ' Entries whose Value is the literal {無し} are excluded from the list.
            If chrXMLNode.Name = "keyword" AndAlso chrXMLNode.Attributes.GetNamedItem("Value").Value <> "{無し}" Then
                Target.Items.Add(chrXMLNode.Attributes.GetNamedItem("Value").Value)
                Count += 1
            End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' Collects distinct widths from size elements in size.xif whose Count is above zero, and
    ''' appends them in ascending numeric order after a blank entry.
    ''' </summary>
    Private Function LoadWidthInfo _
        ( _
            ByVal Target As System.Windows.Forms.ComboBox _
        ) As Boolean

        Target.Items.Add("")

        Dim Path As String = c_CurrentProjectDataFolder & "/size.xif"

        If IO.File.Exists(Path) = False Then
            Return False
        End If

        Dim docXML As New System.Xml.XmlDocument
        docXML.XmlResolver = Nothing
        docXML.Load(Path)

        Dim aryData As New List(Of Integer)

        Dim Count As Integer

        For Each chrXMLNode As Xml.XmlNode In docXML.Item("root")
            If chrXMLNode.Name = "size" AndAlso Val(chrXMLNode.Attributes.GetNamedItem("Count").Value) > 0 Then
                ' Duplicates are dropped, so each width appears once even when many size entries
                ' share it.
                If aryData.Contains(Val(chrXMLNode.Attributes.GetNamedItem("Width").Value)) = False Then
                    aryData.Add(Val(chrXMLNode.Attributes.GetNamedItem("Width").Value))
                End If
            End If
        Next

        If aryData.Count Then
            ' Sorting as integers before converting to strings keeps numeric order. Widths 1024
            ' and 640 are listed as 640 then 1024, whereas sorting the strings would put "1024"
            ' first.
            aryData.Sort()

            Dim SortAryData As New List(Of String)
            For Count = 0 To aryData.Count - 1
                SortAryData.Add(aryData.Item(Count))
            Next
            Target.Items.AddRange(SortAryData.ToArray)
        End If


        Return True
    End Function

    ''' <summary>
    ''' Same as LoadWidthInfo, but collects the Height attribute from the same size.xif entries.
    ''' </summary>
    Private Function LoadHeightInfo _
        ( _
            ByVal Target As System.Windows.Forms.ComboBox _
        ) As Boolean

        Target.Items.Add("")

        Dim Path As String = c_CurrentProjectDataFolder & "/size.xif"

        If IO.File.Exists(Path) = False Then
            Return False
        End If

        Dim docXML As New System.Xml.XmlDocument
        docXML.XmlResolver = Nothing
        docXML.Load(Path)

        Dim aryData As New List(Of Integer)

        Dim Count As Integer

        For Each chrXMLNode As Xml.XmlNode In docXML.Item("root")
            If chrXMLNode.Name = "size" AndAlso Val(chrXMLNode.Attributes.GetNamedItem("Count").Value) > 0 Then
                If aryData.Contains(Val(chrXMLNode.Attributes.GetNamedItem("Height").Value)) = False Then
                    aryData.Add(Val(chrXMLNode.Attributes.GetNamedItem("Height").Value))
                End If
            End If
        Next

        If aryData.Count Then
            aryData.Sort()
            Dim SortAryData As New List(Of String)
            For Count = 0 To aryData.Count - 1
                SortAryData.Add(aryData.Item(Count))
            Next
            Target.Items.AddRange(SortAryData.ToArray)
        End If


        Return True
    End Function

    ''' <summary>
    ''' Opens MiniAlbumOptionForm with the current bitmaps and option object. Only an OK result
    ''' replaces UserOption, so cancelling keeps the previous option.
    ''' </summary>
    Private Sub cmdUserOption_Click(sender As Object, e As EventArgs) Handles cmdUserOption.Click
        Dim frmDetailCreate As New MiniAlbumOptionForm
        frmDetailCreate.CurrentBmp = CurrentBmp
        frmDetailCreate.UserOption = UserOption
        If frmDetailCreate.ShowDialog() = Windows.Forms.DialogResult.OK Then
            UserOption = frmDetailCreate.UserOption
        End If

    End Sub
End Class
End Namespace

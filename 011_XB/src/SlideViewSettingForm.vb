' Collects slideshow settings and, on export, builds a borderless, topmost window with a panel
' that a ScreenAnimate plays through the chosen image files. The settings are which images to use,
' window size, animation style and hold time. The caller sets ContainerBmp and SelectedItemCount
' before the form loads, because InitForm and the count label read them. The image-source radio
' buttons drive both the count label and the per-image filter in the export loop.
Imports csCore
Imports csCore.Lib.Arc
Imports csCore.Lib.Anime

Public Class SlideViewSettingForm
    '****************************************************
    ' 宣言
    '****************************************************
    Private c_ContainerBmp() As BitmapInfo
    ''' <summary>
    ''' Full image list; the export loop visits every element and reads its Checked flag and
    ''' FileInfo.
    ''' </summary>
    Property ContainerBmp() As BitmapInfo()
        Get
            Return c_ContainerBmp
        End Get
        Set(ByVal value As BitmapInfo())
            c_ContainerBmp = value
        End Set
    End Property

    Private c_SelectedItemCount As Integer
    ''' <summary>
    ''' Shown as-is for the selected-images option; it is not recomputed from the Checked flags in
    ''' ContainerBmp.
    ''' </summary>
    Property SelectedItemCount() As Integer
        Get
            Return c_SelectedItemCount
        End Get
        Set(ByVal value As Integer)
            c_SelectedItemCount = value
        End Set
    End Property




    '****************************************************
    ' 初期化処理
    '****************************************************
    Private Sub InitForm()
        Me.rdoEXPORT_FILE_1.Checked = True
        ' With no selection, the selected-images option is disabled, so only the all-images option
        ' remains usable.
        If SelectedItemCount = 0 Then
            Me.rdoEXPORT_FILE_2.Enabled = False
        Else
            Me.rdoEXPORT_FILE_2.Enabled = True
        End If

        ' Called directly so the count label is filled even if setting Checked above raised no
        ' change event; the handler ignores sender and e, so Nothing is acceptable.
        Call rdoEXPORT_FILE_CheckedChanged(Nothing, Nothing)

        ' The Scroll handler runs only on user movement, so the label is set once here from the
        ' initial value.
        Me.lblHoldTime.Text = tckHoldTime.Value & " 秒"

        Me.rdoSCREEN_SIZE_1.Checked = True
        Me.rdoANIMATE_OPTION_1.Checked = True
    End Sub

    Private Sub Form_Load( _
            ByVal sender As Object, _
            ByVal e As System.EventArgs) _
           Handles MyBase.Load
        Call InitForm()
    End Sub

    '****************************************************
    ' スライドショー
    '****************************************************
    Private Sub cmdEXPORT_Click( _
            ByVal sender As System.Object, _
            ByVal e As System.EventArgs) _
            Handles cmdEXPORT.Click
        Dim mNeedExport As Boolean
        Dim mFileName As String
        Dim mScreenAnimate As ScreenAnimate

        Dim mForm As Form
        Try
            Dim mPanel As csCore.Forms.csPanel

            mForm = New Form
            mForm.Visible = False
            mForm.FormBorderStyle = Windows.Forms.FormBorderStyle.None

            ' Maximizing applies only to the full-screen option; the size below is also set to the
            ' primary screen bounds.
            If rdoSCREEN_SIZE_3.Checked = True Then
                mForm.WindowState = FormWindowState.Maximized
            End If

            mForm.ShowInTaskbar = False
            mForm.TopLevel = True
            mForm.TopMost = True

            Select Case True
                Case rdoSCREEN_SIZE_1.Checked       '  300
                    mForm.Size = New Size(300, 300)
                    mForm.StartPosition = FormStartPosition.CenterScreen
                Case rdoSCREEN_SIZE_2.Checked       '  600
                    mForm.Size = New Size(600, 600)
                    mForm.StartPosition = FormStartPosition.CenterScreen
                Case rdoSCREEN_SIZE_3.Checked       ' FULL
                    mForm.Size = New Size(Screen.PrimaryScreen.Bounds.Width, Screen.PrimaryScreen.Bounds.Height)

            End Select

            ' Hidden for the show; the Finally block restores it even when an error occurs.
            Cursor.Hide()

            '****************************************************
            '　スライドコンテナー
            '****************************************************
            mPanel = New csCore.Forms.csPanel
            mPanel.Location = New Point(0, 0)
            ' The panel takes the form size at this moment, so the size chosen above decides the
            ' slide area.
            mPanel.Size = mForm.Size
            mForm.Controls.Add(mPanel)

            mScreenAnimate = New ScreenAnimate(mPanel)

            mScreenAnimate.InitialSettings()

            mScreenAnimate.isKeyClosing = True

            Select Case True
                Case rdoANIMATE_OPTION_1.Checked          ' ランダム
                    mScreenAnimate.AnimateType = ScreenAnimate.AnimateTypeInfo.Random
                Case rdoANIMATE_OPTION_2.Checked          ' カスタム
                    mScreenAnimate.AnimateType = ScreenAnimate.AnimateTypeInfo.SwipeLeftDownOutToRightDownIn
            End Select

            ' Takes the trackbar value, which the label shows as seconds.
            mScreenAnimate.HoldTime = Val(tckHoldTime.Value)
            mScreenAnimate.DispInfo = True


            ' If ContainerBmp is Nothing, the loop throws and the Catch shows the error message.
            For Each mImage As BitmapInfo In ContainerBmp
                ' Option 1 exports every image; option 2 exports only those whose Checked flag is
                ' True.
                Select Case True
                    Case rdoEXPORT_FILE_1.Checked               ' 表示中の画像
                        mNeedExport = True

                    Case rdoEXPORT_FILE_2.Checked               ' 選択中の画像
                        If mImage.Checked = True Then
                            mNeedExport = True
                        Else
                            mNeedExport = False
                        End If

                End Select

                If mNeedExport = True Then
                    ' Folder and file name are joined with a forward slash.
                    mFileName = mImage.FileInfo.FolderPath & "/" & mImage.FileInfo.FileName
                    Call mScreenAnimate.Add(mFileName)
                End If

            Next

            Call mScreenAnimate.AnimateStart()
            ' The animation starts before the modal show; ShowDialog blocks until the slide window
            ' closes.
            mForm.ShowDialog()

        Catch ex As Exception
            MsgBox("スライドショーでエラーが発生しました")
        Finally
            Cursor.Show()
            mForm.Dispose()
            mForm = Nothing

        End Try


    End Sub

    Private Sub cmdCANCEL_Click( _
            ByVal sender As System.Object, _
            ByVal e As System.EventArgs) _
            Handles cmdCANCEL.Click
        Me.Close()
    End Sub

    Private Sub rdoEXPORT_FILE_CheckedChanged( _
            ByVal sender As System.Object, _
            ByVal e As System.EventArgs) _
            Handles rdoEXPORT_FILE_2.CheckedChanged, rdoEXPORT_FILE_1.CheckedChanged
        Dim mCOUNT As Integer

        If IsNothing(ContainerBmp) = True Then Exit Sub
        Select Case True
            Case rdoEXPORT_FILE_1.Checked       '表示中の画像
                ' UBound plus one gives the element count; for indexes 0 to 11 the label shows 12
                ' images.
                mCOUNT = UBound(ContainerBmp) + 1       '全体
            Case rdoEXPORT_FILE_2.Checked       '選択中の画像
                mCOUNT = SelectedItemCount       '選択中数
        End Select

        ' The pattern adds thousands separators, so 1234 is shown as 1,234.
        Me.lblEXPORT_FILE_COUNT.Text = Format(mCOUNT, "#,##0") & " 枚"

    End Sub

    Private Sub tckHoldTime_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles tckHoldTime.Scroll
        ' Keeps the label in step with the trackbar as the user drags it.
        Me.lblHoldTime.Text = tckHoldTime.Value & " 秒"
    End Sub

End Class

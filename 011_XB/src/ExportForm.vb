''' <summary>
''' Dialog that exports a set of images to a folder the user picks, either by copying the image
''' files or by building an HTML page through ExportHTML. The caller must set ContainerBmp and
''' SelectedItemCount before the form loads, since loading reads both to set up the options and the
''' file-count label. The export button checks the folder, then acts on the selected tab: tab 0
''' copies each chosen file under a name not yet taken, and tab 1 passes the settings to ExportHTML.
''' On success the dialog closes; on any error it shows a message and stays open.
''' </summary>
Public Class ExportForm
    Inherits csCore.Forms.csDialogBaseForm

    ''' <summary>
    ''' Images offered for export; each item's Checked flag marks it for the selected-only option.
    ''' </summary>
    Public Property ContainerBmp As csCore.BitmapInfo()

    ''' <summary>
    ''' Shown as the count for the selected-only option and used to enable it; this form never
    ''' derives it from ContainerBmp.
    ''' </summary>
    Public Property SelectedItemCount As Integer

    Private Sub InitForm()
        rdoEXPORT_FILE_1.Checked = True


        If SelectedItemCount = 0 Then
            rdoEXPORT_FILE_2.Enabled = False
        Else
            rdoEXPORT_FILE_2.Enabled = True
        End If

        ' Called directly so the count label is filled even when setting Checked above raised no
        ' change event.
        rdoEXPORT_FILE_CheckedChanged(Nothing, Nothing)
    End Sub

    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitForm()
    End Sub

    Private Sub cmdEXPORT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEXPORT.Click
        Try
            If Len(txtEXPORT_FOLDER.Text) = 0 Then
                MsgBox("出力先のフォルダを指定してください")
                txtEXPORT_FOLDER.Select()
                Exit Sub
            End If

            If Not IO.Directory.Exists(txtEXPORT_FOLDER.Text) Then
                MsgBox("出力先のフォルダが存在しません")
                txtEXPORT_FOLDER.Select()
                Exit Sub
            End If

            Dim EXPORT_FOLDER As String
            Dim NEW_FILE_NAME As String
            Dim CHK_FILE As Boolean

            EXPORT_FOLDER = txtEXPORT_FOLDER.Text
            ' Paths below are built by concatenation, so the folder must end with a path separator.
            If Strings.Right(EXPORT_FOLDER, 1) <> IO.Path.DirectorySeparatorChar Then EXPORT_FOLDER = EXPORT_FOLDER & "/"

            '画像ファイルのエクスポート？
            '-------------------------------------------
            Select Case tabEXPORT.SelectedIndex
                Case 0
                    For Each CONTAINER As csCore.BitmapInfo In ContainerBmp
                        '複製対象？
                        '-------------------
                        Select Case True
                            Case rdoEXPORT_FILE_1.Checked
                                CHK_FILE = True
                            Case rdoEXPORT_FILE_2.Checked
                                ' With the selected-only option, an image is copied only when its
                                ' Checked flag is set.
                                If CONTAINER.Checked = True Then
                                    CHK_FILE = True
                                Else
                                    CHK_FILE = False
                                End If
                        End Select
                        '-------------------
                        If CHK_FILE = True Then
                            With CONTAINER
                                Dim workPath As String

                                ' The source path is this folder and the original file name,
                                ' joined with "/" in the copy below.
                                workPath = .FileInfo.FolderPath

                                Dim doubeCounter As Integer
                                Dim Work_New_File_Name As String
                                doubeCounter = 2
                                NEW_FILE_NAME = .FileInfo.FileName
                                Work_New_File_Name = .FileInfo.FileName
                                Do While System.IO.File.Exists(EXPORT_FOLDER & Work_New_File_Name)
                                    ' When the name is taken, a counter goes before the last dot,
                                    ' starting at 2: "a.jpg" becomes "a(2).jpg", then "a(3).jpg",
                                    ' until the name is free.
                                    ' A name without a dot gets the counter at its end.
                                    If InStrRev(NEW_FILE_NAME, ".") = 0 Then
                                        Work_New_File_Name = NEW_FILE_NAME & "(" & doubeCounter & ")"
                                    Else
                                        ' Only the last dot counts: for "a.b.jpg", InStrRev gives
                                        ' 4, so the parts are "a.b" and ".jpg", and the result is
                                        ' "a.b(2).jpg".
                                        Work_New_File_Name = Mid(NEW_FILE_NAME, 1, InStrRev(NEW_FILE_NAME, ".") - 1) & "(" & doubeCounter & ")" & Mid(NEW_FILE_NAME, InStrRev(NEW_FILE_NAME, "."))
                                    End If
                                    doubeCounter += 1
                                Loop

                                ' The file is always read under its original name and written
                                ' under the first free name the loop found.
                                System.IO.File.Copy(workPath & "/" & NEW_FILE_NAME, EXPORT_FOLDER & Work_New_File_Name)

                            End With
                        End If
                    Next
                Case 1
                    'HTML
                    If True Then
                        Dim Exporter As New ExportHTML(Me)
                        Exporter.ContainerBmp = ContainerBmp
                        If rdoEXPORT_FILE_1.Checked = True Then
                            Exporter.CheckedImageOnly = False
                        Else
                            Exporter.CheckedImageOnly = True
                        End If
                        ' The folder path already ends with a separator, so the exporter can
                        ' append file names directly.
                        Exporter.ExportFolderPath = EXPORT_FOLDER
                        ' Val reads the leading number in the text, so "120px" gives 120 and
                        ' non-numeric text gives 0.
                        Exporter.ThumbnailSize = CInt(Val(txtEXPORT_HTML_THUMBNAIL_SIZE.Text))
                        Exporter.ThumbnailColumnCount = CInt(Val(txtEXPORT_HTML_COLUMN_COUNT.Text))

                        ' Export returns False on an error; the dialog then stays open.
                        If Not Exporter.Export() Then
                            MsgBox("ファイルのエクスポートでエラーが発生しました")
                            Exit Sub
                        End If
                    End If
            End Select

            MsgBox("ファイルを正常にエクスポートしました")
            Close()
        Catch ex As Exception
            ' Files copied before the failure stay in the export folder, and the dialog remains
            ' open.
            MsgBox("ファイルのエクスポートでエラーが発生しました")
        End Try
    End Sub

    Private Sub cmdCANCEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCANCEL.Click
        Close()
    End Sub

    Private Sub cmdEXPORT_FOLDER_REF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEXPORT_FOLDER_REF.Click
        Dim fileSelect As New FolderBrowserDialog
        If fileSelect.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            txtEXPORT_FOLDER.Text = fileSelect.SelectedPath
        End If
    End Sub

    Private Sub rdoEXPORT_FILE_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoEXPORT_FILE_1.CheckedChanged, rdoEXPORT_FILE_2.CheckedChanged
        ' The handler can run before the caller assigns ContainerBmp, and then it leaves the label
        ' unchanged.
        If IsNothing(ContainerBmp) Then Exit Sub

        Dim FILE_COUNT As Integer

        Select Case True
            Case rdoEXPORT_FILE_1.Checked
                ' UBound is the last index, so an array with UBound 9 holds 10 images.
                FILE_COUNT = UBound(ContainerBmp) + 1
            Case rdoEXPORT_FILE_2.Checked
                FILE_COUNT = SelectedItemCount
        End Select

        ' The format adds thousands separators, so 1234 shows as "1,234" and 0 as "0", followed by
        ' a unit suffix.
        lblEXPORT_FILE_COUNT.Text = Format(FILE_COUNT, "#,##0") & " 枚"
    End Sub

End Class

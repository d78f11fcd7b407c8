' Marks selected images hidden or visible and gives them memos. Each change goes to the Hidden or
' Memo attribute of the matching file element in an album's catalog.xif and to the FileInfo held
' in dsCurrentBmp, then the view is refreshed. HiddenSet and MemoSet follow the same path: check
' for a selection, confirm, disable the form, step a SplashForm per item, then re-enable and
' refresh. Each pairs with two catalog helpers, one editing a document loaded once by the caller,
' the other loading and saving per item. The remaining handlers toggle sort and filter state and
' open setting dialogs.
Imports csCore
Imports System.Xml

Partial Public Class XB
    Inherits Forms.csXBForm

    ''' <summary>
    ''' Groups view-board, list-view, button, status-label and filter values in one value type.
    ''' Assigning it copies the fields, but the Bitmap, List, Hashtable and ImageList fields still
    ''' refer to the same objects as the source.
    ''' </summary>
    Private Structure DispState
        Dim TargetIndex As Integer
        Dim ScrVal As Integer
        Dim ScrMax As Integer
        Dim VC As clsViewBoardControl
        Dim ViewBoardBitmap As Bitmap
        Dim Bmp As List(Of BitmapInfo)
        Dim FilterSourceBmp As List(Of BitmapInfo)
        Dim BmpRect As Hashtable
        Dim AllItemCount As Integer
        Dim DisplayItemCount As Integer
        Dim SelectedItem As Hashtable
        Dim SelectedItemCount As Integer

        Dim ListViewGroups As List(Of Windows.Forms.ListViewGroup)
        Dim ListViewColumns As List(Of Windows.Forms.ColumnHeader)
        Dim ListViewItems As List(Of Forms.csListViewItem)
        Dim ListViewImageList As Windows.Forms.ImageList

        Dim ExecButtonText As String
        Dim ExecButtonEnabled As Boolean
        Dim ExecButtonImagekey As String

        Dim AddressText As String

        Dim FormText As String
        Dim tslOBJECT As String
        Dim tslOBJECT_NAME As String
        Dim tslOBJECT_COUNT As String
        Dim tslFILEINFO As String
        Dim tslSTATUS As String

        Dim cr() As dsMACriteria
        Dim isFiltering As Boolean
    End Structure

    ''' <summary>
    ''' isHidden True writes "True" to each selected item's Hidden attribute, and False writes
    ''' "False". The on-screen flag in FileInfo.Hidden is updated to match.
    ''' </summary>
    Private Sub HiddenSet(ByVal isHidden As Boolean)
        Dim LibraryPath As String
        Dim CatalogDoc As XmlDocument

        ' With nothing selected the user gets a prompt and no form state is touched, so Processing
        ' and Enabled stay as they were.
        If Me.SelectedItemCount = 0 Then
            MsgBox("可視状態を設定する画像を選択してください")
            Exit Sub
        End If

        If isHidden Then
            ' DefaultButton2 makes Cancel the default, so pressing Enter aborts instead of
            ' changing files.
            If MsgBox("選択されているファイル(" & Me.SelectedItemCount & "個)を『非可視状態』に変更します。よろしいですか？", MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then Exit Sub
        Else
            If MsgBox("選択されているファイル(" & Me.SelectedItemCount & "個)を『可視状態』に変更します。よろしいですか？", MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then Exit Sub
        End If
        ' The form is disabled and Processing raised before the loop, because Application.DoEvents
        ' below lets other UI messages run while items are processed.
        Cursor = Cursors.WaitCursor
        Me.Enabled = False
        Processing = True

        Dim CurrentAlbumId As String = ""
        Dim ItemCount As Integer = 0
        ' Kept in a local for the progress text. With 3 items selected, the splash reads "( 1 / 3
        ' )", "( 2 / 3 )", "( 3 / 3 )" as ItemCount climbs.
        Dim AllItemCount As Integer = SelectedItemCount

        Try
            frmSplash = New SplashForm
            frmSplash.prgValue = 0
            frmSplash.prgMaximum = SelectedItemCount
            frmSplash.Text = "可視状態設定中・・・"
            frmSplash.Msg = "可視状態設定中・・・"
            frmSplash.Show(Me)

            ' In AlbumFile display the catalog of the album of dsCurrentBmp(0) is loaded once
            ' here. Each item is then edited in memory through the XmlDocument overload, with a
            ' single save after the loop.
            If DisplayType = xbFindType.AlbumFile Then
                CurrentAlbumId = dsCurrentBmp(0).FileInfo.AlbumId
                LibraryPath = CurrentProjectLibraryFolder & "/" & CurrentAlbumId & "/catalog.xif"
                CatalogDoc = New XmlDocument
                ' With no resolver, Load does not fetch external DTDs or entities referenced by
                ' catalog.xif.
                CatalogDoc.XmlResolver = Nothing
                CatalogDoc.Load(LibraryPath)
            End If

            ' SelectedItem is a Hashtable, so items are visited in the table's key order, not
            ' display order. Each key indexes dsCurrentBmp.
            For Each index In SelectedItem.Keys
                Application.DoEvents()

                ItemCount += 1

                frmSplash.PerformStep()
                frmSplash.Msg = "可視状態を設定中( " & ItemCount & " / " & AllItemCount & " )"
                frmSplash.Refresh()
                frmSplash.Activate()

                CurrentAlbumId = dsCurrentBmp(index).FileInfo.AlbumId

                If DisplayType = xbFindType.AlbumFile Then
                    VisibleSetCatalog(CatalogDoc, CurrentProjectLibraryFolder, CurrentAlbumId, dsCurrentBmp(index).FileName, isHidden)
                Else
                    ' Outside AlbumFile display, items may come from different albums, so each
                    ' call loads, edits and saves the catalog of that item's own album.
                    VisibleSetCatalog(CurrentProjectLibraryFolder, CurrentAlbumId, dsCurrentBmp(index).FileName, isHidden)
                End If
                If isHidden Then
                    dsCurrentBmp(index).FileInfo.Hidden = True
                Else
                    dsCurrentBmp(index).FileInfo.Hidden = False
                End If
            Next
            ' The save sits inside the Try after the loop. An exception in any item skips it,
            ' leaving the file unchanged, although FileInfo.Hidden was already set for earlier
            ' items.
            If DisplayType = xbFindType.AlbumFile Then
                CatalogDoc.Save(LibraryPath)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            ' The splash is closed and released whether or not an error occurred. The code after
            ' End Try then always re-enables the form and refreshes the filtered view and panel.
            frmSplash.Close()
            frmSplash.Dispose()
            frmSplash = Nothing
        End Try

        Me.Enabled = True
        Processing = False
        Activate()
        Me.SelectFilterRefresh2()
        Me.pnlVIEWBOARD.Refresh()
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Edits the caller's already-loaded document and does not save it. HiddenSet saves once after
    ''' all items are processed.
    ''' </summary>
    Private Sub VisibleSetCatalog(ByRef Doc As XmlDocument, ByVal LibraryPath As String, ByVal AlbumID As String, ByVal FileName As String, ByVal isHidden As Boolean)

        LibraryPath = LibraryPath & "/" & AlbumID

        ' Doc.Item("root") is the first child element named root. Enumerating it walks its child
        ' nodes, and only elements named "file" are considered.
        For Each nl As XmlNode In Doc.Item("root")
            If nl.Name = "file" Then
                ' Every file element whose Name matches is updated, since the loop does not stop
                ' at the first match. A file element without a Hidden attribute makes GetNamedItem
                ' return Nothing, so the assignment throws into the caller's Catch.
                If StrComp(nl.Attributes.GetNamedItem("Name").Value, FileName) = 0 Then
                    If isHidden Then
                        nl.Attributes.GetNamedItem("Hidden").Value = "True"
                    Else
                        nl.Attributes.GetNamedItem("Hidden").Value = "False"
                    End If
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Self-contained per-item variant: loads &lt;library&gt;/&lt;album&gt;/catalog.xif, applies
    ''' the same Hidden rule as the overload above, and saves immediately.
    ''' </summary>
    Private Sub VisibleSetCatalog(ByVal LibraryPath As String, ByVal AlbumID As String, ByVal FileName As String, ByVal isHidden As Boolean)

        LibraryPath = LibraryPath & "/" & AlbumID

        Dim CatalogPath As String = LibraryPath & "/catalog.xif"
        Dim Doc As New XmlDocument
        Doc.XmlResolver = Nothing
        Doc.Load(CatalogPath)

        For Each nl As XmlNode In Doc.Item("root")
            If nl.Name = "file" Then
                If StrComp(nl.Attributes.GetNamedItem("Name").Value, FileName) = 0 Then
                    If isHidden Then
                        nl.Attributes.GetNamedItem("Hidden").Value = "True"
                    Else
                        nl.Attributes.GetNamedItem("Hidden").Value = "False"
                    End If
                End If
            End If
        Next
        Doc.Save(CatalogPath)

    End Sub

    Private Sub tsmFILTER_USE_PROJECT_FILTER_Click(sender As Object, e As EventArgs) Handles tsmFILTER_USE_PROJECT_FILTER.Click
        ' The check state is flipped in code, and the new state is then stored as the text "true"
        ' or "false" under "Use Project Filter" in the project config.
        If tsmFILTER_USE_PROJECT_FILTER.Checked Then
            tsmFILTER_USE_PROJECT_FILTER.Checked = False
        Else
            tsmFILTER_USE_PROJECT_FILTER.Checked = True
        End If
        If tsmFILTER_USE_PROJECT_FILTER.Checked Then
            CatalogModules.WriteConfig(CurrentProjectPath, "Use Project Filter", "true")
        Else
            CatalogModules.WriteConfig(CurrentProjectPath, "Use Project Filter", "false")
        End If
    End Sub

    ''' <summary>
    ''' Flips the descending flag and mirrors it onto the toolbar button. The current sort is then
    ''' rerun so the new direction takes effect.
    ''' </summary>
    Private Sub mnuDISP_SORT_DESC_Click(sender As Object, e As EventArgs) Handles mnuDISP_SORT_DESC.Click
        If Me.mnuDISP_SORT_DESC.Checked = True Then
            Me.mnuDISP_SORT_DESC.Checked = False
        Else
            Me.mnuDISP_SORT_DESC.Checked = True
        End If
        Me.tsbSORT_DESC.Checked = Me.mnuDISP_SORT_DESC.Checked

        ' Select Case True runs the first Case whose menu item is checked, in order 1 to 9. If
        ' none of the nine is checked, no sort runs.
        Select Case True
            Case mnuDISP_SORT_1.Checked
                ExecSort(1)
            Case mnuDISP_SORT_2.Checked
                ExecSort(2)
            Case mnuDISP_SORT_3.Checked
                ExecSort(3)
            Case mnuDISP_SORT_4.Checked
                ExecSort(4)
            Case mnuDISP_SORT_5.Checked
                ExecSort(5)
            Case mnuDISP_SORT_6.Checked
                ExecSort(6)
            Case mnuDISP_SORT_7.Checked
                ExecSort(7)
            Case mnuDISP_SORT_8.Checked
                ExecSort(8)
            Case mnuDISP_SORT_9.Checked
                ExecSort(9)
        End Select

    End Sub

    Private Sub tsbSORT_DESC_Click(sender As Object, e As EventArgs) Handles tsbSORT_DESC.Click
        ' The toolbar button forwards to the menu item's click, so both controls go through one
        ' toggle and stay in step.
        mnuDISP_SORT_DESC.PerformClick()
    End Sub

    ''' <summary>
    ''' Opens the filter editor on projectfilter.xif in the project filter folder, passing the tag,
    ''' extension and size lists with an empty image list. The dialog result is not acted on either
    ''' way.
    ''' </summary>
    Private Sub tsmFILTER_PROJECT_FILTER_SETTING_Click(sender As Object, e As EventArgs) Handles tsmFILTER_PROJECT_FILTER_SETTING.Click
        Dim frmFLT As New FilterForm

        Try
            frmFLT.FilterPath = CurrentProjectFilterFolder
            frmFLT.FilterFileName = "projectfilter.xif"
            frmFLT.TagList = TagList
            frmFLT.ExtList = ExtList
            frmFLT.SizeList = SizeList
            frmFLT.CurrentBmp = New List(Of BitmapInfo)

            If frmFLT.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Else
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub tsmPICTURE_MEMO_SET_Click(sender As Object, e As EventArgs) Handles tsmPICTURE_MEMO_SET.Click
        MemoSet()
    End Sub
    ''' <summary>
    ''' Memo is written unchanged to every selected item, and an empty string clears existing memos.
    ''' ShowForm True (the menu path) collects the text through MemoSetForm and then confirms.
    ''' ShowForm False (the detail-panel button) uses the given text with neither dialog nor
    ''' confirmation.
    ''' </summary>
    Private Sub MemoSet(Optional ByVal Memo As String = "", Optional ShowForm As Boolean = True)

        Dim LibraryPath As String
        Dim CatalogDoc As XmlDocument

        If Me.SelectedItemCount = 0 Then
            MsgBox("メモを設定する画像を選択してください")
            Exit Sub
        End If
        If ShowForm Then
            Dim frm As New MemoSetForm
            ' Only a single selection prefills the dialog with its current memo. The first key of
            ' the SelectedItem Hashtable picks that item. With several items selected the box
            ' starts empty, because their memos may differ.
            If SelectedItemCount = 1 Then
                frm.Memo = dsCurrentBmp(SelectedItem.Keys.Cast(Of Object).ElementAtOrDefault(0)).FileInfo.Memo
            Else
                frm.Memo = ""
            End If
            If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Memo = frm.Memo
                frm = Nothing
            Else
                Exit Sub
            End If
            If MsgBox("選択されているファイル(" & Me.SelectedItemCount & "個)にメモを設定します。よろしいですか？", MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then Exit Sub
        End If
        Cursor = Cursors.WaitCursor
        Me.Enabled = False
        Processing = True

        Dim CurrentAlbumId As String = ""
        Dim ItemCount As Integer = 0
        Dim AllItemCount As Integer = SelectedItemCount


        Try
            frmSplash = New SplashForm
            frmSplash.prgValue = 0
            frmSplash.prgMaximum = SelectedItemCount
            frmSplash.Text = "可視状態設定中・・・"
            frmSplash.Msg = "可視状態設定中・・・"
            frmSplash.Show(Me)

            ' Same catalog strategy as HiddenSet. In AlbumFile display one document, taken from
            ' the album of item 0, is edited in memory and saved once after the loop.
            If DisplayType = xbFindType.AlbumFile Then
                CurrentAlbumId = dsCurrentBmp(0).FileInfo.AlbumId
                LibraryPath = CurrentProjectLibraryFolder & "/" & CurrentAlbumId & "/catalog.xif"
                CatalogDoc = New XmlDocument
                CatalogDoc.XmlResolver = Nothing
                CatalogDoc.Load(LibraryPath)
            End If

            For Each index In SelectedItem.Keys
                Application.DoEvents()

                ItemCount += 1

                frmSplash.PerformStep()
                frmSplash.Msg = "可視状態を設定中( " & ItemCount & " / " & AllItemCount & " )"
                frmSplash.Refresh()
                frmSplash.Activate()

                CurrentAlbumId = dsCurrentBmp(index).FileInfo.AlbumId

                If DisplayType = xbFindType.AlbumFile Then
                    MemoSetCatalog(CatalogDoc, CurrentProjectLibraryFolder, CurrentAlbumId, dsCurrentBmp(index).FileName, Memo)
                Else
                    MemoSetCatalog(CurrentProjectLibraryFolder, CurrentAlbumId, dsCurrentBmp(index).FileName, Memo)
                End If
                ' The in-memory memo is set even when the catalog write went through the unsaved
                ' shared document. On an exception, items before the failure keep the new memo on
                ' screen.
                dsCurrentBmp(index).FileInfo.Memo = Memo
            Next
            If DisplayType = xbFindType.AlbumFile Then
                CatalogDoc.Save(LibraryPath)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            frmSplash.Close()
            frmSplash.Dispose()
            frmSplash = Nothing
        End Try

        Me.Enabled = True
        Processing = False
        Activate()
        Me.SelectFilterRefresh2()
        Me.pnlVIEWBOARD.Refresh()
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Writes Memo to every file element with a matching Name in the caller's loaded document,
    ''' without saving.
    ''' </summary>
    Private Sub MemoSetCatalog(ByRef Doc As XmlDocument, ByVal LibraryPath As String, ByVal AlbumID As String, ByVal FileName As String, ByVal Memo As String)

        LibraryPath = LibraryPath & "/" & AlbumID

        For Each nl As XmlNode In Doc.Item("root")
            If nl.Name = "file" Then
                If StrComp(nl.Attributes.GetNamedItem("Name").Value, FileName) = 0 Then
                    ' When the element has no Memo attribute, GetNamedItem returns Nothing and the
                    ' assignment throws. The Catch then creates the attribute and appends it, so
                    ' first-time memos are added.
                    Try
                        nl.Attributes.GetNamedItem("Memo").Value = Memo
                    Catch ex As Exception
                        Dim xa As XmlAttribute = Doc.CreateAttribute("Memo")
                        xa.Value = Memo
                        nl.Attributes.Append(xa)
                    End Try
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Per-item variant: loads the album's catalog.xif, adds or updates the Memo attribute as
    ''' above, and saves at once.
    ''' </summary>
    Private Sub MemoSetCatalog(ByVal LibraryPath As String, ByVal AlbumID As String, ByVal FileName As String, ByVal Memo As String)

        LibraryPath = LibraryPath & "/" & AlbumID

        Dim CatalogPath As String = LibraryPath & "/catalog.xif"
        Dim Doc As New XmlDocument
        Doc.XmlResolver = Nothing
        Doc.Load(CatalogPath)

        For Each nl As XmlNode In Doc.Item("root")
            If nl.Name = "file" Then
                If StrComp(nl.Attributes.GetNamedItem("Name").Value, FileName) = 0 Then
                    Try
                        nl.Attributes.GetNamedItem("Memo").Value = Memo
                    Catch ex As Exception
                        Dim xa As XmlAttribute = Doc.CreateAttribute("Memo")
                        xa.Value = Memo
                        nl.Attributes.Append(xa)
                    End Try
                End If
            End If
        Next
        Doc.Save(CatalogPath)

    End Sub

    Private Sub cmdDISPFILEMEMO_CANCEL_Click(sender As Object, e As EventArgs) Handles cmdDISPFILEMEMO_CANCEL.Click
        ' Cancel writes nothing to any catalog. It only calls DispFileInfo.
        DispFileInfo()
    End Sub
    Private Sub cmdDISPFILEMEMO_SET_Click(sender As Object, e As EventArgs) Handles cmdDISPFILEMEMO_SET.Click
        ' Passes the panel text with ShowForm False, so the memo is applied to every selected item
        ' without the dialog or confirmation.
        MemoSet(Me.txtDISPFILEMEMO.Text, False)
    End Sub


    ''' <summary>
    ''' This handler and the toolbar one below open the same sort manager on usersort.xaf in the
    ''' project setting folder. The dialog result is not acted on.
    ''' </summary>
    Private Sub mnuDISP_SORT_USERSORT_SETTING_Click(sender As Object, e As EventArgs) Handles mnuDISP_SORT_USERSORT_SETTING.Click
        Dim frmSM As New SortManagerForm

        frmSM.SettingPath = CurrentProjectSettingFolder
        frmSM.SortFileName = "usersort.xaf"
        If frmSM.ShowDialog() = Windows.Forms.DialogResult.OK Then
        Else
        End If
    End Sub

    Private Sub tsbSORT_USERSORT_SETTING_Click(sender As Object, e As EventArgs) Handles tsbSORT_USERSORT_SETTING.Click
        Dim frmSM As New SortManagerForm

        frmSM.SettingPath = CurrentProjectSettingFolder
        frmSM.SortFileName = "usersort.xaf"
        If frmSM.ShowDialog() = Windows.Forms.DialogResult.OK Then
        Else
        End If
    End Sub

#Region " UserDefine Event "

    ''' <summary>
    ''' Holds the source and target project paths and two inherit options, both True by default,
    ''' plus a SplashDoubleForm that lives only for the duration of one ExportQueue call.
    ''' </summary>
    Private Class ProjectExportManager

        Public MyProjectPath As String
        Public AiteProjectPath As String
        Public ExportAlbumInherit As Boolean = True
        Public ExportTagInherit As Boolean = True

        Public dbs As SplashDoubleForm

        Private Function InitSplash() As Boolean
            Try
                Me.dbs = New SplashDoubleForm
                Return True
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Close is tried first, and a failure shows its message and returns False. Dispose and
        ''' clearing dbs run in Finally either way, so dbs is Nothing afterwards.
        ''' </summary>
        Private Function DisposeSplash() As Boolean
            Try
                dbs.Close()

                Return True
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                Return False
            Finally
                dbs.Dispose()
                dbs = Nothing
            End Try
        End Function

        ''' <summary>
        ''' The Try returns True, and any exception instead shows its message and yields False, so
        ''' callers branch on the Boolean rather than catching.
        ''' </summary>
        Public Function AiteProjectLoad() As Boolean
            Try

                Return True
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                Return False
            End Try
        End Function

        Public Function AiteProjectSave() As Boolean
            Try
                Return True
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' InitSplash must succeed first; if it fails, False is returned without calling
        ''' DisposeSplash. Once it succeeds, Finally always disposes the splash, on both the True
        ''' and False paths.
        ''' </summary>
        Public Function ExportQueue(ByVal QueueID As String) As Boolean
            If InitSplash() = False Then Return False
            Try

                Return True
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                Return False
            Finally
                DisposeSplash()
            End Try
        End Function

    End Class

#End Region

End Class

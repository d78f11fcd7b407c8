' Filters a file list by search criteria and shows the matches, and keeps the filter menu items
' and the select-filter window in step with that filter state. It also appends images to queue
' files. A queue file is an XML document under the project index folder's queue directory, with
' one file element per image that carries AlbumID and FileName attributes. New queues come from
' the CreateQueue dialog and QueueAdd, whose returned ID is then handed to the AddQueueFor
' methods; each add updates the matching QueueList entry's Count and KeyPicture, and rebuilding
' drops entries whose image is gone. Long operations set Processing, disable the form and show a
' SplashForm progress window until the work ends.
Option Strict Off
Option Explicit On

Imports system
Imports System.IO
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Math
Imports System.Threading
Imports System.Runtime.InteropServices
Imports System.Collections.Generic
Imports System.Windows.Forms

Imports Microsoft.Win32
Imports Microsoft.VisualBasic

Imports csCore.Forms
Imports csView
Imports csEdit
Imports csCore
Imports quasaTro

Partial Public Class XB
    Inherits csCore.Forms.csXBForm

#Region "ALBUM MODULES"
    ''' <summary>
    ''' Keeps the items of DataList that satisfy every criterion in cr, sorts them with the default
    ''' sort info and displays them. When NoRefresh is True the form is not disabled and the panels
    ''' are not repainted, so the caller keeps control of Enabled, Processing and redraw. Nothing
    ''' happens when isParentObjects reports True.
    ''' </summary>
    Public Sub FilteringForm(DataList As List(Of csFileInfo), cr As List(Of dsMACriteria), Optional NoRefresh As Boolean = False)
        Try
            If isParentObjects() Then Exit Sub

            ' Checking SET3 marks the criteria filter as active; SelectFilterEnableSet reads
            ' mnuFILTER_SET3.Checked to decide whether the filter window stays enabled.
            Me.mnuFILTER_NONE.Checked = False
            Me.mnuFILTER_SET1.Checked = False
            Me.mnuFILTER_SET2.Checked = False
            Me.mnuFILTER_SET3.Checked = True
            isFiltering = True

            Dim tmpD As DispState

            Dim aData As New List(Of csFileInfo)

            Cursor = Cursors.WaitCursor
            If (NoRefresh) Then
            Else
                Enabled = False
                Processing = True
            End If

            ' The album name and directory come from the first criterion of the saved display
            ' state, so tmpD.cr must hold at least one entry; otherwise indexing throws and the
            ' catch below shows the message.
            tmpD = Me.GetState(Me.DisplayType)
            CurrentAlbumName = ProjectEdit.GetAlbumName(Me.CurrentProjectLibraryFolder, Me.AlbumList, tmpD.cr(0).Value)
            CurrentAlbumDirectoryName = tmpD.cr(0).Value

            ' Criteria are joined with AND: with cr = {A, B}, an item matching A but not B sets b
            ' to False at B, the inner loop exits and the item is skipped. An empty cr leaves b
            ' True, so every item passes.
            For Each i In DataList
                Dim b As Boolean = True

                For Each z In cr
                    b = CoreModules.isMatching(i, z)
                    If (Not b) Then Exit For
                Next

                If (b) Then
                    aData.Add(i)
                End If
            Next

            ' An empty result clears the display instead of calling DispFindFile, and
            ' DisplayItemCount is set to zero directly.
            If aData.Count <> 0 Then
                Dim aData2() As csFileInfo
                aData2 = SortModules.SortFileInfo(aData.ToArray, SortModules.GetDefaultSortInfo(True))

                DisplayItemCount = DispFindFile(Me.DisplayType, aData2, Nothing, False)
            Else
                DisplayItemCount = 0
                Call ClearDisp()
            End If

            ' Puts the execute button back to its start state, with the caption meaning "display"
            ' and the start image key.
            cmdEXEC.Text = "表示"
            cmdEXEC.ImageKey = "oparate-start"

            SaveState(Me.DisplayType, Nothing)


            Call Me.SetStatus("")

            ' Enabled and Processing are restored only in the same case where they were changed
            ' above.
            If (NoRefresh) Then
            Else
                Processing = False
                Enabled = True
            End If

            Cursor = Cursors.Default

            If (NoRefresh) Then Exit Sub
            pnlVIEWBOARD.Refresh()
            pnlOBJECT.Refresh()
        Catch ex As Exception
            ' The error path restores the same state as the normal path before showing the
            ' exception text.
            If (NoRefresh) Then
            Else
                Processing = False
                Enabled = True
            End If
            Cursor = Cursors.Default
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Greys out all four filter menu items, disables the filter window if it is visible, then
    ''' resets the menu to "no filter" through ClearFilter.
    ''' </summary>
    Private Sub DisableFilter()
        Me.mnuFILTER_NONE.Enabled = False
        Me.mnuFILTER_SET1.Enabled = False
        Me.mnuFILTER_SET2.Enabled = False
        Me.mnuFILTER_SET3.Enabled = False
        If (isSelectFilterShow()) Then Call Me.objSelectFilterForm.Disable()

        Call Me.ClearFilter()
    End Sub
    ''' <summary>
    ''' Only re-enables the menu items; the checked states are left as they were.
    ''' </summary>
    Private Sub EnableFilter()
        Me.mnuFILTER_NONE.Enabled = True
        Me.mnuFILTER_SET1.Enabled = True
        Me.mnuFILTER_SET2.Enabled = True
        Me.mnuFILTER_SET3.Enabled = True
    End Sub
    ''' <summary>
    ''' Reverses the menu state that FilteringForm sets: NONE checked, the three sets unchecked, and
    ''' isFiltering cleared.
    ''' </summary>
    Private Sub ClearFilter()
        Me.mnuFILTER_NONE.Checked = True

        Me.mnuFILTER_SET1.Checked = False
        Me.mnuFILTER_SET2.Checked = False
        Me.mnuFILTER_SET3.Checked = False
        Me.isFiltering = False
    End Sub
    ''' <summary>
    ''' Returns False when the window was never created; otherwise returns its visibility.
    ''' </summary>
    Private Function isSelectFilterShow() As Boolean
        If (IsNothing(objSelectFilterForm)) Then Return False
        Return objSelectFilterForm.Visible
    End Function
    ''' <summary>
    ''' Creates the window again when it is Nothing or was disposed after being closed, and shows it
    ''' owned by this form only if it is hidden. Unlike SelectFilterEnableSet, it always enables the
    ''' window and refreshes its list, whatever the filter menu state.
    ''' </summary>
    Private Sub SelectFilterShow()
        If (IsNothing(objSelectFilterForm)) Then objSelectFilterForm = New SelectFilterForm()
        If (objSelectFilterForm.IsDisposed) Then objSelectFilterForm = New SelectFilterForm()
        If (objSelectFilterForm.Visible = False) Then
            objSelectFilterForm.OwnerForm = Me
            objSelectFilterForm.Show(Me)
        End If
        objSelectFilterForm.Enable()
        objSelectFilterForm.ListRefresh()
    End Sub
    Private Sub SelectFilterInitial()
    End Sub
    ''' <summary>
    ''' SelectFilterRefresh and SelectFilterRefresh2 differ only in which list refresh the window
    ''' runs, ListRefresh or ListRefresh2.
    ''' </summary>
    Private Sub SelectFilterRefresh()
        If isSelectFilterShow() Then Call SelectFilterEnableSet(False)
    End Sub
    Private Sub SelectFilterRefresh2()
        If isSelectFilterShow() Then Call SelectFilterEnableSet(True)
    End Sub
    ''' <summary>
    ''' Decision order: a hidden window is left alone; parent objects disable it; a checked SET3
    ''' enables it and refreshes its list; any other filter state disables it.
    ''' </summary>
    Private Sub SelectFilterEnableSet(Optional ListRefresh2 As Boolean = False)
        If isSelectFilterShow() Then
            If (isParentObjects()) Then
                Call objSelectFilterForm.Disable()
            Else
                If (Me.mnuFILTER_SET3.Checked) Then
                    Call objSelectFilterForm.Enable()
                    If (ListRefresh2) Then
                        Call objSelectFilterForm.ListRefresh2()
                    Else
                        Call objSelectFilterForm.ListRefresh()
                    End If
                Else
                    Call objSelectFilterForm.Disable()
                End If
            End If
        End If
    End Sub

    Private Sub timImageLoader_Tick(sender As System.Object, e As System.EventArgs) Handles timImageLoader.Tick
        ' Turning the timer off on its first tick means it fires once each time it is enabled.
        Me.timImageLoader.Enabled = False
    End Sub
    Private Sub tsmEXPR_ADDCATALOG_Click(sender As System.Object, e As System.EventArgs) Handles tsmEXPR_ADDCATALOG.Click
        SelectedItemLinkCatalogAdd()
    End Sub
    Private Sub tsmPICTURE_OPEN_TAG_Click(sender As System.Object, e As System.EventArgs) Handles tsmPICTURE_OPEN_TAG.Click
    End Sub
    Private Sub tsmPICTURE_QUEUE_CREATE_Click(sender As System.Object, e As System.EventArgs) Handles tsmPICTURE_QUEUE_CREATE.Click
        CreateQueueForAddSelectedFile()
    End Sub
    ''' <summary>
    ''' This handler is not bound with Handles, so it has to be attached to each menu item, whose
    ''' Tag carries the target queue ID. The confirmation defaults to the Cancel button through
    ''' DefaultButton2. The messages mean "no images are displayed" and "select the images to
    ''' register in the queue".
    ''' </summary>
    Private Sub tsmPICTURE_QUEUE_ADD_Item_Click(sender As System.Object, e As System.EventArgs)
        If dsCurrentBmp.Count = 0 Then
            MsgBox("画像が表示されていません")
            Exit Sub
        End If
        If SelectedItemCount = 0 Then
            MsgBox("キューに登録を行う画像を選択して下さい")
            Exit Sub
        End If

        If MsgBox("選択した画像をキューに登録します。" & vbNewLine & "よろしいですか？", MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Cancel Then
            Exit Sub
        End If

        Dim sd As ToolStripMenuItem = sender
        AddQueueForSelectFile(CType(sd.Tag, String))
    End Sub
    ''' <summary>
    ''' Checks the selection first, asks for a queue name through the CreateQueue dialog, creates
    ''' the queue with QueueAdd and adds the selected images to the returned ID. The dialog is
    ''' disposed on both the cancel path and the OK path.
    ''' </summary>
    Private Sub CreateQueueForAddSelectedFile()
        Try
            If dsCurrentBmp.Count = 0 Then
                MsgBox("画像が表示されていません")
                Exit Sub
            End If
            If SelectedItemCount = 0 Then
                MsgBox("キューに登録を行う画像を選択して下さい")
                Exit Sub
            End If
            Dim aFORM As New Forms.CreateQueue()
            If aFORM.ShowDialog <> Windows.Forms.DialogResult.OK Then
                aFORM.Dispose()
                Exit Sub
            End If
            Dim aQueueName As String = aFORM.QueueName
            aFORM.Dispose()
            aFORM = Nothing

            Dim aQueueID As String = QueueAdd(aQueueName)


            AddQueueForSelectFile(aQueueID)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Appends each selected Tag or XBFile image to the queue file as a file element, skipping
    ''' album and file pairs already present, then saves the file and stores the new Count and
    ''' KeyPicture in QueueList. Returns silently when the queue file does not exist.
    ''' </summary>
    Private Sub AddQueueForSelectFile(QueueID As String)
        Try
            Dim xmlDoc As Xml.XmlDocument
            Dim lblCount As Integer
            Dim lblDataExist As Boolean
            Dim lblCurrentQueueIndex As Integer
            Dim aQueueFilePath As String = CurrentProjectIndexFolder & "/queue/" & QueueID & ".xif"
            Dim KeyPicturePath As String
            Dim aQueueInfo As QueueInfo
            Dim lblFile As csCore.SplashForm
            Dim lblFileInfo As csFileInfo
            Dim lblItem As Integer

            If Not File.Exists(aQueueFilePath) Then Exit Sub

            If dsCurrentBmp.Count = 0 Then
                MsgBox("画像が表示されていません")
                Exit Sub
            End If
            If SelectedItemCount = 0 Then
                MsgBox("キューに登録を行う画像を選択して下さい")
                Exit Sub
            End If

            ' GetQueueInfoIndexByID locates the in-memory entry for this queue; its result is used
            ' directly as a QueueList index.
            lblCurrentQueueIndex = GetQueueInfoIndexByID(QueueID, QueueList)
            aQueueInfo = QueueList.Item(lblCurrentQueueIndex)
            Processing = True
            Enabled = False

            lblFile = New csCore.SplashForm
            lblFile.prgValue = 0
            ' One progress step per selected item, including items skipped as duplicates and
            ' WinFile items, so the bar always reaches its maximum.
            lblFile.prgMaximum = SelectedItemCount

            lblFile.Text = "キューファイル保存中・・・"
            lblFile.Msg = "画像をキューファイルに保存中・・・"
            lblFile.Show(Me)
            Call lblFile.Activate()

            Try
                xmlDoc = New Xml.XmlDocument
                ' With XmlResolver set to Nothing, Load does not fetch external resources such as
                ' DTDs or external entities named in the queue file.
                xmlDoc.XmlResolver = Nothing
                xmlDoc.Load(aQueueFilePath)
                lblCount = 0

                ' The keys of SelectedItem are indexes into dsCurrentBmp; the item's FileInfo
                ' supplies the album ID and file name.
                For Each lblItem In SelectedItem.Keys
                    lblFile.Msg = "画像をキューファイルに保存中・・・(" & CStr(lblCount) & " / " & CStr(SelectedItemCount) & ")"
                    lblFile.Refresh()

                    lblFileInfo = dsCurrentBmp.Item(lblItem).FileInfo
                    Select Case lblFileInfo.InfoType
                        Case csFileInfoType.Tag, csFileInfoType.XBFile
                            Dim xmlMaster As Xml.XmlElement
                            Dim xmlAlbumID As Xml.XmlAttribute
                            Dim xmlFileName As Xml.XmlAttribute
                            Dim datax As Xml.XmlNode

                            lblDataExist = False
                            ' An entry counts as already present only when both AlbumID and
                            ' FileName match, so the same file name in another album is still
                            ' added. Every file element is scanned for each item, so n items added
                            ' to a queue of m entries take about n×m comparisons.
                            For Each datax In xmlDoc.Item("root").GetElementsByTagName("file")
                                If datax.Attributes.GetNamedItem("AlbumID").Value = lblFileInfo.AlbumId Then
                                    If datax.Attributes.GetNamedItem("FileName").Value = lblFileInfo.FileName Then
                                        lblDataExist = True
                                        Exit For
                                    End If
                                End If
                            Next datax

                            If lblDataExist = False Then
                                xmlMaster = xmlDoc.CreateElement("file")

                                xmlAlbumID = xmlDoc.CreateAttribute("AlbumID")
                                xmlAlbumID.Value = lblFileInfo.AlbumId

                                xmlFileName = xmlDoc.CreateAttribute("FileName")
                                xmlFileName.Value = lblFileInfo.FileName

                                xmlMaster.Attributes.Append(xmlAlbumID)
                                xmlMaster.Attributes.Append(xmlFileName)

                                xmlDoc.Item("root").AppendChild(xmlMaster)

                                ' Builds the key picture candidate as library folder / album ID /
                                ' file name.
                                KeyPicturePath = CurrentProjectLibraryFolder & "/" & xmlAlbumID.Value & "/" & xmlFileName.Value


                                ' Count grows only when a new element is appended, so duplicates
                                ' leave it unchanged.
                                aQueueInfo.Count = aQueueInfo.Count + 1
                            End If

                        ' WinFile items are left out of the queue file.
                        Case csFileInfoType.WinFile

                    End Select

                    ' KeyPicture is filled only while it is empty, taking the path last built in
                    ' this loop; an existing key picture is never replaced.
                    If Len(aQueueInfo.KeyPicture) = 0 Then
                        aQueueInfo.KeyPicture = KeyPicturePath
                    End If

                    lblCount += 1
                    lblFile.Msg = "画像をキューファイルに保存中・・・(" & CStr(lblCount) & " / " & CStr(SelectedItemCount) & ")"
                    lblFile.PerformStep()
                    lblFile.Refresh()
                Next

                ' The QueueList entry is written back before Save, so if Save throws, the list
                ' already holds the new count while the file on disk does not.
                QueueList.Item(lblCurrentQueueIndex) = aQueueInfo
                xmlDoc.Save(aQueueFilePath)

            Catch ex As Exception
                ' Load, append and save errors are reported here, and Finally closes and disposes
                ' the splash window in every case.
                MsgBox("キューファイルの保存に失敗しました" & vbNewLine & ex.Message)
            Finally
                lblFile.Close()
                lblFile.Dispose()
                lblFile = Nothing
            End Try

            Enabled = True
            Processing = False

            Me.Activate()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Same flow as CreateQueueForAddSelectedFile, but it takes an explicit list instead of the
    ''' grid selection; it still requires dsCurrentBmp to be non-empty.
    ''' </summary>
    Public Overrides Sub CreateQueueForFileList(lists As List(Of csFileInfo))
        Try
            If dsCurrentBmp.Count = 0 Then
                MsgBox("画像が表示されていません")
                Exit Sub
            End If
            If lists.Count = 0 Then
                MsgBox("キューに登録を行う画像を選択して下さい")
                Exit Sub
            End If
            Dim aFORM As New Forms.CreateQueue()
            If aFORM.ShowDialog <> Windows.Forms.DialogResult.OK Then
                aFORM.Dispose()
                Exit Sub
            End If
            Dim aQueueName As String = aFORM.QueueName
            aFORM.Dispose()
            aFORM = Nothing

            Dim aQueueID As String = QueueAdd(aQueueName)


            AddQueueForFileList(aQueueID, lists)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Same steps as AddQueueForSelectFile, but items come from lists and the progress maximum is
    ''' lists.Count.
    ''' </summary>
    Public Overrides Sub AddQueueForFileList(QueueID As String, lists As List(Of csFileInfo))
        Try
            Dim xmlDoc As Xml.XmlDocument
            Dim lblCount As Integer
            Dim lblDataExist As Boolean
            Dim lblCurrentQueueIndex As Integer
            Dim aQueueFilePath As String = CurrentProjectIndexFolder & "/queue/" & QueueID & ".xif"
            Dim KeyPicturePath As String
            Dim aQueueInfo As QueueInfo
            Dim lblFile As csCore.SplashForm
            Dim lblFileInfo As csFileInfo

            If Not File.Exists(aQueueFilePath) Then Exit Sub

            If lists.Count = 0 Then
                MsgBox("キューに登録を行う画像を選択して下さい")
                Exit Sub
            End If

            lblCurrentQueueIndex = GetQueueInfoIndexByID(QueueID, QueueList)
            aQueueInfo = QueueList.Item(lblCurrentQueueIndex)
            Processing = True
            Enabled = False

            lblFile = New csCore.SplashForm
            lblFile.prgValue = 0
            lblFile.prgMaximum = lists.Count

            lblFile.Text = "キューファイル保存中・・・"
            lblFile.Msg = "画像をキューファイルに保存中・・・"
            lblFile.Show(Me)
            Call lblFile.Activate()

            Try
                xmlDoc = New Xml.XmlDocument
                xmlDoc.XmlResolver = Nothing
                xmlDoc.Load(aQueueFilePath)
                lblCount = 0

                For Each lblFileInfo In lists
                    lblFile.Msg = "画像をキューファイルに保存中・・・(" & CStr(lblCount) & " / " & CStr(lists.Count) & ")"
                    lblFile.Refresh()

                    Select Case lblFileInfo.InfoType
                        ' Only Tag items are appended here; XBFile items, which
                        ' AddQueueForSelectFile does accept, match no case and are left out.
                        Case csFileInfoType.Tag
                            Dim xmlMaster As Xml.XmlElement
                            Dim xmlAlbumID As Xml.XmlAttribute
                            Dim xmlFileName As Xml.XmlAttribute
                            Dim datax As Xml.XmlNode

                            lblDataExist = False
                            For Each datax In xmlDoc.Item("root").GetElementsByTagName("file")
                                If datax.Attributes.GetNamedItem("AlbumID").Value = lblFileInfo.AlbumId Then
                                    If datax.Attributes.GetNamedItem("FileName").Value = lblFileInfo.FileName Then
                                        lblDataExist = True
                                        Exit For
                                    End If
                                End If
                            Next datax

                            If lblDataExist = False Then
                                xmlMaster = xmlDoc.CreateElement("file")

                                xmlAlbumID = xmlDoc.CreateAttribute("AlbumID")
                                xmlAlbumID.Value = lblFileInfo.AlbumId

                                xmlFileName = xmlDoc.CreateAttribute("FileName")
                                xmlFileName.Value = lblFileInfo.FileName

                                xmlMaster.Attributes.Append(xmlAlbumID)
                                xmlMaster.Attributes.Append(xmlFileName)

                                xmlDoc.Item("root").AppendChild(xmlMaster)

                                KeyPicturePath = CurrentProjectLibraryFolder & "/" & xmlAlbumID.Value & "/" & xmlFileName.Value


                                aQueueInfo.Count = aQueueInfo.Count + 1
                            End If

                        Case csFileInfoType.WinFile

                    End Select

                    If Len(aQueueInfo.KeyPicture) = 0 Then
                        aQueueInfo.KeyPicture = KeyPicturePath
                    End If

                    lblCount += 1
                    lblFile.Msg = "画像をキューファイルに保存中・・・(" & CStr(lblCount) & " / " & CStr(lists.Count) & ")"
                    lblFile.PerformStep()
                    lblFile.Refresh()
                Next

                QueueList.Item(lblCurrentQueueIndex) = aQueueInfo
                xmlDoc.Save(aQueueFilePath)

            Catch ex As Exception
                MsgBox("キューファイルの保存に失敗しました" & vbNewLine & ex.Message)
            Finally
                lblFile.Close()
                lblFile.Dispose()
                lblFile = Nothing
            End Try

            Enabled = True
            Processing = False

            Me.Activate()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Removes the file and link elements whose image no longer exists under the library folder,
    ''' saves the file, and sets Count to the number of elements that remain. Example: 5 file and 2
    ''' link elements with one image missing gives a progress maximum of 7, one removal and a Count
    ''' of 6.
    ''' </summary>
    Private Sub RebuildQueueFile(QueueID As String)
        Try
            Dim lists As New List(Of Xml.XmlNode)
            Dim xmlDoc As Xml.XmlDocument
            Dim nodeCount As Integer
            Dim lblCurrentCount As Integer
            Dim lblCurrentQueueIndex As Integer
            Dim aQueueFilePath As String = CurrentProjectIndexFolder & "/queue/" & QueueID & ".xif"
            Dim lblFile As csCore.SplashForm
            Dim aQueueInfo As QueueInfo

            If Not File.Exists(aQueueFilePath) Then Exit Sub

            lblCurrentQueueIndex = GetQueueInfoIndexByID(QueueID, QueueList)
            aQueueInfo = QueueList.Item(lblCurrentQueueIndex)
            Processing = True
            Enabled = False

            lblCurrentCount = 0
            nodeCount = 0
            Dim fileCount As Integer = 0

            Dim filePath As String
            xmlDoc = New Xml.XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.Load(aQueueFilePath)

            ' The first pass only counts both element kinds, so the progress bar covers both
            ' scans.
            For Each aFileListItem As Xml.XmlNode In xmlDoc.Item("root").GetElementsByTagName("file")
                nodeCount += 1
            Next

            For Each aFileListItem As Xml.XmlNode In xmlDoc.Item("root").GetElementsByTagName("link")
                nodeCount += 1
            Next

            lblFile = New csCore.SplashForm
            lblFile.prgValue = 0
            lblFile.prgMaximum = nodeCount

            lblFile.Text = "キューファイル再構築中・・・"
            lblFile.Msg = "キューファイル再構築中・・・"
            lblFile.Show(Me)
            Call lblFile.Activate()

            Try
                For Each aFileListItem As Xml.XmlNode In xmlDoc.Item("root").GetElementsByTagName("file")
                    lblCurrentCount += 1
                    lblFile.Msg = "画像を再構築中・・・(" & CStr(lblCurrentCount) & " / " & CStr(nodeCount) & ")"
                    lblFile.PerformStep()
                    lblFile.Refresh()

                    ' Link elements are resolved with the same AlbumID and FileName attributes as
                    ' file elements; a missing attribute throws and ends the rebuild before
                    ' anything is saved.
                    filePath = CurrentProjectLibraryFolder & "/" & aFileListItem.Attributes.GetNamedItem("AlbumID").Value & "/" & aFileListItem.Attributes.GetNamedItem("FileName").Value
                    If File.Exists(filePath) Then
                        fileCount += 1
                        Continue For
                    End If

                    ' Missing nodes are collected, and removal waits until both scans end, so the
                    ' node lists being enumerated are not changed mid-loop.
                    lists.Add(aFileListItem)
                Next

                For Each aFileListItem As Xml.XmlNode In xmlDoc.Item("root").GetElementsByTagName("link")
                    lblCurrentCount += 1
                    lblFile.Msg = "画像を再構築中・・・(" & CStr(lblCurrentCount) & " / " & CStr(nodeCount) & ")"
                    lblFile.PerformStep()
                    lblFile.Refresh()

                    filePath = CurrentProjectLibraryFolder & "/" & aFileListItem.Attributes.GetNamedItem("AlbumID").Value & "/" & aFileListItem.Attributes.GetNamedItem("FileName").Value
                    If File.Exists(filePath) Then
                        fileCount += 1
                        Continue For
                    End If

                    lists.Add(aFileListItem)
                Next

                For Each i In lists
                    xmlDoc("root").RemoveChild(i)
                Next

                xmlDoc.Save(aQueueFilePath)

                ' The new Count includes surviving link elements as well as file elements, and it
                ' replaces the old value instead of being adjusted.
                aQueueInfo.Count = fileCount
                QueueList.Item(lblCurrentQueueIndex) = aQueueInfo

                MsgBox("キューファイルを再構築しました")
            Catch ex As Exception
                MsgBox("キューファイルの再構築に失敗しました" & vbNewLine & ex.Message)
            Finally
                lblFile.Close()
                lblFile.Dispose()
                lblFile = Nothing
            End Try

            Enabled = True
            Processing = False
            Me.Activate()
        Catch ex As Exception
            ' Unlike the add methods, the outer catch here also re-enables the form and clears
            ' Processing.
            MessageBox.Show(ex.Message)
            Enabled = True
            Processing = False
        End Try
    End Sub

    ''' <summary>
    ''' ctmQUEUE.Tag holds the dsCurrentBmp index of the clicked queue item, whose AlbumId field
    ''' carries the queue ID.
    ''' </summary>
    Private Sub tsmQUEUE_OPEN_Click(sender As System.Object, e As System.EventArgs) Handles tsmQUEUE_OPEN.Click
        Dim QueueID As String
        QueueID = dsCurrentBmp.Item(CType(Me.ctmQUEUE.Tag, Integer)).FileInfo.AlbumId
        Call DispQueueFile(QueueID, LoadAsync)
    End Sub
    ''' <summary>
    ''' Builds a single criterion, queue = ID, to read the queue's file infos, then passes them to
    ''' the external program whose path is stored under the "Open App 2 Path" configuration key. A
    ''' Nothing result opens nothing.
    ''' </summary>
    Private Sub tsmQUEUE_OPEN_APP_Click(sender As System.Object, e As System.EventArgs) Handles tsmQUEUE_OPEN_APP.Click
        Dim aPath As String
        Dim QueueID As String
        QueueID = dsCurrentBmp.Item(CType(Me.ctmQUEUE.Tag, Integer)).FileInfo.AlbumId
        aPath = CurrentProjectIndexFolder & "/queue/" & QueueID & ".xif"
        If File.Exists(aPath) = True Then
            Cursor = Cursors.WaitCursor

            Dim cr(0) As dsMACriteria
            cr(0).TypeName = "queue"
            cr(0).Value = QueueID
            cr(0).Mark = "="

            Dim DataList() As csFileInfo
            DataList = Me.GetSearchFileInfo(xbFindType.QueueFile, cr, True)

            If IsNothing(DataList) = False Then
                Call OpenPictureProgramViewForFileInfo(CatalogModules.ReadConfig(CurrentProjectPath, "Open App 2 Path"), DataList)
            End If

            Cursor = Cursors.Default
        Else
            MsgBox("キューファイルが見つかりません")
        End If

    End Sub
#End Region

End Class

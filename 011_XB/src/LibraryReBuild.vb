' Rebuilds a picture library's stored data from the album folders on disk, driven from a form
' where the user picks one of five rebuild modes. ExecRebuild turns the chosen mode and check
' boxes into the is…Rebuild flags. It then calls one of two routines. Rebuild is a twelve-step
' pass that can back up data, clear hash and thumbnail folders, clean and re-register albums,
' clear the tag and keyword indexes and rewrite every album's catalog.xif. Rebuild_TagIndex runs
' only the last three of those steps for tags. AlbumRebuild and ExifRebuild run afterwards as
' separate passes when their flags ask for them. The flags, the six project paths and the
' thumbnail settings are form state shared by all these routines, so the caller must set the paths
' and thumbnail values before Exec is pressed, and the flags hold meaning only during one
' ExecRebuild call.
#Region "Imports"
Option Explicit On

Imports System.Drawing.Imaging
Imports System.Windows.Forms

Imports csCore
Imports csCore.Lib.Images
#End Region
''' <summary>
''' All work runs on the UI thread. Application.DoEvents inside the long loops keeps the window
''' painting while a run is under way, and FormLock disables the buttons, the mode panel and the
''' close box, so the user cannot start a second run or close the form through them while it runs.
''' </summary>
Public Class LibraryReBuild

#Region "変数"
    ''' <summary>
    ''' Passed as the target size to csCore.ImageModules.GetResize for every thumbnail drawn in
    ''' Rebuild and Rebuild_TagIndex; it is read when a run starts building thumbnails, not when the
    ''' form loads.
    ''' </summary>
    Public ThumbnailSize As Integer
    ''' <summary>
    ''' Cast to Long for the JPEG Encoder.Quality parameter, whose accepted range is 0 to 100; one
    ''' EncoderParameters object is built per run and reused for every thumbnail saved in that run.
    ''' </summary>
    Public ThumbnailQuality As Integer
    ''' <summary>
    ''' Assigned to each thumbnail's Graphics before DrawImage, so it decides the scaling filter
    ''' used for every thumbnail written.
    ''' </summary>
    Public ThumbnailInterpolationMode As Drawing2D.InterpolationMode

    ''' <summary>
    ''' Backing stores for the write-only path properties. Nothing here checks them, so an empty or
    ''' wrong path shows up as an IO exception inside a step, which that step's Catch turns into a
    ''' False result.
    ''' </summary>
    Private c_ProjectConfigPath As String
    Private c_ProjectDataFolder As String
    Private c_ProjectHashFolder As String
    Private c_ProjectIndexFolder As String
    Private c_ProjectLibraryFolder As String
    Private c_ProjectThumbFolder As String

    ''' <summary>
    ''' Read through Rebuilded. ExecRebuild clears it at the start of each run. It becomes True when
    ''' Rebuild or Rebuild_TagIndex reach their end, when AlbumRebuild removes at least one entry,
    ''' or when ExifRebuild finishes, the last two through their ByRef argument.
    ''' </summary>
    Private c_Rebuilded As Boolean

    ''' <summary>
    ''' Run options for one ExecRebuild call: all are cleared there before the selected mode sets
    ''' some of them, then read by Rebuild, Rebuild_TagIndex and ExecRebuild's follow-up passes.
    ''' Nothing else in the class assigns them.
    ''' </summary>
    Private isAllRebuild As Boolean
    Private isAlbumRebuild As Boolean
    Private isExifRebuild As Boolean
    Private isFileInfoRebuild As Boolean
    Private isKeywordRebuild As Boolean
    Private isTagRebuild As Boolean
    Private isThumbnailRebuid As Boolean
    Private isHashRebuild As Boolean
#End Region

#Region "プロパティ"
    ''' <summary>
    ''' All six paths must be set before a run. Folders are joined with "/", so they are given
    ''' without a trailing separator: "lib" and "A1" give "lib\A1".
    ''' </summary>
    Public WriteOnly Property ProjectConfigPath() As String
        Set(ByVal value As String)
            Me.c_ProjectConfigPath = value
        End Set
    End Property
    Public WriteOnly Property ProjectDataFolder() As String
        Set(ByVal value As String)
            Me.c_ProjectDataFolder = value
        End Set
    End Property
    Public WriteOnly Property ProjectHashFolder() As String
        Set(ByVal value As String)
            Me.c_ProjectHashFolder = value
        End Set
    End Property
    Public WriteOnly Property ProjectIndexFolder() As String
        Set(ByVal value As String)
            Me.c_ProjectIndexFolder = value
        End Set
    End Property
    Public WriteOnly Property ProjectLibraryFolder() As String
        Set(ByVal value As String)
            Me.c_ProjectLibraryFolder = value
        End Set
    End Property
    Public WriteOnly Property ProjectThumbFolder() As String
        Set(ByVal value As String)
            Me.c_ProjectThumbFolder = value
        End Set
    End Property
    ''' <summary>
    ''' Read-only view of c_Rebuilded for whoever opened the form, telling it whether any rebuild
    ''' routine completed or changed album data in the last run.
    ''' </summary>
    Public ReadOnly Property Rebuilded() As Boolean
        Get
            Return Me.c_Rebuilded
        End Get
    End Property


#End Region

#Region "内部処理"

    ''' <summary>
    ''' Called with True before the work starts and with False after it. Turning ControlBox off
    ''' removes the title-bar buttons including close, and the other three lines disable the mode
    ''' panel, Exec and Close. Those controls would otherwise stay clickable while DoEvents pumps
    ''' messages.
    ''' </summary>
    Private Sub FormLock(ByVal [lock] As Boolean)
        If [lock] Then
            Me.ControlBox = False
        Else
            Me.ControlBox = True
        End If
        Me.pnlREBUILD_TYPE.Enabled = Not [lock]
        Me.cmdEXEC.Enabled = Not [lock]
        Me.cmdCLOSE.Enabled = Not [lock]
    End Sub
    ''' <summary>
    ''' Runs the selected mode, then the album and EXIF passes the flags ask for. Each routine
    ''' catches its own errors; the completion message appears only when all of them return True.
    ''' </summary>
    Private Function ExecRebuild() As Boolean
        Try
            ' Reset first so a run that fails early does not report an earlier run's result
            ' through Rebuilded.
            Me.c_Rebuilded = False

            Me.FormLock(True)

            Me.InfoSet("再構築処理を開始")
            ' Starts True; every routine below can only turn it False, never back to True.
            Dim isSucceeded As Boolean = True


            ' All eight flags are cleared so a previous run's choices do not carry into this one;
            ' each Case below then sets only the flags its mode needs.
            Me.isAllRebuild = False
            Me.isAlbumRebuild = False
            Me.isExifRebuild = False
            Me.isFileInfoRebuild = False
            Me.isKeywordRebuild = False
            Me.isTagRebuild = False
            Me.isThumbnailRebuid = False
            Me.isHashRebuild = False

            ' Select Case True runs the first Case whose radio button is checked. If none of the
            ' five is checked, no routine runs, every flag stays False, both follow-up passes are
            ' skipped, and the success message is still shown.
            Select Case True
                Case Me.rdoREBUILD_1.Checked
                    Me.isAllRebuild = True
                    isSucceeded = Me.Rebuild(Me.c_Rebuilded)

                Case Me.rdoREBUILD_2.Checked
                    Me.isAlbumRebuild = Me.chkREBUILD_ALBUM.Checked
                    Me.isExifRebuild = Me.chkREBUILD_EXIF.Checked
                    Me.isFileInfoRebuild = Me.chkREBUILD_FILEINFO.Checked
                    ' The keyword flag is forced on in the per-item mode whatever the boxes say.
                    ' As a result this mode always runs Rebuild steps 10 to 12 and clears the
                    ' keyword index, and step 12 always gets the hash folder path.
                    Me.isKeywordRebuild = True
                    Me.isTagRebuild = Me.chkREBUILD_TAG.Checked
                    Me.isThumbnailRebuid = Me.chkREBUILD_THUMBNAIL.Checked
                    Me.isHashRebuild = Me.chkREBUILD_HASH.Checked
                    isSucceeded = Me.Rebuild(Me.c_Rebuilded)

                ' Catalog mode rebuilds albums, tags, keywords and hashes but leaves the thumbnail
                ' and EXIF flags off. Existing thumbnails are therefore kept and only missing ones
                ' are drawn, and there is no backup step, which needs isAllRebuild.
                Case Me.rdoREBUILD_CATALOG.Checked
                    Me.isAlbumRebuild = True
                    Me.isFileInfoRebuild = True
                    Me.isTagRebuild = True
                    Me.isKeywordRebuild = True
                    Me.isHashRebuild = True
                    isSucceeded = Me.Rebuild(Me.c_Rebuilded)

                Case Me.rdoREBUILD_TAGINDEX.Checked
                    ' isAllRebuild is set only so the flag tests inside Rebuild_TagIndex pass;
                    ' that routine has no backup, hash or thumbnail clearing steps. Because
                    ' isAlbumRebuild stays False, no follow-up pass runs in this mode.
                    Me.isAllRebuild = True
                    isSucceeded = Me.Rebuild_TagIndex(Me.c_Rebuilded)

                Case Me.rdoREBUILD_ALBUM.Checked
                    ' In album mode Rebuild runs steps 4 to 12. The same flag then also triggers
                    ' the AlbumRebuild pass below, which reloads the album list and cleans it once
                    ' more.
                    Me.isAlbumRebuild = True
                    isSucceeded = Me.Rebuild(Me.c_Rebuilded)

            End Select

            If Me.isAlbumRebuild Then
                Me.InfoSet("アルバム情報再構築を開始")
                ' AlbumRebuild is called before AndAlso tests isSucceeded, so this pass still runs
                ' after an earlier failure; only the combined result stays False.
                isSucceeded = Me.AlbumRebuild(Me.c_Rebuilded) AndAlso isSucceeded
                Me.InfoSet("アルバム情報再構築を終了")
            End If
            If Me.isExifRebuild Then
                Me.InfoSet("Exif情報再構築を開始")
                ' Only the per-item mode with the EXIF box checked reaches this pass. It runs
                ' after Rebuild has already rewritten the catalogs, so the EXIF data it writes
                ' goes into the new catalog.xif files.
                isSucceeded = Me.ExifRebuild(Me.c_Rebuilded) AndAlso isSucceeded
                Me.InfoSet("Exif情報再構築を終了")
            End If

            Me.InfoSet("再構築処理を終了")
            ' The form is unlocked before the message box, so it is already usable when the user
            ' dismisses the message.
            Me.FormLock(False)
            MsgBox(If(isSucceeded, "ライブラリの再構築処理を完了しました", "ライブラリの再構築処理に失敗しました"))

            ' Exec is hidden after a run whether it succeeded or failed. The form therefore allows
            ' one rebuild per opening; only Close remains usable.
            Me.cmdEXEC.Visible = False

            ' True here means only that no exception escaped ExecRebuild itself. Whether the
            ' passes succeeded is reported through the message, and cmdEXEC_Click ignores the
            ' return value.
            Return True

        Catch ex As Exception
            MsgBox(ex.Message)
            Return False

        End Try

    End Function
    Private Sub InfoSet(ByVal Value As String)
        ' Appends one log row to lsvINFO. The first column is Now converted with CType, so its
        ' text follows the current culture's date and time format; the second column is the
        ' message.
        Dim lcit As ListViewItem

        lcit = New ListViewItem(CType(Now, String))
        lcit.SubItems.Add(Value)

        Me.lsvINFO.Items.Add(lcit)
    End Sub
    ''' <summary>
    ''' Twelve numbered steps share one set of local lists. lstAlbum is loaded, cleaned, written and
    ''' reloaded across steps 4 to 10. lstTag and lstKeyword, loaded in step 10, supply the settings
    ''' carried into the new tag and keyword lists in step 12. Each step runs only when its flags
    ''' allow, except step 12, which always runs. Any step's exception returns False at once; later
    ''' steps do not run and files already changed on disk stay changed. The ByRef argument is never
    ''' assigned; completion is recorded in c_Rebuilded instead.
    ''' </summary>
    Private Function Rebuild(ByRef isRebuilded As Boolean) As Boolean
        Dim lstAlbum As List(Of AlbumInfo)
        Dim lstKeyword As List(Of KeywordInfo)
        Dim lstTag As List(Of TagInfo)

        Dim strErrInfo As List(Of String)
        Dim intTemp As Integer
        Dim strTemp As String
        Dim strTemp2 As String
        Dim strTemp3 As String
        Dim strTemp4 As String
        Dim ffind As Boolean
        Dim tntTemp As Integer
        Dim intKW_Count As Integer

        Dim imgTemp As Bitmap
        Dim fiTemp As csFileInfo
        Dim exifTemp As ExifLib

        Dim BackUpFolder As String
        Dim BackupName As String
        ' Local time to the second, in yyyy.MM.dd.HH.mm.ss form, names this run's backup folder,
        ' so each run started in a different second gets its own folder.
        BackupName = Format(Now, "yyyy.MM.dd.HH.mm.ss")

        Try
            ' The backup goes beside the config file: a config path of proj\lib.cfg gives
            ' proj/backup/ followed by the timestamp. GetDirectoryName only strips the last path
            ' part, so the config file itself is never opened here.
            BackUpFolder = System.IO.Path.GetDirectoryName(Me.c_ProjectConfigPath)
            BackUpFolder = BackUpFolder & "/backup/" & BackupName

            Me.prgSTEP.Value = 0
            ' Maximum 12 matches the step labels. Every step calls PerformStep whether it ran or
            ' not, except step 4, whose PerformStep sits inside its If, so a run that skips step 4
            ' ends with the bar at 11 of 12.
            Me.prgSTEP.Maximum = 12

#Region "ライブラリのバックアップ"
            ' Backup runs only in full mode. It creates the backup, data and library folders, then
            ' one empty folder per album, then copies every top-level file of the data folder and
            ' each album's catalog.xif. Pictures, thumbnails and hash files are not copied.
            If Me.isAllRebuild Then
                Try
                    Me.prgSTATUS.Value = 0
                    ' Maximum 0 leaves the status bar empty for a step that reports no per-item
                    ' progress; the same reset opens every step.
                    Me.prgSTATUS.Maximum = 0
                    Me.prgSTATUS.Refresh()
                    Me.lblSTEPMSG.Text = "( 1 / " & CType(Me.prgSTEP.Maximum, String) & " ) ライブラリ情報のバックアップ"
                    Me.lblSTEPMSG.Refresh()
                    Me.lblMSG.Text = "ライブラリ情報をバックアップ中・・・"
                    Me.lblMSG.Refresh()

                    strTemp = BackUpFolder
                    If System.IO.Directory.Exists(strTemp) = False Then System.IO.Directory.CreateDirectory(strTemp)
                    strTemp = BackUpFolder & "/data"
                    If System.IO.Directory.Exists(strTemp) = False Then System.IO.Directory.CreateDirectory(strTemp)
                    strTemp = BackUpFolder & "/library"
                    If System.IO.Directory.Exists(strTemp) = False Then System.IO.Directory.CreateDirectory(strTemp)

                    '全アルバムフォルダを生成
                    For Each strTemp In System.IO.Directory.GetDirectories(Me.c_ProjectLibraryFolder)
                        Application.DoEvents()
                        If System.IO.Directory.Exists(BackUpFolder & "/library/" & System.IO.Path.GetFileName(strTemp)) = False Then
                            System.IO.Directory.CreateDirectory(BackUpFolder & "/library/" & System.IO.Path.GetFileName(strTemp))
                        End If
                    Next

                    '全dataファイルをコピー
                    For Each strTemp In System.IO.Directory.GetFiles(Me.c_ProjectDataFolder)
                        Application.DoEvents()
                        ' File.Copy without the overwrite argument throws if the target already
                        ' exists; the Catch below then ends the whole Rebuild with False.
                        System.IO.File.Copy(strTemp, BackUpFolder & "/data/" & System.IO.Path.GetFileName(strTemp))
                    Next

                    '全カタログをコピー
                    For Each strTemp In System.IO.Directory.GetDirectories(Me.c_ProjectLibraryFolder)
                        If System.IO.File.Exists(strTemp & "/catalog.xif") Then
                            Application.DoEvents()
                            ' The target folder name is recovered from the catalog path. For
                            ' strTemp lib\A1, GetDirectoryName of lib\A1/catalog.xif is lib\A1 and
                            ' GetFileName of that is A1, so the copy lands in
                            ' backup/library/A1/catalog.xif, the folder made by the loop above.
                            System.IO.File.Copy(strTemp & "/catalog.xif", BackUpFolder & "/library/" & System.IO.Path.GetFileName(System.IO.Path.GetDirectoryName(strTemp & "/catalog.xif")) & "/" & System.IO.Path.GetFileName(strTemp & "/catalog.xif"))
                        End If
                    Next

                Catch ex As Exception
                    ' Returns without a message box; ExecRebuild reports the failure in its
                    ' completion message, and c_Rebuilded stays False.
                    Return False
                End Try
            End If
            Me.prgSTEP.PerformStep()
            Me.prgSTEP.Refresh()
#End Region

#Region "ハッシュ情報のクリア"

            ' Runs in full mode or when isHashRebuild is set, which catalog mode also does. Each
            ' subfolder of the hash folder is emptied of files and deleted, while files lying
            ' directly in the hash folder stay. Directory.Delete without recursion throws if a
            ' subfolder still holds a folder, which ends Rebuild with False.
            If Me.isAllRebuild OrElse Me.isHashRebuild Then
                Try
                    Me.prgSTATUS.Value = 0
                    Me.prgSTATUS.Maximum = 0
                    Me.prgSTATUS.Refresh()
                    Me.lblSTEPMSG.Text = "( 2 / " & CType(Me.prgSTEP.Maximum, String) & " ) ハッシュ情報のクリア"
                    Me.lblSTEPMSG.Refresh()
                    Me.lblMSG.Text = "ハッシュ情報をクリア中・・・"
                    Me.lblMSG.Refresh()
                    'ハッシュフォルダを全て消す
                    If System.IO.Directory.GetDirectories(Me.c_ProjectHashFolder).Count <> 0 Then
                        Me.prgSTATUS.Value = 0
                        ' Maximum is the subfolder count, so one PerformStep per deleted folder
                        ' fills the bar exactly.
                        Me.prgSTATUS.Maximum = System.IO.Directory.GetDirectories(Me.c_ProjectHashFolder).Count
                        Me.prgSTATUS.Refresh()
                        For Each strTemp2 In System.IO.Directory.GetDirectories(Me.c_ProjectHashFolder)
                            Application.DoEvents()
                            For Each strTemp3 In System.IO.Directory.GetFiles(strTemp2)
                                System.IO.File.Delete(strTemp3)
                            Next
                            System.IO.Directory.Delete(strTemp2)
                            Me.prgSTATUS.PerformStep()
                            Me.prgSTATUS.Refresh()
                        Next
                    End If
                Catch ex As Exception
                    Return False
                End Try
            End If
            Me.prgSTEP.PerformStep()
            Me.prgSTEP.Refresh()
#End Region

#Region "サムネイルのクリア"
            ' Same clearing as step 2, applied to the thumbnail folder in full mode or with the
            ' thumbnail box. Step 12 then recreates each album's thumbnail folder, and because the
            ' same flags are set it redraws every thumbnail.
            If Me.isAllRebuild OrElse Me.isThumbnailRebuid Then
                Try
                    Me.prgSTATUS.Value = 0
                    Me.prgSTATUS.Maximum = 0
                    Me.prgSTATUS.Refresh()
                    Me.lblSTEPMSG.Text = "( 3 / " & CType(Me.prgSTEP.Maximum, String) & " ) サムネイルのクリア"
                    Me.lblSTEPMSG.Refresh()
                    Me.lblMSG.Text = "サムネイルをクリア中・・・"
                    Me.lblMSG.Refresh()
                    'サムネイルフォルダを全て消す
                    If System.IO.Directory.GetDirectories(Me.c_ProjectThumbFolder).Count <> 0 Then
                        Me.prgSTATUS.Value = 0
                        Me.prgSTATUS.Maximum = System.IO.Directory.GetDirectories(Me.c_ProjectThumbFolder).Count
                        Me.prgSTATUS.Refresh()
                        For Each strTemp2 In System.IO.Directory.GetDirectories(Me.c_ProjectThumbFolder)
                            Application.DoEvents()
                            For Each strTemp3 In System.IO.Directory.GetFiles(strTemp2)
                                System.IO.File.Delete(strTemp3)
                            Next
                            System.IO.Directory.Delete(strTemp2)
                            Me.prgSTATUS.PerformStep()
                            Me.prgSTATUS.Refresh()
                        Next
                    End If
                Catch ex As Exception
                    Return False
                End Try
            End If
            Me.prgSTEP.PerformStep()
            Me.prgSTEP.Refresh()

#End Region

#Region "アルバム情報の読込"
            If Me.isAllRebuild OrElse Me.isAlbumRebuild Then
                Try
                    Me.prgSTATUS.Value = 0
                    Me.prgSTATUS.Maximum = 0
                    Me.prgSTATUS.Refresh()
                    Me.lblSTEPMSG.Text = "( 4 / " & CType(Me.prgSTEP.Maximum, String) & " ) アルバム情報の読込"
                    Me.lblSTEPMSG.Refresh()
                    Me.lblMSG.Text = "アルバム情報を読込中・・・"
                    Me.lblMSG.Refresh()
                    ' lstAlbum receives its first value here. Steps 5 to 9 use it under the same
                    ' flag test, so they never run without this load.
                    Call csCore.ProjectEdit.LoadAlbumInfo(Me.c_ProjectDataFolder, lstAlbum)

                Catch ex As Exception
                    Return False
                End Try
                Me.prgSTEP.PerformStep()
                Me.prgSTEP.Refresh()
            End If
#End Region

#Region "不正なアルバムの探索"

            ' Three clean-ups in order: delete empty album folders, delete empty thumbnail
            ' folders, then drop album entries whose folder no longer exists. Because the folders
            ' are deleted first, entries for them are dropped in the same step.
            If Me.isAllRebuild OrElse Me.isAlbumRebuild Then
                Try
                    Me.prgSTATUS.Value = 0
                    Me.prgSTATUS.Maximum = System.IO.Directory.GetDirectories(Me.c_ProjectLibraryFolder).Count
                    Me.prgSTATUS.Refresh()
                    Me.lblSTEPMSG.Text = "( 5 / " & CType(Me.prgSTEP.Maximum, String) & " ) 不正アルバムの監査"
                    Me.lblSTEPMSG.Refresh()
                    Me.lblMSG.Text = "不正アルバムを探索中・・・"
                    Me.lblMSG.Refresh()
                    Dim Bbbbb As Integer
                    '不正なアルバムを探索
                    For Each strTemp In System.IO.Directory.GetDirectories(Me.c_ProjectLibraryFolder)

                        Application.DoEvents()

                        Me.prgSTATUS.PerformStep()
                        Me.lblMSG.Text = "不正アルバムを探索中( 1 / 2 )(" & System.IO.Path.GetFileName(strTemp) & ")"
                        Me.lblMSG.Refresh()

                        '不正アルバム探索
                        If System.IO.File.Exists(strTemp & "/catalog.xif") Then
                            Bbbbb = 1
                        Else
                            Bbbbb = 0
                        End If
                        ' Bbbbb is the number of files a folder may hold and still count as empty:
                        ' 1 when catalog.xif exists (the catalog itself), otherwise 0. Example: a
                        ' folder with catalog.xif and one picture holds 2 files; 2 <= 1 is False,
                        ' so the folder stays.
                        If System.IO.Directory.GetFiles(strTemp).Count <= Bbbbb Then
                            For Each strTemp2 In System.IO.Directory.GetFiles(strTemp)
                                System.IO.File.Delete(strTemp2)
                            Next
                            ' Directory.Delete is not recursive; a folder that also holds a
                            ' subfolder makes it throw, and the step returns False.
                            System.IO.Directory.Delete(strTemp)
                        End If

                    Next

                    Me.prgSTATUS.Value = 0
                    Me.prgSTATUS.Maximum = System.IO.Directory.GetDirectories(Me.c_ProjectThumbFolder).Count
                    Me.prgSTATUS.Refresh()
                    For Each strTemp In System.IO.Directory.GetDirectories(Me.c_ProjectThumbFolder)

                        Application.DoEvents()

                        Me.prgSTATUS.PerformStep()
                        Me.lblMSG.Text = "不正アルバムを探索中( 2 / 2 )(" & System.IO.Path.GetFileName(strTemp) & ")"
                        Me.lblMSG.Refresh()

                        '不正アルバム探索
                        If System.IO.Directory.GetFiles(strTemp).Count = 0 Then
                            System.IO.Directory.Delete(strTemp)
                        End If

                    Next
                    ' Removing from a List while For Each walks it makes the next MoveNext throw,
                    ' so each pass removes at most one entry, leaves the For, and the Do starts a
                    ' fresh pass. Err counts entries whose folder exists. Example: A exists, B is
                    ' gone, C exists. Pass 1 counts A, removes B and exits; Count 2 and Err 1
                    ' differ, so a new pass runs. Pass 2 counts A and C; Err 2 equals Count, so
                    ' the loop ends.
                    Do
                        System.Windows.Forms.Application.DoEvents()
                        If lstAlbum.Count = 0 Then Exit Do
                        Dim Err As Integer = 0
                        Dim JJJ As Integer = 0
                        For Each aiTemp In lstAlbum
                            If Len(aiTemp.DirectoryName) <> 0 Then
                                If Not (System.IO.Directory.Exists(Me.c_ProjectLibraryFolder & "/" & aiTemp.DirectoryName)) Then
                                    lstAlbum.Remove(aiTemp)
                                    Exit For
                                Else
                                    Err += 1
                                End If
                            End If
                            JJJ += 1
                        Next
                        ' The loop ends only on a pass in which every remaining entry was counted
                        ' as having an existing folder.
                        If lstAlbum.Count = Err Then Exit Do
                    Loop
                Catch ex As Exception
                    Return False
                End Try
            End If
            Me.prgSTEP.PerformStep()
            Me.prgSTEP.Refresh()
#End Region

#Region "アルバム情報の再書込"
            If Me.isAllRebuild OrElse Me.isAlbumRebuild Then
                Try
                    Me.prgSTATUS.Value = 0
                    Me.prgSTATUS.Maximum = 0
                    Me.prgSTATUS.Refresh()
                    Me.lblSTEPMSG.Text = "( 6 / " & CType(Me.prgSTEP.Maximum, String) & " ) アルバム情報の書込"
                    Me.lblSTEPMSG.Refresh()
                    Me.lblMSG.Text = "アルバム情報を書込中・・・"
                    Me.lblMSG.Refresh()
                    ' Writes the cleaned list so that the reload in step 7 reads it back.
                    Call csCore.ProjectEdit.WriteAlbumInfo(Me.c_ProjectDataFolder, lstAlbum)
                Catch ex As Exception
                    Return False
                End Try
            End If
            Me.prgSTEP.PerformStep()
            Me.prgSTEP.Refresh()
#End Region

#Region "アルバム情報の読込"
            If Me.isAllRebuild OrElse Me.isAlbumRebuild Then
                Try
                    Me.prgSTATUS.Value = 0
                    Me.prgSTATUS.Maximum = 0
                    Me.prgSTATUS.Refresh()
                    Me.lblSTEPMSG.Text = "( 7 / " & CType(Me.prgSTEP.Maximum, String) & " ) アルバム情報の読込"
                    Me.lblSTEPMSG.Refresh()
                    Me.lblMSG.Text = "アルバム情報を読込中・・・"
                    Me.lblMSG.Refresh()
                    ' The reload replaces lstAlbum with the list as it is now stored, so the
                    ' following steps start from the same data a later load would see.
                    Call csCore.ProjectEdit.LoadAlbumInfo(Me.c_ProjectDataFolder, lstAlbum)
                Catch ex As Exception
                    Return False
                End Try
            End If
            Me.prgSTEP.PerformStep()
            Me.prgSTEP.Refresh()
#End Region

#Region "認識されていないアルバムをアルバム一覧に登録"
            If Me.isAllRebuild OrElse Me.isAlbumRebuild Then
                '認識されていないアルバムをアルバム一覧に登録
                Try
                    Me.prgSTATUS.Value = 0
                    Me.prgSTATUS.Maximum = 0
                    Me.prgSTATUS.Refresh()
                    Me.lblSTEPMSG.Text = "( 8 / " & CType(Me.prgSTEP.Maximum, String) & " ) 未認識アルバムの検査"
                    Me.lblSTEPMSG.Refresh()
                    Me.lblMSG.Text = "認識していないアルバムを探索中・・・"
                    Me.lblMSG.Refresh()
                    ' Adds an entry for every library folder still missing from lstAlbum,
                    ' including folders that have pictures but no catalog.xif; step 9 stores the
                    ' result.
                    Me.RegisterUnknownAlbums(lstAlbum)
                Catch ex As Exception
                    Return False
                End Try
            End If
            Me.prgSTEP.PerformStep()
            Me.prgSTEP.Refresh()
#End Region

#Region "アルバム情報の再書込"
            If Me.isAllRebuild OrElse Me.isAlbumRebuild Then
                Try
                    Me.prgSTATUS.Value = 0
                    Me.prgSTATUS.Maximum = 0
                    Me.prgSTATUS.Refresh()
                    Me.lblSTEPMSG.Text = "( 9 / " & CType(Me.prgSTEP.Maximum, String) & " ) アルバム情報の書込"
                    Me.lblSTEPMSG.Refresh()
                    Me.lblMSG.Text = "アルバム情報を書込中・・・"
                    Me.lblMSG.Refresh()
                    Call csCore.ProjectEdit.WriteAlbumInfo(Me.c_ProjectDataFolder, lstAlbum)
                Catch ex As Exception
                    Return False
                End Try
            End If
            Me.prgSTEP.PerformStep()
            Me.prgSTEP.Refresh()
#End Region

#Region "ライブラリ情報の読込"
            ' Step 10 also runs when only tag or keyword work is asked, where steps 4 to 9 were
            ' skipped.
            If Me.isAllRebuild OrElse Me.isAlbumRebuild OrElse Me.isTagRebuild OrElse Me.isKeywordRebuild Then
                Try
                    Me.prgSTATUS.Value = 0
                    Me.prgSTATUS.Maximum = 0
                    Me.prgSTATUS.Refresh()
                    Me.lblSTEPMSG.Text = "( 10 / " & CType(Me.prgSTEP.Maximum, String) & " ) ライブラリ情報の読込"
                    Me.lblSTEPMSG.Refresh()
                    Me.lblMSG.Text = "アルバム情報を読込中・・・"
                    Me.lblMSG.Refresh()
                    ' Reloads the album list as written in step 9, so step 12 works from what is
                    ' stored on disk. Where steps 8 and 9 were skipped, a folder the list lacks is
                    ' registered here.
                    Call csCore.ProjectEdit.LoadAlbumInfo(Me.c_ProjectDataFolder, lstAlbum)
                    Me.RegisterUnknownAlbums(lstAlbum)
                    ' lstTag and lstKeyword hold the stored settings. Step 12 copies visibility
                    ' and other fields from them by name, while the counts it writes come only
                    ' from the files found in this run.
                    Call csCore.ProjectEdit.LoadTagInfo(Me.c_ProjectDataFolder, lstTag, "")
                    Call csCore.ProjectEdit.LoadKeywordInfo(Me.c_ProjectDataFolder, lstKeyword, "")
                Catch ex As Exception
                    Return False
                End Try
            End If
            Me.prgSTEP.PerformStep()
            Me.prgSTEP.Refresh()
#End Region

#Region "インデックスファイルの削除"

            ' Every file in index/tag and index/keyword is deleted, so the index catalogs that
            ' step 12 creates and fills reflect only files present now. Subfolders of those
            ' folders are left alone.
            If Me.isAllRebuild OrElse Me.isAlbumRebuild OrElse Me.isTagRebuild OrElse Me.isKeywordRebuild Then
                Try
                    Me.prgSTATUS.Value = 0
                    Me.prgSTATUS.Maximum = 0
                    Me.prgSTATUS.Refresh()
                    Me.lblSTEPMSG.Text = "( 11 / " & CType(Me.prgSTEP.Maximum, String) & " ) インデックスファイルの削除"
                    Me.lblSTEPMSG.Refresh()
                    Me.lblMSG.Text = "インデックスファイルの削除中・・・"
                    Me.lblMSG.Refresh()

                    If System.IO.Directory.Exists(Me.c_ProjectIndexFolder & "/tag") Then
                        For Each strTemp2 In System.IO.Directory.GetFiles(Me.c_ProjectIndexFolder & "/tag")
                            Application.DoEvents()
                            System.IO.File.Delete(strTemp2)
                        Next
                    End If
                    If System.IO.Directory.Exists(Me.c_ProjectIndexFolder & "/keyword") Then
                        For Each strTemp2 In System.IO.Directory.GetFiles(Me.c_ProjectIndexFolder & "/keyword")
                            Application.DoEvents()
                            System.IO.File.Delete(strTemp2)
                        Next
                    End If
                Catch ex As Exception
                    Return False
                End Try
            End If
            Me.prgSTEP.PerformStep()
            Me.prgSTEP.Refresh()
#End Region

#Region "ライブラリの再構築"
            ' TempFile is declared outside the Try so that the Finally can delete it.
            Dim TempFile As String = ""
            Try
                Me.prgSTATUS.Value = 0
                Me.prgSTATUS.Maximum = 0
                Me.prgSTATUS.Refresh()
                Me.lblSTEPMSG.Text = "( 12 / " & CType(Me.prgSTEP.Maximum, String) & " ) カタログの再構築"
                Me.lblSTEPMSG.Refresh()
                Me.lblMSG.Text = "カタログを再構築中・・・"
                Me.lblMSG.Refresh()

                'エラー記録用
                strErrInfo = New List(Of String)

                'Temp
                TempFile = Me.c_ProjectDataFolder & "/temp.xif"
                ' temp.xif in the data folder is an empty catalog template. It is created once,
                ' then loaded for each album as the start of the new catalog, and also as the
                ' fallback when an album has no catalog.xif. Finally deletes it.
                Dim p As New csCore.CatalogEdit(TempFile)
                p.Create()
                p = Nothing

                ' With no album folder, the per-album pass and the final writes of album, tag,
                ' keyword, extension and size info are all skipped, and the index folders cleared
                ' in step 11 stay empty.
                If System.IO.Directory.GetDirectories(Me.c_ProjectLibraryFolder).Count <> 0 Then
                    Me.prgSTATUS.Value = 0
                    Me.prgSTATUS.Maximum = System.IO.Directory.GetDirectories(Me.c_ProjectLibraryFolder).Count
                    Me.prgSTATUS.Refresh()

                    'タグインデックス用
                    Dim hshTag As New Hashtable
                    'タグリスト用
                    Dim lstTagNew As New List(Of TagInfo)
                    ' Index 0 of lstTagNew is the {無し} entry; files whose first tag is {無し} are
                    ' counted there rather than adding a tag. The code below reads and writes
                    ' lstTagNew(0) on that basis.
                    Dim tiTemp2 As TagInfo
                    With tiTemp2
                        .TagName = "{無し}"
                        .Count = 0
                    End With
                    lstTagNew.Add(tiTemp2)

                    'キーワードインデックス用
                    Dim hshKeyWord As New Hashtable
                    'キーワードリスト用
                    Dim lstKeywordNew As New List(Of KeywordInfo)
                    ' Index 0 of lstKeywordNew plays the same role for files whose keyword is
                    ' empty or {無し}.
                    Dim kiTemp2 As KeywordInfo
                    With kiTemp2
                        .Value = "{無し}"
                        .Count = 0
                    End With
                    lstKeywordNew.Add(kiTemp2)

                    '拡張子管理用
                    Dim lstExt As New List(Of ExtInfo)
                    Dim strExt As String

                    'Size管理用
                    Dim lstSize As New List(Of SizeInfo)
                    Dim intSX As Integer
                    Dim intSY As Integer

                    'jpegエンコーダの取得
                    Dim qualityParam As New EncoderParameter(Encoder.Quality, CType(Me.ThumbnailQuality, Long))
                    Dim qualityParams As New EncoderParameters(1)
                    qualityParams.Param(0) = qualityParam
                    Dim jpgInfo As ImageCodecInfo = csCore.ImageModules.GetEncoderJpeg()

                    'サムネイルフォルダのチェック
                    If System.IO.Directory.Exists(Me.c_ProjectThumbFolder) = False Then
                        System.IO.Directory.CreateDirectory(Me.c_ProjectThumbFolder)
                    End If

                    'ハッシュの書込を行うか決定
                    Dim strHashFolder As String
                    ' The hash folder is handed to the catalog writer unless album work is the
                    ' only flag set. Example: album mode sets only isAlbumRebuild, so
                    ' strHashFolder is empty. The per-item mode always has isKeywordRebuild,
                    ' catalog mode has isHashRebuild and full mode has isAllRebuild, so those all
                    ' pass the folder.
                    If Me.isAllRebuild OrElse
                       Me.isThumbnailRebuid OrElse
                       Me.isTagRebuild OrElse
                       Me.isKeywordRebuild OrElse
                       Me.isHashRebuild Then
                        strHashFolder = Me.c_ProjectHashFolder
                    Else
                        If Me.isAlbumRebuild Then
                            strHashFolder = ""
                        Else
                            strHashFolder = Me.c_ProjectHashFolder
                        End If
                    End If

                    'アルバム全体の処理
                    Dim strAllbumFolder As String
                    Dim strAlbumName As String
                    Dim intFC_Count As Integer
                    Dim intAlbumIndex As Integer
                    Dim aiTempAlbum As AlbumInfo
                    Dim intFiles As Integer
                    ' Each library subfolder is one album; for each, a fresh catalog is built from
                    ' the files on disk and saved over catalog.xif.
                    For Each strTemp In System.IO.Directory.GetDirectories(Me.c_ProjectLibraryFolder)
                        'カウンタの設定
                        intFiles = 0
                        intFC_Count = 0
                        'カレントディレクトリを取得と、カレントアルバム情報を取得
                        strTemp2 = System.IO.Path.GetFileName(strTemp)
                        ' lstAlbum(intAlbumIndex) needs a valid index for this folder. Step 8 (or
                        ' step 10) has already added an entry for every folder that was missing from
                        ' the list.
                        strAlbumName = csCore.ProjectEdit.GetAlbumName(Me.c_ProjectLibraryFolder, lstAlbum, strTemp2)
                        intAlbumIndex = csCore.ProjectEdit.GetAlbumIndex(lstAlbum, strTemp2)
                        ' aiTempAlbum holds this album's entry for the length of the album; its
                        ' new count is stored back into lstAlbum after all the album's files.
                        aiTempAlbum = lstAlbum(intAlbumIndex)
                        ' Count restarts at 0 and gains one for each file that reaches the tag
                        ' stage, so a file that fails to load or throws before that point is not
                        ' counted.
                        aiTempAlbum.Count = 0
                        '編集用のパスを生成
                        strAllbumFolder = Me.c_ProjectLibraryFolder & "/" & strTemp2

                        'お掃除フォルダがカレントアルバム分生成されていない場合は生成する
                        If System.IO.Directory.Exists(Me.c_ProjectThumbFolder & "/" & strTemp2) = False Then
                            System.IO.Directory.CreateDirectory(Me.c_ProjectThumbFolder & "/" & strTemp2)
                        End If

                        'ファイルロード
                        Dim xmlLibraryCatalog As New Xml.XmlDocument
                        ' A folder without catalog.xif (one step 8 registered) starts from the
                        ' empty template, so all its files are new to the catalog written below.
                        xmlLibraryCatalog.Load(If(System.IO.File.Exists(strTemp & "/catalog.xif"), strTemp & "/catalog.xif", TempFile))

                        '既にカタログに登録済みのファイルのリスト
                        Dim l_GetFileList As New List(Of String)
                        Try


                            ' Collects the Name of every file node in document order, skipping
                            ' names already listed. Any error while reading is swallowed:
                            ' l_GetFileList then holds the names read before it, and files missing
                            ' from it go through the name search below.
                            With xmlLibraryCatalog("root").GetElementsByTagName("file")
                                If .Count <> 0 Then
                                    For cnt = 0 To .Count - 1
                                        If l_GetFileList.Contains(.Item(cnt).Attributes.GetNamedItem("Name").Value) = False Then
                                            l_GetFileList.Add(.Item(cnt).Attributes.GetNamedItem("Name").Value)
                                        End If
                                    Next
                                End If
                            End With
                        Catch ex As Exception

                        End Try

                        'Tempファイルをロード
                        Dim xmlTempCatalog As New Xml.XmlDocument
                        ' A fresh copy of the empty template is loaded for each album, so the new
                        ' catalog holds only the files written for this album.
                        xmlTempCatalog.Load(TempFile)

                        'カレントディレクトリ内のファイルをカウント
                        For Each strTemp3 In System.IO.Directory.GetFiles(strTemp)
                            If csCore.csCoreModulesFile.CheckFile(strTemp3, False) Then intFC_Count += 1
                        Next

                        Me.lblMSG.Text = "アルバム【" & strAlbumName & "】のカタログを再構築中( " & CType(Me.prgSTATUS.Value, String) & " / " & CType(Me.prgSTATUS.Maximum, String) & " )"
                        Me.lblMSG.Refresh()

                        Me.prgFILE.Value = 0
                        Me.prgFILE.Maximum = intFC_Count
                        For Each strTemp3 In System.IO.Directory.GetFiles(strTemp)
                            If csCore.csCoreModulesFile.CheckFile(strTemp3, False) Then


                                Application.DoEvents()
                                intFiles += 1
                                strTemp4 = System.IO.Path.GetFileName(strTemp3)
                                ' Extension is the text after the last dot, lower-cased: IMG.JPG
                                ' gives InStrRev 4, Mid from 5 gives JPG, then jpg. A name with no
                                ' dot gives InStrRev 0, so Mid from 1 returns the whole name
                                ' lower-cased.
                                strExt = LCase(Mid(strTemp4, InStrRev(strTemp4, ".") + 1))

                                Me.lblFILE.Text = "ファイル【" & strTemp4 & "】を処理中( " & CType(intFiles, String) & " / " & CType(intFC_Count, String) & " )"
                                Me.lblFILE.Refresh()

                                'Exifの読み込みが必要か、
                                Dim isImageLoad As Boolean = False

                                ' The picture is opened up front whenever any content flag is set.
                                ' In album-only mode it is not opened here; isImageLoad is still
                                ' True, and only files absent from the catalog are opened further
                                ' down.
                                If Me.isAllRebuild _
                                    OrElse Me.isThumbnailRebuid _
                                    OrElse Me.isTagRebuild _
                                    OrElse Me.isKeywordRebuild _
                                    OrElse Me.isHashRebuild _
                                    Then

                                    'イメージオープン
                                    Try
                                        'Open In FileStream
                                        Using fs As New IO.FileStream(strTemp3, IO.FileMode.Open, IO.FileAccess.Read)
                                            imgTemp = CType(csCore.ImageModules.LoadImageFromStream(fs, True, True), Bitmap)
                                        End Using
                                        isImageLoad = True
                                    Catch ex As Exception
                                        'Fileを開くことが出来ないとき
                                        strErrInfo.Add(strTemp3)
                                    End Try

                                ElseIf Not Me.isAlbumRebuild Then
                                    ' With isImageLoad False the file is neither read nor written
                                    ' to the new catalog; it only advances the file bar.
                                    isImageLoad = False
                                Else
                                    isImageLoad = True

                                End If

                                If isImageLoad Then

                                    Try
                                        ffind = False
                                        'カタログに登録済みで新規追加でない場合
                                        If l_GetFileList.Contains(strTemp4) Then

                                            Dim xnodeTemp As Xml.XmlNode
                                            xnodeTemp = xmlLibraryCatalog("root").GetElementsByTagName("file").Item(l_GetFileList.IndexOf(strTemp4))
                                            '情報の取得
                                            fiTemp = csCore.ProjectEdit.GetFileInfo(Me.c_ProjectLibraryFolder, lstAlbum, strAllbumFolder, xnodeTemp, False)
                                            ffind = True
                                        End If

                                        '取得できていないとき
                                        If Not ffind Then

                                            ' Fallback search over all file nodes, taking the
                                            ' first whose Name StrComp reports equal to this file
                                            ' name.
                                            For Each xinfotemp In xmlLibraryCatalog("root").GetElementsByTagName("file")
                                                If StrComp(xinfotemp.Attributes.GetNamedItem("Name").Value, strTemp4) = 0 Then
                                                    fiTemp = csCore.ProjectEdit.GetFileInfo(Me.c_ProjectLibraryFolder, lstAlbum, strAllbumFolder, xinfotemp)
                                                    ffind = True
                                                    Exit For
                                                End If
                                            Next


                                            If Not ffind Then
                                                'その旨をカウント
                                                fiTemp = Nothing
                                                '新規登録
                                                fiTemp = csCore.ProjectEdit.CreateNewFileInfo(strTemp2, strAlbumName, strAllbumFolder, strTemp4, intSX, intSY)
                                                If Not Me.isAllRebuild Then
                                                    If Not Me.isThumbnailRebuid AndAlso
                                                       Not Me.isTagRebuild AndAlso
                                                       Not Me.isKeywordRebuild AndAlso
                                                       Not Me.isHashRebuild Then
                                                        ' Only in album-only mode is the picture still
                                                        ' unopened at this point; it is opened here so its
                                                        ' size can be read and a thumbnail drawn.
                                                        If Me.isAlbumRebuild Then
                                                            '再リード
                                                            'イメージオープン
                                                            Using fs As New IO.FileStream(strTemp3, IO.FileMode.Open, IO.FileAccess.Read)
                                                                imgTemp = CType(csCore.ImageModules.LoadImageFromStream(fs, True, True), Bitmap)
                                                            End Using
                                                            isImageLoad = True
                                                        End If
                                                    End If
                                                End If
                                            End If

                                        End If
                                        ' Size, length and EXIF fields are refreshed for every
                                        ' file when any content flag is set, and for new files in
                                        ' every mode. In album-only mode a catalogued file keeps
                                        ' its stored size, which is still copied into intSX and
                                        ' intSY for the size tally.
                                        If Me.isAllRebuild OrElse
                                           Me.isThumbnailRebuid OrElse
                                           Me.isTagRebuild OrElse
                                           Me.isKeywordRebuild OrElse
                                           Me.isHashRebuild OrElse
                                           Not ffind Then
                                            'サイズ記録
                                            intSX = imgTemp.Width
                                            intSY = imgTemp.Height

                                            'Exif情報があるときはfiTempに書込
                                            exifTemp = New ExifLib

                                            ' FileInfo
                                            Dim fInfo As New System.IO.FileInfo(strAllbumFolder & "/" & strTemp4)

                                            'ファイル情報の読込み
                                            fiTemp.FileSize = CType(fInfo.Length, Integer)
                                            fiTemp.Width = intSX
                                            fiTemp.Height = intSY
                                            fiTemp.EBO = exifTemp.ByteOrder
                                            fiTemp.Exif = exifTemp.dsExif


                                        ElseIf Me.isAlbumRebuild Then
                                            intSX = fiTemp.Width
                                            intSY = fiTemp.Height
                                        End If

                                        ' A thumbnail is redrawn for every file in full or
                                        ' thumbnail mode; in the other modes only when the album's
                                        ' thumbnail file is missing.
                                        If Me.isAllRebuild OrElse
                                           Me.isThumbnailRebuid OrElse
                                           Not System.IO.File.Exists(Me.c_ProjectThumbFolder & "/" & strTemp2 & "/" & strTemp4) Then
                                            '規定のサイズにリサイズ
                                            Dim sizResize As Size = csCore.ImageModules.GetResize(Me.ThumbnailSize, imgTemp.Size, False)
                                            Using imgThumbnail As New Bitmap(sizResize.Width, sizResize.Height)
                                                Using g As Graphics = Graphics.FromImage(imgThumbnail)

                                                    'サムネイル生成
                                                    g.InterpolationMode = Me.ThumbnailInterpolationMode
                                                    g.DrawImage(imgTemp, 0, 0, sizResize.Width, sizResize.Height)

                                                    'リサイズした物を保存
                                                    imgThumbnail.Save(Me.c_ProjectThumbFolder & "/" & strTemp2 & "/" & strTemp4, jpgInfo, qualityParams)
                                                End Using
                                            End Using
                                        End If

                                        '規定の情報を取得できているとき、情報をカタログに記録
                                        '件数取得
                                        aiTempAlbum.Count += 1
                                        'タグリスト有無チェック
                                        Dim tiTemp As TagInfo = fiTemp.Tag(0)
                                        If tiTemp.TagName = "{無し}" Then
                                            tiTemp2 = lstTagNew(0)
                                            tiTemp2.TagName = "{無し}"
                                            tiTemp2.Count = tiTemp2.Count + 1
                                            lstTagNew(0) = tiTemp2
                                        Else
                                            'タグ数 = 1 以上
                                            For Each tiTag As TagInfo In fiTemp.Tag
                                                '現在みつかっているデータリストに含まれるか調査
                                                ffind = False
                                                ' Linear search by exact tag name; a match only
                                                ' raises that entry's count, and the changed value
                                                ' is stored back into the same list slot.
                                                If lstTagNew.Count <> 0 Then
                                                    For tntTemp = 0 To lstTagNew.Count - 1
                                                        If lstTagNew(tntTemp).TagName = tiTag.TagName Then
                                                            tiTemp2 = lstTagNew(tntTemp)
                                                            tiTemp2.Count = tiTemp2.Count + 1
                                                            intTemp = tntTemp
                                                            lstTagNew(tntTemp) = tiTemp2
                                                            ffind = True
                                                            Exit For
                                                        End If
                                                    Next
                                                End If

                                                If Not ffind Then
                                                    tiTemp2 = New TagInfo
                                                    With tiTemp2
                                                        .TagName = tiTag.TagName
                                                        .Count = .Count + 1
                                                        ' A tag first seen in this run takes visibility,
                                                        ' links, kana name, memo, group and key picture from
                                                        ' the stored entry of the same name in lstTag. A
                                                        ' name not found there (index -1) gets visible
                                                        ' flags, an empty link list and group none.
                                                        intTemp = CoreModules.GetTagInfoIndex(tiTag.TagName, lstTag)
                                                        If intTemp = -1 Then
                                                            '新規追加の為初期値をセット
                                                            .LibraryVisible = True
                                                            .ListVisible = True
                                                            .LinkTag = New List(Of TagInfo)
                                                            .GroupID = "none"
                                                        Else
                                                            tiTemp = lstTag(intTemp)
                                                            .LibraryVisible = tiTemp.LibraryVisible
                                                            tiTemp = lstTag(intTemp)
                                                            .ListVisible = tiTemp.ListVisible
                                                            tiTemp = lstTag(intTemp)
                                                            .LinkTag = tiTemp.LinkTag
                                                            tiTemp = lstTag(intTemp)
                                                            .KanaName = tiTemp.KanaName
                                                            tiTemp = lstTag(intTemp)
                                                            .Memo = tiTemp.Memo
                                                            tiTemp = lstTag(intTemp)
                                                            .GroupID = tiTemp.GroupID
                                                            tiTemp = lstTag(intTemp)
                                                            .KeyPicture = tiTemp.KeyPicture
                                                        End If
                                                        'ID生成
                                                        .TagID = csCore.ProjectEdit.GetNewTagID(Me.c_ProjectIndexFolder & "/tag")
                                                        lstTagNew.Add(tiTemp2)
                                                        If System.IO.Directory.Exists(Me.c_ProjectIndexFolder & "/tag") = False Then
                                                            System.IO.Directory.CreateDirectory(Me.c_ProjectIndexFolder & "/tag")
                                                        End If

                                                        'タグカタログ生成
                                                        p = New csCore.CatalogEdit(Me.c_ProjectIndexFolder & "/tag", tiTemp2.TagID, ".xif")
                                                        p.Create()
                                                        intTemp = tntTemp
                                                    End With
                                                End If
                                                'インデックスに登録
                                                CoreModules.TagIndexCatalogAdd(Me.c_ProjectIndexFolder, lstTagNew, tiTag.TagName, fiTemp, hshTag)
                                            Next
                                        End If
                                        ' A file has one keyword. An empty keyword and {無し} are
                                        ' both counted in the {無し} entry at index 0; any other
                                        ' keyword is looked up by exact value.
                                        If fiTemp.KeyWord = "" OrElse fiTemp.KeyWord = "{無し}" Then
                                            '現在みつかっているデータリストに含まれるか調査
                                            kiTemp2 = lstKeywordNew(0)
                                            kiTemp2.Value = "{無し}"
                                            kiTemp2.Count = kiTemp2.Count + 1
                                            lstKeywordNew(0) = kiTemp2
                                        Else
                                            ffind = False
                                            If lstKeywordNew.Count <> 0 Then
                                                For tntTemp = 0 To lstKeywordNew.Count - 1
                                                    If lstKeywordNew(tntTemp).Value = fiTemp.KeyWord Then
                                                        kiTemp2 = lstKeywordNew(tntTemp)
                                                        kiTemp2.Count = kiTemp2.Count + 1
                                                        intKW_Count = tntTemp
                                                        lstKeywordNew(tntTemp) = kiTemp2
                                                        ffind = True
                                                        Exit For
                                                    End If
                                                Next
                                            End If
                                            If Not ffind Then
                                                kiTemp2 = New KeywordInfo
                                                With kiTemp2
                                                    .Value = fiTemp.KeyWord
                                                    .Count = .Count + 1
                                                    ' Settings come from the stored keyword list loaded
                                                    ' in step 10: visibility flags are copied from a
                                                    ' stored keyword of the same value, or set to
                                                    ' visible when it is new.
                                                    intKW_Count = CoreModules.GetKeywordInfoIndex(fiTemp.KeyWord, lstKeyword)
                                                    If intKW_Count = -1 Then
                                                        '新規追加の為初期値をセット
                                                        .LibraryVisible = True
                                                        .ListVisible = True
                                                    Else
                                                        Dim tiTemp3 As KeywordInfo
                                                        tiTemp3 = lstKeyword(intKW_Count)
                                                        .LibraryVisible = tiTemp3.LibraryVisible
                                                        tiTemp3 = lstKeyword(intKW_Count)
                                                        .ListVisible = tiTemp3.ListVisible
                                                    End If

                                                    'ID生成
                                                    .ID = Format(Now, "yyyy.MM.dd.HH.mm.ss.fff")
                                                    lstKeywordNew.Add(kiTemp2)

                                                    If System.IO.Directory.Exists(Me.c_ProjectIndexFolder & "/keyword") = False Then
                                                        System.IO.Directory.CreateDirectory(Me.c_ProjectIndexFolder & "/keyword")
                                                    End If

                                                    'キーワードカタログ生成
                                                    p = New csCore.CatalogEdit(Me.c_ProjectIndexFolder & "/keyword", .ID, ".xif")
                                                    p.Create()
                                                    intKW_Count = tntTemp
                                                End With
                                            End If
                                            'インデックスに登録
                                            CoreModules.KeywordIndexCatalogAdd(Me.c_ProjectIndexFolder, lstKeywordNew, fiTemp.KeyWord, fiTemp, hshKeyWord)
                                        End If

                                        '拡張子リストに登録
                                        csCore.ProjectEdit.ExtInfoInc(lstExt, strExt)
                                        'サイズリストに登録
                                        csCore.ProjectEdit.SizeInfoInc(lstSize, intSX, intSY)
                                        '、ライブラリを更新
                                        Call csCore.ProjectEdit.WriteFileInfoForCsFileInfo(xmlTempCatalog, fiTemp, strHashFolder)
                                    Catch ex As Exception
                                        ' Any error for one file is logged as path and message,
                                        ' and the loop moves to the next file. The failing file is
                                        ' missing from the new catalog, but counts already raised
                                        ' for it remain.
                                        strErrInfo.Add(strTemp3 & "," & ex.Message)
                                    End Try
                                End If
                                'イメージを破棄
                                csCore.ImageModules.ImageClose(imgTemp)

                                Me.prgFILE.PerformStep()
                                Me.prgFILE.Refresh()
                            End If
                        Next
                        'アルバムカウントを記録
                        lstAlbum(intAlbumIndex) = aiTempAlbum
                        'Temp.xifのファイルをcatalog.xifとして書出
                        xmlTempCatalog.Save(strTemp & "/catalog.xif")

                        Me.prgSTATUS.PerformStep()
                        Me.prgSTATUS.Refresh()
                    Next
                    ' Set after the loop, so it names the last album processed, with the status
                    ' bar at its end.
                    Me.lblMSG.Text = "アルバム【" & strAlbumName & "】のカタログを再構築中( " & CType(Me.prgSTATUS.Value, String) & " / " & CType(Me.prgSTATUS.Maximum, String) & " )"
                    Me.lblMSG.Refresh()


                    'タグインデックスファイルの書込を行う
                    If hshTag IsNot Nothing Then
                        ' Each collected index document is saved to the path used as its key;
                        ' until now index contents were kept only in memory.
                        For Each strKey In hshTag.Keys
                            Dim xmlData As Xml.XmlDocument = CType(hshTag(strKey), Xml.XmlDocument)
                            xmlData.Save(CType(strKey, String))
                        Next
                    End If

                    'キーワードインデックスファイルの書込を行う
                    If hshKeyWord IsNot Nothing Then
                        For Each strKey As String In hshKeyWord.Keys
                            Dim xmlData As Xml.XmlDocument = CType(hshKeyWord(strKey), Xml.XmlDocument)
                            xmlData.Save(strKey)
                        Next
                    End If

                    '全アルバムの処理を終了した時の処理

                    'アルバム情報を書込
                    ProjectEdit.WriteAlbumInfo(Me.c_ProjectDataFolder, lstAlbum)

                    'タグ情報を書込
                    ProjectEdit.WriteTagInfo(Me.c_ProjectDataFolder, lstTagNew)

                    'キーワード情報を書込
                    ProjectEdit.WriteKeywordInfo(Me.c_ProjectDataFolder, lstKeywordNew)

                    'ExtInfoを書込
                    ProjectEdit.WriteExtInfo(Me.c_ProjectDataFolder, lstExt)

                    'SizeInfoを書込
                    ProjectEdit.WriteSizeInfo(Me.c_ProjectDataFolder, lstSize)

                End If

            Catch ex As Exception
                ' A failure outside the per-file handling shows its message and returns False; the
                ' Finally below still runs.
                MsgBox(ex.Message)
                Return False
            Finally
                ' Finally runs both on success and on the Return above, so the template file is
                ' removed in either case; Len is nonzero only once TempFile has been set.
                If Len(TempFile) Then
                    If System.IO.File.Exists(TempFile) Then
                        System.IO.File.Delete(TempFile)
                    End If
                End If

                'エラーログの記録
                If strErrInfo.Count <> 0 Then
                    '空要素配列を記録
                    Dim str() As String = strErrInfo.ToArray

                    ' The log is written to err.txt in the process's current directory, replacing
                    ' any earlier file, one line per failed file.
                    Using sw As New IO.StreamWriter("err.txt")

                        For intTemp = 0 To UBound(str)
                            sw.WriteLine(str(intTemp))
                        Next

                    End Using
                End If
            End Try
            Me.prgSTEP.PerformStep()
            Me.prgSTEP.Refresh()
#End Region

#Region "終了処理"
            ' Reached only when no step returned early.
            Me.c_Rebuilded = True
            Return True
#End Region

        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Step 8 of Rebuild, also run by step 10 of Rebuild and of Rebuild_TagIndex and alone by
    ''' LibraryInfo's 認識していないアルバムの読込: every library folder that lstAlbum does not list gets
    ''' an album entry there.
    ''' </summary>
    Friend Sub RegisterUnknownAlbums(ByVal lstAlbum As List(Of AlbumInfo))
        Dim strTemp2 As String
        Dim blnExist As Boolean
        Dim intTemp As Integer

        ' lstAlbum is changed in place: List is a reference type, so the entries added here are
        ' visible to the caller although the argument is passed ByVal.
        If System.IO.Directory.GetDirectories(Me.c_ProjectLibraryFolder).Count <> 0 Then
            Me.prgSTATUS.Value = 0
            Me.prgSTATUS.Maximum = System.IO.Directory.GetDirectories(Me.c_ProjectLibraryFolder).Count
            Me.prgSTATUS.Refresh()
            For Each strTemp In System.IO.Directory.GetDirectories(Me.c_ProjectLibraryFolder)
                Application.DoEvents()
                strTemp2 = System.IO.Path.GetFileName(strTemp)
                blnExist = False
                If lstAlbum.Count = 0 Then
                Else
                    For intTemp = 0 To lstAlbum.Count - 1
                        ' Folders are matched by exact DirectoryName; the first match ends the
                        ' search.
                        If lstAlbum(intTemp).DirectoryName = strTemp2 Then
                            blnExist = True
                            Exit For
                        End If
                    Next
                End If
                If blnExist = False Then
                    ' Example: a folder A1 absent from the list gets an entry named A1 with
                    ' directory A1, no source folder, group none, no key picture, both visibility
                    ' flags on, and a single-page, page-scrolled, left-to-right view with
                    ' thumbnails and bookmarks hidden.
                    Dim aiTemp As New AlbumInfo
                    aiTemp.AlbumName = strTemp2
                    aiTemp.DirectoryName = strTemp2
                    aiTemp.SourceFolder = ""
                    aiTemp.GroupID = "none"
                    aiTemp.KeyPicture = ""
                    aiTemp.LibraryVisible = True
                    aiTemp.ListVisible = True
                    aiTemp.ImageViewOption.ViewStyle = csCore.pvViewStyle.Single
                    aiTemp.ImageViewOption.ViewScrollMode = csCore.pvViewScrollMode.Page
                    aiTemp.ImageViewOption.ViewCource = csCore.pvViewCource.LeftToRight
                    aiTemp.ImageViewOption.ViewThumbnailDisp = False
                    aiTemp.ImageViewOption.ViewThumbnailPosition = csCore.pvThumbnailPosition.Bottom
                    aiTemp.ImageViewOption.ViewBookmarkDisp = False
                    lstAlbum.Add(aiTemp)
                End If
                Me.prgSTATUS.PerformStep()
                Me.prgSTATUS.Refresh()
            Next
        End If
    End Sub
    ''' <summary>
    ''' A stand-alone album clean-up. It loads the stored album list, deletes empty album and
    ''' thumbnail folders, removes entries whose folder is gone, and writes the list back only when
    ''' something was removed. isRebuilded is set only in that case; otherwise it keeps the value
    ''' the caller passed.
    ''' </summary>
    Private Function AlbumRebuild(ByRef isRebuilded As Boolean) As Boolean
        Dim lstAlbum As List(Of AlbumInfo)
        Dim Err As Integer

        Try
            csCore.ProjectEdit.LoadAlbumInfo(Me.c_ProjectDataFolder, lstAlbum)

            'ライブラリフォルダ
            'albumレベルでのリビルド
            '空のアルバムフォルダの削除
            For Each strTemp In System.IO.Directory.GetDirectories(Me.c_ProjectLibraryFolder)
                ' As in Rebuild's step 5: a folder holding only its catalog, or no file at all,
                ' counts as empty. A single picture without a catalog stays.
                If System.IO.Directory.GetFiles(strTemp).Count <= If(System.IO.File.Exists(strTemp & "/catalog.xif"), 1, 0) Then
                    For Each strTemp2 In System.IO.Directory.GetFiles(strTemp)
                        System.IO.File.Delete(strTemp2)
                    Next
                    System.IO.Directory.Delete(strTemp)
                End If
            Next
            '空のアルバムサムネイルフォルダ消去
            For Each strTemp In System.IO.Directory.GetDirectories(Me.c_ProjectThumbFolder)
                If System.IO.Directory.GetFiles(strTemp).Count = 0 Then
                    System.IO.Directory.Delete(strTemp)
                End If
            Next

            Err = 0
            ' Iterating over a ToArray snapshot lets one pass remove every missing entry. Bbbb
            ' counts entries with an existing folder, and JJJJ counts all entries; the loop ends
            ' when the two are equal. Example: A and C exist, B is gone; pass 1 removes B (Err 1,
            ' Bbbb 2, JJJJ 3), pass 2 finds Bbbb 2 equal to JJJJ 2 and stops.
            Do
                If lstAlbum.Count = 0 Then Exit Do
                Dim Bbbb As Integer = 0
                Dim JJJJ As Integer = 0
                For Each aiTemp In lstAlbum.ToArray()
                    If Len(aiTemp.DirectoryName) <> 0 Then
                        If Not (System.IO.Directory.Exists(Me.c_ProjectLibraryFolder & "/" & aiTemp.DirectoryName)) Then
                            lstAlbum.Remove(aiTemp)
                            Err += 1
                        Else
                            Bbbb += 1
                        End If
                    End If
                    JJJJ += 1
                Next
                If Bbbb = JJJJ Then
                    Exit Do
                End If
            Loop
            ' Example: two removed entries log 2個の存在しないアルバムカタログを削除 and the list is saved; with
            ' none removed nothing is written.
            If Err <> 0 Then
                csCore.ProjectEdit.WriteAlbumInfo(Me.c_ProjectDataFolder, lstAlbum)
                InfoSet(CType(Err, String) & "個の存在しないアルバムカタログを削除")
                isRebuilded = True
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
            Return False

        End Try
        Return True
    End Function
    ''' <summary>
    ''' Rewrites EXIF data in every album's catalog.xif. It first searches the library through
    ''' clsSearch only to size the progress bar. Then, for each file node, it replaces the Exif
    ''' child elements with those ExifLib reads from the file and sets the EBO attribute. When the
    ''' search returns False, no catalog is touched, yet the pass still reports success.
    ''' </summary>
    Private Function ExifRebuild(ByRef isRebuilded As Boolean) As Boolean
        Dim lstAlbum As List(Of AlbumInfo)
        Dim strTemp As String
        Dim intTemp As Integer
        Dim lstTag As List(Of TagInfo)
        Dim xmlData As Xml.XmlDocument
        Dim clsS As csCore.clsSearch
        Dim xAttribie As Xml.XmlAttribute
        Dim exiflibTemp As ExifLib
        Try
            csCore.ProjectEdit.LoadAlbumInfo(Me.c_ProjectDataFolder, lstAlbum)

            csCore.ProjectEdit.LoadTagInfo(Me.c_ProjectDataFolder, lstTag, "")
            Me.prgSTATUS.Value = 0
            Me.lblMSG.Text = "ファイル数を取得中"
            Me.lblMSG.Refresh()
            '全てのファイルを取得
            clsS = New clsSearch
            clsS.LibraryPath = Me.c_ProjectLibraryFolder
            clsS.AlbumList = lstAlbum
            clsS.TagList = lstTag

            If clsS.SearchLibraryForAllFile(False) Then
                ' The total file count found by the search sets the bar's maximum; each file node
                ' processed below adds one.
                Me.prgSTATUS.Maximum = clsS.dsFileInfo.Count
                clsS = Nothing
                'アルバムフォルダ検索
                For Each strTemp2 In System.IO.Directory.GetDirectories(Me.c_ProjectLibraryFolder)
                    '対象catalogをSource Modeでロード
                    '各情報を確認してexif情報の存在を確認
                    xmlData = New Xml.XmlDocument
                    ' An album folder without catalog.xif makes Load throw and ends the pass with
                    ' False; albums already saved keep their changes.
                    xmlData.Load(strTemp2 & "/catalog.xif")

                    For Each xnodeTemp As Xml.XmlNode In xmlData("root").GetElementsByTagName("file")
                        'アプリケーションにdoeventsを発行
                        Application.DoEvents()
                        '処理中の情報をLabelに表示
                        strTemp = strTemp2 & "/" & xnodeTemp.Attributes.GetNamedItem("Name").Value
                        Me.lblMSG.Text = strTemp & "を処理中"
                        Me.lblMSG.Refresh()

                        'ファイルノードからEXIF Node情報を取得
                        Dim nEXIFRoot = From n As Xml.XmlNode In xnodeTemp.ChildNodes _
                                        Where n.Name = "Exif"


                        '情報が存在する場合は子に含まれるEXIF情報を全てxnodeTempから削除
                        If nEXIFRoot.Count <> 0 Then
                            For intTemp = 0 To nEXIFRoot.Count - 1
                                For Each xn In nEXIFRoot
                                    xnodeTemp.RemoveChild(xn)
                                Next
                            Next
                        End If

                        exiflibTemp = New ExifLib
                        ' The file path is the album folder plus the node's Name attribute, so a
                        ' catalog entry whose file was removed makes ExifLib read a missing path.
                        exiflibTemp.LoadExif(strTemp)
                        If Not IsNothing(exiflibTemp.dsExif) Then
                            ' Each EXIF entry becomes one Exif element with ID, Type and Value
                            ' attributes, all converted to strings with CType.
                            For Each inTemp In exiflibTemp.dsExif
                                Dim xnextemp As Xml.XmlElement = xmlData.CreateElement("Exif")
                                Dim xID = xmlData.CreateAttribute("ID")
                                xID.Value = CType(inTemp.ID, String)
                                Dim xType = xmlData.CreateAttribute("Type")
                                xType.Value = CType(inTemp.Type, String)
                                Dim xValue = xmlData.CreateAttribute("Value")
                                xValue.Value = CType(inTemp.Value, String)
                                xnextemp.Attributes.Append(xID)
                                xnextemp.Attributes.Append(xType)
                                xnextemp.Attributes.Append(xValue)
                                xnodeTemp.AppendChild(xnextemp)
                            Next
                        End If

                        'EBOの記録
                        xAttribie = xmlData.CreateAttribute("EBO")
                        ' Byte order is stored as one letter: n for none, b for big-endian, l for
                        ' little-endian.
                        Select Case exiflibTemp.ByteOrder
                            Case enExifByteOrder.none
                                xAttribie.Value = "n"
                            Case enExifByteOrder.BigEndian
                                xAttribie.Value = "b"
                            Case enExifByteOrder.LittleEndian
                                xAttribie.Value = "l"
                        End Select
                        ' XmlAttributeCollection.Append replaces an attribute of the same name, so
                        ' an existing EBO is overwritten, not duplicated.
                        xnodeTemp.Attributes.Append(xAttribie)

                        Me.prgSTATUS.Value += 1
                        Me.prgSTATUS.Refresh()
                    Next
                    xmlData.Save(strTemp2 & "/catalog.xif")
                Next
            End If
            ' Reached after every album catalog was saved, or when the search returned False.
            isRebuilded = True
            Return True
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False

        End Try
    End Function
    ''' <summary>
    ''' Runs only Rebuild's steps 10 to 12, and for tags alone. It reloads albums and tags, deletes
    ''' the tag index, and rebuilds every catalog.xif while regenerating the tag index and the tag
    ''' list. Catalogued files keep their stored information; only files not yet catalogued are
    ''' opened, measured and given a thumbnail. Keyword, extension and size info are neither tallied
    ''' nor written.
    ''' </summary>
    Private Function Rebuild_TagIndex(ByRef isRebuilded As Boolean) As Boolean
        Dim lstAlbum As List(Of AlbumInfo)
        Dim lstTag As List(Of TagInfo)

        Dim strErrInfo As List(Of String)
        Dim intTemp As Integer
        Dim strTemp As String
        Dim strTemp2 As String
        Dim strTemp3 As String
        Dim strTemp4 As String
        Dim ffind As Boolean
        Dim tntTemp As Integer

        Dim imgTemp As Bitmap
        Dim fiTemp As csFileInfo
        Dim exifTemp As ExifLib

        Dim intSX As Integer
        Dim intSY As Integer

        Dim BackUpFolder As String
        Dim BackupName As String
        BackupName = Format(Now, "yyyy.MM.dd.HH.mm.ss")

        Try
            BackUpFolder = System.IO.Path.GetDirectoryName(Me.c_ProjectConfigPath)
            BackUpFolder = BackUpFolder & "/backup/" & BackupName

            Me.prgSTEP.Value = 0
            ' Maximum stays 12 and the labels read 10 to 12 so the numbering matches Rebuild. Only
            ' three PerformStep calls happen, so the bar ends at a quarter of its length.
            Me.prgSTEP.Maximum = 12

#Region "アルバム情報の読込"
            If Me.isAllRebuild OrElse Me.isAlbumRebuild OrElse Me.isTagRebuild OrElse Me.isKeywordRebuild Then
                Try
                    Me.prgSTATUS.Value = 0
                    Me.prgSTATUS.Maximum = 0
                    Me.prgSTATUS.Refresh()
                    Me.lblSTEPMSG.Text = "( 10 / " & CType(Me.prgSTEP.Maximum, String) & " ) ライブラリ情報の読込"
                    Me.lblSTEPMSG.Refresh()
                    Me.lblMSG.Text = "アルバム情報を読込中・・・"
                    Me.lblMSG.Refresh()
                    Call csCore.ProjectEdit.LoadAlbumInfo(Me.c_ProjectDataFolder, lstAlbum)
                    ' Folders missing from the stored list are registered before the per-album
                    ' loop, which needs an entry for every folder.
                    Me.RegisterUnknownAlbums(lstAlbum)
                    Call csCore.ProjectEdit.LoadTagInfo(Me.c_ProjectDataFolder, lstTag, "")
                Catch ex As Exception
                    Return False
                End Try
            End If
            Me.prgSTEP.PerformStep()
            Me.prgSTEP.Refresh()
#End Region

#Region "インデックスファイルの削除"

            If Me.isAllRebuild OrElse Me.isAlbumRebuild OrElse Me.isTagRebuild OrElse Me.isKeywordRebuild Then
                Try
                    Me.prgSTATUS.Value = 0
                    Me.prgSTATUS.Maximum = 0
                    Me.prgSTATUS.Refresh()
                    Me.lblSTEPMSG.Text = "( 11 / " & CType(Me.prgSTEP.Maximum, String) & " ) インデックスファイルの削除"
                    Me.lblSTEPMSG.Refresh()
                    Me.lblMSG.Text = "インデックスファイルの削除中・・・"
                    Me.lblMSG.Refresh()

                    ' Only index/tag is cleared; keyword index files stay as they are.
                    If System.IO.Directory.Exists(Me.c_ProjectIndexFolder & "/tag") Then
                        For Each strTemp2 In System.IO.Directory.GetFiles(Me.c_ProjectIndexFolder & "/tag")
                            Application.DoEvents()
                            System.IO.File.Delete(strTemp2)
                        Next
                    End If
                Catch ex As Exception
                    Return False
                End Try
            End If
            Me.prgSTEP.PerformStep()
            Me.prgSTEP.Refresh()
#End Region

#Region "ライブラリの再構築"
            Dim TempFile As String = ""
            Try
                Me.prgSTATUS.Value = 0
                Me.prgSTATUS.Maximum = 0
                Me.prgSTATUS.Refresh()
                Me.lblSTEPMSG.Text = "( 12 / " & CType(Me.prgSTEP.Maximum, String) & " ) カタログの再構築"
                Me.lblSTEPMSG.Refresh()
                Me.lblMSG.Text = "カタログを再構築中・・・"
                Me.lblMSG.Refresh()

                'エラー記録用
                strErrInfo = New List(Of String)

                'Temp
                TempFile = Me.c_ProjectDataFolder & "/temp.xif"
                Dim p As New csCore.CatalogEdit(TempFile)
                p.Create()
                p = Nothing

                If System.IO.Directory.GetDirectories(Me.c_ProjectLibraryFolder).Count <> 0 Then
                    Me.prgSTATUS.Value = 0
                    Me.prgSTATUS.Maximum = System.IO.Directory.GetDirectories(Me.c_ProjectLibraryFolder).Count
                    Me.prgSTATUS.Refresh()

                    'タグインデックス用
                    Dim hshTag As New Hashtable
                    'タグリスト用
                    Dim lstTagNew As New List(Of TagInfo)
                    Dim tiTemp2 As TagInfo
                    With tiTemp2
                        .TagName = "{無し}"
                        .Count = 0
                    End With
                    lstTagNew.Add(tiTemp2)

                    'jpegエンコーダの取得
                    Dim qualityParams As New EncoderParameters(1)
                    Dim qualityParam As New EncoderParameter(Encoder.Quality, CType(Me.ThumbnailQuality, Long))
                    qualityParams.Param(0) = qualityParam
                    Dim jpgInfo As ImageCodecInfo = csCore.ImageModules.GetEncoderJpeg()

                    'サムネイルフォルダのチェック
                    If System.IO.Directory.Exists(Me.c_ProjectThumbFolder) = False Then
                        System.IO.Directory.CreateDirectory(Me.c_ProjectThumbFolder)
                    End If

                    'ハッシュの書込を行うか決定
                    Dim strHashFolder As String
                    ' The mode sets isAllRebuild, so the first branch is taken and the hash folder
                    ' path is always passed to the catalog writer here.
                    If Me.isAllRebuild OrElse
                       Me.isThumbnailRebuid OrElse
                       Me.isTagRebuild OrElse
                       Me.isKeywordRebuild OrElse
                       Me.isHashRebuild Then
                        strHashFolder = Me.c_ProjectHashFolder
                    Else
                        If Me.isAlbumRebuild Then
                            strHashFolder = ""
                        Else
                            strHashFolder = Me.c_ProjectHashFolder
                        End If
                    End If

                    'アルバム全体の処理
                    Dim strAllbumFolder As String
                    Dim strAlbumName As String
                    Dim intFC_Count As Integer
                    Dim intAlbumIndex As Integer
                    Dim aiTempAlbum As AlbumInfo
                    Dim intFiles As Integer
                    For Each strTemp In System.IO.Directory.GetDirectories(Me.c_ProjectLibraryFolder)
                        'カウンタの設定
                        intFiles = 0
                        intFC_Count = 0
                        'カレントディレクトリを取得と、カレントアルバム情報を取得
                        strTemp2 = System.IO.Path.GetFileName(strTemp)
                        strAlbumName = csCore.ProjectEdit.GetAlbumName(Me.c_ProjectLibraryFolder, lstAlbum, strTemp2)
                        intAlbumIndex = csCore.ProjectEdit.GetAlbumIndex(lstAlbum, strTemp2)
                        aiTempAlbum = lstAlbum(intAlbumIndex)
                        aiTempAlbum.Count = 0
                        '編集用のパスを生成
                        strAllbumFolder = Me.c_ProjectLibraryFolder & "/" & strTemp2

                        'お掃除フォルダがカレントアルバム分生成されていない場合は生成する
                        If System.IO.Directory.Exists(Me.c_ProjectThumbFolder & "/" & strTemp2) = False Then
                            System.IO.Directory.CreateDirectory(Me.c_ProjectThumbFolder & "/" & strTemp2)
                        End If

                        'ファイルロード
                        Dim xmlLibraryCatalog As New Xml.XmlDocument
                        xmlLibraryCatalog.Load(If(System.IO.File.Exists(strTemp & "/catalog.xif"), strTemp & "/catalog.xif", TempFile))

                        '既にカタログに登録済みのファイルのリスト
                        Dim l_GetFileList As New List(Of String)
                        Try


                            With xmlLibraryCatalog("root").GetElementsByTagName("file")
                                If .Count <> 0 Then
                                    For cnt = 0 To .Count - 1
                                        If l_GetFileList.Contains(.Item(cnt).Attributes.GetNamedItem("Name").Value) = False Then
                                            l_GetFileList.Add(.Item(cnt).Attributes.GetNamedItem("Name").Value)
                                        End If
                                    Next
                                End If
                            End With
                        Catch ex As Exception

                        End Try

                        'Tempファイルをロード
                        Dim xmlTempCatalog As New Xml.XmlDocument
                        xmlTempCatalog.Load(TempFile)

                        'カレントディレクトリ内のファイルをカウント
                        For Each strTemp3 In System.IO.Directory.GetFiles(strTemp)
                            If csCore.csCoreModulesFile.CheckFile(strTemp3, False) Then intFC_Count += 1
                        Next

                        Me.lblMSG.Text = "アルバム【" & strAlbumName & "】のカタログを再構築中( " & CType(Me.prgSTATUS.Value, String) & " / " & CType(Me.prgSTATUS.Maximum, String) & " )"
                        Me.lblMSG.Refresh()

                        Me.prgFILE.Value = 0
                        Me.prgFILE.Maximum = intFC_Count
                        For Each strTemp3 In System.IO.Directory.GetFiles(strTemp)
                            If csCore.csCoreModulesFile.CheckFile(strTemp3, False) Then


                                Application.DoEvents()
                                intFiles += 1
                                strTemp4 = System.IO.Path.GetFileName(strTemp3)
                                Dim strExt As String = LCase(Mid(strTemp4, InStrRev(strTemp4, ".") + 1))

                                Me.lblFILE.Text = "ファイル【" & strTemp4 & "】を処理中( " & CType(intFiles, String) & " / " & CType(intFC_Count, String) & " )"
                                Me.lblFILE.Refresh()

                                'Exifの読み込みが必要か、
                                Dim isImageLoad As Boolean
                                ' Every file that passes CheckFile is processed; no flag decides
                                ' whether the picture is opened up front.
                                isImageLoad = True

                                If isImageLoad Then
                                    Try
                                        ffind = False
                                        'カタログに登録済みで新規追加でない場合
                                        If l_GetFileList.Contains(strTemp4) Then

                                            Dim xnodeTemp As Xml.XmlNode
                                            xnodeTemp = xmlLibraryCatalog("root").GetElementsByTagName("file").Item(l_GetFileList.IndexOf(strTemp4))
                                            '情報の取得
                                            fiTemp = csCore.ProjectEdit.GetFileInfo(Me.c_ProjectLibraryFolder, lstAlbum, strAllbumFolder, xnodeTemp, False)
                                            ffind = True
                                        End If

                                        '取得できていないとき
                                        If Not ffind Then

                                            For Each xinfotemp In xmlLibraryCatalog("root").GetElementsByTagName("file")
                                                If StrComp(xinfotemp.Attributes.GetNamedItem("Name").Value, strTemp4) = 0 Then
                                                    fiTemp = csCore.ProjectEdit.GetFileInfo(Me.c_ProjectLibraryFolder, lstAlbum, strAllbumFolder, xinfotemp)
                                                    ffind = True
                                                    Exit For
                                                End If
                                            Next


                                            ' A file not yet in the catalog is opened here. Its
                                            ' size, length and EXIF fields are filled in, and its
                                            ' thumbnail is always drawn, replacing any existing
                                            ' file of that name.
                                            If Not ffind Then
                                                'その旨をカウント
                                                fiTemp = Nothing
                                                '新規登録
                                                fiTemp = csCore.ProjectEdit.CreateNewFileInfo(strTemp2, strAlbumName, strAllbumFolder, strTemp4, intSX, intSY)
                                                '再リード
                                                'イメージオープン
                                                Using fs As New IO.FileStream(strTemp3, IO.FileMode.Open, IO.FileAccess.Read)
                                                    imgTemp = CType(csCore.ImageModules.LoadImageFromStream(fs, True, True), Bitmap)
                                                End Using
                                                isImageLoad = True

                                                'サイズ記録
                                                intSX = imgTemp.Width
                                                intSY = imgTemp.Height

                                                'Exif情報があるときはfiTempに書込
                                                exifTemp = New ExifLib

                                                ' FileInfo
                                                Dim fInfo As New System.IO.FileInfo(strAllbumFolder & "/" & strTemp4)

                                                'ファイル情報の読込み
                                                fiTemp.FileSize = CType(fInfo.Length, Integer)
                                                fiTemp.Width = intSX
                                                fiTemp.Height = intSY
                                                fiTemp.EBO = exifTemp.ByteOrder
                                                fiTemp.Exif = exifTemp.dsExif

                                                '規定のサイズにリサイズ
                                                Dim sizResize As Size = csCore.ImageModules.GetResize(Me.ThumbnailSize, imgTemp.Size, False)
                                                Using imgThumbnail As New Bitmap(sizResize.Width, sizResize.Height)
                                                    Using g As Graphics = Graphics.FromImage(imgThumbnail)

                                                        'サムネイル生成
                                                        g.InterpolationMode = Me.ThumbnailInterpolationMode
                                                        g.DrawImage(imgTemp, 0, 0, sizResize.Width, sizResize.Height)

                                                        'リサイズした物を保存
                                                        imgThumbnail.Save(Me.c_ProjectThumbFolder & "/" & strTemp2 & "/" & strTemp4, jpgInfo, qualityParams)
                                                    End Using
                                                End Using
                                            End If

                                        End If


                                        '規定の情報を取得できているとき、情報をカタログに記録
                                        '件数取得
                                        aiTempAlbum.Count += 1
                                        'タグリスト有無チェック
                                        Dim tiTemp As TagInfo = fiTemp.Tag(0)
                                        If tiTemp.TagName = "{無し}" Then
                                            tiTemp2 = lstTagNew(0)
                                            tiTemp2.TagName = "{無し}"
                                            tiTemp2.Count = tiTemp2.Count + 1
                                            lstTagNew(0) = tiTemp2
                                        Else
                                            'タグ数 = 1 以上
                                            For Each tiTag As TagInfo In fiTemp.Tag
                                                '現在みつかっているデータリストに含まれるか調査
                                                ffind = False
                                                If lstTagNew.Count <> 0 Then
                                                    For tntTemp = 0 To lstTagNew.Count - 1
                                                        If lstTagNew(tntTemp).TagName = tiTag.TagName Then
                                                            tiTemp2 = lstTagNew(tntTemp)
                                                            tiTemp2.Count = tiTemp2.Count + 1
                                                            intTemp = tntTemp
                                                            lstTagNew(tntTemp) = tiTemp2
                                                            ffind = True
                                                            Exit For
                                                        End If
                                                    Next
                                                End If

                                                If Not ffind Then
                                                    tiTemp2 = New TagInfo
                                                    With tiTemp2
                                                        .TagName = tiTag.TagName
                                                        .Count = .Count + 1
                                                        intTemp = CoreModules.GetTagInfoIndex(tiTag.TagName, lstTag)
                                                        If intTemp = -1 Then
                                                            '新規追加の為初期値をセット
                                                            .LibraryVisible = True
                                                            .ListVisible = True
                                                            .LinkTag = New List(Of TagInfo)
                                                            .GroupID = "none"
                                                        Else
                                                            tiTemp = lstTag(intTemp)
                                                            .LibraryVisible = tiTemp.LibraryVisible
                                                            tiTemp = lstTag(intTemp)
                                                            .ListVisible = tiTemp.ListVisible
                                                            tiTemp = lstTag(intTemp)
                                                            .LinkTag = tiTemp.LinkTag
                                                            tiTemp = lstTag(intTemp)
                                                            .KanaName = tiTemp.KanaName
                                                            tiTemp = lstTag(intTemp)
                                                            .Memo = tiTemp.Memo
                                                            tiTemp = lstTag(intTemp)
                                                            .GroupID = tiTemp.GroupID
                                                            tiTemp = lstTag(intTemp)
                                                            .KeyPicture = tiTemp.KeyPicture
                                                        End If
                                                        'ID生成
                                                        .TagID = csCore.ProjectEdit.GetNewTagID(Me.c_ProjectIndexFolder & "/tag")
                                                        lstTagNew.Add(tiTemp2)
                                                        If System.IO.Directory.Exists(Me.c_ProjectIndexFolder & "/tag") = False Then
                                                            System.IO.Directory.CreateDirectory(Me.c_ProjectIndexFolder & "/tag")
                                                        End If

                                                        'タグカタログ生成
                                                        p = New csCore.CatalogEdit(Me.c_ProjectIndexFolder & "/tag", tiTemp2.TagID, ".xif")
                                                        p.Create()
                                                        intTemp = tntTemp
                                                    End With
                                                End If
                                                'インデックスに登録
                                                CoreModules.TagIndexCatalogAdd(Me.c_ProjectIndexFolder, lstTagNew, tiTag.TagName, fiTemp, hshTag)
                                            Next
                                        End If

                                        'ファイルカタログ書込
                                        Call csCore.ProjectEdit.WriteFileInfoForCsFileInfo(xmlTempCatalog, fiTemp, strHashFolder)
                                    Catch ex As Exception
                                        strErrInfo.Add(strTemp3 & "," & ex.Message)
                                    End Try
                                End If
                                'イメージを破棄
                                csCore.ImageModules.ImageClose(imgTemp)

                                Me.prgFILE.PerformStep()
                                Me.prgFILE.Refresh()
                            End If
                        Next
                        'アルバムカウントを記録
                        lstAlbum(intAlbumIndex) = aiTempAlbum
                        'Temp.xifのファイルをcatalog.xifとして書出
                        xmlTempCatalog.Save(strTemp & "/catalog.xif")

                        Me.prgSTATUS.PerformStep()
                        Me.prgSTATUS.Refresh()
                    Next
                    Me.lblMSG.Text = "アルバム【" & strAlbumName & "】のカタログを再構築中( " & CType(Me.prgSTATUS.Value, String) & " / " & CType(Me.prgSTATUS.Maximum, String) & " )"
                    Me.lblMSG.Refresh()

                    'タグインデックスファイルの書込を行う
                    If hshTag IsNot Nothing Then
                        For Each strKey In hshTag.Keys
                            Dim xmlData As Xml.XmlDocument = CType(hshTag(strKey), Xml.XmlDocument)
                            xmlData.Save(CType(strKey, String))
                        Next
                    End If

                    '全アルバムの処理を終了した時の処理

                    'アルバム情報を書込
                    ProjectEdit.WriteAlbumInfo(Me.c_ProjectDataFolder, lstAlbum)

                    'タグ情報を書込
                    ProjectEdit.WriteTagInfo(Me.c_ProjectDataFolder, lstTagNew)

                End If

            Catch ex As Exception
                MsgBox(ex.Message)
                Return False
            Finally
                If Len(TempFile) Then
                    If System.IO.File.Exists(TempFile) Then
                        System.IO.File.Delete(TempFile)
                    End If
                End If

                'エラーログの記録
                If strErrInfo.Count <> 0 Then
                    '空要素配列を記録
                    Dim str() As String = strErrInfo.ToArray

                    Using sw As New IO.StreamWriter("err.txt")

                        For intTemp = 0 To UBound(str)
                            sw.WriteLine(str(intTemp))
                        Next

                    End Using
                End If
            End Try
            Me.prgSTEP.PerformStep()
            Me.prgSTEP.Refresh()
#End Region

#Region "終了処理"
            ' Reached only when no step returned early.
            Me.c_Rebuilded = True
            Return True
#End Region

        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try

    End Function

#End Region

    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The form opens in album mode with every per-item box cleared and all three progress bars
        ' and labels emptied.
        Me.rdoREBUILD_ALBUM.Checked = True

        Me.chkREBUILD_ALBUM.Checked = False
        Me.chkREBUILD_EXIF.Checked = False
        Me.chkREBUILD_FILEINFO.Checked = False
        Me.chkREBUILD_TAG.Checked = False
        Me.chkREBUILD_THUMBNAIL.Checked = False
        Me.chkREBUILD_HASH.Checked = False


        Me.prgSTEP.Value = 0
        Me.prgSTEP.Maximum = 0
        Me.lblSTEPMSG.Text = ""

        Me.prgSTATUS.Value = 0
        Me.prgSTATUS.Maximum = 0
        Me.lblMSG.Text = ""

        Me.prgFILE.Value = 0
        Me.prgFILE.Maximum = 0
        Me.lblFILE.Text = ""
    End Sub

    Private Sub cmdEXEC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEXEC.Click
        ' DefaultButton2 makes Cancel the default, so pressing Enter at this prompt aborts the
        ' run.
        If MsgBox("ライブラリの再構築を実行します。よろしいですか？" & vbCrLf & vbCrLf &
                  "※この処理はキャンセルできません※", MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Cancel Then Exit Sub
        Call Me.ExecRebuild()
    End Sub

    Private Sub cmdCLOSE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCLOSE.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs when the "all" or per-item button changes. For per-item, the check-box rule below
    ''' decides whether Exec is enabled; any other mode enables it.
    ''' </summary>
    Private Sub rdoREBUILD_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoREBUILD_1.CheckedChanged, rdoREBUILD_2.CheckedChanged
        ' Select Case True acts on whichever of the two buttons is checked. When this event fires
        ' because one of them was cleared in favour of another mode, the Case Else branch disables
        ' the options panel and enables Exec.
        Select Case True
            Case Me.rdoREBUILD_1.Checked
                Me.pnlREBUILDOPTION.Enabled = False
                Me.cmdEXEC.Enabled = True

            Case Me.rdoREBUILD_2.Checked
                Me.pnlREBUILDOPTION.Enabled = True
                ' Delegates to the check-box handler, which reads no arguments, so Exec reflects
                ' the current boxes at the moment the per-item mode is chosen.
                Call Me.chkREBUILD_CheckedChanged(Nothing, Nothing)

            Case Else
                Me.pnlREBUILDOPTION.Enabled = False
                Me.cmdEXEC.Enabled = True

        End Select
    End Sub

    Private Sub chkREBUILD_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkREBUILD_ALBUM.CheckedChanged, chkREBUILD_EXIF.CheckedChanged, chkREBUILD_FILEINFO.CheckedChanged, chkREBUILD_TAG.CheckedChanged, chkREBUILD_THUMBNAIL.CheckedChanged, chkREBUILD_HASH.CheckedChanged
        ' Exec is enabled when at least one of the six boxes is checked. Per-item mode with no box
        ' checked therefore cannot start a run, even though ExecRebuild would still force the
        ' keyword flag on.
        If Me.chkREBUILD_ALBUM.Checked OrElse
           Me.chkREBUILD_EXIF.Checked OrElse
           Me.chkREBUILD_FILEINFO.Checked OrElse
           Me.chkREBUILD_TAG.Checked OrElse
           Me.chkREBUILD_THUMBNAIL.Checked OrElse
           Me.chkREBUILD_HASH.Checked Then
            Me.cmdEXEC.Enabled = True
        Else
            Me.cmdEXEC.Enabled = False
        End If
    End Sub
End Class

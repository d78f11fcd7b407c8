' Switches the main window between its own thumbnail board and two ListView layouts, detail and
' tile, and checks a project file's version before it is opened. A click on the split button picks
' the next allowed mode from the button's current image key. It then clicks the matching dropdown
' item, so every mode change runs through the three item handlers. Each handler sets
' CurrentViewStyle and calls ChangeViewImageKey to keep the icon in step. The version check
' refuses projects this application cannot read, scans the upgrade steps once to see whether any
' apply, runs them in ascending order on a second pass and shows their messages.
Imports csCore
Imports csCore.CatalogModules
Imports csCore.ControlModules
Imports csCore.Forms
Imports csCore.hexp
Imports csCore.ImageDicCore
Imports csCore.ImageDicPanel1
Imports csCore.ImagesInformation
Imports csCore.PathUtil
Imports csEdit
Imports csCore.ImagesVariable
Imports csCore.ImageEditModules
Imports csView
Imports csCore.Lib.Images.GifFile
Imports csView.Objects
Imports csView.Plugin
Imports System.Runtime.Serialization.Formatters.Binary
Imports csCore.PRTplugin

Imports csCore.ImageClipboard

Partial Public Class XB
    Inherits csCore.Forms.csXBForm

    ''' <summary>
    ''' Cycles thumbnail, then detail, then tile, then back to thumbnail, skipping any mode whose
    ''' UseViewMode_Win_* flag is False. For example, from thumbnail with detail disabled and tile
    ''' enabled, the key becomes view-win-tile. With both disabled it stays on thumbnail. Detail
    ''' always falls back to thumbnail, and a key matching none of the three cases is left
    ''' unchanged.
    ''' </summary>
    Private Sub tsbVIEWCHANGE_ButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbVIEWCHANGE.ButtonClick
        Select Case tsbVIEWCHANGE.ImageKey
            Case "view-xb-thumbnail"
                If UseViewMode_Win_Detail = True Then
                    tsbVIEWCHANGE.ImageKey = "view-win-detail"
                ElseIf UseViewMode_Win_Tile = True Then
                    tsbVIEWCHANGE.ImageKey = "view-win-tile"
                Else
                    tsbVIEWCHANGE.ImageKey = "view-xb-thumbnail"
                End If
            Case "view-win-detail"
                If UseViewMode_Win_Tile = True Then
                    tsbVIEWCHANGE.ImageKey = "view-win-tile"
                Else
                    tsbVIEWCHANGE.ImageKey = "view-xb-thumbnail"
                End If
            Case "view-win-tile"
                tsbVIEWCHANGE.ImageKey = "view-xb-thumbnail"
        End Select

        ' The button only decides the next key here; the actual switch is delegated to the
        ' dropdown item handlers, which also reset the key through ChangeViewImageKey.
        Select Case tsbVIEWCHANGE.ImageKey
            Case "view-xb-thumbnail"
                tsbVIEWCHANGE_THUMBNAIL.PerformClick()
            Case "view-win-detail"
                tsbVIEWCHANGE_DETAIL.PerformClick()
            Case "view-win-tile"
                tsbVIEWCHANGE_TILE.PerformClick()
        End Select

    End Sub

    ''' <summary>
    ''' Returns to the board view by hiding the ListView and redrawing pnlVIEWBOARD. The size
    ''' TrackBar is enabled only in this mode.
    ''' </summary>
    Private Sub tsbVIEWCHANGE_THUMBNAIL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbVIEWCHANGE_THUMBNAIL.Click
        CurrentViewStyle = xbViewStyle.xb_thumbnail
        ChangeViewImageKey()

        lsvMAIN.Visible = False

        ' Calls SetScrollBar with zero and xbFindType.None; the detail and tile handlers hide
        ' vsbFLP instead.
        SetScrollBar(0, xbFindType.None)

        tsbVIEWDETAILSETTING.Enabled = False
        TrackBar1.Enabled = True

        pnlVIEWBOARD.Refresh()
    End Sub

    ''' <summary>
    ''' Shows lsvMAIN in Details view over the whole container. The detail-setting button is usable
    ''' only in this mode, and the TrackBar is disabled because it is only used by the board view.
    ''' </summary>
    Private Sub tsbVIEWCHANGE_DETAIL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbVIEWCHANGE_DETAIL.Click
        CurrentViewStyle = xbViewStyle.win_detail
        ChangeViewImageKey()

        lsvMAIN.Location = New Point With {.X = 0, .Y = 0}
        ' Dock Fill makes the list cover its parent, so the location set above only matters if
        ' docking is later removed.
        lsvMAIN.Dock = DockStyle.Fill
        lsvMAIN.TileSize = New Size With {.Width = 450, .Height = 150}
        lsvMAIN.View = View.Details
        If IsNothing(dsCurrentBmp) Then
        Else
        End If

        vsbFLP.Visible = False

        tsbVIEWDETAILSETTING.Enabled = True
        TrackBar1.Enabled = False

        lsvMAIN.Visible = True
        ' Select moves focus to the list so it can be used from the keyboard at once.
        lsvMAIN.Select()
    End Sub

    ''' <summary>
    ''' Shows lsvMAIN in Tile view at a 450 by 150 tile size, with grouping turned on by the end of
    ''' the method.
    ''' </summary>
    Private Sub tsbVIEWCHANGE_TILE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbVIEWCHANGE_TILE.Click
        Dim bFlg As Boolean

        CurrentViewStyle = xbViewStyle.win_tile

        ChangeViewImageKey()

        lsvMAIN.Location = New Point With {.X = 0, .Y = 0}
        lsvMAIN.Dock = DockStyle.Fill
        lsvMAIN.TileSize = New Size With {.Width = 450, .Height = 150}
        lsvMAIN.View = View.Tile
        lsvMAIN.ShowGroups = False
        lsvMAIN.Visible = True
        lsvMAIN.ShowGroups = True
        If IsNothing(dsCurrentBmp) = False Then
            bFlg = True
            Dim lstImage As New ImageList()
        End If

        ' As in detail mode, the board's scroll bar is hidden while the ListView is shown.
        vsbFLP.Visible = False

        tsbVIEWDETAILSETTING.Enabled = False
        TrackBar1.Enabled = False
        lsvMAIN.Visible = True
        lsvMAIN.Refresh()
        lsvMAIN.Select()
    End Sub

    ''' <summary>
    ''' Maps CurrentViewStyle to the split button's image key. These strings must match those tested
    ''' in tsbVIEWCHANGE_ButtonClick, or cycling stops working.
    ''' </summary>
    Private Sub ChangeViewImageKey()
        Select Case CurrentViewStyle
            Case xbViewStyle.xb_thumbnail
                tsbVIEWCHANGE.ImageKey = "view-xb-thumbnail"
            Case xbViewStyle.win_detail
                tsbVIEWCHANGE.ImageKey = "view-win-detail"
            Case xbViewStyle.win_tile
                tsbVIEWCHANGE.ImageKey = "view-win-tile"
        End Select
    End Sub

    ''' <summary>
    ''' Returns False if the project cannot be opened or an upgrade step throws, and True otherwise.
    ''' A True result may mean the project files were upgraded in place.
    ''' </summary>
    Private Function CheckProjectVersion(ByVal ProjectPath As String) As Boolean
        Try
            Dim ProjectVersion As String
            Dim TargetVersion As String

            Dim MSG2 As String

            '可読バージョンを調べて、対応してなければ中断
            ProjectVersion = ReadConfig(ProjectPath, "Project Readerble Version")

            ' Going by the message, a result of -1 means the project needs a newer application
            ' than the running ProductVersion. The function returns before the form is disabled,
            ' so nothing needs re-enabling here.
            If CompVersion(ProjectVersion, Application.ProductVersion.ToString) = -1 Then
                MsgBox("現在のソフトのバージョンでは対象のプロジェクトファイルを開けません" & vbCrLf &
                       "このプロジェクトファイルを開くには、Ver." & ProjectVersion & "以上のXBアプリケーションが必要です" & vbCrLf &
                       "読み込みをキャンセルします", vbCritical + vbOKOnly)

                Return False
            End If


            ' From here ProjectVersion holds the project's own version, which is compared with
            ' each upgrade step below.
            ProjectVersion = ReadConfig(ProjectPath, "Project Version")
            Dim UpgradeProject As Boolean
            TargetVersion = ""
            MSG2 = ""

            ' The form stays disabled while upgrades run, and it is re-enabled both after the loop
            ' and in the Catch block.
            Me.Enabled = False

            'プロジェクトファイルが古い場合、変換処理を行う

            For nLoop As Integer = 1 To 2
                '1回目はアップデートが必要かどうかを調査
                '2回目はアップデート実行。これは新しいフォルダを作成し、ソースコードから必要なファイルをコピーした後に行われる。

                If nLoop = 2 Then
                    ' On the second pass the user is told once about the whole upgrade, from the
                    ' current version to the newest applicable target found on the first pass. If
                    ' the first pass found nothing to do, the loop ends without running any step.
                    If UpgradeProject = True Then
                        MsgBox("プロジェクトファイルのバージョンが古い為、" & vbCrLf &
                               "プロジェクトのアップデート処理を行います" & vbCrLf &
                               vbCrLf &
                               "　※※　この処理は内容に応じてかなりの時間を要する場合があります" & vbCrLf &
                               "　※※　数回更新画面が表示される場合があります" & vbCrLf &
                               vbCrLf &
                               "　【現プロジェクトVer(" & ProjectVersion & ")】　⇒　【新プロジェクトVer(" & TargetVersion & ")】")
                    Else
                        Exit For
                    End If

                End If

                ' The flag and messages are reset at the start of each pass, so the first pass
                ' leaves MSG2 empty.
                UpgradeProject = False
                MSG2 = ""
                '指定されたバージョンよりも低い場合、そのバージョン向けのアップデート処理を行う


                'Ver.0.9.0.0
                If CompVersion(ProjectVersion, "0.9.0.0") = 1 Then
                    TargetVersion = "0.9.0.0"
                    If nLoop = 1 Then
                        UpgradeProject = True
                    Else
                        With New UpgradeClass_0900(Me)
                            .ProjectPath = ProjectPath
                            .UpgradeProject()
                            ' Each step's message is prepended, so the report lists the newest
                            ' step first.
                            MSG2 = .MSG & MSG2
                            ProjectVersion = TargetVersion
                        End With
                    End If
                End If

                'Ver.0.9.1.0
                If CompVersion(ProjectVersion, "0.9.1.0") = 1 Then
                    TargetVersion = "0.9.1.0"
                    If nLoop = 1 Then
                        UpgradeProject = True
                    Else
                        With New UpgradeClass_0910(Me)
                            .ProjectPath = ProjectPath
                            .UpgradeProject()
                            MSG2 = .MSG & MSG2
                            ProjectVersion = TargetVersion
                        End With
                    End If
                End If

                'Ver.0.9.6.0
                If CompVersion(ProjectVersion, "0.9.6.0") = 1 Then
                    TargetVersion = "0.9.6.0"
                    If nLoop = 1 Then
                        UpgradeProject = True
                    Else
                        With New UpgradeClass_0960(Me)
                            .ProjectPath = ProjectPath
                            .UpgradeProject()
                            MSG2 = .MSG & MSG2
                            ProjectVersion = TargetVersion
                        End With
                    End If
                End If

                'Ver.1.1.0.3
                If CompVersion(ProjectVersion, "1.1.0.3") = 1 Then
                    TargetVersion = "1.1.0.3"
                    If nLoop = 1 Then
                        UpgradeProject = True
                    Else
                        With New UpgradeClass_1103(Me)
                            .ProjectPath = ProjectPath
                            .UpgradeProject()
                            MSG2 = .MSG & MSG2
                            ProjectVersion = TargetVersion
                        End With
                    End If
                End If


                'Ver.1.1.0.4
                If CompVersion(ProjectVersion, "1.1.0.4") = 1 Then
                    TargetVersion = "1.1.0.4"
                    If nLoop = 1 Then
                        UpgradeProject = True
                    Else
                        With New UpgradeClass_1104(Me)
                            .ProjectPath = ProjectPath
                            .UpgradeProject()
                            MSG2 = .MSG & MSG2
                            ProjectVersion = TargetVersion
                        End With
                    End If
                End If


                'Ver.1.2.0.2
                If CompVersion(ProjectVersion, "1.2.0.2") = 1 Then
                    TargetVersion = "1.2.0.2"
                    If nLoop = 1 Then
                        UpgradeProject = True
                    Else
                        With New UpgradeClass_1202(Me)
                            .ProjectPath = ProjectPath
                            .UpgradeProject()
                            MSG2 = .MSG & MSG2
                            ProjectVersion = TargetVersion
                        End With
                    End If
                End If


                'Ver.1.2.2.0
                If CompVersion(ProjectVersion, "1.2.2.0") = 1 Then
                    TargetVersion = "1.2.2.0"
                    If nLoop = 1 Then
                        UpgradeProject = True
                    Else
                        With New UpgradeClass_1220(Me)
                            .ProjectPath = ProjectPath
                            .UpgradeProject()
                            MSG2 = .MSG & MSG2
                            ProjectVersion = TargetVersion
                        End With
                    End If
                End If

                'Ver.1.6.0.0
                If CompVersion(ProjectVersion, "1.6.0.0") = 1 Then
                    TargetVersion = "1.6.0.0"
                    If nLoop = 1 Then
                        UpgradeProject = True
                    Else
                        With New UpgradeClass_1600(Me)
                            .ProjectPath = ProjectPath
                            .UpgradeProject()
                            MSG2 = .MSG & MSG2
                            ProjectVersion = TargetVersion
                        End With
                    End If
                End If

                'Ver.1.7.0.0
                If CompVersion(ProjectVersion, "1.7.0.0") = 1 Then
                    TargetVersion = "1.7.0.0"
                    If nLoop = 1 Then
                        UpgradeProject = True
                    Else
                        With New UpgradeClass_1700(Me)
                            .ProjectPath = ProjectPath
                            .UpgradeProject()
                            MSG2 = .MSG & MSG2
                            ProjectVersion = TargetVersion
                        End With
                    End If
                End If

                'Ver.1.7.1.0
                If CompVersion(ProjectVersion, "1.7.1.0") = 1 Then
                    TargetVersion = "1.7.1.0"
                    If nLoop = 1 Then
                        UpgradeProject = True
                    Else
                        With New UpgradeClass_1710(Me)
                            .ProjectPath = ProjectPath
                            .UpgradeProject()
                            MSG2 = .MSG & MSG2
                            ProjectVersion = TargetVersion
                        End With
                    End If
                End If


                'Ver.1.8.0.0
                If CompVersion(ProjectVersion, "1.8.0.0") = 1 Then
                    TargetVersion = "1.8.0.0"
                    If nLoop = 1 Then
                        UpgradeProject = True
                    Else
                        With New UpgradeClass_1800(Me)
                            .ProjectPath = ProjectPath
                            .UpgradeProject()
                            MSG2 = .MSG & MSG2
                            ProjectVersion = TargetVersion
                        End With
                    End If
                End If


                'Ver.1.8.1.0
                If CompVersion(ProjectVersion, "1.8.1.0") = 1 Then
                    TargetVersion = "1.8.1.0"
                    If nLoop = 1 Then
                        UpgradeProject = True
                    Else
                        With New UpgradeClass_1810(Me)
                            .ProjectPath = ProjectPath
                            .UpgradeProject()
                            MSG2 = .MSG & MSG2
                            ProjectVersion = TargetVersion
                        End With
                    End If
                End If


            Next

            ' Reached after both passes, or early through Exit For when no upgrade was needed.
            Me.Enabled = True

            ' Len returns a nonzero length, which VB reads as True, so the report dialog appears
            ' only when some upgrade step left a message.
            If Len(MSG2) Then
                Dim frm As New UpgradeReportForm()
                frm.MSG = MSG2
                frm.ShowDialog()
            End If
            Return True

        Catch ex As Exception
            ' Any exception from reading the config or from an upgrade step ends up here. The form
            ' is enabled again and the message is shown before returning False.
            Me.Enabled = True
            MsgBox(ex.Message, vbOKOnly)
            Return False
        End Try
    End Function
End Class

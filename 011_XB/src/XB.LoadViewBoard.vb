' Reads the view board settings of the current project through ReadConfig, keyed by
' CurrentProjectPath, and turns each raw string into a form field, a menu check state or a control
' color. A missing or unrecognized value falls back to a fixed default, and most keys are never
' written back. The highlight option and the thumbnail quality are the exceptions, since their
' defaults are saved with WriteConfig. Along the way the view board bitmap is rebuilt from a solid
' color or loaded from an image file, and SetViewBoard is called last, once every field it may
' read has been assigned.
Imports csCore
Imports csCore.Forms
Partial Public Class XB
    Inherits csXBForm

#Region "View"

    ''' <summary>
    ''' Declared without an As clause, so it returns Object; every path that reaches the end returns
    ''' True. Exceptions raised on the way, such as from the Bitmap or TrackBar calls, are not
    ''' caught here and reach the caller.
    ''' </summary>
    Private Function LoadViewBoard()

        ' The splash form is optional, so its progress step and message are only updated when one
        ' exists.
        If IsNothing(frmSplash) = False Then
            frmSplash.PerformStep()
            frmSplash.Msg = "ビューボードの設定を適用中・・・"
        End If

        ' This local shadows the form's own BackColor property, which is why the form itself is
        ' set through Me.BackColor below. The variable is also reused to hold fore colors and
        ' border colors.
        Dim BackColor As Color

        Dim Code = ""

        '[File Disp Sync]
        Code = ReadConfig(CurrentProjectPath, "File Disp Sync")
        ' Only "2" turns asynchronous file loading on; "1", an empty value and anything else all
        ' leave it off.
        If Code = "1" Then
            LoadAsync = False
        ElseIf Code = "2" Then
            LoadAsync = True
        Else
            LoadAsync = False
        End If

        '[Disp Last File Mark]
        Code = ReadConfig(CurrentProjectPath, "Disp Last File Mark")
        ' Only the exact value "true" enables the mark; every other value, including empty,
        ' disables it.
        If Code = "true" Then
            DispLastFileMark = True
        ElseIf Code = "false" Then
            DispLastFileMark = False
        Else
            DispLastFileMark = False
        End If

        '[Form BackColor]
        Dim ColorCode = ReadConfig(CurrentProjectPath, "Form BackColor")
        ' Len returns 0 for an empty or missing value, which counts as False, so the controls keep
        ' their current colors. Any non-zero length counts as True.
        If Len(ColorCode) Then
            BackColor = GetColor(ColorCode)
            Me.BackColor = BackColor
            MenuStrip1.BackColor = BackColor
            pnlTOOL.BackColor = BackColor
            tsMAINTOOL2_1.BackColor = BackColor
            TableLayoutPanel3.BackColor = BackColor

            ' The three tab controls expose ControlColor, and each of their pages is colored
            ' separately in the loops that follow.
            Me.TabControl1.ControlColor = BackColor
            tabLIBRARY.ControlColor = BackColor
            tabTAG.ControlColor = BackColor

            For Each p As TabPage In TabControl1.TabPages
                p.BackColor = BackColor
            Next
            For Each p As TabPage In tabLIBRARY.TabPages
                p.BackColor = BackColor
            Next
            For Each p As TabPage In tabTAG.TabPages
                p.BackColor = BackColor
            Next

            ToolStrip1.BackColor = BackColor
        End If

        '[Form ForeColor]
        ColorCode = ReadConfig(CurrentProjectPath, "Form ForeColor")
        If Len(ColorCode) Then
            ' The fore color is stored in the local named BackColor before it is applied to the
            ' controls below.
            BackColor = GetColor(ColorCode)
            Me.ForeColor = BackColor
            tsMAINTOOL2_1.ForeColor = BackColor
            MenuStrip1.ForeColor = BackColor
            TableLayoutPanel3.ForeColor = BackColor
            ToolStrip1.ForeColor = BackColor

            ' Only two levels are searched: the direct children of flpFILEINFO and their own
            ' children. A StripContainer nested deeper keeps its header border color. The match
            ' compares the runtime type name, so a subclass with a different name is skipped.
            For Each c0 As Control In flpFILEINFO.Controls
                If c0.GetType().Name = "StripContainer" Then
                    DirectCast(c0, StripContainer).HeaderBorderColor = BackColor
                End If
                For Each c1 As Control In c0.Controls
                    If c1.GetType().Name = "StripContainer" Then
                        DirectCast(c1, StripContainer).HeaderBorderColor = BackColor
                    End If
                Next
            Next

        End If

        '[Tab BackColor A]
        ColorCode = ReadConfig(CurrentProjectPath, "Tab BackColor A")
        If Len(ColorCode) Then
            BackColor = GetColor(ColorCode)
            ' The tab colors apply to the same three tab controls that receive the form back color
            ' above.
            TabControl1.TabBackColor = BackColor
            tabLIBRARY.TabBackColor = BackColor
            tabTAG.TabBackColor = BackColor
        End If
        '[Tab ForeColor A]
        ColorCode = ReadConfig(CurrentProjectPath, "Tab ForeColor A")
        If Len(ColorCode) Then
            BackColor = GetColor(ColorCode)
            TabControl1.TabForeColor = BackColor
            tabLIBRARY.TabForeColor = BackColor
            tabTAG.TabForeColor = BackColor
        End If

        '<View Board Option>
        '[View Board Option]
        Dim vbType = ReadConfig(CurrentProjectPath, "View Board Option")
        ' "1" paints a solid color and "3" loads an image file. Any other value leaves
        ' ProjectViewBoardBitmap as it was.
        If vbType = "1" Then 'Back Color
            '[View Board Option 1 BackColor]
            ColorCode = ReadConfig(CurrentProjectPath, "View Board Option 1 BackColor")
            If Len(ColorCode) Then
                BackColor = GetColor(ColorCode)
                ' The old bitmaps are passed to ImageClose before ProjectViewBoardBitmap is
                ' replaced, so they are not left behind when the field gets a new bitmap. An empty
                ' color value skips all of this and keeps them.
                ImageClose(CurrentViewBoardBitmap)
                ImageClose(CurrentBackGroundBitmap)
                ImageClose(ProjectViewBoardBitmap)

                ' The bitmap takes the size the panel has at the moment this runs. A later resize
                ' does not rebuild it here, and a zero width or height makes the Bitmap
                ' constructor throw.
                ProjectViewBoardBitmap = New Bitmap(pnlVIEWBOARD.Width, pnlVIEWBOARD.Height)

                Dim g = Graphics.FromImage(ProjectViewBoardBitmap)
                Using br As New SolidBrush(BackColor)
                    g.FillRectangle(br, New Rectangle(0, 0, ProjectViewBoardBitmap.Width, ProjectViewBoardBitmap.Height))
                End Using
                g.Dispose()
            End If
        ElseIf vbType = "3" Then
            '[View Board Option 3 FilePath]
            Dim FilePath = ReadConfig(CurrentProjectPath, "View Board Option 3 FilePath")
            If Len(FilePath) Then
                ' A path to a file that does not exist leaves every existing bitmap untouched,
                ' because the ImageClose calls sit inside this check.
                If IO.File.Exists(FilePath) Then
                    ImageClose(CurrentViewBoardBitmap)
                    ImageClose(CurrentBackGroundBitmap)
                    ImageClose(ProjectViewBoardBitmap)
                    Using fs As New IO.FileStream(FilePath, IO.FileMode.Open, IO.FileAccess.Read)
                        ' GDI+ needs the source stream to stay open for as long as an image made
                        ' from it is in use. Copying into a new Bitmap lets both the stream and
                        ' the file be released when the Using blocks end.
                        Using img As Image = Bitmap.FromStream(fs)
                            ProjectViewBoardBitmap = New Bitmap(img)
                        End Using
                    End Using

                End If
            End If
        End If

        '<Thumbnail Text ForeColor>
        '[Thumbnail Text BackColor]
        ColorCode = ReadConfig(CurrentProjectPath, "Thumbnail Text BackColor")
        If Len(ColorCode) Then
            ProjectThumbnailTextForeColor = GetColor(ColorCode)
        Else
            ProjectThumbnailTextForeColor = Color.White
        End If
        '<Thumbnail Text BackColor>
        '[Thumbnail Text ForeColor]
        ColorCode = ReadConfig(CurrentProjectPath, "Thumbnail Text ForeColor")
        If Len(ColorCode) Then
            ProjectThumbnailTextBackColor = GetColor(ColorCode)
        Else
            ProjectThumbnailTextBackColor = Color.Black
        End If

        '[View Board Target BorderColor]
        ColorCode = ReadConfig(CurrentProjectPath, "View Board Target BorderColor")
        ' With no stored color, the target border defaults to blue.
        If Len(ColorCode) Then
            ProjectTargetBorderColor = GetColor(ColorCode)
        Else
            ProjectTargetBorderColor = Color.Blue
        End If

        '[View Board Padding]
        ProjectViewBoardPaddingTop = CInt(Val(ReadConfig(CurrentProjectPath, "View Board Padding Top")))
        ProjectViewBoardPaddingBottom = CInt(Val(ReadConfig(CurrentProjectPath, "View Board Padding Bottom")))
        ProjectViewBoardPaddingLeft = CInt(Val(ReadConfig(CurrentProjectPath, "View Board Padding Left")))
        ProjectViewBoardPaddingRight = CInt(Val(ReadConfig(CurrentProjectPath, "View Board Padding Right")))
        '[PCL View Board DispTiming Option]
        ProjectViewBoardDispTimingOption = ReadConfig(CurrentProjectPath, "PCL View Board DispTiming Option")
        ' The display timing option is kept as a string, and "item" is used when the key is empty.
        If Len(ProjectViewBoardDispTimingOption) = 0 Then
            ProjectViewBoardDispTimingOption = "item"
        End If
        '<View Board View Cource Control>
        '[PCL View Board PaintCource Option]
        Code = ReadConfig(CurrentProjectPath, "PCL View Board PaintCource Option")
        If Len(ProjectViewBoardPaintCourseOption) = 0 Then
            ProjectViewBoardPaintCourseOption = pvViewCource.LeftToRight
        ElseIf IsNumeric(Code) Then
            ProjectViewBoardPaintCourseOption = CInt(Code)
        Else
            ProjectViewBoardPaintCourseOption = pvViewCource.LeftToRight
        End If
        '<View Board Image Source>
        '[PCL View Board ImageSource Option]
        Code = ReadConfig(CurrentProjectPath, "PCL View Board ImageSource Option")
        ' Both an empty value and an unknown word fall back to thumbnails.
        If Len(Code) = 0 Then
            ProjectViewBoardImageSourceOption = xbImageSource.Thumbnail
        Else
            Select Case Code
                Case "thumbnail" : ProjectViewBoardImageSourceOption = xbImageSource.Thumbnail
                Case "original" : ProjectViewBoardImageSourceOption = xbImageSource.Original
                Case "auto" : ProjectViewBoardImageSourceOption = xbImageSource.Auto
                Case Else : ProjectViewBoardImageSourceOption = xbImageSource.Thumbnail
            End Select

        End If
        'Size
        If Val(ReadConfig(CurrentProjectPath, "PCL Size")) = 0 Then
            ' A missing value or one that reads as 0 becomes 150. Assigning a value outside the
            ' TrackBar's Minimum to Maximum range throws ArgumentOutOfRangeException.
            TrackBar1.Value = 150
        Else
            TrackBar1.Value = CInt(Val(ReadConfig(CurrentProjectPath, "PCL Size")))
        End If
        ' The size is taken back from the TrackBar, so the field and the slider always hold the
        ' same value.
        ProjectPclSize = TrackBar1.Value
        'Padding
        ProjectPCLPadding = CInt(Val(ReadConfig(CurrentProjectPath, "PCL Padding")))
        'Margin
        ProjectPCLMargin = CInt(Val(ReadConfig(CurrentProjectPath, "PCL Margin")))

        '<View Board BackColor>
        '[PCL BackColor Option]
        ProjectPCLBackColorOption = ReadConfig(CurrentProjectPath, "PCL BackColor Option")
        ' For "2", an empty color key leaves ProjectPCLBackColor with its previous value. Any
        ' value other than "1" or "2" is reset to "1", with a transparent back color. The reset
        ' changes the field only, not the stored config.
        Select Case ProjectPCLBackColorOption
            Case "1" : ProjectPCLBackColor = Color.Transparent
            Case "2"
                ColorCode = ReadConfig(CurrentProjectPath, "PCL BackColor Option 2 BackColor")
                If Len(ColorCode) Then
                    BackColor = GetColor(ColorCode)
                    ProjectPCLBackColor = BackColor
                End If
            Case Else
                ProjectPCLBackColorOption = "1"
                ProjectPCLBackColor = Color.Transparent
        End Select
        '[PCL BackColor Option 2 Opacity]
        ProjectPCLBackColorOpacityOption = ReadConfig(CurrentProjectPath, "PCL BackColor Option 2 Opacity")
        ' Only "true" becomes "1". Anything else, including empty, becomes "0", so the field
        ' always ends up holding "0" or "1".
        Select Case ProjectPCLBackColorOpacityOption
            Case "true"
                ProjectPCLBackColorOpacityOption = "1"
            Case Else
                ProjectPCLBackColorOpacityOption = "0"
        End Select
        '[PCL BackColor Option 2 Opacity Value]
        ProjectPCLBackColorOpacityValue = CInt(Val(ReadConfig(CurrentProjectPath, "PCL BackColor Option 2 Opacity Value")))
        '<View Board BorderColor>
        '[PCL BorderColor Option]
        ProjectPCLBorderColorOption = ReadConfig(CurrentProjectPath, "PCL BorderColor Option")
        ' An unknown or empty border option falls back to "2" with gray, unlike the back color
        ' above, which falls back to transparent.
        Select Case ProjectPCLBorderColorOption
            Case "1" : ProjectPCLBorderColor = Color.Transparent
            Case "2"
                ColorCode = ReadConfig(CurrentProjectPath, "PCL BorderColor Option 2 BackColor")
                If Len(ColorCode) Then
                    BackColor = GetColor(ColorCode)
                    ProjectPCLBorderColor = BackColor
                End If
            Case Else
                ProjectPCLBorderColorOption = "2"
                ProjectPCLBorderColor = Color.Gray
        End Select
        '<SelectColor>
        '[PCL SelectBackColor Option]
        ProjectPCLSelectBackColorOption = ReadConfig(CurrentProjectPath, "PCL SelectBackColor Option")
        ' Option "1" and the fallback both give pink. Only "2" with a non-empty color code gives a
        ' custom color.
        Select Case ProjectPCLSelectBackColorOption
            Case "1" : ProjectPCLSelectBackColor = Color.Pink
            Case "2"
                ColorCode = ReadConfig(CurrentProjectPath, "PCL SelectBackColor Option 2 BackColor")
                If Len(ColorCode) Then
                    BackColor = GetColor(ColorCode)
                    ProjectPCLSelectBackColor = BackColor
                End If
            Case Else
                ProjectPCLSelectBackColorOption = "1"
                ProjectPCLSelectBackColor = Color.Pink
        End Select

        '<HighLight>
        '[PCL HighLightColor Option]
        ProjectPCLHighLightColorOption = ReadConfig(CurrentProjectPath, "PCL HighLightColor Option")
        ' This is one of two places where the method writes to the project config. An empty option
        ' is saved as "2", so later loads read it back as a real value.
        If Len(ProjectPCLHighLightColorOption) = 0 Then
            ProjectPCLHighLightColorOption = "2"
            WriteConfig(CurrentProjectPath, "PCL HighLightColor Option", "2")
        End If
        ' There is no Case Else here. A value other than "1" or "2", or "2" with an empty color
        ' key, leaves ProjectPCLHighLightColor as it was.
        Select Case ProjectPCLHighLightColorOption
            Case "1" : ProjectPCLHighLightColor = Color.Transparent
            Case "2"
                ColorCode = ReadConfig(CurrentProjectPath, "PCL HighLightColor Option 2 Color")
                If Len(ColorCode) Then
                    BackColor = GetColor(ColorCode)
                    ProjectPCLHighLightColor = BackColor
                End If
        End Select
        '<View Board Image BorderColor>
        '[PCL Image BorderColor Option]
        ProjectPCLImageBorderColorOption = ReadConfig(CurrentProjectPath, "PCL Image BorderColor Option")
        ' An unknown or empty image border option resets to "1", which is transparent.
        Select Case ProjectPCLImageBorderColorOption
            Case "1" : ProjectPCLImageBorderColor = Color.Transparent
            Case "2"
                ColorCode = ReadConfig(CurrentProjectPath, "PCL Image BorderColor Option 2 BackColor")
                If Len(ColorCode) Then
                    BackColor = GetColor(ColorCode)
                    ProjectPCLImageBorderColor = BackColor
                End If
            Case Else
                ProjectPCLImageBorderColorOption = "1"
                ProjectPCLImageBorderColor = Color.Transparent
        End Select
        '<View Board Image DrawShadow>
        '[PCL DrawShadow Option]
        Select Case ReadConfig(CurrentProjectPath, "PCL DrawShadow Option")
            Case "0" : ProjectPCLDrawShadowOption = "0"
            Case "1" : ProjectPCLDrawShadowOption = "1"
            Case "2" : ProjectPCLDrawShadowOption = "2"
            Case "3" : ProjectPCLDrawShadowOption = "3"
            Case Else
                ProjectPCLDrawShadowOption = "1"
        End Select
        '[PCL DrawShadow Depth]
        ProjectPCLDrawShadowDepth = CInt(Val(ReadConfig(CurrentProjectPath, "PCL DrawShadow Depth")))
        '<View Board Image DrawEllipse>
        '[PCL DrawEllipse Option]
        Select Case ReadConfig(CurrentProjectPath, "PCL DrawEllipse Option")
            ' Only "1" turns ellipse drawing on; every other value becomes "0".
            Case "0" : ProjectPCLDrawEllipseOption = "0"
            Case "1" : ProjectPCLDrawEllipseOption = "1"
            Case Else
                ProjectPCLDrawEllipseOption = "0"
        End Select
        '<View Board ThumbnailLoupe>
        '[PCL MiniSlideView Option]
        Select Case ReadConfig(CurrentProjectPath, "PCL MiniSlideView Option")
            ' The field and the menu check are always set together, so the menu shows the state
            ' that is in use.
            Case "0"
                MiniSlideViewUse = False
                mnuDISP_DESIGN_DISP_MINISLIDEVIEW.Checked = False
            Case "1"
                MiniSlideViewUse = True
                mnuDISP_DESIGN_DISP_MINISLIDEVIEW.Checked = True
            Case Else
                MiniSlideViewUse = False
                mnuDISP_DESIGN_DISP_MINISLIDEVIEW.Checked = False
        End Select
        '[PCL MiniSlideView Size]
        MiniSlideViewSize = CInt(Val(ReadConfig(CurrentProjectPath, "PCL MiniSlideView Size")))
        ' Only exactly 0, which is what a missing or non-numeric value gives, becomes 200. A
        ' negative size is kept as it is.
        If MiniSlideViewSize = 0 Then MiniSlideViewSize = 200
        '[PCL MiniSlideView Time]
        MiniSlideViewTime = CSng(Val(ReadConfig(CurrentProjectPath, "PCL MiniSlideView Time")))
        ' The time is read as a Single, so "1.5" gives 1.5 seconds, and 0 falls back to 2 seconds.
        If MiniSlideViewTime = 0.0F Then MiniSlideViewTime = 2.0F

        '[PCL MiniSlideView BackColor]
        ColorCode = ReadConfig(CurrentProjectPath, "PCL MiniSlideView BackColor")
        If Len(ColorCode) Then
            MiniSlideViewBackColor = GetColor(ColorCode)
        Else
            MiniSlideViewBackColor = Color.Black
        End If

        '[Disp Object Name]
        '20170413
        Select Case ReadConfig(CurrentProjectPath, "Disp Object Name")
            ' Unlike the other display flags below, the object name is shown by default when the
            ' key is missing or unrecognized.
            Case "true"
                ProjectDisplayObjectName = True
                mnuDISP_DESIGN_DISP_OBJECTNAME.Checked = True
            Case "false"
                ProjectDisplayObjectName = False
                mnuDISP_DESIGN_DISP_OBJECTNAME.Checked = False
            Case Else
                ProjectDisplayObjectName = True
                mnuDISP_DESIGN_DISP_OBJECTNAME.Checked = True
        End Select
        '[Disp Image FileName]
        '20170413
        Select Case ReadConfig(CurrentProjectPath, "Disp Image FileName")
            Case "true"
                ProjectDisplayImageFileName = True
                mnuDISP_DESIGN_DISP_IMAGE_FILENAME.Checked = True
            Case "false"
                ProjectDisplayImageFileName = False
                mnuDISP_DESIGN_DISP_IMAGE_FILENAME.Checked = False
            Case Else
                ProjectDisplayImageFileName = False
                mnuDISP_DESIGN_DISP_IMAGE_FILENAME.Checked = False
        End Select
        '[Disp Image Size]
        '20170413
        Select Case ReadConfig(CurrentProjectPath, "Disp Image Size")
            Case "true"
                ProjectDisplayImageSize = True
                mnuDISP_DESIGN_DISP_IMAGE_SIZE.Checked = True
            Case "false"
                ProjectDisplayImageSize = False
                mnuDISP_DESIGN_DISP_IMAGE_SIZE.Checked = False
            Case Else
                ProjectDisplayImageSize = False
                mnuDISP_DESIGN_DISP_IMAGE_SIZE.Checked = False
        End Select
        '[Disp Image TagInfo]
        '20170413
        Select Case ReadConfig(CurrentProjectPath, "Disp Image TagInfo")
            Case "true"
                ProjectDisplayImageTagInfo = True
                mnuDISP_DESIGN_DISP_IMAGE_TAGINFO.Checked = True
            Case "false"
                ProjectDisplayImageTagInfo = False
                mnuDISP_DESIGN_DISP_IMAGE_TAGINFO.Checked = False
            Case Else
                ProjectDisplayImageTagInfo = False
                mnuDISP_DESIGN_DISP_IMAGE_TAGINFO.Checked = False
        End Select
        '[Disp Image Priority]
        '20170413 優先順位
        Select Case ReadConfig(CurrentProjectPath, "Disp Image Priority")
            Case "true"
                ProjectDisplayImagePriority = True
                mnuDISP_DESIGN_DISP_IMAGE_PRIORITY.Checked = True
            Case "false"
                ProjectDisplayImagePriority = False
                mnuDISP_DESIGN_DISP_IMAGE_PRIORITY.Checked = False
            Case Else
                ProjectDisplayImagePriority = False
                mnuDISP_DESIGN_DISP_IMAGE_PRIORITY.Checked = False
        End Select



        '[Hidden File Disp]
        Select Case ReadConfig(CurrentProjectPath, "Hidden File Disp")
            ' Only the menu check is set here, with no field, and it matches the exact value
            ' "True".
            Case "True"
                mnuDISP_HIDE_FILE_DISP.Checked = True
            Case Else
                mnuDISP_HIDE_FILE_DISP.Checked = False
        End Select

        '[Use Filter]
        Select Case ReadConfig(CurrentProjectPath, "Use Project Filter")
            ' The key read here is "Use Project Filter", and it only sets the filter menu check.
            Case "true"
                tsmFILTER_USE_PROJECT_FILTER.Checked = True
            Case Else
                tsmFILTER_USE_PROJECT_FILTER.Checked = False
        End Select

        '20150518
        '[Use TagKeymap]
        Select Case ReadConfig(CurrentProjectPath, "Use TagKeymap")
            ' The field and the menu check are kept in step, and the default is off.
            Case "true"
                UseTagKeymap = True
                mnuEDIT_USE_TAGKEYMAP.Checked = True
            Case "false"
                UseTagKeymap = False
                mnuEDIT_USE_TAGKEYMAP.Checked = False
            Case Else
                UseTagKeymap = False
                mnuEDIT_USE_TAGKEYMAP.Checked = False
        End Select

        '[Thumbnail Text BackColor]
        ColorCode = ReadConfig(CurrentProjectPath, "Thumbnail Text BackColor")
        ' These reads of the same two keys come after the earlier ones in this method. The values
        ' set here are the ones in force when SetViewBoard runs.
        If Len(ColorCode) Then
            ProjectThumbnailTextBackColor = GetColor(ColorCode)
        Else
            ProjectThumbnailTextBackColor = Color.Black
        End If
        '<Thumbnail Text BackColor>
        '[Thumbnail Text ForeColor]
        ColorCode = ReadConfig(CurrentProjectPath, "Thumbnail Text ForeColor")
        If Len(ColorCode) Then
            ProjectThumbnailTextForeColor = GetColor(ColorCode)
        Else
            ProjectThumbnailTextForeColor = Color.White
        End If

        '<IMVBackColor>
        '[IMV BackColor Option]
        ProjectIMVBackColorOption = ReadConfig(CurrentProjectPath, "IMV BackColor Option")
        ' An unknown or empty option becomes "2" with black. Option "2" with an empty color key
        ' keeps the previous ProjectIMVBackColor.
        Select Case ProjectIMVBackColorOption
            Case "1" : ProjectIMVBackColor = Color.Transparent
            Case "2"
                ColorCode = ReadConfig(CurrentProjectPath, "IMV BackColor Option 2 BackColor")
                If Len(ColorCode) Then
                    BackColor = GetColor(ColorCode)
                    ProjectIMVBackColor = BackColor
                End If
            Case Else
                ProjectIMVBackColorOption = "2"
                ProjectIMVBackColor = Color.Black
        End Select
        '[IMV BackColor Option 2 Opacity]
        ProjectIMVBackColorOpacityOption = ReadConfig(CurrentProjectPath, "IMV BackColor Option 2 Opacity")
        ' As with the PCL opacity, the field is normalized to "1" only for "true", and to "0" for
        ' anything else.
        Select Case ProjectIMVBackColorOpacityOption
            Case "true"
                ProjectIMVBackColorOpacityOption = "1"
            Case Else
                ProjectIMVBackColorOpacityOption = "0"
        End Select
        '[IMV BackColor Option 2 Opacity Value]
        ProjectIMVBackColorOpacityValue = CInt(Val(ReadConfig(CurrentProjectPath, "IMV BackColor Option 2 Opacity Value")))

        ' The image view colors are applied to the two controls straight away, instead of being
        ' left to SetViewBoard.
        Me.pnlPVT.BackColor = ProjectIMVBackColor
        Me.pvtMAIN.BackColor = ProjectIMVBackColor



        '[IMV Disp Image TagInfo]
        Select Case ReadConfig(CurrentProjectPath, "IMV Disp Image TagInfo")
            ' Only "true" shows tag info in the image view; the default is off.
            Case "true"
                ProjectIMVDisplayImageTagInfo = True
            Case "false"
                ProjectIMVDisplayImageTagInfo = False
            Case Else
                ProjectIMVDisplayImageTagInfo = False
        End Select

        '<Scroll Direction>
        '[View Scroll Direction]
        Code = ReadConfig(CurrentProjectPath, "View Scroll Direction")
        If Len(ProjectViewScrollDirection) = 0 Then
            ProjectViewScrollDirection = pvViewScrollDirection.Vertical
        ElseIf IsNumeric(Code) Then
            ProjectViewScrollDirection = CInt(Code)
        Else
            ProjectViewScrollDirection = pvViewScrollDirection.Vertical
        End If

        '<Scale>
        '[Image Scale Type]
        '20130123-2000
        PictureInterpolationMode = GetInterpolationMode(ReadConfig(CurrentProjectPath, "Image Scale Type"))
        PictureQualityMode = GetQualityMode("")

        '<DispFile Limit>
        '[DispFile Limit]
        '20181023
        If ReadConfig(CurrentProjectPath, "DispFile Limit") = "True" Then
            ' Only the exact value "True" turns the limit on. The four limit values read next
            ' default to 0 when missing.
            DispFileLimitOption = "1"
        Else
            DispFileLimitOption = "0"
        End If
        '[DispFile Limit Album]
        DispFileLimitAlbum = CInt(Val(ReadConfig(CurrentProjectPath, "DispFile Limit Album")))
        '[DispFile Limit Find]
        DispFileLimitFind = CInt(Val(ReadConfig(CurrentProjectPath, "DispFile Limit Find")))
        '[DispFile Limit Tag]
        DispFileLimitTag = CInt(Val(ReadConfig(CurrentProjectPath, "DispFile Limit Tag")))
        '[DispFile Limit MiniAlbum]
        DispFileLimitMiniAlbum = CInt(Val(ReadConfig(CurrentProjectPath, "DispFile Limit MiniAlbum")))
        '<Thumbnail Size>
        '[Thumbnail Size]
        CurrentProjectThumbnailSize = CInt(Val(ReadConfig(CurrentProjectPath, "Thumbnail Size")))
        ' A missing size takes the 320 that a new project is given.
        If CurrentProjectThumbnailSize = 0 Then CurrentProjectThumbnailSize = 320
        ' A missing, zero or non-numeric quality is saved as "80" first. This way the CInt read
        ' that follows gets "80" and never an empty string, which CInt would reject.
        If Val(ReadConfig(CurrentProjectPath, "Thumbnail Quality")) = 0 Then
            WriteConfig(CurrentProjectPath, "Thumbnail Quality", "80")
        End If
        CurrentProjectThumbnailQuality = CInt(ReadConfig(CurrentProjectPath, "Thumbnail Quality"))
        '[Thumbnail Scale Type]
        '20130124
        ThumbnailInterpolationMode = GetInterpolationMode(ReadConfig(CurrentProjectPath, "Thumbnail Scale Type"))
        ThumbnailQualityMode = GetQualityMode("")


        ' Called last, after every field and control above has been assigned from the config.
        SetViewBoard()
        Return True

    End Function

#End Region

End Class

' Context-menu handlers act on the tag of the item whose index is held in ctmTAG.Tag, so that
' value must be set before a menu item is clicked. Hiding marks the tag's TagList entry as not
' visible in the library, selects only the first displayed item carrying that tag, passes that
' selection to DeleteSelectedItemDim, then saves state and redraws. The two key-update handlers
' walk the tag's index file, load each album's catalog.xif once into a Hashtable keyed by album
' ID, rewrite the "Key" attribute of each listed image from five sampled pixels, and save every
' cached catalog at the end. They differ only in the key formula: a per-channel average in one,
' offsets from the top-left pixel in the other.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Xml

Imports csCore
Imports csCore.Forms


Partial Public Class XB
  Inherits csXBForm

#Region "コンテキストメニュー"
  ''' <summary>
  ''' The tag ID is the AlbumId of the clicked item, and both lists must be non-empty or nothing
  ''' happens.
  ''' </summary>
  Private Sub tsmTAG_HIDE_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmTAG_HIDE.Click
    If TagList.Count = 0 Then Exit Sub
    If dsCurrentBmp.Count = 0 Then Exit Sub
    Dim tagName As String = dsCurrentBmp(CType(ctmTAG.Tag, Integer)).FileInfo.AlbumId
    Dim i As Integer
    Cursor = Cursors.WaitCursor
    Processing = True

    ' Only the first entry with a matching TagID is changed; it is copied out, edited and stored
    ' back, which is needed if TagInfo is a structure.
    For i = 0 To TagList.Count - 1
      If TagList(i).TagID = tagName Then
        Dim m As TagInfo = TagList(i)
        m.LibraryVisible = False
        TagList(i) = m
        Exit For
      End If
    Next

    ' Clearing every check and selection first means the loop below leaves at most one item
    ' selected.
    SelectedItem.Clear()
    SelectedItemCount = 0

    For i = 0 To dsCurrentBmp.Count - 1
      dsCurrentBmp(i).Checked = False
    Next
    ' List view rows are synced only in the detail and tile modes.
    If UseViewMode_Win_Detail OrElse UseViewMode_Win_Tile Then
      For i = 0 To lsvMAIN.Items.Count - 1
        lsvMAIN.Items(i).Checked = False
        lsvMAIN.Items(i).Selected = False
      Next
    End If

    Dim j As Integer

    ' Only the first item with the tag's AlbumId is selected (Exit For); if none matches,
    ' DeleteSelectedItemDim runs with an empty selection.
    For i = 0 To dsCurrentBmp.Count - 1
      If dsCurrentBmp(i).FileInfo.AlbumId = tagName Then
        SelectedItem.Add(i, dsCurrentBmp(i).FileInfo)
        SelectedItemCount = 1
        dsCurrentBmp(i).Checked = True
        If UseViewMode_Win_Detail OrElse UseViewMode_Win_Tile Then
          For j = 0 To lsvMAIN.Items.Count - 1
            ' Rows are matched through DimIndex rather than by position, since row order need not
            ' follow dsCurrentBmp.
            If CType(lsvMAIN.Items(j), csListViewItem).DimIndex = i Then
              lsvMAIN.Items(j).Checked = True
              lsvMAIN.Items(j).Selected = True
              Exit For
            End If
          Next
        End If
        Exit For
      End If
    Next

    DeleteSelectedItemDim(False)
    SaveState(xbFindType.Tag, Nothing)

    ScrollValueSet()
    pnlVIEWBOARD.Refresh()
    Cursor = Cursors.Default
    Processing = False
  End Sub

  ''' <summary>
  ''' Recomputes each tagged image's Key as the truncated per-channel average of its four corner
  ''' pixels and centre pixel, then resets the tag's Count to the number of images processed.
  ''' </summary>
  Private Sub tsmTAG_SYSTEMKEY_UPD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmTAG_SYSTEMKEY_UPD.Click
    If TagList.Count = 0 Then Exit Sub
    If dsCurrentBmp.Count = 0 Then Exit Sub
    Dim tagID As String = dsCurrentBmp(CType(ctmTAG.Tag, Integer)).FileInfo.AlbumId
    Dim tagName As String = CoreModules.GetTagName(tagID, TagList)
    Dim tagIndex As Integer = CoreModules.GetTagInfoIndex(tagName, TagList)
    If tagIndex = -1 Then Exit Sub
    ' DefaultButton2 makes Cancel the default, so pressing Enter aborts.
    If MsgBox("選択されているタグ(" + tagName + ")のシステムキーを更新します。よろしいですか？", CType(MsgBoxStyle.OkCancel + MsgBoxStyle.DefaultButton2, MsgBoxStyle)) = MsgBoxResult.Cancel Then Exit Sub

    Dim catalogFileName As String
    Dim catalogDocument As XmlDocument
    Dim catalogDocumentCash As Hashtable


    Cursor = Cursors.WaitCursor
    Enabled = False
    Processing = True
    ' The tag's stored Count sizes the progress bar and is kept as a string for the progress
    ' message.
    Dim txtMax As String = TagList(tagIndex).Count
    frmSplash = New SplashForm
    frmSplash.prgValue = 0
    frmSplash.prgMaximum = CInt(txtMax)
    frmSplash.Text = "システムキー更新中"
    frmSplash.Show(Me)

    Dim cnt As Integer = 1
    Dim xmlIndexFileName As String
    Dim xmlIndexDoc As XmlDocument
    Dim bmp As Bitmap
    xmlIndexFileName = CurrentProjectIndexFolder + "/tag/" + tagID + ".xif"
    xmlIndexDoc = New XmlDocument
    xmlIndexDoc.XmlResolver = Nothing
    catalogDocumentCash = New Hashtable
    catalogDocument = New XmlDocument

    Try
      xmlIndexDoc.Load(xmlIndexFileName)
      Dim libAlName As String
      Dim libAlNameOld As String
      libAlNameOld = ""
      libAlName = ""
      ' Only "file" nodes are processed; each names an album (AlbumID) and a file within it
      ' (FileName).
      For Each xmlIndexNode As XmlNode In xmlIndexDoc("root")
        If xmlIndexNode.Name = "file" Then
          libAlName = xmlIndexNode.Attributes.GetNamedItem("AlbumID").Value
          ' When the album changes, its catalog is loaded from disk unless already cached; for the
          ' same album as the previous node, the cached document is reused, since it was stored at
          ' the end of that iteration.
          If libAlNameOld <> libAlName Then
            If catalogDocumentCash.ContainsKey(libAlName) = False Then
              catalogFileName = CurrentProjectLibraryFolder + "/" + libAlName + "/catalog.xif"
              catalogDocument = New XmlDocument
              catalogDocument.XmlResolver = Nothing
              catalogDocument.Load(catalogFileName)
            Else
              catalogDocument = CType(catalogDocumentCash(libAlName), XmlDocument)
            End If

          Else
            catalogDocument = CType(catalogDocumentCash(libAlName), XmlDocument)
          End If

          For Each libNode As XmlNode In catalogDocument("root")
            ' Linear search of the catalog for the entry whose Name equals the index node's
            ' FileName; only the first match is updated.
            If libNode.Attributes.GetNamedItem("Name").Value = xmlIndexNode.Attributes.GetNamedItem("FileName").Value Then
              Dim fileName As String = CurrentProjectLibraryFolder + "/" + libAlName + "/" + xmlIndexNode.Attributes.GetNamedItem("FileName").Value
              ' An image missing on disk is skipped without advancing the counter, so it is left
              ' out of the final Count.
              If File.Exists(fileName) = False Then
                Exit For
              End If
              ' Messages are pumped so the splash form repaints; the main form was disabled above,
              ' so it takes no user input meanwhile.
              System.Windows.Forms.Application.DoEvents()
              frmSplash.PerformStep()
              frmSplash.Msg = "システムキーを更新しています( " + CStr(cnt) + " / " + txtMax + " )"
              Dim fs As FileStream = Nothing
              Try
                fs = New FileStream(fileName, FileMode.Open, FileAccess.Read)
                bmp = CType(Bitmap.FromStream(fs, True, True), Bitmap)
                ' Fix truncates the centre coordinate, e.g. width 5 gives 2 and width 1 gives 0.
                Dim PosX As Integer = CInt(Fix(bmp.Width / 2))
                Dim PosY As Integer = CInt(Fix(bmp.Height / 2))
                ' CInt on the first term makes the sum Integer arithmetic instead of Byte, whose
                ' range the five-sample total (up to 1275) would exceed.
                Dim SumR As Integer = CInt(bmp.GetPixel(0, 0).R) + bmp.GetPixel(0, bmp.Height - 1).R + bmp.GetPixel(PosX, PosY).R + bmp.GetPixel(bmp.Width - 1, 0).R + bmp.GetPixel(bmp.Width - 1, bmp.Height - 1).R
                Dim SumG As Integer = CInt(bmp.GetPixel(0, 0).G) + bmp.GetPixel(0, bmp.Height - 1).G + bmp.GetPixel(PosX, PosY).G + bmp.GetPixel(bmp.Width - 1, 0).G + bmp.GetPixel(bmp.Width - 1, bmp.Height - 1).G
                Dim SumB As Integer = CInt(bmp.GetPixel(0, 0).B) + bmp.GetPixel(0, bmp.Height - 1).B + bmp.GetPixel(PosX, PosY).B + bmp.GetPixel(bmp.Width - 1, 0).B + bmp.GetPixel(bmp.Width - 1, bmp.Height - 1).B
                ' Truncating average, e.g. R samples 10, 20, 30, 40, 52 sum to 152, and 152 / 5 =
                ' 30.4 becomes 30.
                SumR = CInt(Fix(SumR / 5))
                SumG = CInt(Fix(SumG / 5))
                SumB = CInt(Fix(SumB / 5))
                ' The key is stored as "R,G,B", e.g. "30,12,200".
                libNode.Attributes.GetNamedItem("Key").Value = CStr(SumR) + "," + CStr(SumG) + "," + CStr(SumB)
              Catch ex As Exception

              End Try
              ' A failed decode is swallowed, leaving the old Key in place, but the file still
              ' counts toward cnt.
              ImageClose(bmp)
              If fs IsNot Nothing Then fs.Close()
              cnt += 1
              Exit For
            End If
          Next

          ' The working document is stored back under its album ID so later nodes of the same
          ' album reuse it.
          If libAlNameOld <> libAlName Then
            libAlNameOld = libAlName

            If catalogDocumentCash.ContainsKey(libAlName) = False Then
              catalogDocumentCash.Add(libAlName, catalogDocument)
            Else
              catalogDocumentCash(libAlName) = catalogDocument
            End If
          Else
            catalogDocumentCash(libAlName) = catalogDocument
          End If

        End If
      Next

      ' Catalogs are written only after the whole index is processed; an exception earlier skips
      ' every save and the Count update.
      If catalogDocumentCash.Count <> 0 Then
        For Each CatID As String In catalogDocumentCash.Keys
          catalogFileName = CurrentProjectLibraryFolder + "/" + CatID + "/catalog.xif"
          catalogDocument = CType(catalogDocumentCash(CatID), XmlDocument)
          catalogDocument.Save(catalogFileName)
        Next
      End If
      ' cnt starts at 1, so cnt - 1 is the number of matched files that existed on disk.
      Dim m As TagInfo = TagList(tagIndex)
      m.Count = cnt - 1
      TagList(tagIndex) = m
    Catch ex As Exception
      ' Any load, parse or save error is reported here, and the Finally block closes the splash
      ' form on both paths.
      MessageBox.Show(ex.Message)
    Finally
      frmSplash.Close()
      frmSplash.Dispose()
      frmSplash = Nothing
    End Try

    Cursor = Cursors.Default
    Enabled = True
    Processing = False

    Activate()
    pnlVIEWBOARD.Refresh()
  End Sub

  ''' <summary>
  ''' Same walk over the tag's index and album catalogs as the average-based update, but the Key
  ''' holds, per channel, the sum of the other four samples' differences from the top-left pixel.
  ''' </summary>
  Private Sub tsmTAG_SYSTEMKEY_UPD2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmTAG_SYSTEMKEY_UPD2.Click
    If TagList.Count = 0 Then Exit Sub
    If dsCurrentBmp.Count = 0 Then Exit Sub
    Dim tagID As String = dsCurrentBmp(CType(ctmTAG.Tag, Integer)).FileInfo.AlbumId
    Dim tagName As String = CoreModules.GetTagName(tagID, TagList)
    Dim tagIndex As Integer = CoreModules.GetTagInfoIndex(tagName, TagList)
    If tagIndex = -1 Then Exit Sub
    If MsgBox("選択されているタグ(" + tagName + ")のシステムキーを更新します。よろしいですか？", CType(MsgBoxStyle.OkCancel + MsgBoxStyle.DefaultButton2, MsgBoxStyle)) = MsgBoxResult.Cancel Then Exit Sub

    Dim catalogFileName As String
    Dim catalogDocument As XmlDocument
    Dim catalogDocumentCash As Hashtable


    Cursor = Cursors.WaitCursor
    Enabled = False
    Processing = True
    Dim txtMax As String = TagList(tagIndex).Count
    frmSplash = New SplashForm
    frmSplash.prgValue = 0
    frmSplash.prgMaximum = CInt(txtMax)
    frmSplash.Text = "システムキー更新中"
    frmSplash.Show(Me)

    Dim cnt As Integer = 1
    Dim xmlIndexFileName As String
    Dim xmlIndexDoc As XmlDocument
    Dim bmp As Bitmap
    xmlIndexFileName = CurrentProjectIndexFolder + "/tag/" + tagID + ".xif"
    xmlIndexDoc = New XmlDocument
    xmlIndexDoc.XmlResolver = Nothing
    catalogDocumentCash = New Hashtable
    catalogDocument = New XmlDocument

    Try
      xmlIndexDoc.Load(xmlIndexFileName)
      Dim libAlName As String
      Dim libAlNameOld As String
      libAlNameOld = ""
      libAlName = ""
      For Each xmlIndexNode As XmlNode In xmlIndexDoc("root")
        If xmlIndexNode.Name = "file" Then
          libAlName = xmlIndexNode.Attributes.GetNamedItem("AlbumID").Value
          If libAlNameOld <> libAlName Then
            If catalogDocumentCash.ContainsKey(libAlName) = False Then
              catalogFileName = CurrentProjectLibraryFolder + "/" + libAlName + "/catalog.xif"
              catalogDocument = New XmlDocument
              catalogDocument.XmlResolver = Nothing
              catalogDocument.Load(catalogFileName)
            Else
              catalogDocument = CType(catalogDocumentCash(libAlName), XmlDocument)
            End If

          Else
            catalogDocument = CType(catalogDocumentCash(libAlName), XmlDocument)
          End If

          For Each libNode As XmlNode In catalogDocument("root")
            If libNode.Attributes.GetNamedItem("Name").Value = xmlIndexNode.Attributes.GetNamedItem("FileName").Value Then
              Dim fileName As String = CurrentProjectLibraryFolder + "/" + libAlName + "/" + xmlIndexNode.Attributes.GetNamedItem("FileName").Value
              If File.Exists(fileName) = False Then
                Exit For
              End If
              System.Windows.Forms.Application.DoEvents()
              frmSplash.PerformStep()
              frmSplash.Msg = "システムキーを更新しています( " + CStr(cnt) + " / " + txtMax + " )"
              Dim fs As FileStream = Nothing
              Try
                fs = New FileStream(fileName, FileMode.Open, FileAccess.Read)
                bmp = CType(Bitmap.FromStream(fs, True, True), Bitmap)
                Dim PosX As Integer = CInt(Fix(bmp.Width / 2))
                Dim PosY As Integer = CInt(Fix(bmp.Height / 2))

                ' The top-left pixel is the reference that each other sample is measured against.
                Dim SumR0 As Integer = bmp.GetPixel(0, 0).R
                Dim SumG0 As Integer = bmp.GetPixel(0, 0).G
                Dim SumB0 As Integer = bmp.GetPixel(0, 0).B

                ' Example: top-left R is 100 and the other samples are 110, 90, 120 and 100, so
                ' SumR = 10 - 10 + 20 + 0 = 20. Each channel ranges from -1020 to 1020, and there
                ' is no division.
                Dim SumR As Integer = 0
                SumR = SumR + bmp.GetPixel(0, bmp.Height - 1).R - SumR0
                SumR = SumR + bmp.GetPixel(PosX, PosY).R - SumR0
                SumR = SumR + bmp.GetPixel(bmp.Width - 1, 0).R - SumR0
                SumR = SumR + bmp.GetPixel(bmp.Width - 1, bmp.Height - 1).R - SumR0
                Dim SumG As Integer = 0
                SumG = SumG + bmp.GetPixel(0, bmp.Height - 1).G - SumG0
                SumG = SumG + bmp.GetPixel(PosX, PosY).G - SumG0
                SumG = SumG + bmp.GetPixel(bmp.Width - 1, 0).G - SumG0
                SumG = SumG + bmp.GetPixel(bmp.Width - 1, bmp.Height - 1).G - SumG0
                Dim SumB As Integer = 0
                SumB = SumB + bmp.GetPixel(0, bmp.Height - 1).B - SumB0
                SumB = SumB + bmp.GetPixel(PosX, PosY).B - SumB0
                SumB = SumB + bmp.GetPixel(bmp.Width - 1, 0).B - SumB0
                SumB = SumB + bmp.GetPixel(bmp.Width - 1, bmp.Height - 1).B - SumB0

                ' The three signed sums are joined as "R,G,B", e.g. "20,-5,0".
                libNode.Attributes.GetNamedItem("Key").Value = CStr(SumR) + "," + CStr(SumG) + "," + CStr(SumB)
              Catch ex As Exception

              End Try
              ' As in the average version, a decode failure keeps the old Key yet is still
              ' counted.
              ImageClose(bmp)
              If fs IsNot Nothing Then fs.Close()
              cnt += 1
              Exit For
            End If
          Next

          If libAlNameOld <> libAlName Then
            libAlNameOld = libAlName

            If catalogDocumentCash.ContainsKey(libAlName) = False Then
              catalogDocumentCash.Add(libAlName, catalogDocument)
            Else
              catalogDocumentCash(libAlName) = catalogDocument
            End If
          Else
            catalogDocumentCash(libAlName) = catalogDocument
          End If

        End If
      Next

      ' Every cached catalog, including one whose file was never matched, is written back to its
      ' album folder.
      If catalogDocumentCash.Count <> 0 Then
        For Each CatID As String In catalogDocumentCash.Keys
          catalogFileName = CurrentProjectLibraryFolder + "/" + CatID + "/catalog.xif"
          catalogDocument = CType(catalogDocumentCash(CatID), XmlDocument)
          catalogDocument.Save(catalogFileName)
        Next
      End If
      ' The tag's Count becomes the number of matched, existing files, so a later run sizes its
      ' progress bar from that number.
      Dim m As TagInfo = TagList(tagIndex)
      m.Count = cnt - 1
      TagList(tagIndex) = m
    Catch ex As Exception
      MessageBox.Show(ex.Message)
    Finally
      frmSplash.Close()
      frmSplash.Dispose()
      frmSplash = Nothing
    End Try

    Cursor = Cursors.Default
    Enabled = True
    Processing = False

    Activate()
    pnlVIEWBOARD.Refresh()
  End Sub
#End Region

End Class

' Lets the user narrow the owner form's current files by tag, width and height. CreateList does
' the work. It reads the file set from the owner XB form and keeps only the files that match every
' chosen value. It then refills the candidate lists (lstTAG, lstWIDTH, lstHEIGHT) with values from
' those files that are not yet chosen, and sends the chosen values to the owner as "=" criteria
' through FilteringForm. Clicking a candidate moves it into the matching lstSELECT list, and
' clicking a chosen value drops it; both actions rerun CreateList, as do form load, the refresh
' button and ListRefresh.
Imports System.Collections.Generic
Imports csCore
Imports csCore.Forms

Public Class SelectFilterForm
    Inherits csDialogBaseForm

    ''' <summary>
    ''' Supplies the files and receives the criteria on every rebuild, so it must be set before the
    ''' form loads.
    ''' </summary>
    Private c_OwnerForm As XB
    ''' <summary>
    ''' Replaced on each CreateList by the owner's current file list, unfiltered.
    ''' </summary>
    Private c_FileInfoList As List(Of csFileInfo)
    Private c_AlbumList As List(Of AlbumInfo)
    Private c_Value As String
    Private c_Mark As String


    Property OwnerForm() As XB
        Get
            Return c_OwnerForm
        End Get
        Set(ByVal Value As XB)
            c_OwnerForm = Value
        End Set
    End Property

    Property FileInfoList() As List(Of csFileInfo)
        Get
            Return c_FileInfoList
        End Get
        Set(ByVal Value As List(Of csFileInfo))
            c_FileInfoList = Value
        End Set
    End Property

    Property AlbumList() As List(Of AlbumInfo)
        Get
            Return c_AlbumList
        End Get
        Set(ByVal Value As List(Of AlbumInfo))
            c_AlbumList = Value
        End Set
    End Property
    Property Value() As String
        Get
            Return c_Value
        End Get
        Set(ByVal Value As String)
            c_Value = Value
        End Set
    End Property
    Property Mark() As String
        Get
            Return c_Mark
        End Get
        Set(ByVal Value As String)
            c_Mark = Value
        End Set
    End Property

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

    ''' <summary>
    ''' Runs from Load, so the lists are first filled when the form is shown.
    ''' </summary>
    Private Sub InitForm()
        CreateList()
    End Sub

    ''' <summary>
    ''' Clears only the chosen values and does not rebuild, so the candidate lists and the owner
    ''' keep their last state until CreateList runs again.
    ''' </summary>
    Public Sub Disable()
        cmdREFRESH.Enabled = False
        TabControl1.Enabled = False
        ListClear()
    End Sub

    ''' <summary>
    ''' Turns the controls back on without rebuilding anything.
    ''' </summary>
    Public Sub Enable()
        cmdREFRESH.Enabled = True
        TabControl1.Enabled = True
    End Sub

    Public Sub ListClear()

        lstSELECTTAG.Items.Clear()
        lstSELECTWIDTH.Items.Clear()
        lstSELECTHEIGHT.Items.Clear()

    End Sub

    Public Sub ListRefresh()
        CreateList()
    End Sub
    ''' <summary>
    ''' Same as ListRefresh; both only rebuild.
    ''' </summary>
    Public Sub ListRefresh2()
        CreateList()
    End Sub
    ''' <summary>
    ''' A file matches when it carries every chosen tag and its width and height each equal one of
    ''' the chosen values. An empty chosen list sets no limit for that field. Any exception is
    ''' swallowed, leaving the candidate lists as far as they got; for example, they stay empty if
    ''' OwnerForm is not set.
    ''' </summary>
    Private Sub CreateList()
        Dim lstTmpTAG As New List(Of String)
        Dim lstTmpWIDTH As New List(Of Integer)
        Dim lstTmpHEIGHT As New List(Of Integer)
        Dim lstTmp As New List(Of String)
        Dim lstTmp2 As New List(Of String)
        Dim lstTmpEXT As New List(Of String)
        Dim lstTmpAlbum As New List(Of String)

        Dim tmpFileInfo As csFileInfo
        Dim FileList As New List(Of csFileInfo)
        Dim flg As Boolean
        Dim bln As Boolean
        Dim cnt As Integer
        Try
            ' Only the candidate lists are cleared; the lstSELECT lists hold the user's choices
            ' across rebuilds.
            lstTAG.Items.Clear()
            lstWIDTH.Items.Clear()
            lstHEIGHT.Items.Clear()

            ' Passes Nothing to the owner and keeps the result for both the scan and the final
            ' FilteringForm call.
            FileInfoList = OwnerForm.GetCurrentFileInfo(Nothing)
            If FileInfoList.Count <> 0 Then
                For i As Integer = 0 To FileInfoList.Count - 1
                    tmpFileInfo = FileInfoList.Item(i)

                    flg = True
                    If flg = True Then
                        ' Tags use an AND rule: count how many of the file's tags are chosen and
                        ' require that count to equal the number chosen. With chosen {a, b}, a
                        ' file tagged {a, c} counts 1 and is dropped, while a file tagged {a, b,
                        ' c} counts 2 and stays.
                        If Me.lstSELECTTAG.Items.Count <> 0 Then
                            bln = False
                            cnt = 0
                            For j As Integer = 0 To tmpFileInfo.Tag.Count - 1
                                If lstSELECTTAG.Items.Contains(tmpFileInfo.Tag(j).TagName) Then
                                    cnt = cnt + 1
                                End If
                            Next
                            If cnt <> lstSELECTTAG.Items.Count Then
                                flg = False
                            End If
                        End If
                    End If

                    If flg = True Then
                        ' Widths use an OR rule over the chosen values, compared as text because
                        ' the list holds the string form of each width.
                        If Me.lstSELECTWIDTH.Items.Count <> 0 Then
                            If lstSELECTWIDTH.Items.Contains(CStr(tmpFileInfo.Width)) Then
                                flg = True
                            Else
                                flg = False
                            End If
                        End If
                    End If
                    If flg = True Then
                        If Me.lstSELECTHEIGHT.Items.Count <> 0 Then
                            If lstSELECTHEIGHT.Items.Contains(CStr(tmpFileInfo.Height)) Then
                                flg = True
                            Else
                                flg = False
                            End If
                        End If
                    End If

                    ' Collects each matching file's tags, widths and heights that are not already
                    ' chosen, with each value added once. A matching file's width is always among
                    ' the chosen widths, so once a width is chosen the width candidates come back
                    ' empty until it is removed; heights behave the same way.
                    If flg = True Then


                        For j As Integer = 0 To tmpFileInfo.Tag.Count - 1
                            If Me.lstSELECTTAG.Items.Count <> 0 Then
                                If lstSELECTTAG.Items.Contains(tmpFileInfo.Tag(j).TagName) = False Then
                                    If lstTmpTAG.Contains(tmpFileInfo.Tag(j).TagName) = False Then
                                        lstTmpTAG.Add(tmpFileInfo.Tag(j).TagName)
                                    End If

                                End If
                            Else
                                If lstTmpTAG.Contains(tmpFileInfo.Tag(j).TagName) = False Then
                                    lstTmpTAG.Add(tmpFileInfo.Tag(j).TagName)
                                End If
                            End If

                        Next
                        If Me.lstSELECTWIDTH.Items.Count <> 0 Then
                            If lstSELECTWIDTH.Items.Contains(CStr(tmpFileInfo.Width)) = False Then
                                If lstTmpWIDTH.Contains(tmpFileInfo.Width) = False Then
                                    lstTmpWIDTH.Add(tmpFileInfo.Width)
                                End If
                            End If
                        Else
                            If lstTmpWIDTH.Contains(tmpFileInfo.Width) = False Then
                                lstTmpWIDTH.Add(tmpFileInfo.Width)
                            End If
                        End If
                        If Me.lstSELECTHEIGHT.Items.Count <> 0 Then
                            If lstSELECTHEIGHT.Items.Contains(CStr(tmpFileInfo.Height)) = False Then
                                If lstTmpHEIGHT.Contains(tmpFileInfo.Height) = False Then
                                    lstTmpHEIGHT.Add(tmpFileInfo.Height)
                                End If
                            End If
                        Else
                            If lstTmpHEIGHT.Contains(tmpFileInfo.Height) = False Then
                                lstTmpHEIGHT.Add(tmpFileInfo.Height)
                            End If
                        End If
                        If lstTmpEXT.Contains(tmpFileInfo.Ext) = False Then
                            lstTmpEXT.Add(tmpFileInfo.Ext)
                        End If

                        If lstTmpAlbum.Contains(tmpFileInfo.AlbumId) = False Then
                            lstTmpAlbum.Add(tmpFileInfo.AlbumId)
                        End If
                    End If
                Next
            End If
            ' Widths and heights are sorted as integers before being turned into text, so 800
            ' comes before 1024; sorting the strings would put "1024" first.
            lstTmpTAG.Sort()
            lstTmpWIDTH.Sort()
            lstTmpHEIGHT.Sort()
            lstTmpEXT.Sort()
            lstTmpAlbum.Sort()


            ' Converts the sorted widths to strings, since the chosen-width checks above compare
            ' text.
            If lstTmpWIDTH.Count <> 0 Then
                For i As Integer = 0 To lstTmpWIDTH.Count - 1
                    lstTmp.Add(CStr(lstTmpWIDTH(i)))

                Next

            End If

            If lstTmpHEIGHT.Count <> 0 Then
                For i As Integer = 0 To lstTmpHEIGHT.Count - 1
                    lstTmp2.Add(CStr(lstTmpHEIGHT(i)))

                Next
            End If

            lstTAG.Items.AddRange(lstTmpTAG.ToArray)
            lstWIDTH.Items.AddRange(lstTmp.ToArray)
            lstHEIGHT.Items.AddRange(lstTmp2.ToArray)

            ' Builds one criterion per chosen value, always with mark "=", in the order tags,
            ' widths, heights.
            Dim CriteriaList As New List(Of dsMACriteria)
            Dim Criteria As dsMACriteria
            If lstSELECTTAG.Items.Count <> 0 Then
                For i As Integer = 0 To lstSELECTTAG.Items.Count - 1
                    Criteria = New dsMACriteria
                    Criteria.TypeName = "tag"
                    Criteria.Value = CStr(lstSELECTTAG.Items(i))
                    Criteria.Mark = "="
                    CriteriaList.Add(Criteria)
                Next
            End If
            If lstSELECTWIDTH.Items.Count <> 0 Then
                For i As Integer = 0 To lstSELECTWIDTH.Items.Count - 1
                    Criteria = New dsMACriteria
                    Criteria.TypeName = "width"
                    Criteria.Value = CStr(lstSELECTWIDTH.Items(i))
                    Criteria.Mark = "="
                    CriteriaList.Add(Criteria)
                Next
            End If
            If lstSELECTHEIGHT.Items.Count <> 0 Then
                For i As Integer = 0 To lstSELECTHEIGHT.Items.Count - 1
                    Criteria = New dsMACriteria
                    Criteria.TypeName = "height"
                    Criteria.Value = CStr(lstSELECTHEIGHT.Items(i))
                    Criteria.Mark = "="
                    CriteriaList.Add(Criteria)
                Next
            End If

            If CriteriaList.Count <> 0 Then
                For i As Integer = 0 To CriteriaList.Count - 1
                    ' Each criterion passes through SetCriteriaType before it reaches the owner.
                    SetCriteriaType(CriteriaList.Item(i))
                Next
            End If

            ' Sends the full, unfiltered FileInfoList along with the criteria. This call also runs
            ' when CriteriaList is empty, so removing the last choice still reaches the owner.
            OwnerForm.FilteringForm(FileInfoList, CriteriaList, False)
        Catch ex As Exception
        End Try
    End Sub
    Private Sub AddExtensions()

    End Sub
    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Call Me.InitForm()
    End Sub

    ''' <summary>
    ''' A click on empty space leaves SelectedItem as Nothing, and the handler exits.
    ''' </summary>
    Private Sub lstTAG_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstTAG.MouseClick
        If IsNothing(lstTAG.SelectedItem) Then
            Exit Sub
        End If
        ' Moves the tag into the chosen list. The rebuild then narrows all three candidate lists
        ' to files that also carry this tag.
        lstSELECTTAG.Items.Add(lstTAG.SelectedItem)
        lstTAG.Items.Remove(lstTAG.SelectedItem)
        CreateList()
    End Sub
    ''' <summary>
    ''' Dropping a chosen tag widens the filter; the rebuild puts the tag back in lstTAG if any
    ''' matching file still carries it.
    ''' </summary>
    Private Sub lstSELECTTAG_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstSELECTTAG.MouseClick
        If IsNothing(lstSELECTTAG.SelectedItem) Then
            Exit Sub
        End If
        lstSELECTTAG.Items.Remove(lstSELECTTAG.SelectedItem)
        CreateList()
    End Sub

    Private Sub lstWIDTH_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstWIDTH.MouseClick
        If IsNothing(lstWIDTH.SelectedItem) Then
            Exit Sub
        End If
        ' Choosing a width makes the rebuild empty lstWIDTH, because every file that still matches
        ' already has a chosen width.
        lstSELECTWIDTH.Items.Add(lstWIDTH.SelectedItem)
        lstWIDTH.Items.Remove(lstWIDTH.SelectedItem)
        CreateList()
    End Sub
    Private Sub lstSELECTWIDTH_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstSELECTWIDTH.MouseClick
        If IsNothing(lstSELECTWIDTH.SelectedItem) Then
            Exit Sub
        End If
        ' Removing the chosen width lets the rebuild list the widths of files that match the
        ' remaining tag and height choices.
        lstSELECTWIDTH.Items.Remove(lstSELECTWIDTH.SelectedItem)
        CreateList()
    End Sub
    Private Sub lstHEIGHT_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstHEIGHT.MouseClick
        If IsNothing(lstHEIGHT.SelectedItem) Then
            Exit Sub
        End If
        ' Works like the width handler: after the rebuild, lstHEIGHT empties until this height is
        ' removed.
        lstSELECTHEIGHT.Items.Add(lstHEIGHT.SelectedItem)
        lstHEIGHT.Items.Remove(lstHEIGHT.SelectedItem)
        CreateList()
    End Sub

    Private Sub lstSELECTHEIGHT_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstSELECTHEIGHT.MouseClick
        If IsNothing(lstSELECTHEIGHT.SelectedItem) Then
            Exit Sub
        End If
        ' The rebuild refills lstHEIGHT from the files that match the remaining choices.
        lstSELECTHEIGHT.Items.Remove(lstSELECTHEIGHT.SelectedItem)
        CreateList()
    End Sub

    ''' <summary>
    ''' Rebuilds on demand, picking up any change in the owner's current file set while the chosen
    ''' values stay the same.
    ''' </summary>
    Private Sub cmdREFRESH_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdREFRESH.Click
        CreateList()

    End Sub
End Class

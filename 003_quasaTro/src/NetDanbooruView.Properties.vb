' Holds the per-site settings and folder paths for an image-board viewer control, builds that
' site's working folder and seed files, and keeps search words and viewed-item history as small
' XML files. The caller sets NetFolderPath and NetID, then calls ListSet and InitForm. InitForm
' derives every path from those two values and takes BaseURL from the combo's current text, so
' ListSet or a manual selection must come first. InitForm then loads the history and search words
' and replaces all result, tag, download and bitmap lists with empty ones. WriteHistoryList and
' AddSearchWord later add entries to the files InitForm prepared.
Imports System.Text
Imports csCore
Imports csCore.Forms
Imports csCore.CatalogModules
Imports csCore.CoreModules

Partial Public Class NetDanbooruView
    Inherits System.Windows.Forms.UserControl

    Public WithEvents vsbFLP As System.Windows.Forms.VScrollBar
    Public WithEvents grpCONTENTS As System.Windows.Forms.GroupBox
    Public WithEvents pnlCONTENTS As System.Windows.Forms.Panel
    ''' <summary>
    ''' Repainted at the end of InitForm so the board reflects the freshly emptied bitmap lists.
    ''' </summary>
    Public WithEvents pnlVIEWBOARD As csCore.Forms.csPanel
    ''' <summary>
    ''' Its item list is rebuilt from searchword.xif by LoadSearchWordList, and its text is restored
    ''' from the setting file during InitForm.
    ''' </summary>
    Public WithEvents cobSEARCH_WORD As System.Windows.Forms.ComboBox
    Public WithEvents cobNetList As System.Windows.Forms.ComboBox

    '*****************************************************************
    '■初期処理
    '*****************************************************************

    Public Property NetID As String
        Get
            Return c_NetID
        End Get
        Set(ByVal value As String)
            c_NetID = value
        End Set
    End Property

    ''' <summary>
    ''' Only InitForm assigns this from NetID; any id not in its four cases gives xbNetType.None.
    ''' </summary>
    Public Property NetType As xbNetType
        Get
            Return c_NetType
        End Get
        Set(ByVal value As xbNetType)
            c_NetType = value
        End Set
    End Property

    'ネット用フォルダへのパス
    Public Property NetFolderPath As String
        Get
            Return c_NetFolderPath
        End Get
        Set(ByVal value As String)
            c_NetFolderPath = value
        End Set
    End Property

    'ネットIDの設定されているフォルダへのパス
    Public Property CurrentPath As String
        Get
            Return c_CurrentPath
        End Get
        Set(ByVal value As String)
            c_CurrentPath = value
        End Set
    End Property

    Public Property CurrentCachePath As String
        Get
            Return c_CurrentCachePath
        End Get
        Set(ByVal value As String)
            c_CurrentCachePath = value
        End Set
    End Property

    ''' <summary>
    ''' Folder holding one XML file per block of 10000 data ids, as produced by GetHistoryID.
    ''' </summary>
    Public Property CurrentHistoryPath As String
        Get
            Return c_CurrentHistoryPath
        End Get
        Set(ByVal value As String)
            c_CurrentHistoryPath = value
        End Set
    End Property

    Public Property CurrentTemporaryPath As String
        Get
            Return c_CurrentTemporaryPath
        End Get
        Set(ByVal value As String)
            c_CurrentTemporaryPath = value
        End Set
    End Property

    Public Property CurrentSettingPath As String
        Get
            Return c_CurrentSettingPath
        End Get
        Set(ByVal value As String)
            c_CurrentSettingPath = value
        End Set
    End Property

    Public Property CurrentTagConvertPath As String
        Get
            Return c_CurrentTagConvertPath
        End Get
        Set(ByVal value As String)
            c_CurrentTagConvertPath = value
        End Set
    End Property

    Public Property CurrentTagRemovePath As String
        Get
            Return c_CurrentTagRemovePath
        End Get
        Set(ByVal value As String)
            c_CurrentTagRemovePath = value
        End Set
    End Property

    Public Property BaseURL As String
        Get
            Return c_BaseURL
        End Get
        Set(ByVal value As String)
            c_BaseURL = value
        End Set
    End Property

    Public Property OptionWord1 As String
        Get
            Return c_OptionWord1
        End Get
        Set(ByVal value As String)
            c_OptionWord1 = value
        End Set
    End Property

    Public Property OptionWord2 As String
        Get
            Return c_OptionWord2
        End Get
        Set(ByVal value As String)
            c_OptionWord2 = value
        End Set
    End Property

    ''' <summary>
    ''' InitForm never reads this string; the encoding actually used for reading is the separate
    ''' ReadEncoding property.
    ''' </summary>
    Public Property Encoding As String
        Get
            Return c_Encoding
        End Get
        Set(ByVal value As String)
            c_Encoding = value
        End Set
    End Property

    ''' <summary>
    ''' InitForm always overwrites this with Shift-JIS, whatever was set before.
    ''' </summary>
    Public Property ReadEncoding As System.Text.Encoding
        Get
            Return c_ReadEncoding
        End Get
        Set(ByVal value As System.Text.Encoding)
            c_ReadEncoding = value
        End Set
    End Property



    '*********************************************
    '■画面サイズの設定
    '*********************************************
    Public Property Suspend As Boolean
        Get
            Return c_Suspend
        End Get
        Set(ByVal value As Boolean)
            c_Suspend = value
        End Set
    End Property

    ''' <summary>
    ''' The setter resizes the control itself and then calls PanelReSize, so setting Me.Size
    ''' directly skips that second step.
    ''' </summary>
    Public Property FormSize As System.Drawing.Size
        Get
            Return Me.Size
        End Get
        Set(ByVal value As System.Drawing.Size)
            Me.Size = value
            PanelReSize()
        End Set
    End Property

    Private Sub PanelReSize()

    End Sub

    ''' <summary>
    ''' Val reads the leading number, the division and Fix truncate toward zero, and the Double
    ''' becomes a String on return. For example, "123456" gives 12.3456 and then "12". Non-numeric
    ''' text gives "0".
    ''' </summary>
    Private Function GetHistoryID(ByVal DataID As String) As String
        Return Fix(Val(DataID) / 10000)
    End Function
    '*********************************************
    '■初期処理
    '*********************************************
    Public Sub ListSet()
        Dim NetListInfo As NetListInfo
        cobNetList.Items.Clear()
        For Each NetListInfo In GlobalResource.NetLists
            cobNetList.Items.Add(NetListInfo.Name)
        Next
        cobNetList.SelectedIndex = 0
    End Sub

    Public Sub InitForm()
        Dim TextWriter As System.IO.TextWriter
        Dim NetListInfo As NetListInfo

        ' Paths are joined with forward slashes, which the System.IO calls below accept on
        ' Windows.
        CurrentPath = NetFolderPath + "/" + NetID
        CurrentCachePath = CurrentPath + "/cache"
        CurrentHistoryPath = CurrentPath + "/history"
        CurrentTemporaryPath = CurrentPath + "/temporary"
        CurrentSettingPath = CurrentPath + "/setting.xif"
        CurrentTagConvertPath = CurrentPath + "/tagconvert.xif"
        CurrentTagRemovePath = CurrentPath + "/tagremove.xif"

        ' The loop does not stop at a match, so if two entries share a name the last one's URL
        ' wins. If nothing matches, BaseURL stays empty.
        BaseURL = ""
        For Each NetListInfo In GlobalResource.NetLists
            If cobNetList.Text = NetListInfo.Name Then
                BaseURL = NetListInfo.URL
            End If
        Next

        Select Case NetID
            Case "danbooru"
                NetType = xbNetType.Danbooru
            Case "anime-pictures"
                NetType = xbNetType.AnimePictures
            Case "yande.re"
                NetType = xbNetType.Yandere
            Case "konachan"
                NetType = xbNetType.Konachan
            Case Else
                NetType = xbNetType.None
        End Select

        ' Folders are created only when missing, so existing cache and history contents survive a
        ' re-initialisation.
        If System.IO.Directory.Exists(CurrentPath) = False Then System.IO.Directory.CreateDirectory(CurrentPath)
        If System.IO.Directory.Exists(CurrentCachePath) = False Then System.IO.Directory.CreateDirectory(CurrentCachePath)
        If System.IO.Directory.Exists(CurrentHistoryPath) = False Then System.IO.Directory.CreateDirectory(CurrentHistoryPath)
        If System.IO.Directory.Exists(CurrentTemporaryPath) = False Then System.IO.Directory.CreateDirectory(CurrentTemporaryPath)
        ' The setting file is seeded only when absent, with a minimal configuration document
        ' holding one placeholder appSettings entry. An existing file is never rewritten here.
        If System.IO.File.Exists(CurrentSettingPath) = False Then
            TextWriter = System.IO.File.CreateText(CurrentSettingPath)
            TextWriter.WriteLine("<?xml version=""1.0"" encoding=""utf-8""?>")
            TextWriter.WriteLine("<configuration>")
            TextWriter.WriteLine("  <appSettings>")
            TextWriter.WriteLine("    <add key=""none"" value=""none"" />")
            TextWriter.WriteLine("  </appSettings>")
            TextWriter.WriteLine("</configuration>")
            TextWriter.Close()
        End If
        CreateNullCatalog(CurrentPath + "/searchword.xif")
        CreateNullCatalog(CurrentTagConvertPath)
        CreateNullCatalog(CurrentTagRemovePath)

        ReadEncoding = System.Text.Encoding.GetEncoding("shift-jis")

        ' Restores the last search word and the two option words, so these keys are read from the
        ' file just ensured above.
        cobSEARCH_WORD.Text = ReadConfig(CurrentSettingPath, "Last Search Word")
        OptionWord1 = ReadConfig(CurrentSettingPath, "Option Word 1")
        OptionWord2 = ReadConfig(CurrentSettingPath, "Option Word 2")

        ' Tag and page lists plus the size, save and completion options are reset to fixed
        ' defaults on every call.
        lsvTAGS.Items.Clear()
        lsvPAGE.Items.Clear()

        rdoSIZE_2.Checked = True
        rdoSAVEOPT_1.Checked = True
        chkCOMPLETE_NO.Checked = True

        chkDISPALL.Checked = False

        ' Runs after the folders and searchword.xif are set up above, so both loaders find their
        ' locations.
        LoadHistoryList()
        LoadSearchWordList()

        ' New instances replace any previous lists, so results, selections and cached bitmaps from
        ' an earlier site are discarded.
        LoadPageList = New List(Of PageInfo)    '検索結果保存用リスト
        DataIdList = New List(Of String)
        TagsList = New List(Of LinkInfo)
        DownloadFileList = New List(Of LinkInfo)
        BmpList = New List(Of BitmapInfo)       'ビットマップイメージの保存用リスト
        CurrentBmp = New List(Of BitmapInfo)    'ビットマップイメージの保存用リスト
        SelectedItemCount = 0
        SelectedItem = New List(Of String)

        ' Moves focus into the search box so the user can type straight away.
        Me.Select()
        cobSEARCH_WORD.Select()
        pnlVIEWBOARD.Refresh()
    End Sub

    ''' <summary>
    ''' Rebuilds HistoryList from every file in the history folder. The first failure stops the
    ''' whole load and shows the message, and ids added before the failure are kept.
    ''' </summary>
    Private Sub LoadHistoryList()
        Try
            HistoryList = New List(Of String)
            If System.IO.Directory.Exists(CurrentHistoryPath) Then
                For Each FileName In System.IO.Directory.GetFiles(CurrentHistoryPath)
                    Dim XmlDocument As New System.Xml.XmlDocument
                    XmlDocument.Load(FileName)
                    For Each XmlNode As Xml.XmlNode In XmlDocument("root")
                        ' Every child of root counts as one id. Mid drops the leading "d" that
                        ' WriteHistoryList adds, so element d123456 yields "123456".
                        HistoryList.Add(Mid(XmlNode.Name, 2))
                    Next
                    XmlDocument = Nothing
                Next
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Records one viewed id in its bucket file. It does not update HistoryList in memory, so that
    ''' list only catches up on the next LoadHistoryList.
    ''' </summary>
    Private Sub WriteHistoryList(ByVal DataID As String)
        Try
            Dim xmlHistoryWrite As New System.Xml.XmlDocument
            Dim FileName As String
            Dim xmlElement As System.Xml.XmlElement
            Dim HistoryID As String = GetHistoryID(DataID)

            ' For example, DataID "123456" is written to history/12.xif.
            FileName = CurrentHistoryPath + "/" + HistoryID + ".xif"
            CreateNullCatalog(FileName)

            xmlHistoryWrite.Load(FileName)
            ' The element name acts as the key, so each id is stored at most once and the file is
            ' saved only when something was added.
            If xmlHistoryWrite("root").GetElementsByTagName("d" + DataID).Count = 0 Then
                xmlElement = xmlHistoryWrite.CreateElement("d" + DataID)
                xmlHistoryWrite("root").AppendChild(xmlElement)
                xmlHistoryWrite.Save(FileName)
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the combo's items with the value attribute of each "word" child of root. If the
    ''' file is missing, the combo is left empty.
    ''' </summary>
    Private Sub LoadSearchWordList()
        Try
            Dim FileName As String = CurrentPath + "/searchword.xif"
            cobSEARCH_WORD.Items.Clear()
            If System.IO.File.Exists(FileName) Then
                Dim xmlDocument As New System.Xml.XmlDocument
                xmlDocument.Load(FileName)
                For Each XmlNode As Xml.XmlNode In xmlDocument("root")
                    If XmlNode.Name = "word" Then
                        cobSEARCH_WORD.Items.Add(XmlNode.Attributes.GetNamedItem("value").Value)
                    End If
                Next
                xmlDocument = Nothing
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Appends a search word to searchword.xif unless the same text is already there. It does not
    ''' touch the combo, so LoadSearchWordList must run again to show the new word.
    ''' </summary>
    Private Sub AddSearchWord(ByVal SearchWord As String)
        Try
            Dim FileName As String = CurrentPath + "/searchword.xif"
            Dim xmlDocument As New System.Xml.XmlDocument
            Dim xmlElement As System.Xml.XmlElement
            Dim xmlAttribute As System.Xml.XmlAttribute
            Dim AlreadyExist As Boolean
            ' The file must already exist. Load throws otherwise, and the catch below reports that
            ' as a message box.
            xmlDocument.Load(FileName)
            AlreadyExist = False
            For Each xmlElement In xmlDocument("root")
                If xmlElement.Name = "word" Then
                    ' The comparison is an exact string match, so words that differ only in case
                    ' or spacing are stored as separate entries.
                    If xmlElement.Attributes.GetNamedItem("value").Value = SearchWord Then
                        AlreadyExist = True
                        Exit For
                    End If
                End If
            Next
            ' New words go at the end of root, which is also the order LoadSearchWordList adds
            ' them to the combo.
            If AlreadyExist = False Then
                xmlElement = xmlDocument.CreateElement("word")
                xmlAttribute = xmlDocument.CreateAttribute("value")
                xmlAttribute.Value = SearchWord
                xmlElement.Attributes.Append(xmlAttribute)
                xmlDocument("root").AppendChild(xmlElement)
                xmlDocument.Save(FileName)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

End Class

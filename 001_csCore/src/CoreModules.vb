Imports System.IO
Imports System.Xml
Imports System.Windows.Forms

''' <summary>
''' Shared helpers of every part: look-ups in the tag, keyword and queue lists, text and byte
''' conversions, key names, and catalog files. The search and index helpers are in
''' CoreModules.Search.vb, the setting loaders and counts in CoreModules.Loaders.vb.
''' </summary>
Public Module CoreModules

#Region "並び順"
    ''' <summary>
    ''' Natural order, as in Explorer: letters compare without case, and runs of digits compare
    ''' as numbers, so "Album2" sorts before "Album10". Returns -1, 0 or 1.
    ''' </summary>
    Public Function StrCmpLogicalW(ByVal x As String, ByVal y As String) As Integer
        If x Is Nothing Then x = ""
        If y Is Nothing Then y = ""
        Dim i As Integer = 0
        Dim j As Integer = 0
        Do While i < x.Length AndAlso j < y.Length
            If IsAsciiDigit(x(i)) AndAlso IsAsciiDigit(y(j)) Then
                Dim si As Integer = i
                Dim sj As Integer = j
                Do While i < x.Length AndAlso IsAsciiDigit(x(i)) : i += 1 : Loop
                Do While j < y.Length AndAlso IsAsciiDigit(y(j)) : j += 1 : Loop
                Dim nx As String = x.Substring(si, i - si).TrimStart("0"c)
                Dim ny As String = y.Substring(sj, j - sj).TrimStart("0"c)
                If nx.Length <> ny.Length Then Return If(nx.Length < ny.Length, -1, 1)
                Dim c As Integer = String.CompareOrdinal(nx, ny)
                If c <> 0 Then Return Math.Sign(c)
            Else
                Dim c As Integer = String.Compare(x(i).ToString, y(j).ToString, StringComparison.CurrentCultureIgnoreCase)
                If c <> 0 Then Return Math.Sign(c)
                i += 1
                j += 1
            End If
        Loop
        Return Math.Sign((x.Length - i) - (y.Length - j))
    End Function

    Private Function IsAsciiDigit(ByVal c As Char) As Boolean
        Return c >= "0"c AndAlso c <= "9"c
    End Function
#End Region

#Region "タグ・キーワード・キューの検索"
    ''' <summary>タグ名からタグリスト中のインデックスを返す(見つからない場合は-1)</summary>
    Public Function GetTagInfoIndex(ByVal TagName As String, ByVal TagList As List(Of TagInfo)) As Integer
        If TagList Is Nothing Then Return -1
        For i As Integer = 0 To TagList.Count - 1
            If TagList(i).TagName = TagName Then Return i
        Next
        Return -1
    End Function

    ''' <summary>キーワードからキーワードリスト中のインデックスを返す(見つからない場合は-1)</summary>
    Public Function GetKeywordInfoIndex(ByVal Keyword As String, ByVal KeywordList As List(Of KeywordInfo)) As Integer
        If KeywordList Is Nothing Then Return -1
        For i As Integer = 0 To KeywordList.Count - 1
            If KeywordList(i).Value = Keyword Then Return i
        Next
        Return -1
    End Function

    ''' <summary>タグIDからタグ名を返す(見つからない場合は"")</summary>
    Public Function GetTagName(ByVal TagID As String, ByVal TagList As List(Of TagInfo)) As String
        If TagList Is Nothing Then Return ""
        For Each ti As TagInfo In TagList
            If Len(ti.TagID) <> 0 AndAlso ti.TagID = TagID Then Return ti.TagName
        Next
        Return ""
    End Function

    ''' <summary>タグ名からタグID(インデックスファイル名)を返す(見つからない場合は"")</summary>
    Public Function GetTagID(ByVal TagList As List(Of TagInfo), ByVal TagName As String) As String
        Dim idx As Integer = GetTagInfoIndex(TagName, TagList)
        If idx = -1 Then Return ""
        Return TagList(idx).TagID
    End Function

    ''' <summary>キューIDからキュー名を返す(見つからない場合は"")</summary>
    Public Function GetQueueName(ByVal QueueID As String, ByVal QueueList As List(Of QueueInfo)) As String
        Dim idx As Integer = GetQueueInfoIndexByID(QueueID, QueueList)
        If idx = -1 Then Return ""
        Return QueueList(idx).QueueName
    End Function

    ''' <summary>キューIDからキューリスト中のインデックスを返す(見つからない場合は-1)</summary>
    Public Function GetQueueInfoIndexByID(ByVal QueueID As String, ByVal QueueList As List(Of QueueInfo)) As Integer
        If QueueList Is Nothing Then Return -1
        For i As Integer = 0 To QueueList.Count - 1
            If QueueList(i).QueueID = QueueID Then Return i
        Next
        Return -1
    End Function
#End Region

#Region "カタログ・ファイル名"
    ''' <summary>
    ''' Makes sure an XML catalog exists at Path, with an empty "root" element. An existing file is
    ''' kept as it is; a missing parent folder is created.
    ''' </summary>
    Public Sub CreateNullCatalog(ByVal Path As String)
        If File.Exists(Path) Then Exit Sub
        Dim folder As String = System.IO.Path.GetDirectoryName(Path)
        If Len(folder) <> 0 AndAlso Not Directory.Exists(folder) Then Directory.CreateDirectory(folder)
        Dim doc As New XmlDocument
        doc.AppendChild(doc.CreateXmlDeclaration("1.0", "utf-8", Nothing))
        doc.AppendChild(doc.CreateElement("root"))
        doc.Save(Path)
    End Sub

    ''' <summary>
    ''' False when the name holds a character that Windows does not allow in a file or folder
    ''' name (\ / : * ? " &lt; &gt; | or a control character).
    ''' </summary>
    Public Function IsValidFileName(ByVal FileName As String) As Boolean
        If FileName Is Nothing Then Return False
        For Each c As Char In FileName
            If AscW(c) < 32 Then Return False
            If "\/:*?""<>|".IndexOf(c) >= 0 Then Return False
            If Array.IndexOf(Path.GetInvalidFileNameChars, c) >= 0 Then Return False
        Next
        Return True
    End Function

    ''' <summary>メールアドレスの形式か</summary>
    Public Function IsValidEmail(ByVal Address As String) As Boolean
        If Address Is Nothing Then Return False
        Return Text.RegularExpressions.Regex.IsMatch(Address, "^[\w.!#$%&'*+/=?^`{|}~-]+@[\w-]+(\.[\w-]+)+$")
    End Function

    ''' <summary>
    ''' Compares two dotted version strings part by part as numbers: 1 when Version1 is older than
    ''' Version2, -1 when it is newer, 0 when equal. Missing parts count as 0.
    ''' </summary>
    Public Function CompVersion(ByVal Version1 As String, ByVal Version2 As String) As Integer
        Dim v1() As String = Split(If(Version1, ""), ".")
        Dim v2() As String = Split(If(Version2, ""), ".")
        For i As Integer = 0 To Math.Max(v1.Length, v2.Length) - 1
            Dim n1 As Long = If(i < v1.Length, CLng(Val(v1(i))), 0)
            Dim n2 As Long = If(i < v2.Length, CLng(Val(v2(i))), 0)
            If n1 < n2 Then Return 1
            If n1 > n2 Then Return -1
        Next
        Return 0
    End Function
#End Region

#Region "文字列変換"
    ''' <summary>
    ''' Normalises a stored value for a filter comparison: full-width letters and digits become
    ''' half-width (NFKC) and letters upper case. Nothing gives "".
    ''' </summary>
    Public Function ConvDataValue(ByVal Value As String) As String
        If Value Is Nothing Then Return ""
        Return UCase(Value.Normalize(Text.NormalizationForm.FormKC))
    End Function

    ''' <summary>
    ''' Normalises filter text like ConvDataValue and escapes the characters that Like treats as
    ''' patterns ([ ? # *), so the text matches literally inside "*" &amp; … &amp; "*".
    ''' </summary>
    Public Function ConvFilterValue(ByVal Value As String) As String
        Dim s As String = ConvDataValue(Value)
        Dim sb As New Text.StringBuilder
        For Each c As Char In s
            Select Case c
                Case "["c, "?"c, "#"c, "*"c
                    sb.Append("[").Append(c).Append("]")
                Case Else
                    sb.Append(c)
            End Select
        Next
        Return sb.ToString
    End Function

    ''' <summary>タグ名を", "区切りで連結する</summary>
    Public Function ConvTagInfoToString(ByVal Tags As List(Of TagInfo)) As String
        Return JoinTagNames(Tags, ", ")
    End Function

    ''' <summary>タグ名を改行区切りで連結する</summary>
    Public Function ConvTagInfoToStringByNewLine(ByVal Tags As List(Of TagInfo)) As String
        Return JoinTagNames(Tags, vbCrLf)
    End Function

    Private Function JoinTagNames(ByVal Tags As List(Of TagInfo), ByVal Separator As String) As String
        If Tags Is Nothing Then Return ""
        Dim names As New List(Of String)
        For Each ti As TagInfo In Tags
            names.Add(ti.TagName)
        Next
        Return String.Join(Separator, names.ToArray)
    End Function
#End Region

#Region "バイト変換"
    ''' <summary>Two upper-case hex digits per byte, no separator: {0, 171} gives "00AB".</summary>
    Public Function ConvertBytesToString(ByVal Value As Byte()) As String
        If Value Is Nothing Then Return ""
        Dim sb As New Text.StringBuilder
        For Each b As Byte In Value
            sb.Append(HF(b))
        Next
        Return sb.ToString
    End Function

    ''' <summary>The inverse of ConvertBytesToString; white space between the digits is skipped.</summary>
    Public Function ConvertStringToBytes(ByVal Value As String) As Byte()
        Dim hex As New Text.StringBuilder
        For Each c As Char In If(Value, "")
            If Not Char.IsWhiteSpace(c) Then hex.Append(c)
        Next
        Dim result(hex.Length \ 2 - 1) As Byte
        For i As Integer = 0 To result.Length - 1
            result(i) = Convert.ToByte(hex.ToString(i * 2, 2), 16)
        Next
        Return result
    End Function

    ''' <summary>One byte as two upper-case hex digits: 10 gives "0A".</summary>
    Public Function HF(ByVal Value As Byte) As String
        Return Value.ToString("X2")
    End Function

    ''' <summary>Eight binary digits per byte, highest bit first: {1, 128} gives "0000000110000000".</summary>
    Public Function ConvByteDigits(ByVal Value As Byte()) As String
        If Value Is Nothing Then Return ""
        Dim sb As New Text.StringBuilder
        For Each b As Byte In Value
            sb.Append(Convert.ToString(b, 2).PadLeft(8, "0"c))
        Next
        Return sb.ToString
    End Function

    ''' <summary>True for the bytes that end a token in PDF text other than the space: NUL, TAB, LF, FF and CR.</summary>
    Public Function CheckNullChar(ByVal Value As Byte) As Boolean
        Select Case Value
            Case 0, 9, 10, 12, 13
                Return True
            Case Else
                Return False
        End Select
    End Function
#End Region

#Region "キー変換"
    ''' <summary>
    ''' Display text of a key combination, in the order Ctrl, Shift, Alt, key, joined by " + ":
    ''' for example "Ctrl + Shift + A". The modifier keys' own key codes add nothing, so Ctrl
    ''' alone gives "Ctrl".
    ''' </summary>
    Public Function GetKeysString(ByVal Keys1 As Keys, ByVal Keys2 As Keys, ByVal Keys3 As Keys, ByVal Keys4 As Keys) As String
        Dim k As Keys = Keys1 Or Keys2 Or Keys3 Or Keys4
        Dim parts As New List(Of String)
        If (k And Keys.Control) = Keys.Control Then parts.Add("Ctrl")
        If (k And Keys.Shift) = Keys.Shift Then parts.Add("Shift")
        If (k And Keys.Alt) = Keys.Alt Then parts.Add("Alt")
        Dim code As Keys = k And Keys.KeyCode
        Select Case code
            Case Keys.None, Keys.ControlKey, Keys.ShiftKey, Keys.Menu, Keys.LControlKey, Keys.RControlKey, Keys.LShiftKey, Keys.RShiftKey, Keys.LMenu, Keys.RMenu
            Case Else
                parts.Add(GetKeyName(code))
        End Select
        Return String.Join(" + ", parts.ToArray)
    End Function

    ''' <summary>Display text of one combined key value (modifiers and key code), as GetKeysString.</summary>
    Public Function ConvKeysToString(ByVal Key As Keys) As String
        Return GetKeysString(Key And Keys.Control, Key And Keys.Shift, Key And Keys.Alt, Key And Keys.KeyCode)
    End Function

    ''' <summary>
    ''' Splits key text ("Ctrl + A" or the separate names of a keymap file) into at least four
    ''' names; unused places are "".
    ''' </summary>
    Public Function ConvKeysStringToKeysStringDim(ByVal KeysString As String) As String()
        Dim parts As New List(Of String)
        For Each s As String In Split(If(KeysString, ""), "+")
            If Len(Trim(s)) <> 0 Then parts.Add(Trim(s))
        Next
        Do While parts.Count < 4
            parts.Add("")
        Loop
        Return parts.ToArray
    End Function

    ''' <summary>Key text split into at least four Keys values, modifiers first; unused places are Keys.None.</summary>
    Public Function ConvKeysStringToKeysDim(ByVal KeysString As String) As Keys()
        Dim names() As String = ConvKeysStringToKeysStringDim(KeysString)
        Dim result(names.Length - 1) As Keys
        For i As Integer = 0 To names.Length - 1
            result(i) = GetKeyByName(names(i))
        Next
        Return result
    End Function

    ''' <summary>Key text as one combined Keys value (modifiers Or key code).</summary>
    Public Function ConvKeysStringToKeys(ByVal KeysString As String) As Keys
        Dim result As Keys = Keys.None
        For Each k As Keys In ConvKeysStringToKeysDim(KeysString)
            result = result Or k
        Next
        Return result
    End Function

    ''' <summary>Name of one key code: digits as "0" to "9", Return as "Enter", others by their Keys name.</summary>
    Private Function GetKeyName(ByVal Code As Keys) As String
        If Code >= Keys.D0 AndAlso Code <= Keys.D9 Then Return CStr(Code - Keys.D0)
        If Code = Keys.Return Then Return "Enter"
        Return [Enum].GetName(GetType(Keys), Code)
    End Function

    ''' <summary>Keys value of one key name, the inverse of GetKeyName; also "Ctrl", "Shift", "Alt". Unknown or "" gives Keys.None.</summary>
    Private Function GetKeyByName(ByVal Name As String) As Keys
        Select Case Name
            Case "" : Return Keys.None
            Case "Ctrl", "Control" : Return Keys.Control
            Case "Shift" : Return Keys.Shift
            Case "Alt" : Return Keys.Alt
        End Select
        If Name.Length = 1 AndAlso IsAsciiDigit(Name(0)) Then Return Keys.D0 + CInt(Name)
        Try
            Return CType([Enum].Parse(GetType(Keys), Name, True), Keys)
        Catch ex As ArgumentException
            Return Keys.None
        End Try
    End Function
#End Region

End Module

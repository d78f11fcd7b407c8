' On form load, posts login form data to an account endpoint and echoes the reply to the console.
' It then downloads an album feed wrapped in a script callback, strips the wrapper to get JSON,
' and shows top-level string values and one level of nested entries in a message box. The two
' requests are independent: nothing from the login reply is used in the feed request.
Imports System.IO
Imports System.Net
Imports System.Text
Public Class PicasaMainForm

    Private Sub PicasaMainForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim strURL As String = "https://www.google.com/accounts/ClientLogin"

        'Shift_JIS 推奨
        Dim ENC As Encoding = Encoding.GetEncoding("shift_jis")

        'POST するデータ
        Dim postDataStr As String = "Email=sampleuser@mail.example&Passwd=YOUR_PASSWORD&service=cl"
        Dim byteData As Byte()

        'クエリ文字列の作成
        byteData = Encoding.ASCII.GetBytes(postDataStr)
        'WebRequest の作成
        Dim request As WebRequest = WebRequest.Create(strURL)
        'メソッドに POST を指定
        request.Method = "POST"
        request.ContentType = "application/x-www-form-urlencoded" 'フォームデータのMIMEタイプ
        ' ContentLength must equal the byte count written to the request stream, or the request
        ' fails.
        request.ContentLength = byteData.Length
        Dim reqStm As Stream = request.GetRequestStream()

        reqStm.Write(byteData, 0, byteData.Length)
        reqStm.Close()
        Dim resp As WebResponse = request.GetResponse()
        Dim respStm As Stream = resp.GetResponseStream()
        Dim sr As New StreamReader(respStm, ENC)

        Console.WriteLine(sr.ReadToEnd())
        sr.Close()

        '-----ALBUM-----
        Dim strAlbumURL As String = "http://picasaweb.google.com/data/feed/api/user/sampleuser?kind=album&access=private&alt=json-in-script&entryID=YOUR_ENTRY_ID"

        Dim WC As New WebClient, SRC As String, RD As Byte()
        Dim JSS As New System.Web.Script.Serialization.JavaScriptSerializer
        Dim encUTF8 As Encoding = Encoding.UTF8
        Dim hs As Hashtable

        RD = WC.DownloadData(strAlbumURL)
        SRC = encUTF8.GetString(RD)
        ' Keep only the JSON inside the callback call; e.g. "cb({...});" becomes "{...});" here
        ' and "{...}" after the next line cuts before the last ")".
        SRC = Mid(SRC, InStr(SRC, "(") + 1)
        SRC = Mid(SRC, 1, InStrRev(SRC, ")") - 1)

        ' JSON objects come back as Dictionary(Of String, Object), which the loop below tests for
        ' by type name.
        hs = JSS.Deserialize(Of Hashtable)(SRC)

        Dim strAll As String = ""
        For Each key In hs.Keys
            Dim shw As String = hs(key).GetType.ToString
            ' Only nested objects and plain strings are listed; numbers, arrays and other value
            ' types are skipped.
            If shw = "System.Collections.Generic.Dictionary`2[System.String,System.Object]" Then
                Dim hsTest As Hashtable = JSS.Deserialize(Of Hashtable)(SRC)
                Dim dicTest As Dictionary(Of String, Object) = hs(key)
                For Each keyT In dicTest.Keys
                    ' Nested values are shown with ToString, so deeper objects appear as type
                    ' names rather than contents.
                    strAll &= keyT & "," & dicTest(keyT).ToString & vbCrLf
                Next
            ElseIf shw = "System.String" Then
                strAll &= key & "," & hs(key) & vbCrLf
            End If
        Next
        MsgBox(strAll)


    End Sub

End Class

''' <summary>
''' On load, fetches a user timeline as XML through GetXML, selects the text node of every status
''' and shows all the texts, separated by dashed lines, in one message box.
''' </summary>
Public Class TwitterMainForm
    Private Sub PicasaMainForm_Load(sender As Object, e As EventArgs) Handles Me.Load

        Dim strUrl As String = "http://twitter.com/statuses/user_timeline/sampleuser.xml?count=5"
        Dim TwitterXML As String = GetXML(strUrl)
        Dim LoadXML As New System.Xml.XmlDocument
        LoadXML.LoadXml(TwitterXML)
        ' The path expects a "statuses" root with "status" children; if nothing matches, the loop
        ' is skipped and the message box shows no text.
        Dim nodeList As System.Xml.XmlNodeList = LoadXML.SelectNodes("//statuses/status/text")
        Dim strText As String
        For Each n As System.Xml.XmlNode In nodeList

            strText &= n.InnerText & vbCrLf & "---------------------" & vbCrLf

        Next
        MsgBox(strText)

    End Sub
    ''' <summary>
    ''' Returns the body of the first response, read as text with the reader's default encoding.
    ''' </summary>
    Function GetXML(ByVal URL As String) As String

        Dim HttpRequest As System.Net.HttpWebRequest = DirectCast(System.Net.WebRequest.Create(URL), System.Net.HttpWebRequest)
        Dim rd As New System.IO.StreamReader(HttpRequest.GetResponse().GetResponseStream())

        HttpRequest.Method = "POST"
        Dim PostDataString As String = rd.ReadToEnd()
        rd.Close()

        ' This second response is closed without being read; the returned string comes from the
        ' first one.
        Dim httpResponse = HttpRequest.GetResponse()
        httpResponse.Close()
        Return PostDataString

    End Function
End Class

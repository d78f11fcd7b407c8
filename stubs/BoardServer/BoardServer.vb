' BoardServer: a STAND-IN, not part of XB. It plays the image boards (danbooru, yande.re/konachan,
' anime-pictures) and the web pages that 003_quasaTro reads (NetDanbooruView, NETLib), and the outside
' host that NetModules.IsInternetConnected asks. It serves the pictures of one folder; every page is
' computed from the folder's content at each request.
'
' Start:   mono BoardServer.exe <folder> <port>      (ends on Enter, or with the process)
' Point XB at it: run XB with http_proxy=http://127.0.0.1:<port> (Mono's WebRequest takes it): every
'   request then reaches this server, which answers by path whatever the host, so the default rows of
'   <project>\net\netlists.xaf (danbooru, and with UseNetLists anime-pictures and konachan) reach it
'   unchanged. Not yande.re's row (https: it cannot pass a plain-HTTP stand-in), and XB writes the
'   default rows anew each time a project opens, so a Url edited by hand does not last.
'
' The folder: each *.jpg, *.jpeg, *.jpe, *.png, *.gif, *.bmp at its top level is one post.
'   Tags of a picture: a text file beside it, named like the picture plus ".txt" (a.jpg -> a.jpg.txt),
'   UTF-8, tags separated by spaces or line breaks (a tag has no space: write long_hair). No file, no tags.
'   Post id: a number made from the file name (FNV-1a), the same on every run; on a clash the later
'   name (in name order) takes the next free number.
' Search (tags= / search_tag=): words split on spaces and "+"; a picture matches when it has every word
'   as a tag (case ignored) and none of the words written -word; no words = every picture. Posts go in
'   file-name order, 20 a page; page=n counts from 1 (/posts, /post), the anime-pictures path from 0.
' Pages (in Shift_JIS, which the board view reads its pages in; the anime-pictures post page, which the
' view reads as UTF-8, in UTF-8):
'   /posts?tags=W&page=n              danbooru list: <section id="tag-box"> with search-tag links, then
'                                     <div id="posts"> with <article ... data-id data-tags><img src>
'   /posts/<id>                       danbooru post page
'   /post?tags=W&page=n, /post/?...   yande.re/konachan list: <ul id="tag-sidebar">, Post.register({...})
'   /pictures/view_posts/<n>?search_tag=W   anime-pictures list (img_block2 spans)
'   /pictures/view_post/<id>          anime-pictures post page (tags in meta description, download link)
'   /data/<name>, /pictures/download_image/<name>   the picture;   /data/preview/<name>   a thumbnail
'   /                                 a plain page: <title> and an absolute <a href> to every picture
'                                     (for NETLib, the web-page import; also the answer to the
'                                     connectivity check's HEAD http://www.yahoo.com/)
'   anything else                     404
' Any host: HttpListener hands a request only to a prefix whose host matches the Host header, so a
'   proxied request needs the wildcard prefix http://*:<port>/. Mono binds that on all interfaces, so
'   the server answers loopback clients only (others get 403).
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Threading
Imports System.Web

Public Module Program
    Public Function Main(ByVal args() As String) As Integer
        If args.Length < 2 OrElse Not Directory.Exists(args(0)) Then
            Console.Error.WriteLine("usage: BoardServer.exe <picture folder> <port>")
            Return 2
        End If
        Dim server As New BoardServer(args(0), CInt(args(1)))
        server.Start()
        Console.WriteLine("BoardServer: " & Path.GetFullPath(args(0)) & " on http://127.0.0.1:" & args(1) & "/")
        ' Started with no console input (in the background), it runs until the process is ended.
        If Console.In.ReadLine() Is Nothing Then Thread.Sleep(Timeout.Infinite)
        server.Stop()
        Return 0
    End Function
End Module

Public Class BoardServer
    Private Const PageSize As Integer = 20
    Private Shared ReadOnly PictureExts() As String = {".jpg", ".jpeg", ".jpe", ".png", ".gif", ".bmp"}
    Private Shared ReadOnly ShiftJis As Encoding = Encoding.GetEncoding("shift_jis")
    Private ReadOnly Folder As String
    Private ReadOnly Listener As New HttpListener

    Private Class Post
        Public Id As Long
        Public Name As String
        Public FilePath As String
        Public Tags As New List(Of String)
    End Class

    Public Sub New(ByVal folder As String, ByVal port As Integer)
        Me.Folder = Path.GetFullPath(folder)
        Listener.Prefixes.Add("http://*:" & port & "/")
    End Sub

    Public Sub Start()
        Listener.Start()
        Dim t As New Thread(AddressOf Accept)
        t.IsBackground = True
        t.Start()
    End Sub

    Public Sub [Stop]()
        Listener.Close()
    End Sub

    Private Sub Accept()
        Do While Listener.IsListening
            Dim ctx As HttpListenerContext
            Try
                ctx = Listener.GetContext()
            Catch ex As Exception
                Exit Do
            End Try
            ThreadPool.QueueUserWorkItem(AddressOf Answer, ctx)
        Loop
    End Sub

    Private Sub Answer(ByVal state As Object)
        Dim ctx As HttpListenerContext = DirectCast(state, HttpListenerContext)
        Try
            If Not IPAddress.IsLoopback(ctx.Request.RemoteEndPoint.Address) Then
                Send(ctx, 403, "text/plain", Encoding.ASCII.GetBytes("loopback clients only"))
            Else
                Route(ctx)
            End If
        Catch ex As Exception
            Try
                Send(ctx, 500, "text/plain", Encoding.UTF8.GetBytes(ex.Message))
            Catch
            End Try
        End Try
    End Sub

    Private Sub Route(ByVal ctx As HttpListenerContext)
        ' A proxied request carries an absolute URL: its host names the site, the path says the page.
        Dim raw As String = ctx.Request.RawUrl
        Dim site As String = "http://" & ctx.Request.UserHostName
        Dim abs As Uri = Nothing
        If raw.StartsWith("http", StringComparison.OrdinalIgnoreCase) AndAlso Uri.TryCreate(raw, UriKind.Absolute, abs) Then
            raw = abs.PathAndQuery
            site = abs.GetLeftPart(UriPartial.Authority)
        End If
        Dim query As String = ""
        If raw.Contains("?") Then
            query = raw.Substring(raw.IndexOf("?"c) + 1)
            raw = raw.Substring(0, raw.IndexOf("?"c))
        End If
        Dim q = HttpUtility.ParseQueryString(query, Encoding.UTF8)
        ' Repeated slashes count as one, as on a web server: a Url ending in "/" (konachan's
        ' default row) asks for "//post/".
        Dim p As String = RegularExpressions.Regex.Replace(Uri.UnescapeDataString(raw), "/{2,}", "/")
        Dim posts As List(Of Post) = LoadPosts()

        If p = "/posts" Then
            SendHtml(ctx, DanbooruList(posts, q("tags"), PageNo(q("page"))), ShiftJis)
        ElseIf p.StartsWith("/posts/") Then
            Dim post As Post = posts.Find(Function(x) x.Id.ToString() = p.Substring(7))
            If post Is Nothing Then Send(ctx, 404, "text/plain", New Byte() {}) Else SendHtml(ctx, DanbooruPost(post), ShiftJis)
        ElseIf p = "/post" OrElse p = "/post/" Then
            SendHtml(ctx, MoebooruList(posts, q("tags"), PageNo(q("page")), site), ShiftJis)
        ElseIf p.StartsWith("/pictures/view_posts/") Then
            SendHtml(ctx, AnimeList(posts, q("search_tag"), CInt(Val(p.Substring(21))) + 1, site), ShiftJis)
        ElseIf p.StartsWith("/pictures/view_post/") Then
            Dim post As Post = posts.Find(Function(x) x.Id.ToString() = p.Substring(20))
            If post Is Nothing Then Send(ctx, 404, "text/plain", New Byte() {}) Else SendHtml(ctx, AnimePost(post), Encoding.UTF8)
        ElseIf p.StartsWith("/data/preview/") Then
            Dim post As Post = posts.Find(Function(x) x.Name = p.Substring(14))
            If post Is Nothing Then Send(ctx, 404, "text/plain", New Byte() {}) Else SendThumbnail(ctx, post.FilePath)
        ElseIf p.StartsWith("/data/") OrElse p.StartsWith("/pictures/download_image/") Then
            Dim name As String = p.Substring(p.LastIndexOf("/"c) + 1)
            Dim post As Post = posts.Find(Function(x) x.Name = name)
            If post Is Nothing Then Send(ctx, 404, "text/plain", New Byte() {}) Else Send(ctx, 200, MimeOf(post.Name), File.ReadAllBytes(post.FilePath))
        ElseIf p = "/" Then
            SendHtml(ctx, LinkPage(posts, site), ShiftJis)
        Else
            Send(ctx, 404, "text/plain", New Byte() {})
        End If
    End Sub

#Region "Pages"
    Private Function DanbooruList(ByVal posts As List(Of Post), ByVal words As String, ByVal page As Integer) As String
        Dim shown As List(Of Post) = PageOf(Search(posts, words), page)
        Dim sb As New StringBuilder(Head("posts", "Shift_JIS"))
        sb.Append("<section id=""tag-box""><h2>Tags</h2><ul>" & vbLf)
        For Each tag As String In TagsOf(shown)
            sb.Append("<li><a class=""search-tag"" href=""/posts?tags=" & Uri.EscapeDataString(tag) & """>" & Enc(tag) & "</a></li>" & vbLf)
        Next
        sb.Append("</ul></section>" & vbLf & "<div id=""posts"">" & vbLf)
        For Each post As Post In shown
            sb.Append("<article id=""post_" & post.Id & """ class=""post-preview"" data-id=""" & post.Id & """ data-tags=""" & Enc(String.Join(" ", post.Tags)) & """>")
            sb.Append("<a href=""/posts/" & post.Id & """><img src=""/data/preview/" & Uri.EscapeDataString(post.Name) & """ alt=""" & post.Id & """></a></article>" & vbLf)
        Next
        sb.Append("</div>" & vbLf & "</body></html>" & vbLf)
        Return sb.ToString()
    End Function

    Private Function DanbooruPost(ByVal post As Post) As String
        Dim sb As New StringBuilder(Head("post #" & post.Id, "Shift_JIS"))
        sb.Append("<section id=""tag-list""><ul>" & vbLf)
        For Each tag As String In post.Tags
            sb.Append("<li><a href=""/posts?tags=" & Uri.EscapeDataString(tag) & """>" & Enc(tag) & "</a></li>" & vbLf)
        Next
        sb.Append("</ul></section>" & vbLf & "<img id=""image"" src=""/data/" & Uri.EscapeDataString(post.Name) & """>" & vbLf & "</body></html>" & vbLf)
        Return sb.ToString()
    End Function

    Private Function MoebooruList(ByVal posts As List(Of Post), ByVal words As String, ByVal page As Integer, ByVal site As String) As String
        Dim shown As List(Of Post) = PageOf(Search(posts, words), page)
        Dim sb As New StringBuilder(Head("post", "Shift_JIS"))
        sb.Append("<ul id=""tag-sidebar"">" & vbLf)
        For Each tag As String In TagsOf(shown)
            sb.Append("<li><a href=""/post?tags=" & Uri.EscapeDataString(tag) & """ class=""tag"">" & Enc(tag) & "</a></li>" & vbLf)
        Next
        sb.Append("</ul>" & vbLf & "<div id=""post-list"">" & vbLf)
        For Each post As Post In shown
            sb.Append("<script type=""text/javascript"">Post.register({""id"":" & post.Id & ",""tags"":""" & Enc(String.Join(" ", post.Tags)) & """,")
            sb.Append("""file_url"":""" & site & "/data/" & Uri.EscapeDataString(post.Name) & """,""preview_url"":""" & site & "/data/preview/" & Uri.EscapeDataString(post.Name) & """})</script>" & vbLf)
        Next
        sb.Append("</div>" & vbLf & "</body></html>" & vbLf)
        Return sb.ToString()
    End Function

    Private Function AnimeList(ByVal posts As List(Of Post), ByVal words As String, ByVal page As Integer, ByVal site As String) As String
        Dim sb As New StringBuilder(Head("view_posts", "Shift_JIS"))
        For Each post As Post In PageOf(Search(posts, words), page)
            ' The title's first two words are not tags; the tags follow, joined by ",".
            sb.Append("<span class=""img_block2"" ><a href=""/pictures/view_post/" & post.Id & "?lang=jp"" title=""" & Enc(post.Id & " picture " & String.Join(",", post.Tags)) & """>")
            sb.Append("<img src=""" & site & "/data/preview/" & Uri.EscapeDataString(post.Name) & """></a></span><span class=""img_block_text"">" & Enc(post.Name) & "</span>" & vbLf)
        Next
        sb.Append("</body></html>" & vbLf)
        Return sb.ToString()
    End Function

    Private Function AnimePost(ByVal post As Post) As String
        Dim sb As New StringBuilder("<html><head><meta http-equiv=""Content-Type"" content=""text/html; charset=utf-8"">" & vbLf)
        ' The view takes one tag a line, from the line after the word イラスト.
        sb.Append("<meta name=""description"" content=""" & Enc(post.Name) & " イラスト" & vbLf & Enc(String.Join(vbLf, post.Tags)) & """ />" & vbLf)
        sb.Append("<title>" & post.Id & "</title></head><body>" & vbLf)
        sb.Append("<a href=""/pictures/download_image/" & Uri.EscapeDataString(post.Name) & """>download</a>" & vbLf & "</body></html>" & vbLf)
        Return sb.ToString()
    End Function

    Private Function LinkPage(ByVal posts As List(Of Post), ByVal site As String) As String
        Dim sb As New StringBuilder(Head(Path.GetFileName(Folder), "Shift_JIS"))
        For Each post As Post In posts
            sb.Append("<a href=""" & site & "/data/" & Uri.EscapeDataString(post.Name) & """>" & Enc(post.Name) & "</a><br>" & vbLf)
        Next
        sb.Append("</body></html>" & vbLf)
        Return sb.ToString()
    End Function

    Private Shared Function Head(ByVal title As String, ByVal charset As String) As String
        Return "<html><head><meta http-equiv=""Content-Type"" content=""text/html; charset=" & charset & """>" & vbLf &
               "<title>" & Enc(title) & "</title></head><body>" & vbLf
    End Function
#End Region

#Region "Folder and search"
    Private Function LoadPosts() As List(Of Post)
        Dim posts As New List(Of Post)
        Dim used As New HashSet(Of Long)
        Dim files As List(Of String) = Directory.GetFiles(Folder).Where(Function(f) PictureExts.Contains(Path.GetExtension(f).ToLowerInvariant())).ToList()
        files.Sort(StringComparer.Ordinal)
        For Each file As String In files
            Dim post As New Post
            post.FilePath = file
            post.Name = Path.GetFileName(file)
            post.Id = NameId(post.Name)
            Do While used.Contains(post.Id)
                post.Id = post.Id Mod 999999999 + 1
            Loop
            used.Add(post.Id)
            If IO.File.Exists(file & ".txt") Then
                For Each tag As String In IO.File.ReadAllText(file & ".txt", Encoding.UTF8).Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
                    If Not post.Tags.Contains(tag) Then post.Tags.Add(tag)
                Next
            End If
            posts.Add(post)
        Next
        Return posts
    End Function

    ' FNV-1a of the name's UTF-8 bytes, brought into 1 .. 999999999.
    Private Shared Function NameId(ByVal name As String) As Long
        Dim h As Long = 2166136261L
        For Each b As Byte In Encoding.UTF8.GetBytes(name)
            h = ((h Xor b) * 16777619L) And &HFFFFFFFFL
        Next
        Return h Mod 999999999L + 1
    End Function

    Private Shared Function Search(ByVal posts As List(Of Post), ByVal words As String) As List(Of Post)
        Dim want As New List(Of String)
        Dim notWant As New List(Of String)
        For Each w As String In If(words, "").Split(New Char() {" "c, "+"c}, StringSplitOptions.RemoveEmptyEntries)
            If w.StartsWith("-") AndAlso w.Length > 1 Then notWant.Add(w.Substring(1)) Else want.Add(w)
        Next
        Return posts.Where(Function(p) want.All(Function(w) HasTag(p, w)) AndAlso Not notWant.Any(Function(w) HasTag(p, w))).ToList()
    End Function

    Private Shared Function HasTag(ByVal post As Post, ByVal word As String) As Boolean
        Return post.Tags.Any(Function(t) String.Equals(t, word, StringComparison.OrdinalIgnoreCase))
    End Function

    Private Shared Function PageOf(ByVal found As List(Of Post), ByVal page As Integer) As List(Of Post)
        Return found.Skip((page - 1) * PageSize).Take(PageSize).ToList()
    End Function

    Private Shared Function PageNo(ByVal value As String) As Integer
        Return Math.Max(1, CInt(Val(value)))
    End Function

    ' Tags of the shown posts, the most used first.
    Private Shared Function TagsOf(ByVal shown As List(Of Post)) As List(Of String)
        Return shown.SelectMany(Function(p) p.Tags).GroupBy(Function(t) t).OrderByDescending(Function(g) g.Count()).ThenBy(Function(g) g.Key, StringComparer.Ordinal).Select(Function(g) g.Key).ToList()
    End Function
#End Region

#Region "Answers"
    Private Shared Function Enc(ByVal text As String) As String
        Return HttpUtility.HtmlEncode(text)
    End Function

    Private Shared Function MimeOf(ByVal name As String) As String
        Select Case Path.GetExtension(name).ToLowerInvariant()
            Case ".png" : Return "image/png"
            Case ".gif" : Return "image/gif"
            Case ".bmp" : Return "image/bmp"
            Case Else : Return "image/jpeg"
        End Select
    End Function

    Private Shared Sub SendHtml(ByVal ctx As HttpListenerContext, ByVal html As String, ByVal enc As Encoding)
        Send(ctx, 200, "text/html; charset=" & enc.WebName, enc.GetBytes(html))
    End Sub

    ' At most 150 pixels a side; PNG for PNG and GIF pictures, JPEG for the others.
    Private Shared Sub SendThumbnail(ByVal ctx As HttpListenerContext, ByVal file As String)
        Using src As Image = Image.FromFile(file)
            Dim scale As Double = Math.Min(1.0, 150.0 / Math.Max(src.Width, src.Height))
            Using bmp As New Bitmap(Math.Max(1, CInt(src.Width * scale)), Math.Max(1, CInt(src.Height * scale)))
                Using g As Graphics = Graphics.FromImage(bmp)
                    g.DrawImage(src, 0, 0, bmp.Width, bmp.Height)
                End Using
                Dim png As Boolean = src.RawFormat.Equals(ImageFormat.Png) OrElse src.RawFormat.Equals(ImageFormat.Gif)
                Using ms As New MemoryStream
                    bmp.Save(ms, If(png, ImageFormat.Png, ImageFormat.Jpeg))
                    Send(ctx, 200, If(png, "image/png", "image/jpeg"), ms.ToArray())
                End Using
            End Using
        End Using
    End Sub

    Private Shared Sub Send(ByVal ctx As HttpListenerContext, ByVal status As Integer, ByVal contentType As String, ByVal body() As Byte)
        ctx.Response.StatusCode = status
        ctx.Response.ContentType = contentType
        ctx.Response.ContentLength64 = body.Length
        If ctx.Request.HttpMethod <> "HEAD" Then ctx.Response.OutputStream.Write(body, 0, body.Length)
        ctx.Response.Close()
    End Sub
#End Region
End Class

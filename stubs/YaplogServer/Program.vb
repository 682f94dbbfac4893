' Stand-in for the blog site, which is closed: a small HTTP server reached as the proxy
' (http_proxy=http://127.0.0.1:PORT). It answers the hosts yaplog.jp and www.yaplog.jp with search
' pages and blog pages computed from a data file, one blogger a line:
' ID <tab> display name <tab> IDs of the bloggers it links to, separated by spaces.
' Usage: YaplogServer.exe PORT DATAFILE. Each request is logged as "STATUS URL".
Imports System.IO
Imports System.Net
Imports System.Security
Imports System.Text

Module Program

    Const PAGE_SIZE As Integer = 10

    Private Class Blogger
        Public Id As String
        Public Name As String
        Public Links() As String
    End Class

    Private bloggers As New List(Of Blogger)

    Sub Main(ByVal args As String())
        For Each line As String In File.ReadAllLines(args(1), Encoding.UTF8)
            Dim cols() As String = line.Split(ControlChars.Tab)
            If cols.Length < 2 Then Continue For
            bloggers.Add(New Blogger With {.Id = cols(0), .Name = cols(1),
                .Links = If(cols.Length > 2, cols(2), "").Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)})
        Next
        Dim listener As New HttpListener
        listener.Prefixes.Add("http://*:" & args(0) & "/")
        listener.Start()
        Console.WriteLine("listening on " & args(0))
        Do
            Dim context As HttpListenerContext = listener.GetContext()
            Try
                Answer(context)
            Catch ex As Exception
                Console.WriteLine(ex.Message)
            End Try
        Loop
    End Sub

    Private Sub Answer(ByVal context As HttpListenerContext)
        ' A proxied request carries the absolute URL.
        Dim url As Uri = Nothing
        Dim html As String = Nothing
        If Uri.TryCreate(context.Request.RawUrl, UriKind.Absolute, url) Then
            If url.Host = "www.yaplog.jp" AndAlso url.AbsolutePath = "/yaplog/SearchBlogger.blog" Then
                html = SearchPage(Query(url, "word"), Query(url, "currentPage"))
            ElseIf url.Host = "yaplog.jp" Then
                html = BlogPage(url.AbsolutePath.Trim("/"c).Split("/"c)(0))
            End If
        End If
        Dim response As HttpListenerResponse = context.Response
        response.StatusCode = If(html Is Nothing, 404, 200)
        Console.WriteLine(response.StatusCode & " " & context.Request.RawUrl)
        Dim body() As Byte = Encoding.UTF8.GetBytes(If(html, "<html><body>Not Found</body></html>"))
        response.ContentType = "text/html; charset=utf-8"
        response.ContentLength64 = body.Length
        response.OutputStream.Write(body, 0, body.Length)
        response.Close()
    End Sub

    Private Function Query(ByVal url As Uri, ByVal name As String) As String
        For Each pair As String In url.Query.TrimStart("?"c).Split("&"c)
            Dim kv() As String = pair.Split(New Char() {"="c}, 2)
            If kv(0) = name AndAlso kv.Length = 2 Then Return Uri.UnescapeDataString(kv(1).Replace("+", " "))
        Next
        Return ""
    End Function

    ''' <summary>The bloggers whose ID or name holds the word, one page of them, and "次へ" while more follow.</summary>
    Private Function SearchPage(ByVal word As String, ByVal currentPage As String) As String
        Dim page As Integer
        If Not Integer.TryParse(currentPage, page) OrElse page < 1 Then page = 1
        Dim found As List(Of Blogger) = bloggers.FindAll(Function(b) b.Id.Contains(word) OrElse b.Name.Contains(word))
        Dim sb As New StringBuilder("<html><head><title>ブロガー検索</title></head><body><ul>" & vbLf)
        For Each b As Blogger In found.Skip((page - 1) * PAGE_SIZE).Take(PAGE_SIZE)
            sb.AppendFormat("<li><a href=""http://yaplog.jp/{0}/"">{1}</a></li>" & vbLf, b.Id, SecurityElement.Escape(b.Name))
        Next
        sb.Append("</ul>" & vbLf)
        If found.Count > page * PAGE_SIZE Then
            sb.AppendFormat("<a class=""category"" href=""http://www.yaplog.jp/yaplog/SearchBlogger.blog?word={0}&amp;currentPage={1}"">次へ</a>" & vbLf,
                            Uri.EscapeDataString(word), page + 1)
        End If
        Return sb.Append("<div id=""base_footer"">yaplog</div></body></html>").ToString()
    End Function

    ''' <summary>A blogger's page: links to the bloggers it links to, to its own pages and to the site's help.</summary>
    Private Function BlogPage(ByVal id As String) As String
        Dim owner As Blogger = bloggers.Find(Function(b) b.Id = id)
        If owner Is Nothing Then Return Nothing
        Dim sb As New StringBuilder
        sb.AppendFormat("<html><head><title>{0}</title></head><body><h1><a href=""http://yaplog.jp/{1}/"">{0}</a></h1>" & vbLf,
                        SecurityElement.Escape(owner.Name), owner.Id)
        For Each link As String In owner.Links
            sb.AppendFormat("<p><a href=""http://yaplog.jp/{0}/"">{0}</a></p>" & vbLf, link)
        Next
        sb.AppendFormat("<a href=""http://yaplog.jp/{0}/archive/1"">過去の記事</a>" & vbLf, owner.Id)
        Return sb.Append("<a href=""http://yaplog.jp/help.html"">ヘルプ</a><div id=""base_footer"">yaplog</div></body></html>").ToString()
    End Function

End Module

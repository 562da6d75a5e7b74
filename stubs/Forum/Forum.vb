' Stand-in for the web forums that the collection job (getArt) and the posting jobs (postArt,
' postreply) talk to: a small forum that keeps its boards, threads, replies, accounts and sessions in
' memory and shows them through one fixed HTML layout, served as UTF-8. BASE is
' http://127.0.0.1:PORT; every link it writes is absolute. Threads are numbered 1, 2, ... in the
' order they are posted; listings show them oldest first.
'   GET  /                      boards: <a class="b" href="BASE/board/{b}/1">
'   GET  /board/{b}/{page}      (or /board/{b}?page=N) the board's threads, oldest first:
'                               <a class="t" href="BASE/thread/{id}/1">title</a>, and when more follow
'                               <a class="next" href="BASE/board/{b}/{page+1}">; a new-thread form
'   GET  /thread/{id}/{page}    (or /thread/{id}?page=N) <h1 id="title">title</h1>, each post as
'                               <p class="author">name</p><div class="post">content</div>, when more
'                               follow <a class="next" href="BASE/thread/{id}/{page+1}">, and the
'                               reply form with <input type="hidden" name="formhash" value="...">
'   GET  /login                 login form (username, password, formhash)
'   POST /login                 a name's first login registers it with its password; later logins
'                               must give that password; sets the cookie sid; <div id="user">name</div>
'   GET  /my                    with the cookie: <div id="user">name</div>; without: 302 to /login
'   POST /post                  board, subject, content, formhash (optional, checked when given):
'                               new thread, 303 to BASE/thread/{id}
'   POST /reply                 tid, content, formhash (required): new post, 303 to the thread's
'                               last page
' A refused login, post or reply gets 403. Form bodies are decoded by the charset of their
' Content-Type; without one, as UTF-8 when the bytes are valid UTF-8, else as GB2312.
' Post contents are kept and shown as HTML; titles and names are shown encoded. Runs until killed.
' Start: mono Forum.exe PORT [threads per listing page, default 10] [posts per thread page, default 10]
Module Forum
    Private Class Topic
        Public Board, Title As String
        Public Authors As New List(Of String), Posts As New List(Of String)
    End Class

    Private Topics As New List(Of Topic)
    Private Accounts As New Dictionary(Of String, String)
    Private Sessions As New Dictionary(Of String, String)
    Private FormHash As String = Guid.NewGuid().ToString("N").Substring(0, 8)
    Private Base As String
    Private ThreadsPerPage As Integer = 10, PostsPerPage As Integer = 10

    Sub Main(ByVal args As String())
        Dim port As Integer = If(args.Length > 0, CInt(args(0)), 8090)
        If args.Length > 1 Then ThreadsPerPage = CInt(args(1))
        If args.Length > 2 Then PostsPerPage = CInt(args(2))
        Base = "http://127.0.0.1:" & port
        Dim listener As New HttpListener()
        listener.Prefixes.Add(Base & "/")
        listener.Start()
        Console.WriteLine("Forum on " & Base)
        Do
            Dim context As HttpListenerContext = listener.GetContext()
            Dim request As HttpListenerRequest = context.Request, response As HttpListenerResponse = context.Response
            Console.WriteLine(request.HttpMethod & " " & request.RawUrl)
            Dim status As Integer = 200, html As String = "", location As String = Nothing
            Try
                Dim path As String() = request.Url.AbsolutePath.Trim("/"c).Split("/"c)
                Dim page As Integer = Math.Max(1, CInt(Val(If(path.Length > 2, path(2), request.QueryString("page")))))
                Dim form As Dictionary(Of String, String) = If(request.HttpMethod = "POST", ReadForm(request), New Dictionary(Of String, String))
                Dim user As String = Nothing
                If request.Cookies("sid") IsNot Nothing Then Sessions.TryGetValue(request.Cookies("sid").Value, user)
                Select Case request.HttpMethod & " /" & path(0)
                    Case "GET /"
                        For Each board As String In Topics.Select(Function(t) t.Board).Distinct()
                            html &= "<a class=""b"" href=""" & Base & "/board/" & Uri.EscapeDataString(board) & "/1"">" & Enc(board) & "</a>" & vbCrLf
                        Next
                        html &= "<a href=""" & Base & "/login"">login</a>"
                    Case "GET /board"
                        Dim board As String = Uri.UnescapeDataString(path(1))
                        Dim list As List(Of Topic) = Topics.Where(Function(t) t.Board = board).ToList()
                        html = "<h1 id=""board"">" & Enc(board) & "</h1>" & vbCrLf
                        For Each t As Topic In list.Skip((page - 1) * ThreadsPerPage).Take(ThreadsPerPage)
                            html &= "<a class=""t"" href=""" & Base & "/thread/" & (Topics.IndexOf(t) + 1) & "/1"">" & Enc(t.Title) & "</a>" & vbCrLf
                        Next
                        If list.Count > page * ThreadsPerPage Then html &= NextLink("/board/" & path(1), page)
                        html &= "<form method=""post"" action=""" & Base & "/post""><input type=""hidden"" name=""board"" value=""" & Enc(board) & """>" & HashInput() & _
                            "<input name=""subject""><textarea name=""content""></textarea><input type=""submit"" value=""post""></form>"
                    Case "GET /thread"
                        Dim id As Integer = CInt(Val(path(1)))
                        If id < 1 OrElse id > Topics.Count Then
                            status = 404 : html = "no such thread"
                        Else
                            Dim t As Topic = Topics(id - 1)
                            html = "<a class=""board"" href=""" & Base & "/board/" & Uri.EscapeDataString(t.Board) & "/1"">" & Enc(t.Board) & "</a>" & vbCrLf & "<h1 id=""title"">" & Enc(t.Title) & "</h1>" & vbCrLf
                            For i As Integer = (page - 1) * PostsPerPage To Math.Min(page * PostsPerPage, t.Posts.Count) - 1
                                html &= "<p class=""author"">" & Enc(t.Authors(i)) & "</p><div class=""post"">" & t.Posts(i) & "</div>" & vbCrLf
                            Next
                            If t.Posts.Count > page * PostsPerPage Then html &= NextLink("/thread/" & id, page)
                            html &= "<form method=""post"" action=""" & Base & "/reply""><input type=""hidden"" name=""tid"" value=""" & id & """>" & HashInput() & _
                                "<textarea name=""content""></textarea><input type=""submit"" value=""reply""></form>"
                        End If
                    Case "GET /login"
                        html = "<form method=""post"" action=""" & Base & "/login"">" & HashInput() & "<input name=""username""><input type=""password"" name=""password""><input type=""submit"" value=""login""></form>"
                    Case "POST /login"
                        Dim name As String = Field(form, "username"), password As String = Field(form, "password")
                        If name = "" OrElse password = "" OrElse Field(form, "formhash") <> FormHash OrElse (Accounts.ContainsKey(name) AndAlso Accounts(name) <> password) Then
                            status = 403 : html = "login refused"
                        Else
                            Accounts(name) = password
                            Dim sid As String = Guid.NewGuid().ToString("N")
                            Sessions(sid) = name
                            response.AddHeader("Set-Cookie", "sid=" & sid & "; path=/")
                            html = "<div id=""user"">" & Enc(name) & "</div>"
                        End If
                    Case "GET /my"
                        If user Is Nothing Then
                            status = 302 : location = Base & "/login"
                        Else
                            html = "<div id=""user"">" & Enc(user) & "</div>"
                        End If
                    Case "POST /post"
                        If Field(form, "board") = "" OrElse Field(form, "subject") = "" OrElse Field(form, "content") = "" OrElse (form.ContainsKey("formhash") AndAlso form("formhash") <> FormHash) Then
                            status = 403 : html = "post refused"
                        Else
                            Dim t As New Topic With {.Board = form("board"), .Title = form("subject")}
                            t.Authors.Add(If(user, "guest")) : t.Posts.Add(form("content"))
                            Topics.Add(t)
                            status = 303 : location = Base & "/thread/" & Topics.Count
                        End If
                    Case "POST /reply"
                        Dim id As Integer = CInt(Val(Field(form, "tid")))
                        If id < 1 OrElse id > Topics.Count OrElse Field(form, "content") = "" OrElse Field(form, "formhash") <> FormHash Then
                            status = 403 : html = "reply refused"
                        Else
                            Dim t As Topic = Topics(id - 1)
                            t.Authors.Add(If(user, "guest")) : t.Posts.Add(form("content"))
                            status = 303 : location = Base & "/thread/" & id & "/" & ((t.Posts.Count - 1) \ PostsPerPage + 1)
                        End If
                    Case Else
                        status = 404 : html = "not found"
                End Select
            Catch ex As Exception
                status = 500 : html = Enc(ex.Message)
            End Try
            Try
                If location IsNot Nothing Then response.RedirectLocation = location : html = "<a href=""" & location & """>" & location & "</a>"
                Dim bytes As Byte() = Encoding.UTF8.GetBytes("<html><head><meta charset=""utf-8""><title>Forum</title></head><body>" & vbCrLf & html & vbCrLf & "</body></html>")
                response.StatusCode = status
                response.ContentType = "text/html; charset=utf-8"
                response.ContentLength64 = bytes.Length
                response.OutputStream.Write(bytes, 0, bytes.Length)
                response.Close()
            Catch ex As Exception
                Console.WriteLine("error: " & ex.Message)
            End Try
        Loop
    End Sub

    Private Function ReadForm(ByVal request As HttpListenerRequest) As Dictionary(Of String, String)
        Dim body As New IO.MemoryStream()
        request.InputStream.CopyTo(body)
        Dim latin1 As Encoding = Encoding.GetEncoding(28591)
        Dim contentType As String = If(request.ContentType, "")
        Dim at As Integer = contentType.IndexOf("charset=", StringComparison.OrdinalIgnoreCase)
        Dim charset As Encoding = If(at < 0, Nothing, Encoding.GetEncoding(contentType.Substring(at + 8).Split(";"c)(0).Trim(""""c, " "c)))
        Dim form As New Dictionary(Of String, String)
        For Each pair As String In latin1.GetString(body.ToArray()).Split("&"c)
            Dim parts As String() = pair.Split(New Char() {"="c}, 2)
            If parts.Length = 2 Then form(HttpUtility.UrlDecode(parts(0))) = Decode(HttpUtility.UrlDecodeToBytes(latin1.GetBytes(parts(1))), charset)
        Next
        Return form
    End Function

    Private Function Decode(ByVal bytes As Byte(), ByVal charset As Encoding) As String
        If charset IsNot Nothing Then Return charset.GetString(bytes)
        Try
            Return New UTF8Encoding(False, True).GetString(bytes)
        Catch ex As ArgumentException
            Return Encoding.GetEncoding("gb2312").GetString(bytes)
        End Try
    End Function

    Private Function Field(ByVal form As Dictionary(Of String, String), ByVal name As String) As String
        Dim value As String = Nothing
        form.TryGetValue(name, value)
        Return If(value, "")
    End Function

    Private Function NextLink(ByVal path As String, ByVal page As Integer) As String
        Return "<a class=""next"" href=""" & Base & path & "/" & (page + 1) & """>next</a>" & vbCrLf
    End Function

    Private Function HashInput() As String
        Return "<input type=""hidden"" name=""formhash"" value=""" & FormHash & """>"
    End Function

    Private Function Enc(ByVal text As String) As String
        Return text.Replace("&", "&amp;").Replace("<", "&lt;").Replace(">", "&gt;").Replace("""", "&quot;")
    End Function
End Module

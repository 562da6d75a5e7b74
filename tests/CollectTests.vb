' Collecting articles (getArt): CaiJiOne against the forum stand-in, Saveone's links and picture, and
' a collection job started from Form1.
Public Class CollectTests
    Private Const Site As String = "http://127.0.0.1:8731"

    <Fact>
    Public Sub CollectsOneBoardsThreadsIntoTheArticleDatabases()
        ClearArticles()
        ' Two threads a listing page and two posts a thread page: the board and the first thread
        ' take two pages each.
        Query("log.mdb", "delete from daylog")
        Dim forum As Process = Process.Start(New ProcessStartInfo("mono", """" & Application.StartupPath & "/../../../../stubs/Forum/bin/Debug/net48/Forum.exe"" 8731 2 2") With {.UseShellExecute = False})
        Try
            Dim web As New Net.WebClient With {.Encoding = Text.Encoding.UTF8}
            For tries As Integer = 1 To 50
                Try
                    web.DownloadString(Site & "/")
                    Exit For
                Catch ex As Net.WebException
                    Thread.Sleep(200)
                End Try
            Next
            For Each t As String In {"news|Alpha", "news|Beta", "tech|Other", "news|Gamma"}
                web.UploadValues(Site & "/post", New Specialized.NameValueCollection From {{"board", t.Split("|"c)(0)}, {"subject", t.Split("|"c)(1)}, {"content", "first of " & t}})
            Next
            Dim hash As String = Text.RegularExpressions.Regex.Match(web.DownloadString(Site & "/thread/1"), "name=""formhash"" value=""(\w+)""").Groups(1).Value
            For Each reply As String In {"second", "<img src=""/pic/a.png"">third"}
                web.UploadValues(Site & "/reply", New Specialized.NameValueCollection From {{"tid", "1"}, {"content", reply}, {"formhash", hash}})
            Next

            ' Each listing page's stored articles add up to 1.
            Assert.Equal(2.0!, Collect(""))
            Assert.Equal("只W|", Query("原始库.mdb", "select 账号 from 文章库"))
            Assert.Equal("Alpha|Beta|Gamma|", Query("推文助手\文章标题库.mdb", "select trim(标题, char(13, 10)) from 已审文章库 where 账号 = '只W'"))
            Assert.Equal("Alpha|Beta|Gamma|", Query("文章库\只W.mdb", "select trim(标题, char(13, 10)) from 文章库"))
            ' A thread's content is the posts of all its pages, with links made absolute.
            Assert.Equal("first of news|Alpha" & vbCrLf & "second" & vbCrLf & "<img src=""" & Site & "/pic/a.png"">third", Query("文章库\只W.mdb", "select trim(内容, char(13, 10)) from 文章库 where 标题 like 'Alpha%'").TrimEnd("|"c))
            ' A title keyword that matches nothing stores nothing.
            Collect("Delta")
            Assert.Equal("3", Query("文章库\只W.mdb", "select count(*) from 文章库").TrimEnd("|"c))
            ' No request failed, the login included: its form holds Chinese text, posted as GB2312.
            Assert.Equal("", Query("log.mdb", "select Note from daylog"))
        Finally
            forum.Kill()
            forum.WaitForExit()
        End Try
    End Sub

    <Fact>
    Public Sub SaveoneAddsTheLinksAndThePicture()
        ClearArticles()
        Assert.Equal(1S, New getArt().Saveone("Title", "buy apples, pears", Now, 0, "apples", "http://a.example/", "", "", "", "", "more", "http://m.example/", "pic", "http://p.example/p.png", "", "pears"))
        Assert.Equal("buy <a href=http://a.example/ target='_blank'>apples</a>, pears,<a href=http://m.example/ target='_blank'>more</a>" & _
            "<img src='http://p.example/p.png' width='50' height='50' align='left' alt='pic' />|", Query("文章库\只W.mdb", "select 内容 from 文章库"))
    End Sub

    <Fact>
    Public Sub SaveoneMatchesTitleAndContentKeywordsAndKeepsTheWholeBodyThroughTheWordList()
        ClearArticles()
        Form1.WeiCodeArr = Split("微信@威信,", ",")
        ' Title keywords are split at "|" also when content keywords are set; the word list's pass
        ' keeps the body's first character.
        Assert.Equal(1S, New getArt().Saveone("Alpha news", "buy 微信 now", Now, 1, "", "", "", "", "", "", "", "", "", "", "Beta|Alpha", "pears"))
        Assert.Equal("Alpha news|", Query("文章库\只W.mdb", "select 标题 from 文章库"))
        Assert.Equal("buy 威信 now|", Query("文章库\只W.mdb", "select 内容 from 文章库"))
    End Sub

    <Fact>
    Public Sub JobStartedFromForm1RunsOnItsThreadAndLogsItsStop()
        Dim jobtime As Date = #1/2/2024#
        ' The job's row is read by the code's own "ID=" & Jobtime, so its ID is written the same way.
        Query("database\databa.mdb", "delete from JOB_RW")
        Query("database\databa.mdb", "insert into JOB_RW (ID, CurentRw, CurentPage, gress) values (" & CStr(jobtime) & ", '', 1, 0)")
        Query("logssss\errlogs.mdb", "delete from errlogssss")
        ' The job's list row (3) was closed: the job ends and takes the close request off.
        Form1.Closejobitem = New Object() {3S}
        Using form As New Form1
            form.GetType().GetMethod("StartArticleJob", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(form, New Object() {jobtime, 3S})
        End Using
        For tries As Integer = 1 To 100
            If Query("logssss\errlogs.mdb", "select errname from errlogssss") <> "" Then Exit For
            Thread.Sleep(100)
        Next
        Assert.Equal("Thread was being aborted.|", Query("logssss\errlogs.mdb", "select errname from errlogssss"))
        Assert.Equal("空闲|", Query("database\databa.mdb", "select CurentRw from JOB_RW"))
        Assert.Equal(-1, Form1.Closejobitem(0))
    End Sub

    Private Function Collect(ByVal titlekey As String) As Single
        Return New getArt().CaiJiOne(Site, "2024-01-02", 0, "", "", "", "", "", "", "", "", "", "", titlekey, "", "news",
            "collector", "secret", "", "", "", "", "", "name=""formhash"" value=""", """", "", "", "", "/login", "/login", "", "username=[user]&password=[pass]&formhash=[cx1]&submit=登录",
            Site & "/board/[fid]/[page]", Site & "/thread/[page]/[id]", "\d+", "<h1 id=""board"">", "<form", "", "",
            "id=""title""[aTitle]</h1", "<div class=""post"">[Content]</div>", ">[^<]+", "[\s\S]*?", "", "", "", "", "", "", 2, 10, 2, 10)
    End Function

    Private Sub ClearArticles()
        Query("原始库.mdb", "delete from 文章库")
        Query("推文助手\文章标题库.mdb", "delete from 已审文章库")
        File.Delete(Path.Combine(Application.StartupPath, "文章库", "只W.mdb"))
    End Sub

End Class

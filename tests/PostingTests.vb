' Posting articles and replies at their time (postArt, postreply) to the forum stand-in.
Public Class PostingTests
    Private Const Site As String = "http://127.0.0.1:8735"
    ''' <summary>
    ''' Board is the page the jobs post to and the tests read back; the port in Site matches the one
    ''' StartForum passes to the forum process.
    ''' </summary>
    Private Const Board As String = Site & "/board/news/1"

    <Fact>
    Public Sub ArticleJobFromForm1PostsTheWaitingArticlesAtItsTimeAndMarksThem()
        Dim forum As Process = StartForum()
        Try
            StoreArticles("Alpha 公告", "Beta", "Old")
            ' Old is marked as sent beforehand, so only 'Alpha 公告' and 'Beta' wait to be posted.
            Query("文章库\只W.mdb", "update 文章库 set 是否群发 = 1 where 标题 = 'Old'")
            ' login.pbweb gives the job started from Form1 its board.
            Global.elravik.My.MyProject.Forms.login.pbweb = Board
            Using main As New Form1
                main.Show()
                Dim row As ListViewItem = main.GetResultList().Items.Add("报名")
                ' The row is built by hand; SubItems(3) is the state column that WaitFor watches
                ' and the job sets to '已完成'.
                row.SubItems.AddRange({"3", "", "写入中。。跳过", "x"})
                ' SchedulePostArticle is private. It is given a time one second ahead and the row
                ' index as a Short.
                main.GetType().GetMethod("SchedulePostArticle", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(main, New Object() {Now.AddSeconds(1), CShort(row.Index)})
                WaitFor(row, "已完成", 20)
                Assert.Equal("已完成", row.SubItems(3).Text)
            End Using
            Dim page As String = Download(Board)
            Assert.Contains(">Alpha 公告<", page)
            Assert.Contains(">Beta<", page)
            ' Old was already marked, so it must not be posted again.
            Assert.DoesNotContain(">Old<", page)
            ' Afterwards every article is marked 1.
            Assert.Equal("1|1|1|", Query("文章库\只W.mdb", "select 是否群发 from 文章库"))
        Finally
            StopForum(forum)
        End Try
    End Sub

    <Fact>
    Public Sub ReplyJobRepliesToTheTaskThreadThroughItsForm()
        Dim forum As Process = StartForum()
        Try
            ' Creates thread 1 on the news board, so the reply task has a thread to answer.
            Call New Net.WebClient().UploadValues(Site & "/post", New Specialized.NameValueCollection From {{"board", "news"}, {"subject", "Hello"}, {"content", "first"}})
            ' Chinese text is encoded from Asc's GBK codes: this fails outside the zh_CN locale.
            AddReplyTask(Site & "/thread/1/1", "很好的帖子，谢谢！" & vbCrLf & "第二段 ok.")
            ' The reply job runs at once, for item 8 on the board; Finish starts postreplystart
            ' and waits for the worker.
            Finish(New postreply With {.postreplytime = Now, .postreplyItemId = 8, .postreplypb = Board}, "postreplystart")
            ' The body, CRLF included, must appear unchanged in the thread's post div.
            Assert.Contains("<div class=""post"">很好的帖子，谢谢！" & vbCrLf & "第二段 ok.</div>", Download(Site & "/thread/1/1"))
        Finally
            StopForum(forum)
        End Try
    End Sub

    <Fact>
    Public Sub JobsWhoseSiteListLacksTheForumPostNothing()
        Dim forum As Process = StartForum()
        Try
            Call New Net.WebClient().UploadValues(Site & "/post", New Specialized.NameValueCollection From {{"board", "news"}, {"subject", "Hello"}, {"content", "first"}})
            StoreArticles("Alpha")
            AddReplyTask(Site & "/thread/1/1", "again")
            ' With the licence refused the site list is empty; the other job's list names another forum.
            Finish(New postArt With {.postarttime = Now, .postItemId = 7, .postpbweb = ""}, "postarticlestart")
            Finish(New postreply With {.postreplytime = Now, .postreplyItemId = 8, .postreplypb = "http://127.0.0.1:9/board/news/1"}, "postreplystart")
            ' Nothing is posted by either job.
            Assert.DoesNotContain(">Alpha<", Download(Board))
            Assert.DoesNotContain("again", Download(Site & "/thread/1/1"))
            ' The one article's 是否群发 reads back empty, so the article job never marked it.
            Assert.Equal("|", Query("文章库\只W.mdb", "select 是否群发 from 文章库"))
        Finally
            StopForum(forum)
        End Try
    End Sub

    <Fact>
    Public Sub PausedJobWaitsAndEndsWhenItsRowIsClosed()
        Dim forum As Process = StartForum()
        Try
            StoreArticles("Alpha")
            ' Stopjob lists '{7}Stop', matching postItemId 7; the job must wait while that entry
            ' is there.
            Form1.Stopjob = New Object() {"{7}Stop"}
            Dim job As New postArt With {.postarttime = Now, .postItemId = 7, .postpbweb = Board}
            job.postarticlestart()
            ' The two-second pause is a stretch in which the waiting job must mark nothing.
            Thread.Sleep(2000)
            Assert.Equal("|", Query("文章库\只W.mdb", "select 是否群发 from 文章库"))
            ' Closejobitem names item 7 (as Short); Finish passes no start name and only waits for
            ' the worker already running.
            Form1.Closejobitem = New Object() {7S}
            Finish(job, Nothing)
            ' When the job ends it sets that entry to -1.
            Assert.Equal(-1, Form1.Closejobitem(0))
            Assert.DoesNotContain(">Alpha<", Download(Board))
        Finally
            StopForum(forum)
        End Try
    End Sub

    <Fact>
    Public Sub StartButtonPausesAWaitingJobResumesItAndRunsACompletedRowAgain()
        Dim forum As Process = StartForum()
        Try
            StoreArticles("Alpha", "Beta")
            Query("Data08A01.mdb", "delete from 任务总")
            ' Task 1 allows 3 posts, with none made yet.
            Query("Data08A01.mdb", "insert into 任务总 (编号, 任务总可投数, 任务总实投数) values (1, 3, 0)")
            Global.elravik.My.MyProject.Forms.login.pbweb = Board
            Using main As New Form1
                main.Show()
                Dim row As ListViewItem = main.GetResultList().Items.Add(New ListViewItem({"网页关键词查询", "", "", "正在执行", "1"}))
                row.Selected = True
                ' The job the timer starts waits for its time; 开始作业 pauses it meanwhile.
                main.GetType().GetMethod("SchedulePostArticle", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(main, New Object() {Now.AddSeconds(1), CShort(row.Index)})
                ' Pressing 开始作业 with the running row selected pauses it: the state reads '已停止',
                ' and nothing is posted within three seconds.
                main.GetStartButton3().PerformClick()
                Assert.Equal("已停止", row.SubItems(3).Text)
                Assert.False(WaitFor(row, "已完成", 3))
                Assert.DoesNotContain(">Alpha<", Download(Board))
                ' The second press resumes the job; each article must then appear exactly once.
                main.GetStartButton3().PerformClick()
                Assert.True(WaitFor(row, "已完成", 20))
                Dim page As String = Download(Board)
                ' The Split count minus one counts occurrences: one '>Alpha<' splits the page into
                ' two pieces, giving 1.
                Assert.Equal(1, Split(page, ">Alpha<").Length - 1)
                Assert.Equal(1, Split(page, ">Beta<").Length - 1)
                ' Re-run: OK, then 开始作业 runs the job anew.
                Query("文章库\只W.mdb", "update 文章库 set 是否群发 = 0 where 标题 = 'Beta'")
                ' With Beta set back to unsent, OK answers the re-run question for the completed
                ' row. The row shows '已停止' until the next press starts the job again.
                Dialogs.AnswerNext(DialogResult.OK)
                main.GetStartButton3().PerformClick()
                Assert.Equal("已停止", row.SubItems(3).Text)
                main.GetStartButton3().PerformClick()
                Assert.Equal("正在执行", row.SubItems(3).Text)
                Assert.True(WaitFor(row, "已完成", 20))
                ' Only Beta was unsent, so it alone now appears twice.
                Assert.Equal(2, Split(Download(Board), ">Beta<").Length - 1)
            End Using
        Finally
            StopForum(forum)
        End Try
    End Sub

    ' Lets the window run until the row shows the state, at most the given seconds.
    Private Function WaitFor(ByVal row As ListViewItem, ByVal state As String, ByVal seconds As Integer) As Boolean
        Dim deadline As Date = Now.AddSeconds(seconds)
        ' And evaluates both sides. Pumping messages on this thread lets the window's timers and
        ' handlers update the row.
        Do While row.SubItems(3).Text <> state And Now < deadline
            Application.DoEvents()
            Thread.Sleep(50)
        Loop
        ' The state is checked once more after the deadline, so the result says whether it was
        ' reached.
        Return row.SubItems(3).Text = state
    End Function

    ' Stores the articles for the account through the collection job's own Saveone.
    Private Sub StoreArticles(ByVal ParamArray titles As String())
        Query("原始库.mdb", "delete from 文章库")
        Query("推文助手\文章标题库.mdb", "delete from 已审文章库")
        ' The account's 只W.mdb is deleted outright, so its 文章库 rows can only come from the Saveone
        ' calls below.
        File.Delete(Path.Combine(Application.StartupPath, "文章库", "只W.mdb"))
        For Each title As String In titles
            ' Saveone must return 1 (as Short) for each title; the remaining arguments are passed
            ' empty.
            Assert.Equal(1S, New getArt().Saveone(title, "text of " & title, Now, 0, "", "", "", "", "", "", "", "", "", "", "", ""))
        Next
    End Sub

    Private Sub AddReplyTask(ByVal thread As String, ByVal content As String)
        Query("网站数据.mdb", "delete from 回帖帖子")
        ' 主题 is stored as base64 of GB2312 bytes, while the content is stored as plain text.
        Query("网站数据.mdb", "insert into 回帖帖子 (ID, 帖子地址, 主题, 内容1) values ('A1', '" & thread & "', '" & Convert.ToBase64String(Text.Encoding.GetEncoding("GB2312").GetBytes("回复")) & "', '" & content & "')")
    End Sub

    ' Starts the job (when start is given) and waits for its thread to end.
    Private Sub Finish(ByVal job As Object, ByVal start As String)
        If start IsNot Nothing Then CallByName(job, start, CallType.Method)
        ' The job's private _workerThread is read after the start.
        Dim worker As Thread = job.GetType().GetField("_workerThread", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(job)
        ' The 20-second Join makes the test fail rather than hang if the job never ends.
        Assert.True(worker.Join(20000))
    End Sub

    ' Starts the forum stand-in; no row of the job list is paused or closed yet.
    Private Function StartForum() As Process
        Form1.Stopjob = Nothing
        Form1.Closejobitem = Nothing
        ' Runs the forum executable under mono on port 8735, the port in Site.
        Dim forum As Process = Process.Start(New ProcessStartInfo("mono", """" & Application.StartupPath & "/../../../../stubs/Forum/bin/Debug/net48/Forum.exe"" 8735") With {.UseShellExecute = False})
        ' Polls the root page up to 50 times, 200 ms apart (about ten seconds), until the forum
        ' answers. If it never answers, the forum is returned anyway, and the test's first request
        ' fails.
        For tries As Integer = 1 To 50
            Try
                Download(Site & "/")
                Exit For
            Catch ex As Net.WebException
                Thread.Sleep(200)
            End Try
        Next
        Return forum
    End Function

    Private Sub StopForum(ByVal forum As Process)
        ' Killing the process and waiting for its exit frees the port before the next test starts
        ' another forum.
        forum.Kill()
        forum.WaitForExit()
    End Sub

    Private Function Download(ByVal url As String) As String
        ' Decodes as UTF-8, so the Chinese titles compare as text.
        Return New Net.WebClient With {.Encoding = Text.Encoding.UTF8}.DownloadString(url)
    End Function

End Class

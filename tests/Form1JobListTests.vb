''' <summary>
''' Tests the main window's job list, clock and start and delete buttons against the Access
''' databases beside the program. Each test makes a Form1, adds rows straight into its result list
''' with Row, and reads them back with Texts. Private handlers such as the timer tick or the status
''' refresh are called through Run by reflection. Buttons are clicked directly, with confirmations
''' queued first through Dialogs.AnswerNext. The shared fields Form1.Closejobitem and Form1.Stopjob
''' outlive each form, so they are reset to Nothing around the tests that set them.
''' </summary>
Public Class Form1JobListTests
    <Fact>
    Public Sub LoadListsTheLicenceRowsAndEmptiesImages()
        Query("Data\JiHuo.mdb", "delete from UserInfo")
        ' There are two licence rows: S1 is in use and has an end date, while S2 is not in use and
        ' has a null end date.
        Query("Data\JiHuo.mdb", "insert into UserInfo values ('S1', 3, 5, 1, '2030-01-02 00:00:00', 'I1'), ('S2', 4, 6, 0, NULL, 'I2')")
        Query("Data\Error.mdb", "delete from ErrList")
        Dim images = Path.Combine(Application.StartupPath, "Images")
        ' A file placed in Images must be gone after the load, which empties that folder.
        File.WriteAllText(Path.Combine(images, "old.jpg"), "x")
        Using f As New Form1
            f.Show()
            Dim items = f.GetResultList().Items
            ' The end date is concatenated the way the current culture prints #1/2/2030#, so the
            ' expected text follows the test machine's settings.
            Assert.Equal("S1|3|5/天|True|" & #1/2/2030# & "|I1|", Texts(items(0)))
            ' InUse False shows 启用; a null EndDate leaves its column out.
            Assert.Equal("S2|4|6/天|启用|I2|", Texts(items(1)))
            Assert.Equal(Drawing.Color.FromArgb(240, 240, 240), items(1).BackColor)
            Assert.Empty(Directory.GetFiles(images))
            ' The load also reads the word list, whose first entry must be 微信@威信.
            Assert.Equal("微信@威信", Form1.WeiCodeArr(0))
            Assert.Equal(Drawing.Color.FromArgb(240, 240, 240), f.TextBox10.BackColor)
            Assert.Equal("", Query("Data\Error.mdb", "select 错误描述 from ErrList"))
        End Using
        ' Without the picture folder the load stops there and logs why.
        Directory.Delete(images)
        Using f As New Form1
            f.Show()
        End Using
        ' The folder is recreated before the assert, so later tests find it even if the check
        ' fails.
        Directory.CreateDirectory(images)
        Assert.Equal("加载主程序|", Query("Data\Error.mdb", "select 来源 from ErrList"))
        ' A database that fails to open still lets go of Wei.txt.
        Dim jiHuo = Path.Combine(Application.StartupPath, "Data", "JiHuo.mdb")
        ' JiHuo.mdb is moved aside so that opening it fails; Finally puts it back even if the
        ' Wei.txt check throws.
        File.Move(jiHuo, jiHuo & ".away")
        Try
            Using f As New Form1
                f.Show()
            End Using
            ' Opening Wei.txt with FileShare.None succeeds only if the failed load left no handle
            ' on it.
            File.Open(Path.Combine(Application.StartupPath, "Data", "Wei.txt"), FileMode.Open, FileAccess.ReadWrite, FileShare.None).Close()
        Finally
            File.Move(jiHuo & ".away", jiHuo)
        End Try
    End Sub

    <Fact>
    Public Sub ClockAdvancesAndTheDisabledBoxesFollowIt()
        Using f As New Form1
            f.Show()
            ' The clock timer is stopped so that only the manual tick below advances the time.
            ' TextBox10 is disabled to show the tick still writes into a disabled box.
            f.GetClockTimer().Enabled = False
            f.TextBox10.Enabled = False
            Dim shown = Clock(f)
            Assert.True(Math.Abs((shown - Now).TotalSeconds) < 3)
            ' One tick must add exactly one second to the time read back from the six labels.
            Run(f, "OnTimerTick", f, EventArgs.Empty)
            Assert.Equal(shown.AddSeconds(1), Clock(f))
            Assert.Equal(shown.AddSeconds(1).ToString("yyyy-MM-dd HH:mm:ss"), f.TextBox10.Text & " " & f.TextBox9.Text)
        End Using
    End Sub

    <Fact>
    Public Sub PollingStartsDueJobsTakesWrittenStatesAndAppendsNewArticles()
        Query("lrtd_sfws.mdb", "delete from lrtd_citiao_toupiao") : Query("lrtd_sfws.mdb", "delete from lrtd_citiao_dc")
        ' Each job table gets one row keyed by the time in the list row's fifth column: 2020 for
        ' the 订餐 row and 2099 for the 投票 row.
        Query("lrtd_sfws.mdb", "insert into lrtd_citiao_dc values ('2020-01-01 10:00:00', '2099-01-01 00:00:00', 0, '')")
        Query("lrtd_sfws.mdb", "insert into lrtd_citiao_toupiao values ('2099-01-01 00:00:00', '2024-05-06 07:08:09', 1, 'qr')")
        Query("lrtd_Log.mdb", "delete from sys_Error")
        Query("RmRwData.mdb", "delete from lrtd_text")
        Query("RmRwData.mdb", "insert into lrtd_text values (1, 'A')")
        Using f As New Form1
            f.Show()
            ' After one refresh, the due 订餐 row reads 写入中。。跳过. The 投票 row takes its table's
            ' values: qrrewm in its third column, the state 生成成功, and an extra column with the
            ' stored time.
            Dim due = Row(f, "订餐", "", "", "生成成功", "2020-01-01 10:00:00")
            Dim writing = Row(f, "投票", "", "", "写入中", "2099-01-01 00:00:00")
            ' Article 2 is inserted after the load, so its box appearing after 1|A shows that the
            ' refresh appends new articles.
            Query("RmRwData.mdb", "insert into lrtd_text values (2, 'B')")
            Run(f, "RefreshArticleStatus_Click", f, EventArgs.Empty)
            Assert.Equal("订餐|||写入中。。跳过|2020-01-01 10:00:00|", Texts(due))
            Assert.Equal("投票||qrrewm|生成成功|2099-01-01 00:00:00|" & #5/6/2024 7:08:09 AM# & "|", Texts(writing))
            Assert.Equal("1|A,2|B", String.Join(",", f.F1CheckBox3.Cast(Of CheckBox).Select(Function(c) c.Text)))
            Assert.Equal("", Query("lrtd_Log.mdb", "select Title from sys_Error"))
        End Using
    End Sub

    <Fact>
    Public Sub DeleteAsksThenDeletesByTypeOrClosesRunningJobs()
        Query("雷当日志.mdb", "delete from 工单任务库")
        ' There are two work orders; deleting the 2020 one must leave only the 2021 one.
        Query("雷当日志.mdb", "insert into 工单任务库 values ('2020-01-01 10:00:00'), ('2021-01-01 10:00:00')")
        Form1.Closejobitem = Nothing
        Query("雷当记录.mdb", "delete from 异常记录")
        Using f As New Form1
            f.Show()
            Row(f, "x", "", "", "正在播放", "")
            Dim order = Row(f, "工单任务", "", "", "已完成", "2020-01-01 10:00:00")
            ' After the work order is deleted, rows n-2 and n-3 are 技术播放 and 正在播放. Deleting each
            ' one removes it from the list and adds its index to Closejobitem, in the order
            ' deleted.
            Row(f, "x", "", "", "技术播放", "")
            Dim n = f.GetResultList().Items.Count
            order.Selected = True
            ' Cancel leaves the list as it was.
            Dialogs.AnswerNext(DialogResult.Cancel)
            f.Button5.PerformClick()
            Assert.Equal(n, f.GetResultList().Items.Count)
            Dialogs.AnswerNext(DialogResult.OK)
            f.Button5.PerformClick()
            Assert.Equal(#1/1/2021 10:00:00 AM# & "|", Query("雷当日志.mdb", "select 任务时间 from 工单任务库"))
            For Each i In {n - 2, n - 3}
                f.GetResultList().Items(i).Selected = True
                Dialogs.AnswerNext(DialogResult.OK)
                f.Button5.PerformClick()
            Next
            Assert.Equal(New Object() {n - 2, n - 3}, Form1.Closejobitem)
            Assert.Equal(n - 3, f.GetResultList().Items.Count)
            ' A database error while deleting is logged, and the list keeps refreshing.
            Query("雷当日志.mdb", "drop table 工单中间表")
            Try
                Row(f, "工单任务", "", "", "已完成", "2021-01-01 10:00:00").Selected = True
                Dialogs.AnswerNext(DialogResult.OK)
                f.Button5.PerformClick()
            Finally
                ' The table is recreated in Finally so that later tests find it.
                Query("雷当日志.mdb", "create table 工单中间表 (任务时间 DATETIME)")
            End Try
            Assert.Equal("刷卡平台错误|", Query("雷当记录.mdb", "select 类型 from 异常记录"))
            Assert.True(f.GetRefreshTimer().Enabled)
        End Using
        Form1.Closejobitem = Nothing
    End Sub

    <Fact>
    Public Sub StartCaptionFollowsTheSelectedStatus()
        Using f As New Form1
            f.Show()
            ' Selecting a row sets the caption from its status: 技术播放 gives 暂停作业, and 异常退出 gives
            ' 重新执行.
            Row(f, "x", "", "", "技术播放", "").Selected = True
            Assert.Equal("暂停作业", f.GetStartButton3().Text)
            Row(f, "x", "", "", "异常退出", "").Selected = True
            Assert.Equal("重新执行", f.GetStartButton3().Text)
        End Using
    End Sub

    <Fact>
    Public Sub StoppedJobStartsAndFinishedJobRequestsThePause()
        Query("Data08A01.mdb", "delete from 任务总")
        ' Job 1 has 3 targets, of which 1 is used. Both rows' fifth column, 1, points at this job.
        Query("Data08A01.mdb", "insert into 任务总 (编号, 任务总可投数, 任务总实投数) values (1, 3, 1)")
        Query("Data.mdb", "delete from 错误日志")
        Form1.Stopjob = Nothing
        Using f As New Form1
            f.Show()
            Dim stopped = Row(f, "网页关键词查询", "", "", "已停止", "1")
            Dim finished = Row(f, "文本关键词查询", "", "", "已完成", "1")
            stopped.Selected = True
            ' Starting a stopped row asks nothing and sets it to 正在执行.
            f.GetStartButton3().PerformClick()
            Assert.Equal("正在执行", stopped.SubItems(3).Text)
            For Each r In {finished, stopped}
                r.SubItems(3).Text = "已完成"
                r.Selected = True
                Dialogs.AnswerNext(DialogResult.OK)
                ' Each row, set to 已完成 and started again after a confirmation, goes to 已停止.
                f.GetStartButton3().PerformClick()
                Assert.Equal("已停止", r.SubItems(3).Text)
            Next
            ' A re-run leaves its row unpaused: the list row in braces, then Close.
            Assert.Equal(New Object() {"{" & finished.Index & "}Close", "{" & stopped.Index & "}Close"}, Form1.Stopjob)
            Assert.Equal("", Query("Data.mdb", "select 错误原因 from 错误日志"))
        End Using
        Form1.Stopjob = Nothing
    End Sub

    <Fact>
    Public Sub NothingToRunIsReportedAndNotStartedTasksAreReset()
        Query("Data08A01.mdb", "delete from 任务总") : Query("Data08A01.mdb", "delete from txt词库")
        ' Job 1 is written with nothing left to run. Restarting its finished row stops the row and
        ' opens a status window reporting that.
        Query("Data08A01.mdb", "insert into 任务总 values (1, 0, 2, 5, '已完成', 'x')")
        Query("Data08A01.mdb", "insert into txt词库 values (1, 1)")
        Using f As New Form1
            f.Show()
            Dim empty = Row(f, "文本关键词查询", "", "", "已完成", "1")
            empty.Selected = True
            Dialogs.AnswerNext(DialogResult.OK)
            f.GetStartButton3().PerformClick()
            Assert.Equal("文本关键词查询||0|已停止|1|2|", Texts(empty))
            Assert.Contains(Application.OpenForms.OfType(Of formstatus), Function(s) s.Label4.Text = "无可投对象请添加对象")
            Dim reset = Row(f, "文本关键词查询", "", "5", "未开始", "1", "y")
            reset.Selected = True
            ' A 未开始 row starts without a confirmation and resets the job: state 未开始, count 0, the
            ' object emptied, and each txt词库 word marked False.
            f.GetStartButton3().PerformClick()
            Assert.Equal("未开始|0||", Query("Data08A01.mdb", "select 任务总投入状态 || '|' || 任务总已投数 || '|' || ifnull(任务总对象, '') from 任务总"))
            Assert.Equal("False|", Query("Data08A01.mdb", "select 是否投入 from txt词库"))
            ' The row's third column goes from 5 to 0, and its sixth from y to empty.
            Assert.Equal("文本关键词查询||0|未开始|1||", Texts(reset))
            ' A row of five columns is reset too; a job gone from the database is logged. The list
            ' keeps refreshing after both.
            Query("Data.mdb", "delete from 错误日志")
            Dim five = Row(f, "文本关键词查询", "", "5", "未开始", "1")
            five.Selected = True
            f.GetStartButton3().PerformClick()
            ' A five-column row is reset the same way and gains no extra column.
            Assert.Equal("文本关键词查询||0|未开始|1|", Texts(five))
            Assert.Equal("", Query("Data.mdb", "select 错误原因 from 错误日志"))
            Assert.True(f.GetRefreshTimer().Enabled)
            ' Job 9 has no row in 任务总, so starting it logs error code 537.
            Dim gone = Row(f, "文本关键词查询", "", "", "已完成", "9")
            gone.Selected = True
            Dialogs.AnswerNext(DialogResult.OK)
            f.GetStartButton3().PerformClick()
            Assert.Equal("537|", Query("Data.mdb", "select 错误代码 from 错误日志"))
            Assert.True(f.GetRefreshTimer().Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub StatusWindowShowsTheMessageCentredUntilOk()
        Using f As New Form1
            Run(f, "ShowStatus", "完成")
            Dim s = Application.OpenForms.OfType(Of formstatus).Last()
            Assert.Equal("完成", s.Label4.Text)
            ' The label is centred at (window width − label width) / 2; a difference of 201 gives
            ' 100.5, which CInt rounds to the even 100.
            Assert.Equal(CInt((s.Width - s.Label4.Width) / 2), s.Label4.Left)
            s.Button12.PerformClick()
            Assert.True(s.IsDisposed)
        End Using
    End Sub

    Private Shared Sub Run(ByVal f As Form1, ByVal name As String, ByVal ParamArray args As Object())
        ' The method is looked up by name only, so it must have no overloads. An exception raised
        ' inside it arrives wrapped in TargetInvocationException.
        GetType(Form1).GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, args)
    End Sub

    Private Shared Function Row(ByVal f As Form1, ByVal ParamArray texts As String()) As ListViewItem
        ' Items.Add returns the added item, so callers can select it or read its Index later.
        Return f.GetResultList().Items.Add(New ListViewItem(texts))
    End Function

    Private Shared Function Texts(ByVal item As ListViewItem) As String
        ' Every sub-item, the first included, adds its text and a "|", so n columns give n bars
        ' and an empty column shows as ||.
        Return String.Concat(item.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text & "|"))
    End Function

    Private Shared Function Clock(ByVal f As Form1) As Date
        ' Each clock label's text is converted to a number, so a label that is not a number makes
        ' this throw.
        Return New Date(f.GetYearLabel().Text, f.GetMonthLabel().Text, f.GetDayLabel().Text, f.GetHourLabel().Text, f.GetMinuteLabel().Text, f.GetSecondLabel().Text)
    End Function

End Class

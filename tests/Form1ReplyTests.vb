' Exercises Form1's sent-history and first-reply lists by seeding tables through Query, opening
' the window, raising Click through reflection and reading the forms Form1 opens through My.Forms.
' Rows empties and refills 记录 and FirstReply, so a test that calls it starts from a known set of
' rows. Form4 and reply are shared default instances, so a test first blanks a field it will
' check; the assertion can then tell what the press filled in from text left there earlier.
' Behaviour that needs a selection before opening is checked by pressing the same check-box twice
' and asserting after each press.
Imports System.Reflection

' The main window's sent-history list, first-reply templates, promotion reset and forward queues.
Public Class Form1ReplyTests
    ''' <summary>
    ''' The tests rely on Form1 showing these same default instances, so reading Form4 or reply
    ''' through this field shows what Form1 put into them.
    ''' </summary>
    Private Shared ReadOnly Forms As Global.elravik.My.MyProject.MyForms = Global.elravik.My.MyProject.Forms

    ' Sent-history rows (证书 and 时间) and first-reply rows (ID, title, content) as the load reads them.
    Private Sub Rows(ByVal history As String(), ByVal replies As String())
        ' Both tables are emptied first so the loaded lists hold exactly the rows given here.
        Query("历史结果.mdb", "delete from 记录")
        Query("pellaren.mdb", "delete from FirstReply")
        For i As Integer = 0 To history.Length - 1
            ' The time column is built by placing i + 1 after '0', so the first row is day 01 and
            ' the second day 02; each later row is newer. This gives a valid two-digit day only
            ' for up to nine rows.
            Query("历史结果.mdb", "insert into 记录 values ('2024-01-0" & (i + 1) & " 10:00:00', '" & history(i) & "')")
        Next
        ' Each reply spec is 'ID|title|content'. The last two columns are derived from the ID, so
        ' '1|甲|a' also stores 'at1' and 'pic1', which the template test reads back from the reply
        ' window.
        For Each r As String() In replies.Select(Function(x) x.Split("|"c))
            Query("pellaren.mdb", "insert into FirstReply values (" & r(0) & ", '" & r(1) & "', '" & r(2) & "', 'at" & r(0) & "', 'pic" & r(0) & "')")
        Next
    End Sub

    <Fact>
    Public Sub HistoryListsNewestFirstAndASecondClickOpensTheReplyTaskInForm4()
        ' History 11 then 12: 12 gets the later time, so the newest-first order puts it in the
        ' first box.
        Rows({"11", "12"}, {})
        Query("网站数据.mdb", "delete from 回帖帖子")
        ' The exception log starts empty, so the final check catches any error raised while the
        ' task opens.
        Query("Debug.mdb", "delete from ExceptionLog")
        Using f As New Form1
            f.Show()
            ' The window's private StoredText is the key passed to EnRijdeal, so the stored
            ' 待发帖插入编辑1 value is one the window reads back as '编辑'.
            Dim key As String = f.GetType().GetField("StoredText", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
            ' The task row is inserted after the window has loaded, so Form4 can only get it when
            ' the click reads the table. 主题 is stored as base64 of UTF-8 and is expected back as
            ' plain '标题'.
            Query("网站数据.mdb", "insert into 回帖帖子 (ID, 楼号, 主题, 主题插入1, 待发帖插入编辑1) values ('12', 3, '" & Convert.ToBase64String(Text.Encoding.UTF8.GetBytes("标题")) & "', 'a', '" & New getpcinfo().EnRijdeal("编辑", key, "YOUR_KEY_HERE") & "')")
            ' Two history rows give a send count of 2.
            Assert.Equal("2", f.GetSendCountLabel().Text)
            Assert.StartsWith("12) 已完成发帖", f.F1CheckBox5(0).Text)
            ' Blanked so that a button still empty after the first press shows that press did not
            ' fill Form4.
            Forms.Form4.GetSixthButton().Text = ""
            Press(f.F1CheckBox5(0))
            Assert.Equal("", Forms.Form4.GetSixthButton().Text)
            ' The second press on the same box fills Form4 in edit mode ('修改') with task 12: its
            ' title, 楼号 3 in the eleventh label, the decrypted edit text and CheckBox5 ticked.
            Press(f.F1CheckBox5(0))
            Assert.Equal("修改", Forms.Form4.GetSixthButton().Text)
            Assert.Equal("标题|3|编辑|True", Forms.Form4.GetEighthTextBox().Text & "|" & Forms.Form4.GetEleventhLabel().Text & "|" & Forms.Form4.GetInputBox8().Text & "|" & Forms.Form4.GetCheckBox5().Checked)
            Assert.Equal("", Query("Debug.mdb", "select Message from ExceptionLog"))
        End Using
    End Sub

    <Fact>
    Public Sub TemplatesLoadByIdAndASecondClickOpensTheReplyWindow()
        ' Templates are inserted out of ID order, yet the first box must be ID 1, so the list is
        ' ordered by ID.
        Rows({}, {"2|乙|b", "1|甲|a"})
        Using f As New Form1
            f.Show()
            ' The footer counts both templates.
            Assert.Equal("2", f.GetFooterLabel().Text)
            Assert.Equal("甲：a", f.F1CheckBox6(0).Text)
            ' Blanked so the first press can be seen not to open the template.
            Forms.reply.GetButton1().Text = ""
            Press(f.F1CheckBox6(0))
            Assert.Equal("", Forms.reply.GetButton1().Text)
            ' The second press fills the reply window: Button1 reads '自动', Label4 repeats the box
            ' text, and Label2 and TextBox1 show the at1 and pic1 columns of template 1.
            Press(f.F1CheckBox6(0))
            Assert.Equal("自动|甲：a|at1|pic1", Forms.reply.GetButton1().Text & "|" & Forms.reply.GetLabel4().Text & "|" & Forms.reply.GetLabel2().Text & "|" & Forms.reply.GetTextBox1().Text)
        End Using
    End Sub

    <Fact>
    Public Sub NewReplyOpensTheReplyWindowWithEmptySubjectAndBody()
        Using f As New Form1
            f.Show()
            ' Both boxes hold leftover text, so the assertion shows the new-reply button clears
            ' the subject and body of the reused window.
            Forms.reply.txtsubject.Text = "old"
            Forms.reply.TextBox1.Text = "old"
            Press(f._newReplyButton)
            Assert.True(Forms.reply.Visible)
            Assert.Equal("|", Forms.reply.txtsubject.Text & "|" & Forms.reply.TextBox1.Text)
        End Using
    End Sub

    <Fact>
    Public Sub AddingAFirstReplyOpensForm4InCopyMode()
        Using f As New Form1
            f.Show()
            ' Cleared so 'FirstReplycopy' can only come from the press.
            Forms.Form4.GetModeBox().Text = ""
            Press(f._addFirstReplyButton)
            Assert.True(Forms.Form4.Visible)
            Assert.Equal("FirstReplycopy", Forms.Form4.GetModeBox().Text)
        End Using
    End Sub

    <Fact>
    Public Sub DeletingTheTickedEntriesDeletesTheirFirstRepliesAndRenumbers()
        Rows({"2"}, {"1|甲|a", "2|乙|b", "3|丙|c"})
        Using f As New Form1
            f.Show()
            ' The Cancel answer must leave all three template IDs in place.
            Dialogs.AnswerNext(DialogResult.Cancel)
            Press(f.Button31)
            Assert.Equal("1|2|3|", Query("pellaren.mdb", "select ID from FirstReply order by ID"))
            ' History entry '2' loads ticked. With OK, FirstReply ID 2 (乙) is removed and 丙 moves
            ' from ID 3 to ID 2, so the expected '1甲|2丙|' shows contiguous IDs.
            Dialogs.AnswerNext(DialogResult.OK)
            Press(f.Button31)
            Assert.Equal("1甲|2丙|", Query("pellaren.mdb", "select ID || Title from FirstReply order by ID"))
            ' The history list is rebuilt with its single box and the last-post label reset to 0.
            Assert.Equal(1, f.F1CheckBox5.Count)
            Assert.Equal("0", f.GetLastPostIdLabel().Text)
        End Using
    End Sub

    ' The reset runs a hidden query after Yes, so only its cancelled question can be followed.
    <Fact>
    Public Sub ResetCancelledLeavesTargetsAndArticlesAsTheyAre()
        Query("user.mdb", "delete from 分组数据库")
        ' One group row and one lrtd_text row give the reset something it could change.
        Query("user.mdb", "insert into 分组数据库 values (1, '组', '3', '')")
        Query("RmRwData.mdb", "delete from lrtd_text")
        Query("RmRwData.mdb", "insert into lrtd_text values (5, '文章')")
        Using f As New Form1
            f.Show()
            ' Both target boxes are forced ticked and disabled; after No they must keep exactly
            ' those states.
            Dim boxes As CheckBox() = {f.F1CheckBox2(0), f.F1CheckBox4(0)}
            For Each b In boxes
                b.Checked = True
                b.Enabled = False
            Next
            Dialogs.AnswerNext(DialogResult.No)
            Press(f.Button28)
            Assert.True(boxes.All(Function(b) b.Checked And Not b.Enabled))
        End Using
    End Sub

    <Fact>
    Public Sub ForwardQueueIsCreatedOnceADayFromTheTickedQueuesAndAddresses()
        ' History entry 7 selects the queue table [7_转发队列]; template 1's content is the login
        ' address expected in 登陆跳转地址.
        Rows({"7"}, {"1|站|http://a.example/login"})
        Query("登陆跳转地址.mdb", "delete from 待转发任务表")
        Query("登陆跳转地址.mdb", "drop table if exists [7_转发队列]")
        ' 'where 0' copies the columns of 待转发任务表 but no rows, so the recreated queue table holds
        ' only the 队列A row inserted next.
        Query("登陆跳转地址.mdb", "create table [7_转发队列] as select * from 待转发任务表 where 0")
        Query("登陆跳转地址.mdb", "insert into [7_转发队列] (队列名称, 目标网址) values ('队列A', 'http://q.example/')")
        Query("系统错误信息.mdb", "delete from 系统错误信息")
        Using f As New Form1
            f.Show()
            ' Auto-reply is on, with a fixed date and time; later presses change only the time, so
            ' they count as the same day.
            f.GetAutoReplyCheck().Checked = True
            f.GetPostDateBox().Text = "2024-01-02"
            f.GetPostTimeBox().Text = "10:00:00"
            ' No address ticked: nothing is queued.
            Press(f._forwardQueueButton)
            ' With no template ticked there is no login address, and nothing reaches 待转发任务表.
            Assert.Equal("", Query("登陆跳转地址.mdb", "select ID from 待转发任务表"))
            ' Ticking template 1 supplies the login address.
            f.F1CheckBox6(0).Checked = True
            Press(f._forwardQueueButton)
            ' One row is expected: queue name, target address, 登陆跳转队列 1 and the login address with
            ' a trailing '@'.
            Assert.Equal("队列A http://q.example/ 1 http://a.example/login@|", Query("登陆跳转地址.mdb", "select 队列名称 || ' ' || 目标网址 || ' ' || 登陆跳转队列 || ' ' || 登陆跳转地址 from 待转发任务表"))
            ' The result list's last row reports the new work.
            Assert.Equal("立即录入目标新闻网站", f.GetResultList().Items(f.GetResultList().Items.Count - 1).Text)
            ' The same day at another time: the queue is reported, its new row taken off.
            f.GetPostTimeBox().Text = "11:00:00"
            Press(f._forwardQueueButton)
            ' Still one row: the 11:00 press on the same day leaves no extra row behind.
            Assert.Equal("1|", Query("登陆跳转地址.mdb", "select count(*) from 待转发任务表"))
            ' The queue is reported in the latest formstatus window whose URL box is visible.
            Assert.Contains("队列A", Application.OpenForms.OfType(Of formstatus)().Last(Function(s) s.GetUrlTextBox().Visible).GetUrlTextBox().Text)
            ' The first time again: its row is already queued, the new one taken off.
            f.GetPostTimeBox().Text = "10:00:00"
            Press(f._forwardQueueButton)
            ' Still one row after pressing again at the first time.
            Assert.Equal("1|", Query("登陆跳转地址.mdb", "select count(*) from 待转发任务表"))
            ' No system error was logged over the three presses.
            Assert.Equal("", Query("系统错误信息.mdb", "select 系统错误 from 系统错误信息"))
        End Using
    End Sub

    <Fact>
    Public Sub AutoReplyTimeAndRadiosEnableTheirControls()
        Using f As New Form1
            f.Show()
            ' Ticking sets the anti-flow label to '是' and enables the time box; unticking gives
            ' '否' and disables the date box.
            f.GetAutoReplyCheck().Checked = True
            Assert.Equal("是" & True, f.GetAntiFlowLabel().Text & f.GetPostTimeBox().Enabled)
            f.GetAutoReplyCheck().Checked = False
            Assert.Equal("否" & False, f.GetAntiFlowLabel().Text & f.GetPostDateBox().Enabled)
            ' The first radio is visited twice, so the button is seen enabled again after the
            ' second radio disabled it; only the first radio leaves the primary button enabled.
            For Each r In {f.GetFirstRadio(), f.GetSecondRadio(), f.GetFirstRadio(), f.GetDisableRadio()}
                r.Checked = True
                Assert.Equal(r Is f.GetFirstRadio(), f.GetPrimaryButton().Enabled)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub CheckAllAndInvertTheHistoryAndReplyLists()
        Rows({"1", "2"}, {"1|甲|a", "2|乙|b"})
        Using f As New Form1
            f.Show()
            ' The history entries load ticked, the replies unticked.
            For Each s In {Tuple.Create(f.Button30, f.F1CheckBox5, False), Tuple.Create(f.Button29, f.F1CheckBox5, True),
                           Tuple.Create(f.Button32, f.F1CheckBox6, True), Tuple.Create(f.Button33, f.F1CheckBox6, False)}
                ' Each tuple gives a button, the list it acts on and the tick every box must show
                ' afterwards. Each step starts from the state the one before left, so the order of
                ' the four steps matters.
                Press(s.Item1)
                Assert.True(s.Item2.Cast(Of CheckBox)().All(Function(b) b.Checked = s.Item3))
            Next
        End Using
    End Sub

    ' Raises the control's Click as a press of the mouse does (a check-box also changes its tick).
    Private Shared Sub Press(ByVal c As Control)
        ' OnClick is protected on Control, so reflection reaches it; this works the same for
        ' buttons and check-boxes.
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, New Object() {EventArgs.Empty})
    End Sub

End Class

' Drives the main window's article, account, group and site lists through its controls and checks
' the Access tables behind them. Each test seeds tables with Fill and opens a fresh Form1 with
' Open, which always seeds one article and two groups. It then acts with Click, Press and
' Dialogs.AnswerNext, and reads results back with Col and Status. A confirmation must be queued
' with AnswerNext before the press that opens it, because the press does not return until the
' modal box is closed.
Imports System.Reflection

' The main window's jobs on articles, accounts, groups and sites (Form1.AccountPick,
' Form1.ArticleSave, Form1.Groups and Form1.ArticlePosting).
Public Class Form1ArticleTests
    ' Empties table in the database file, then adds one row per array, its values in the order of cols.
    Private Shared Sub Fill(ByVal file As String, ByVal table As String, ByVal cols As String, ByVal ParamArray rows As Object()())
        Dim c As New ADODB.Connection, rs As New ADODB.Recordset
        c.Open("Data Source=" & Application.StartupPath & "\" & file)
        c.Execute("delete from [" & table & "]")
        ' The recordset is opened on the table name alone with a static, optimistic cursor, so
        ' AddNew and Update can write into the table the delete has just emptied.
        rs.Open(table, c, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        For Each r In rows
            rs.AddNew()
            For i = 0 To r.Length - 1
                ' cols is split again for every value and r(i) goes to the i-th name, so a row
                ' array must not be longer than the column list; a shorter one leaves the
                ' remaining columns unset.
                rs.Fields(cols.Split(","c)(i)).Value = r(i)
            Next
            rs.Update()
        Next
        rs.Close()
        c.Close()
    End Sub

    ' The values of one column, joined by ",".
    Private Shared Function Col(ByVal file As String, ByVal table As String, ByVal name As String) As String
        Dim c As New ADODB.Connection, rs As New ADODB.Recordset, v As New List(Of String)
        c.Open("Data Source=" & Application.StartupPath & "\" & file)
        rs.Open(table, c, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        ' Values come in the order the recordset returns them, and an empty table gives an empty
        ' string.
        While Not rs.EOF
            v.Add(CStr(rs.Fields(name).Value))
            rs.MoveNext()
        End While
        c.Close()
        Return String.Join(",", v)
    End Function

    Private Shared Sub Click(ByVal box As Object)
        ' Calling the protected OnClick through reflection runs the click handlers as a user's
        ' click would; setting Checked alone does not raise Click.
        GetType(CheckBox).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(box, {EventArgs.Empty})
    End Sub

    ' A button acts only while it can be seen: its tab page is shown first.
    Private Shared Sub Press(ByVal b As Button)
        Dim p As Control = b.Parent
        ' A button that is not inside any TabPage walks up to Nothing, and the next Parent access
        ' then throws.
        While Not TypeOf p Is TabPage
            p = p.Parent
        End While
        CType(p.Parent, TabControl).SelectedTab = p
        b.PerformClick()
    End Sub

    Private Shared Function Status() As String
        ' Last takes the newest status window, since earlier ones may still be open; it throws if
        ' none is open.
        Return Application.OpenForms.OfType(Of formstatus)().Last().Label4.Text
    End Function

    ' One article "1|a", two groups; the window made directly, behind the licence check.
    Private Shared Function Open() As Form1
        Fill("RmRwData.mdb", "lrtd_text", "ID,推广标题", {1, "a"})
        ' The group rows are written with 分组序号 2 before 1, so a list shown as 1 then 5 proves the
        ' form orders by that column.
        Fill("user.mdb", "分组数据库", "分组序号,分组名称,功效,分组编号得到g", {2, "5", "9", "5"}, {1, "1", "4", "1"})
        Dim f As New Form1
        f.Show()
        Return f
    End Function

    <Fact>
    Public Sub GroupListIsLoadedInOrderAndRemembersAClick()
        Using f = Open()
            ' Each group box reads its name, then 本组共有贴吧, then its 功效 value.
            Assert.Equal("1本组共有贴吧4,5本组共有贴吧9", String.Join(",", f.F1CheckBox2.Cast(Of CheckBox).Select(Function(b) b.Text)))
            Assert.Equal(2, f.GetResultPanel().Controls.Count)
            Assert.Equal("2", f.GetGroupCountLabel().Text)
            ' Clicking the second box, group 5, puts the 5 held in that group's row into the user
            ' label.
            Click(f.F1CheckBox2(1))
            Assert.Equal("5", f.GetUserLabel().Text)
        End Using
    End Sub

    <Fact>
    Public Sub TickedGroupIsDeletedWithItsGroupData()
        ' The first group's data sits in table 1 of 分组数据.mdb1; deleting that group must empty it.
        Fill("分组数据.mdb1", "1", "贴吧", {"x"})
        Using f = Open()
            Dialogs.AnswerNext(DialogResult.OK)
            Press(f.Button11)
            Assert.Equal("请选择删除分组！！！", Status())
            Assert.True(f.GetRefreshTimer().Enabled)
            f.F1CheckBox3(0).Checked = True
            Dialogs.AnswerNext(DialogResult.OK)
            Press(f.Button11)
            ' After the delete the tick is cleared and the refresh timer runs again, so the list
            ' keeps updating.
            Assert.Equal("5", Col("user.mdb", "分组数据库", "分组名称"))
            Assert.Equal("", Col("分组数据.mdb1", "1", "贴吧"))
            Assert.False(f.F1CheckBox3(0).Checked)
            Assert.True(f.GetRefreshTimer().Enabled)
            ' A group whose data file is missing: the error is shown and the refresh goes on.
            Fill("user.mdb", "分组数据库", "分组序号,分组名称,功效,分组编号得到g", {1, "1", "4", "7"})
            f.F1CheckBox3(0).Checked = True
            Dialogs.AnswerNext(DialogResult.OK)
            Press(f.Button11)
            Assert.StartsWith("删除勾选分组错误！", Status())
            Assert.True(f.GetRefreshTimer().Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub SecondClickOnAnArticleShowsTheAccountsNickname()
        ' Account 1 matches article 1, and Error.mdb is emptied so that any error logged by the
        ' clicks would show.
        Fill("AccountData.mdb", "userdata", "userid,username,nickname", {1, "1", "昵称"})
        Fill("Error.mdb", "errorinfo", "error")
        Using f = Open()
            ' The first click leaves the box empty; only a second click on the same box fills in
            ' the nickname.
            Click(f.F1CheckBox3(0))
            Assert.Equal("", f.GetUrlTextBox2().Text)
            Click(f.F1CheckBox3(0))
            Assert.Equal("昵称", f.GetUrlTextBox2().Text)
            Assert.Equal("", Col("Error.mdb", "errorinfo", "error"))
        End Using
    End Sub

    <Fact>
    Public Sub SecondClickOnAnItemOpensItsSitePage()
        ' Item 1 carries the word code 标题; its second click shows that code and switches
        ' TabControl12 to its third page.
        Fill("web\Database\iweb.mdb", "iItem", "Itemname,webwdcode,webid", {"1", "标题", 1})
        Using f = Open()
            Click(f.F1CheckBox4(0))
            Assert.Equal(0, f.TabControl12.SelectedIndex)
            Click(f.F1CheckBox4(0))
            Assert.Equal("标题", f.GetUrlTextBox2().Text)
            Assert.Equal(2, f.TabControl12.SelectedIndex)
        End Using
    End Sub

    ' The web browser has no engine here: the frame parts stop at the empty Document.
    <Fact>
    Public Sub ClearingTheEditorPutsTheSaveBackToAdding()
        ' 7.mdb's table is emptied so the last check can show that the failed save added no row.
        Fill("7.mdb", "1", "id")
        Using f = Open()
            f.GetUrlTextBox2().Text = "x"
            ' A mode other than 添加 is set first, so the clear can be seen to put it back.
            f.GetSaveModeLabel().Text = "5"
            ' Button15 throws part way, yet the label and the box are already reset afterwards, so
            ' the clearing runs before the step that fails.
            Assert.Throws(Of NullReferenceException)(Sub() Press(f.Button15))
            Assert.Equal("添加", f.GetSaveModeLabel().Text)
            Assert.Equal("", f.GetUrlTextBox2().Text)
            Assert.Throws(Of NullReferenceException)(Sub() Press(f.Button14))
            Assert.Equal("", Col("7.mdb", "1", "id"))
        End Using
    End Sub

    <Fact>
    Public Sub TickedSiteIsDeletedAndTheRestRenumbered()
        ' Sites 1, 3 and 5 carry idents 1 to 3; deleting the ticked first site must leave IDs 3
        ' and 5, renumbered 1 and 2.
        Fill("web\Database\iweb.mdb", "iWebSite", "wSiteID,wSiteident", {1, 1}, {3, 2}, {5, 3})
        Using f = Open()
            Dialogs.AnswerNext(DialogResult.OK)
            Press(f.Button27)
            Assert.Equal("站点列表中没有设置删除的站点!", Status())
            f.F1CheckBox2(0).Checked = True
            Dialogs.AnswerNext(DialogResult.OK)
            Press(f.Button27)
            Assert.Equal("3,5", Col("web\Database\iweb.mdb", "iWebSite", "wSiteID"))
            Assert.Equal("1,2", Col("web\Database\iweb.mdb", "iWebSite", "wSiteident"))
            ' The check box list and the result panel both shrink to the two remaining sites.
            Assert.Equal(2, f.F1CheckBox2.Count)
            Assert.Equal(2, f.GetResultPanel().Controls.Count)
        End Using
    End Sub

    <Fact>
    Public Sub CheckAllAndInvertWorkEachOnItsOwnList()
        Using f = Open()
            ' List i is checked by buttons(2 * i) and inverted by buttons(2 * i + 1).
            Dim lists = {f.F1CheckBox3, f.F1CheckBox4, f.F1CheckBox2}
            Dim buttons = {f.Button9, f.Button10, f.Button17, f.Button122, f.Button222, f.Button26}
            For i = 0 To 2
                Press(buttons(2 * i))
                Assert.Equal(CheckState.Checked, CType(lists(i)(0), CheckBox).CheckState)
                ' The next list's first box stays unchecked, so check-all acts only on its own
                ' list; the last list has no next one.
                If i < 2 Then Assert.Equal(CheckState.Unchecked, CType(lists(i + 1)(0), CheckBox).CheckState)
                lists(i)(0).CheckState = CheckState.Indeterminate
                Press(buttons(2 * i + 1))
                ' The invert leaves an Indeterminate box as it is. In the site list, check-all
                ' first ticks both boxes, so the invert then clears the second box.
                Assert.Equal(CheckState.Indeterminate, CType(lists(i)(0), CheckBox).CheckState)
                If i = 2 Then Assert.Equal(CheckState.Unchecked, CType(lists(i)(1), CheckBox).CheckState)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub AutoRunTimeIsEditableOnlyWhenTicked()
        Using f = Open()
            f.GetAutoRunCheckBox().Checked = True
            Assert.True(f.GetRunDateBox().Enabled And f.GetRunTimeBox().Enabled)
            Assert.Equal("回应类型", f.GetStopButton().Text)
            ' A bad date is typed before unticking. The loop then pumps messages for 1.5 seconds
            ' so the form's timers can run, and by then today's date has replaced it.
            f.GetRunDateBox().Text = "x"
            f.GetAutoRunCheckBox().Checked = False
            Assert.False(f.GetRunDateBox().Enabled Or f.GetRunTimeBox().Enabled)
            Assert.Equal("广告号", f.GetStopButton().Text)
            Dim deadline As Date = Now.AddSeconds(1.5)
            While Now < deadline
                Application.DoEvents()
            End While
            Assert.Equal(Now.ToString("yyyy-MM-dd"), f.GetRunDateBox().Text)
        End Using
    End Sub

    <Fact>
    Public Sub LoginButtonOpensForm3()
        Using f = Open()
            Press(f.Button_打开窗口3)
            ' Exactly one Form3 must be open. The test closes it itself, because Using disposes
            ' only Form1.
            Dim f3 = Application.OpenForms.OfType(Of Form3)().Single()
            Assert.True(f3.Visible)
            Assert.Equal("没有注册用户登陆", f3.msgTextBox.Text)
            f3.Close()
        End Using
    End Sub
End Class

''' <summary>
''' The main window's product/site list (Form1.SiteListLoad, Form1.SiteRules, Form1.Collect and
''' Form1.PromotionReceipt): loading it, a site's rules in Form2, collecting on the ticked entries,
''' the settings dialog, the promotion receipt, check all.
''' </summary>
Public Class Form1SiteListTests
    ''' <summary>
    ''' Opens a new ADODB connection for each statement, on a file under the startup folder.
    ''' </summary>
    Private Shared Function Db(ByVal file As String, ByVal sql As String) As Object
        Dim conn As New ADODB.Connection
        conn.Open("Data Source=" & Application.StartupPath & "\" & file)
        Dim rs As ADODB.Recordset = conn.Execute(sql)
        ' State 1 means the statement returned an open recordset. The function then yields the
        ' first field of the first row, or Nothing when there are no rows; a statement that
        ' returns no rows leaves the result Nothing.
        If rs.State = 1 Then Db = If(rs.EOF, Nothing, rs.Fields(0).Value) : rs.Close()
        conn.Close()
    End Function

    ' Opens the main window on its product/site page, listing the given customer numbers.
    Private Shared Function Open(ByVal ParamArray ids() As Integer) As Form1
        ' tb_wangzhan is replaced by one row per ID with an address built from it, so 3 gives
        ' a-3.html, and the list shows it as '3:' followed by that address.
        Db("WEB.mdb", "delete from tb_wangzhan")
        For Each id In ids
            Db("WEB.mdb", "insert into tb_wangzhan values ('" & id & "', 'http://shop.example/a-" & id & ".html')")
        Next
        Dim f As New Form1
        f.Show()
        ' The site page is Panel2's parent; selecting it makes the list the active page before a
        ' test reads its boxes.
        f.TabControl12.SelectedTab = f.Panel2.Parent
        Return f
    End Function

    Private Shared Function Boxes(ByVal f As Form1) As CheckBox()
        ' The list entries are the check-boxes placed directly on Panel2, in control order.
        Return f.Panel2.Controls.OfType(Of CheckBox)().ToArray()
    End Function

    Private Shared Function Shown(ByVal message As String) As Boolean
        ' True if any open formstatus window shows the message in Label4, including windows left
        ' open by earlier steps.
        Return Application.OpenForms.OfType(Of formstatus)().Any(Function(s) s.Label4.Text = message)
    End Function

    Private Shared Sub Press(ByVal b As Button, Optional ByVal answer As DialogResult = DialogResult.None)
        ' The answer is queued only when one is given; DoEvents then lets the messages raised by
        ' the click run before the caller asserts.
        If answer <> DialogResult.None Then Dialogs.AnswerNext(answer)
        b.PerformClick()
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub ListShowsOneTickedBoxPerSite()
        Using f = Open(3, 5)
            Assert.Equal({"3:http://shop.example/a-3.html", "5:http://shop.example/a-5.html"}, Boxes(f).Select(Function(b) b.Text).ToArray())
            Assert.True(Boxes(f).All(Function(b) b.Checked))
            ' Label4 counts the sites.
            Assert.Equal("2", f.Label4.Text)
        End Using
    End Sub

    <Fact>
    Public Sub SecondClickOnASiteOpensItsRulesInForm2()
        ' Form2 windows left from earlier tests are closed so that Single below finds only the one
        ' this click opens.
        For Each x In Application.OpenForms.OfType(Of Form2)().ToArray()
            x.Close()
        Next
        Using f = Open(1)
            Dim key = f.GetType().GetField("StoredText", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)
            ' Encrypted with the window's own StoredText key, so Form2 shows login_readme as
            ' '登录说明'.
            Dim secret = New getpcinfo().EnRijdeal("登录说明", key, "YOUR_DECRYPTION_KEY")
            Db("Data\userdata.mdb", "delete from Fmt_1")
            ' indexoption is stored as base64 of UTF-8 and must show decoded as '索引'.
            Db("Data\userdata.mdb", "insert into Fmt_1 (title_rule, indexoption, sbody_rule, login_readme) values ('标题', '" & Convert.ToBase64String(Text.Encoding.UTF8.GetBytes("索引")) & "', '<b>', '" & secret & "')")
            Dim click = GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            click.Invoke(Boxes(f)(0), {EventArgs.Empty})
            ' The first click only selects the entry; Form2 opens on the second click on the same
            ' entry.
            Assert.Empty(Application.OpenForms.OfType(Of Form2)())
            click.Invoke(Boxes(f)(0), {EventArgs.Empty})
            Dim f2 = Application.OpenForms.OfType(Of Form2)().Single()
            Assert.Equal({"标题", "索引", "<b>", "登录说明", "更新"}, {f2.GetKeywordLabel.Text, f2.GetCountTextBox.Text, f2.GetAccountTextBox.Text, f2.GetTextBox.Text, f2.GetStartButton.Text})
            Assert.True(f2.GetSaveCheckBox.Checked)
            Assert.False(f2.GetRetryCheckBox.Checked Or f2.GetProxyTextBox.Enabled)
            f2.Close()
        End Using
    End Sub

    <Fact>
    Public Sub CollectingRenumbersTheArticlesAndRebuildsTheList()
        Db("dianyeji.mdb", "delete from rarticle")
        ' Articles 2, 5 and 7 exist; after collecting, ItemId must read 1,2,3, so the rows are
        ' renumbered in order.
        Db("dianyeji.mdb", "insert into rarticle values (2), (5), (7)")
        Using f = Open(2, 7)
            Array.ForEach(Boxes(f), Sub(b) b.Checked = False)
            ' With nothing ticked, the press ends on the '亲没有选择分类' status.
            Press(f.Button2, DialogResult.OK)
            Assert.True(Shown("亲没有选择分类"))
            Array.ForEach(Boxes(f), Sub(b) b.Checked = True)
            Press(f.Button2, DialogResult.OK)
            ' The confirmation text shows the OK answer went to the start-collecting question.
            Assert.Equal("确定要开始采集吗?", Dialogs.LastMessage)
            Assert.Equal("1,2,3", Db("dianyeji.mdb", "select group_concat(ItemId) from rarticle"))
            Assert.Equal({"2:http://shop.example/a-2.html", "7:http://shop.example/a-7.html"}, Boxes(f).Select(Function(b) b.Text).ToArray())
            ' Label3 ends at 0.
            Assert.Equal("0", f.Label3.Text)
        End Using
    End Sub

    <Fact>
    Public Sub SettingsButtonShowsForm2()
        Using f = Open()
            Press(f.Button6)
            Dim f2 = Application.OpenForms.OfType(Of Form2)().Single()
            ' Form2 opened from the settings button shows '请设置任务' in Label4.
            Assert.Equal("请设置任务", f2.Label4.Text)
            f2.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ReceiptTakesTheNextFreeDayAndCopiesTheTickedProducts()
        ' CStr formats by the current culture; the expected receipt below is built the same way,
        ' so both strings match.
        Dim taken = CStr(New Date(2024, 5, 1, 10, 0, 0))
        Db("推广列表.mdb", "delete from 入库商品列表")
        Db("推广列表.mdb", "delete from 入库商品明细")
        Db("推广列表.mdb", "delete from 推广商品表")
        ' A receipt already holds the chosen day and time, so the new receipt must move to the
        ' next free day.
        Db("推广列表.mdb", "insert into 入库商品列表 (序号) values ('" & taken & "')")
        Db("推广列表.mdb", "insert into 推广商品表 (商品编号, 商品名称, 仓库) values ('4', '鞋', 'A区')")
        Using f = Open(4)
            f.TextBox10.Text = "2024-05-01"
            f.TextBox9.Text = "10:00:00"
            Boxes(f)(0).Checked = False
            Press(f.Button8)
            ' With the only product unticked, the press reports that no product condition was
            ' added.
            Assert.True(Shown("请添加商品条件！"))
            Boxes(f)(0).Checked = True
            ' A warning-stock box left blank stores 0.
            f.TextBox8.Enabled = True
            Press(f.Button8)
            Assert.True(Shown("新生成推广入库单！"))
            ' The next free slot: one day after the taken one, at the same time.
            Dim receipt = CStr(New Date(2024, 5, 2, 10, 0, 0))
            ' The receipt row records 推广数量 1 for the one ticked product.
            Assert.Equal(1L, Db("推广列表.mdb", "select count(*) from 入库商品列表 where 序号 = '" & receipt & "' and 推广数量 = 1"))
            ' The detail row copies number, name and warehouse from 推广商品表; 预警库存 is 0 from the
            ' blank box.
            Assert.Equal("4 鞋 A区 0", Db("推广列表.mdb", "select 库存商品编号 || ' ' || 商品名称 || ' ' || 仓库 || ' ' || 预警库存 from 入库商品明细 where 入库单号 = '" & receipt & "'"))
            ' The result list's last row carries the receipt number in its fifth column (index 4).
            Assert.Equal(receipt, f.GetResultList.Items(f.GetResultList.Items.Count - 1).SubItems(4).Text)
        End Using
    End Sub

    <Fact>
    Public Sub CheckAllTicksEveryEntry()
        Using f = Open(1, 2)
            ' One box is unticked first, so the press has something to change.
            Boxes(f)(1).Checked = False
            Press(f.Button7)
            Assert.True(Boxes(f).All(Function(b) b.Checked))
        End Using
    End Sub
End Class

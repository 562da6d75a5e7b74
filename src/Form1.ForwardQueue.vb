' Turns the checked queue boxes into new rows of 待转发任务表, then removes same-day duplicates and
' records a summary. First, the checked login-redirect addresses in F1CheckBox6 are gathered into
' an array. Then, for each checked F1CheckBox5 box, the first row of that queue's own table is
' copied into a task row. The radio buttons decide whether the addresses are picked at random,
' handed out in rotation, or left out. A second pass deletes new rows whose queue already has an
' earlier row on the same day. Without duplicates, a summary row and a list line are added;
' otherwise formstatus lists the duplicates. Any exception is logged to a separate error database.
Partial Public Class Form1
  Inherits Form

  ''' <summary>
  ''' The event arguments are not read; every input comes from the form's controls. Nothing is
  ''' written unless both checkbox collections hold at least one item. One connection serves every
  ''' recordset below. Each recordset object is reopened for several queries, so each Open must be
  ''' followed by a Close before that object is opened again.
  ''' </summary>
  Private Sub ExportCheckedRecords(ByVal sender As Object, ByVal e As System.EventArgs)
    Dim mycnn As ADODB.Connection, myrs As ADODB.Recordset
    Dim rs As String, myrs_ As ADODB.Recordset, mytemp As ADODB.Recordset, item As ListViewItem = New ListViewItem
    ' mqs counts the checked address boxes and is the next free slot in dump. It starts at 0, the
    ' default for an Integer local.
    Dim mqfd, mqfd1, mqs, mcnt, rn As Integer, uu, uu1, mygjc As String
    mycnn = New ADODB.Connection
    ' myrs only runs the delete statement. myrs_ holds, in turn, a queue table, the earlier-row
    ' query and the summary table. mytemp holds 待转发任务表.
    myrs = New ADODB.Recordset
    myrs_ = New ADODB.Recordset
    mytemp = New ADODB.Recordset

    Dim mylddateto As String
    ' The date and time boxes are joined with a space and formatted with GeneralDate. The same string
    ' is written to 发布日期 and used as the key in the lookups below, so every insert and query must
    ' use this one value.
    mylddateto = FormatDateTime(Trim(GetPostDateBox.Text) & " " & Trim(GetPostTimeBox.Text), DateFormat.GeneralDate)

    ' uu collects the addresses for one task, each followed by "@".
    uu = ""

    Try
      ' If either collection is empty, the handler does nothing and shows no message.
      If F1CheckBox5.Count > 0 And F1CheckBox6.Count > 0 Then '24-3-24
        ' The Jet 4.0 provider opens the .mdb file beside the executable. The queue tables, 待转发任务表
        ' and the summary table are all reached through this one connection.
        mycnn.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\登陆跳转地址.mdb")
        ' dump has one slot per address box, checked or not. It is filled from index 0 through
        ' mqs, so the checked addresses sit at the front in collection order.
        Dim dump(F1CheckBox6.Count - 1) As String

        For mqfd = 0 To F1CheckBox6.Count - 1
          If CType(F1CheckBox6.Item(mqfd), CheckBox).CheckState = CheckState.Checked Then
            ' This keeps the address after the title's full-width colon. InStr is 1-based, so its
            ' result used as a 0-based Substring start points just past the colon. For example,
            ' "A：abc" gives InStr 2 and Substring(2, 3), which is "abc". With no colon InStr is 0
            ' and the whole text is kept.
            dump(mqs) = CType(F1CheckBox6.Item(mqfd), CheckBox).Text.Substring(InStr(CType(F1CheckBox6.Item(mqfd), CheckBox).Text, "："), CType(F1CheckBox6.Item(mqfd), CheckBox).Text.Length - InStr(CType(F1CheckBox6.Item(mqfd), CheckBox).Text, "："))
            mqs += 1
          End If
        Next
        ' Trims dump to its filled slots. Unfilled slots hold Nothing, which VB's = treats as
        ' equal to "", so the first such slot marks the end. If only boxes 1 and 3 of three are
        ' checked, dump(1) holds box 3's address and dump(2) is Nothing, so ReDim Preserve dump(1)
        ' keeps two entries. With none checked, dump(-1) leaves an empty array whose UBound is -1.
        ' When every box is checked, nothing is trimmed. A checked box whose address part is empty
        ' also ends the array at that point.
        For mqfd = 0 To UBound(dump)
          If dump(mqfd) = "" Then
            ReDim Preserve dump(mqfd - 1)
            Exit For
          End If
        Next


        ' Right radio: each task gets N addresses drawn at random from dump, where N is the number
        ' in GetSourceCombo. The same address can be drawn more than once.
        If GetRightRadio.Checked Then '24-3-24

          For mqfd = 0 To F1CheckBox5.Count - 1
            If CType(F1CheckBox5.Item(mqfd), CheckBox).CheckState = CheckState.Checked Then

              ' rs is the box text after the first "_", split the same way as the colon above. For
              ' "1_news", InStr gives 2 and rs is "news". It names the queue's own table.
              uu = "" : rs = CType(F1CheckBox5.Item(mqfd), CheckBox).Text.Substring(InStr(CType(F1CheckBox5.Item(mqfd), CheckBox).Text, "_"), CType(F1CheckBox5.Item(mqfd), CheckBox).Text.Length - InStr(CType(F1CheckBox5.Item(mqfd), CheckBox).Text, "_"))


              ' Converting the combo text to Short throws if the text is not a number, which sends
              ' control to the Catch below. With 0, the loop does not run, uu stays empty and no
              ' task is written for this box.
              For mcnt = 1 To CType(GetSourceCombo.Text, Short) '12-14

                Randomize()
                ' With an empty dump, the handler ends here with a status message. Because N is
                ' the same for every box, this happens at the first checked box, before any task
                ' row is written in this branch.
                If UBound(dump) < 0 Then ShowStatus("没有可用的登陆跳转地址。") : Exit Sub
                ' Rnd returns a value in [0,1), so the result runs from 0 to UBound. With three
                ' addresses (UBound 2): 3*Rnd lies in [0,3), adding 1 gives [1,4), Int gives 1, 2
                ' or 3, and subtracting 1 gives 0, 1 or 2.
                rn = Int(((UBound(dump) + 1) * Rnd()) + 1) - 1
                uu = uu & dump(rn) & "@"

              Next
              ' uu is empty here only when the combo count was 0.
              If uu <> "" Then 'At317 add

                ' The queue's table name is its checkbox text after the first "_" plus "_转发队列". Any
                ' "]" is removed so the name cannot end the bracketed identifier early.
                uu1 = "select * from [" & Replace(rs, "]", "") & "_转发队列]"
                ' CursorType 3 and LockType 3 are ADO's static cursor and optimistic locking.
                myrs_.Open(uu1, mycnn, 3, 3, -1)

                ' Both flags are true only for an empty table, so a queue with no rows produces no
                ' task. Otherwise the recordset sits on its first row, and only that row is copied
                ' below.
                If Not myrs_.EOF And Not myrs_.BOF Then

                  mygjc = "select * from  待转发任务表"
                  ' The whole task table is opened only to get an updatable recordset for AddNew;
                  ' none of its existing rows are read.
                  mytemp.Open(mygjc, mycnn, 3, 3, -1)
                  mytemp.AddNew()
                  mytemp.Fields("转发队列号").Value = 0
                  ' The count is the number of "@"-separated pieces minus the empty piece after
                  ' the trailing separator: "a@b@" splits into three pieces and stores 2.
                  mytemp.Fields("登陆跳转队列").Value = uu.Split("@").Length - 1
                  mytemp.Fields("登陆跳转地址").Value = uu

                  ' This exact string is what the duplicate pass and the summary row's 站点ID match
                  ' on.
                  mytemp.Fields("发布日期").Value = mylddateto
                  '12-20
                  mytemp.Fields("网站到期").Value = myrs_.Fields("网站到期").Value
                  mytemp.Fields("到期后发布").Value = myrs_.Fields("到期后发布").Value

                  mytemp.Fields("归属").Value = myrs_.Fields("归属").Value   '12-19
                  mytemp.Fields("队列名称").Value = myrs_.Fields("队列名称").Value
                  mytemp.Fields("目标网址").Value = myrs_.Fields("目标网址").Value
                  '7-5
                  mytemp.Fields("转发账号").Value = myrs_.Fields("转发账号").Value
                  '7-5
                  mytemp.Fields("网站账号").Value = myrs_.Fields("网站账号").Value
                  mytemp.Fields("网站密码").Value = myrs_.Fields("网站密码").Value
                  mytemp.Fields("转发栏目").Value = myrs_.Fields("转发栏目").Value
                  mytemp.Fields("标题内容").Value = myrs_.Fields("标题内容").Value
                  mytemp.Fields("文章内容").Value = myrs_.Fields("文章内容").Value
                  mytemp.Fields("登陆验证码").Value = myrs_.Fields("登陆验证码").Value
                  mytemp.Fields("发布验证码").Value = myrs_.Fields("发布验证码").Value
                  mytemp.Fields("登陆接口").Value = myrs_.Fields("登陆接口").Value
                  mytemp.Fields("发布接口").Value = myrs_.Fields("发布接口").Value
                  mytemp.Fields("保留文字").Value = myrs_.Fields("保留文字").Value
                  mytemp.Fields("过滤标记").Value = myrs_.Fields("过滤标记").Value
                  mytemp.Fields("是否加图").Value = myrs_.Fields("是否加图").Value
                  mytemp.Fields("正文内链").Value = myrs_.Fields("正文内链").Value
                  mytemp.Fields("文章标签").Value = myrs_.Fields("文章标签").Value
                  mytemp.Fields("每天发布篇数").Value = myrs_.Fields("每天发布篇数").Value
                  mytemp.Fields("站内栏目").Value = myrs_.Fields("站内栏目").Value
                  mytemp.Fields("记录链接").Value = myrs_.Fields("记录链接").Value

                  mytemp.Fields("任务编号").Value = myrs_.Fields("任务编号").Value '3-20
                  mytemp.Fields("QQ号码").Value = myrs_.Fields("QQ号码").Value

                  mytemp.Fields("标记").Value = myrs_.Fields("标记").Value
                  mytemp.Fields("驱动").Value = myrs_.Fields("驱动").Value
                  mytemp.Fields("摸拟").Value = myrs_.Fields("摸拟").Value
                  mytemp.Fields("附加").Value = myrs_.Fields("附加").Value
                  mytemp.Fields("认证").Value = myrs_.Fields("认证").Value
                  mytemp.Fields("IP").Value = myrs_.Fields("IP").Value
                  mytemp.Fields("处理").Value = myrs_.Fields("处理").Value
                  mytemp.Fields("提取其他栏目").Value = myrs_.Fields("提取其他栏目").Value
                  mytemp.Fields("复发").Value = myrs_.Fields("复发").Value
                  mytemp.Fields("IP池").Value = myrs_.Fields("IP池").Value
                  mytemp.Fields("IP端口").Value = myrs_.Fields("IP端口").Value
                  mytemp.Fields("备用").Value = myrs_.Fields("备用").Value
                  mytemp.Fields("队列状态").Value = myrs_.Fields("队列状态").Value
                  mytemp.Fields("驱动验证码").Value = myrs_.Fields("驱动验证码").Value
                  mytemp.Fields("发布即采集").Value = myrs_.Fields("发布即采集").Value
                  mytemp.Fields("代理账号").Value = myrs_.Fields("代理账号").Value
                  mytemp.Fields("发布驱动验证码").Value = myrs_.Fields("发布驱动验证码").Value
                  mytemp.Fields("购买内容").Value = myrs_.Fields("购买内容").Value
                  mytemp.Fields("3点1线").Value = myrs_.Fields("3点1线").Value
                  mytemp.Fields("站内推荐").Value = myrs_.Fields("站内推荐").Value
                  mytemp.Fields("购买价格").Value = myrs_.Fields("购买价格").Value

                  ' Update writes the pending AddNew row; Close then frees mytemp for the next
                  ' checked box.
                  mytemp.Update()
                  mytemp.Close()
                End If
                ' myrs_ is closed whether or not the queue had rows, so it can be reopened for the
                ' next checked box.
                myrs_.Close()

              End If

            End If
          Next

        ElseIf GetLeftRadio.Checked Then

          ' Left radio: addresses are handed out in rotation. mqfd1 is set once, here, and carries
          ' over between checked boxes, so each task continues where the previous one stopped.
          mqfd1 = 0
          For mqfd = 0 To F1CheckBox5.Count - 1
            If CType(F1CheckBox5.Item(mqfd), CheckBox).CheckState = CheckState.Checked Then
              mcnt = 1
              uu = "" : rs = CType(F1CheckBox5.Item(mqfd), CheckBox).Text.Substring(InStr(CType(F1CheckBox5.Item(mqfd), CheckBox).Text, "_"), CType(F1CheckBox5.Item(mqfd), CheckBox).Text.Length - InStr(CType(F1CheckBox5.Item(mqfd), CheckBox).Text, "_"))
              ' Using mqfd1 as the loop variable keeps its value after Exit For. The upper limit
              ' is evaluated once. With dump [a,b,c] and a combo of 2, the first box takes a and b
              ' and exits at index 2. The second box starts at 2, takes c, wraps to 0, takes a,
              ' and exits at index 1, so it gets "c@a@". An empty dump runs no pass and leaves uu
              ' empty.
              For mqfd1 = mqfd1 To UBound(dump)
                ' The combo text is converted on every pass. A non-numeric value throws into the
                ' Catch, and 0 exits at once with uu empty.
                If mcnt <= CType(GetSourceCombo.Text, Short) Then '7-5
                  uu = uu & dump(mqfd1) & "@"
                  mcnt += 1
                Else
                  Exit For
                End If

                ' At the last index, the variable is set to -1 and Continue For jumps to Next,
                ' whose step brings it to 0, wrapping the rotation. This follows an append, so a
                ' count larger than the list repeats addresses instead of stopping: with three
                ' addresses and 5 requested, a box gets a, b, c, a, b.
                If mqfd1 = UBound(dump) Then
                  mqfd1 = -1
                  Continue For
                End If

              Next
              ' uu is empty when dump has no entries or the combo count is 0. In that case no task
              ' is written for this box, and unlike the Right branch no message is shown.
              If uu <> "" Then
                uu1 = "select * from [" & Replace(rs, "]", "") & "_转发队列]"
                myrs_.Open(uu1, mycnn, 3, 3, -1)
                If Not myrs_.EOF And Not myrs_.BOF Then


                  mygjc = "select * from 待转发任务表"
                  mytemp.Open(mygjc, mycnn, 3, 3, -1)

                  mytemp.AddNew()
                  mytemp.Fields("转发队列号").Value = 0
                  mytemp.Fields("登陆跳转队列").Value = uu.Split("@").Length - 1
                  mytemp.Fields("登陆跳转地址").Value = uu

                  mytemp.Fields("发布日期").Value = mylddateto
                  '12-20
                  mytemp.Fields("网站到期").Value = myrs_.Fields("网站到期").Value
                  mytemp.Fields("到期后发布").Value = myrs_.Fields("到期后发布").Value


                  mytemp.Fields("归属").Value = myrs_.Fields("归属").Value   '12-19
                  mytemp.Fields("队列名称").Value = myrs_.Fields("队列名称").Value
                  mytemp.Fields("目标网址").Value = myrs_.Fields("目标网址").Value
                  '7-5
                  mytemp.Fields("转发账号").Value = myrs_.Fields("转发账号").Value
                  '7-5
                  mytemp.Fields("网站账号").Value = myrs_.Fields("网站账号").Value
                  mytemp.Fields("网站密码").Value = myrs_.Fields("网站密码").Value
                  mytemp.Fields("转发栏目").Value = myrs_.Fields("转发栏目").Value
                  mytemp.Fields("标题内容").Value = myrs_.Fields("标题内容").Value
                  mytemp.Fields("文章内容").Value = myrs_.Fields("文章内容").Value
                  mytemp.Fields("登陆验证码").Value = myrs_.Fields("登陆验证码").Value
                  mytemp.Fields("发布验证码").Value = myrs_.Fields("发布验证码").Value
                  mytemp.Fields("登陆接口").Value = myrs_.Fields("登陆接口").Value
                  mytemp.Fields("发布接口").Value = myrs_.Fields("发布接口").Value
                  mytemp.Fields("保留文字").Value = myrs_.Fields("保留文字").Value
                  mytemp.Fields("过滤标记").Value = myrs_.Fields("过滤标记").Value
                  mytemp.Fields("是否加图").Value = myrs_.Fields("是否加图").Value
                  mytemp.Fields("正文内链").Value = myrs_.Fields("正文内链").Value
                  mytemp.Fields("文章标签").Value = myrs_.Fields("文章标签").Value
                  mytemp.Fields("每天发布篇数").Value = myrs_.Fields("每天发布篇数").Value
                  mytemp.Fields("站内栏目").Value = myrs_.Fields("站内栏目").Value
                  mytemp.Fields("记录链接").Value = myrs_.Fields("记录链接").Value

                  mytemp.Fields("任务编号").Value = myrs_.Fields("任务编号").Value '3-20
                  mytemp.Fields("QQ号码").Value = myrs_.Fields("QQ号码").Value

                  mytemp.Fields("标记").Value = myrs_.Fields("标记").Value
                  mytemp.Fields("驱动").Value = myrs_.Fields("驱动").Value
                  mytemp.Fields("摸拟").Value = myrs_.Fields("摸拟").Value
                  mytemp.Fields("附加").Value = myrs_.Fields("附加").Value
                  mytemp.Fields("认证").Value = myrs_.Fields("认证").Value
                  mytemp.Fields("IP").Value = myrs_.Fields("IP").Value
                  mytemp.Fields("处理").Value = myrs_.Fields("处理").Value
                  mytemp.Fields("提取其他栏目").Value = myrs_.Fields("提取其他栏目").Value
                  mytemp.Fields("复发").Value = myrs_.Fields("复发").Value
                  mytemp.Fields("IP池").Value = myrs_.Fields("IP池").Value
                  mytemp.Fields("IP端口").Value = myrs_.Fields("IP端口").Value
                  mytemp.Fields("备用").Value = myrs_.Fields("备用").Value
                  mytemp.Fields("队列状态").Value = myrs_.Fields("队列状态").Value
                  mytemp.Fields("驱动验证码").Value = myrs_.Fields("驱动验证码").Value
                  mytemp.Fields("发布即采集").Value = myrs_.Fields("发布即采集").Value
                  mytemp.Fields("代理账号").Value = myrs_.Fields("代理账号").Value
                  mytemp.Fields("发布驱动验证码").Value = myrs_.Fields("发布驱动验证码").Value
                  mytemp.Fields("购买内容").Value = myrs_.Fields("购买内容").Value
                  mytemp.Fields("3点1线").Value = myrs_.Fields("3点1线").Value
                  mytemp.Fields("站内推荐").Value = myrs_.Fields("站内推荐").Value
                  mytemp.Fields("购买价格").Value = myrs_.Fields("购买价格").Value

                  mytemp.Update()
                  mytemp.Close()
                End If
                myrs_.Close()
              End If
            End If
          Next

        ElseIf GetCenterRadio.Checked Then
          ' Center radio: every address box is cleared first. dump was already filled above and is
          ' not used in this branch, so the clearing only changes what the form shows afterward.
          For mqfd = 0 To F1CheckBox6.Count - 1
            CType(F1CheckBox6.Item(mqfd), CheckBox).CheckState = CheckState.Unchecked
          Next


          For mqfd = 0 To F1CheckBox5.Count - 1

            If CType(F1CheckBox5.Item(mqfd), CheckBox).CheckState = CheckState.Checked Then

              uu = "" : rs = CType(F1CheckBox5.Item(mqfd), CheckBox).Text.Substring(InStr(CType(F1CheckBox5.Item(mqfd), CheckBox).Text, "_"), CType(F1CheckBox5.Item(mqfd), CheckBox).Text.Length - InStr(CType(F1CheckBox5.Item(mqfd), CheckBox).Text, "_"))
              uu1 = "select * from [" & Replace(rs, "]", "") & "_转发队列]"
              ' This branch has no uu check, so every checked box whose queue table has rows gets
              ' a task.
              myrs_.Open(uu1, mycnn, 3, 3, -1)
              If Not myrs_.EOF And Not myrs_.BOF Then

                mygjc = "select * from 待转发任务表"
                mytemp.Open(mygjc, mycnn, 3, 3, -1)


                mytemp.AddNew()
                mytemp.Fields("转发队列号").Value = 0
                ' The address count comes straight from the combo rather than from uu, so it can
                ' be non-zero while no address is stored.
                mytemp.Fields("登陆跳转队列").Value = CType(GetSourceCombo.Text, Short) '12-14
                ' Each pass assigns the field its own value joined with "", which adds no text. N
                ' only sets how many times this happens, and no address from dump is written.
                For mcnt = 1 To CType(GetSourceCombo.Text, Short)
                  mytemp.Fields("登陆跳转地址").Value = mytemp.Fields("登陆跳转地址").Value & ""
                Next

                mytemp.Fields("发布日期").Value = mylddateto
                '12-20
                mytemp.Fields("网站到期").Value = myrs_.Fields("网站到期").Value
                mytemp.Fields("到期后发布").Value = myrs_.Fields("到期后发布").Value


                mytemp.Fields("归属").Value = myrs_.Fields("归属").Value   '12-19
                mytemp.Fields("队列名称").Value = myrs_.Fields("队列名称").Value
                mytemp.Fields("目标网址").Value = myrs_.Fields("目标网址").Value
                '7-5
                mytemp.Fields("转发账号").Value = myrs_.Fields("转发账号").Value
                '7-5
                mytemp.Fields("网站账号").Value = myrs_.Fields("网站账号").Value
                mytemp.Fields("网站密码").Value = myrs_.Fields("网站密码").Value
                mytemp.Fields("转发栏目").Value = myrs_.Fields("转发栏目").Value
                mytemp.Fields("标题内容").Value = myrs_.Fields("标题内容").Value
                mytemp.Fields("文章内容").Value = myrs_.Fields("文章内容").Value
                mytemp.Fields("登陆验证码").Value = myrs_.Fields("登陆验证码").Value
                mytemp.Fields("发布验证码").Value = myrs_.Fields("发布验证码").Value
                mytemp.Fields("登陆接口").Value = myrs_.Fields("登陆接口").Value
                mytemp.Fields("发布接口").Value = myrs_.Fields("发布接口").Value
                mytemp.Fields("保留文字").Value = myrs_.Fields("保留文字").Value
                mytemp.Fields("过滤标记").Value = myrs_.Fields("过滤标记").Value
                mytemp.Fields("是否加图").Value = myrs_.Fields("是否加图").Value
                mytemp.Fields("正文内链").Value = myrs_.Fields("正文内链").Value
                mytemp.Fields("文章标签").Value = myrs_.Fields("文章标签").Value
                mytemp.Fields("每天发布篇数").Value = myrs_.Fields("每天发布篇数").Value
                mytemp.Fields("站内栏目").Value = myrs_.Fields("站内栏目").Value

                mytemp.Fields("记录链接").Value = myrs_.Fields("记录链接").Value

                mytemp.Fields("任务编号").Value = myrs_.Fields("任务编号").Value '3-20
                mytemp.Fields("QQ号码").Value = myrs_.Fields("QQ号码").Value

                mytemp.Fields("标记").Value = myrs_.Fields("标记").Value
                mytemp.Fields("驱动").Value = myrs_.Fields("驱动").Value
                mytemp.Fields("摸拟").Value = myrs_.Fields("摸拟").Value
                mytemp.Fields("附加").Value = myrs_.Fields("附加").Value
                mytemp.Fields("认证").Value = myrs_.Fields("认证").Value
                mytemp.Fields("IP").Value = myrs_.Fields("IP").Value
                mytemp.Fields("处理").Value = myrs_.Fields("处理").Value
                mytemp.Fields("提取其他栏目").Value = myrs_.Fields("提取其他栏目").Value
                mytemp.Fields("复发").Value = myrs_.Fields("复发").Value
                mytemp.Fields("IP池").Value = myrs_.Fields("IP池").Value
                mytemp.Fields("IP端口").Value = myrs_.Fields("IP端口").Value
                mytemp.Fields("备用").Value = myrs_.Fields("备用").Value
                mytemp.Fields("队列状态").Value = myrs_.Fields("队列状态").Value
                mytemp.Fields("驱动验证码").Value = myrs_.Fields("驱动验证码").Value
                mytemp.Fields("发布即采集").Value = myrs_.Fields("发布即采集").Value
                mytemp.Fields("代理账号").Value = myrs_.Fields("代理账号").Value
                mytemp.Fields("发布驱动验证码").Value = myrs_.Fields("发布驱动验证码").Value
                mytemp.Fields("购买内容").Value = myrs_.Fields("购买内容").Value
                mytemp.Fields("3点1线").Value = myrs_.Fields("3点1线").Value
                mytemp.Fields("站内推荐").Value = myrs_.Fields("站内推荐").Value
                mytemp.Fields("购买价格").Value = myrs_.Fields("购买价格").Value

                mytemp.Update()
                mytemp.Close()

              End If
              myrs_.Close()

            End If
          Next

        ElseIf GetModeRadio.Checked Then
          ' Mode radio: the same steps as the Center branch. The address boxes are cleared, and
          ' tasks are written with the combo count and no addresses.
          For mqfd = 0 To F1CheckBox6.Count - 1
            CType(F1CheckBox6.Item(mqfd), CheckBox).CheckState = CheckState.Unchecked
          Next

          For mqfd = 0 To F1CheckBox5.Count - 1
            If CType(F1CheckBox5.Item(mqfd), CheckBox).CheckState = CheckState.Checked Then
              uu = "" : rs = CType(F1CheckBox5.Item(mqfd), CheckBox).Text.Substring(InStr(CType(F1CheckBox5.Item(mqfd), CheckBox).Text, "_"), CType(F1CheckBox5.Item(mqfd), CheckBox).Text.Length - InStr(CType(F1CheckBox5.Item(mqfd), CheckBox).Text, "_"))
              uu1 = "select * from [" & Replace(rs, "]", "") & "_转发队列]"
              myrs_.Open(uu1, mycnn, 3, 3, -1)
              If Not myrs_.EOF And Not myrs_.BOF Then

                mygjc = "select * from 待转发任务表"
                mytemp.Open(mygjc, mycnn, 3, 3, -1)


                mytemp.AddNew()
                mytemp.Fields("转发队列号").Value = 0
                mytemp.Fields("登陆跳转队列").Value = CType(GetSourceCombo.Text, Short)
                For mcnt = 1 To CType(GetSourceCombo.Text, Short)
                  mytemp.Fields("登陆跳转地址").Value = mytemp.Fields("登陆跳转地址").Value & ""
                Next

                mytemp.Fields("发布日期").Value = mylddateto
                '12-20
                mytemp.Fields("网站到期").Value = myrs_.Fields("网站到期").Value
                mytemp.Fields("到期后发布").Value = myrs_.Fields("到期后发布").Value

                mytemp.Fields("归属").Value = myrs_.Fields("归属").Value   '12-19
                mytemp.Fields("队列名称").Value = myrs_.Fields("队列名称").Value
                mytemp.Fields("目标网址").Value = myrs_.Fields("目标网址").Value
                '7-5
                mytemp.Fields("转发账号").Value = myrs_.Fields("转发账号").Value
                '7-5
                mytemp.Fields("网站账号").Value = myrs_.Fields("网站账号").Value
                mytemp.Fields("网站密码").Value = myrs_.Fields("网站密码").Value
                mytemp.Fields("转发栏目").Value = myrs_.Fields("转发栏目").Value
                mytemp.Fields("标题内容").Value = myrs_.Fields("标题内容").Value
                mytemp.Fields("文章内容").Value = myrs_.Fields("文章内容").Value
                mytemp.Fields("登陆验证码").Value = myrs_.Fields("登陆验证码").Value
                mytemp.Fields("发布验证码").Value = myrs_.Fields("发布验证码").Value
                mytemp.Fields("登陆接口").Value = myrs_.Fields("登陆接口").Value
                mytemp.Fields("发布接口").Value = myrs_.Fields("发布接口").Value
                mytemp.Fields("保留文字").Value = myrs_.Fields("保留文字").Value
                mytemp.Fields("过滤标记").Value = myrs_.Fields("过滤标记").Value
                mytemp.Fields("是否加图").Value = myrs_.Fields("是否加图").Value
                mytemp.Fields("正文内链").Value = myrs_.Fields("正文内链").Value
                mytemp.Fields("文章标签").Value = myrs_.Fields("文章标签").Value
                mytemp.Fields("每天发布篇数").Value = myrs_.Fields("每天发布篇数").Value
                mytemp.Fields("站内栏目").Value = myrs_.Fields("站内栏目").Value
                mytemp.Fields("记录链接").Value = myrs_.Fields("记录链接").Value

                mytemp.Fields("任务编号").Value = myrs_.Fields("任务编号").Value '3-20
                mytemp.Fields("QQ号码").Value = myrs_.Fields("QQ号码").Value

                mytemp.Fields("标记").Value = myrs_.Fields("标记").Value
                mytemp.Fields("驱动").Value = myrs_.Fields("驱动").Value
                mytemp.Fields("摸拟").Value = myrs_.Fields("摸拟").Value
                mytemp.Fields("附加").Value = myrs_.Fields("附加").Value
                mytemp.Fields("认证").Value = myrs_.Fields("认证").Value
                mytemp.Fields("IP").Value = myrs_.Fields("IP").Value
                mytemp.Fields("处理").Value = myrs_.Fields("处理").Value
                mytemp.Fields("提取其他栏目").Value = myrs_.Fields("提取其他栏目").Value
                mytemp.Fields("复发").Value = myrs_.Fields("复发").Value
                mytemp.Fields("IP池").Value = myrs_.Fields("IP池").Value
                mytemp.Fields("IP端口").Value = myrs_.Fields("IP端口").Value
                mytemp.Fields("备用").Value = myrs_.Fields("备用").Value
                mytemp.Fields("队列状态").Value = myrs_.Fields("队列状态").Value
                mytemp.Fields("驱动验证码").Value = myrs_.Fields("驱动验证码").Value
                mytemp.Fields("发布即采集").Value = myrs_.Fields("发布即采集").Value
                mytemp.Fields("代理账号").Value = myrs_.Fields("代理账号").Value
                mytemp.Fields("发布驱动验证码").Value = myrs_.Fields("发布驱动验证码").Value
                mytemp.Fields("购买内容").Value = myrs_.Fields("购买内容").Value
                mytemp.Fields("3点1线").Value = myrs_.Fields("3点1线").Value
                mytemp.Fields("站内推荐").Value = myrs_.Fields("站内推荐").Value
                mytemp.Fields("购买价格").Value = myrs_.Fields("购买价格").Value

                mytemp.Update()
                mytemp.Close()

              End If
              myrs_.Close()
            End If

          Next

        End If

        ' mymemo collects the queue name of each deleted duplicate, followed by "+".
        Dim mymemo As String = ""
        ' Duplicate pass. Each row carrying this run's date string is checked against rows of the
        ' same queue stored before it (a lower ID), under this string or another.
        mytemp.Open("select * from 待转发任务表 where 发布日期 = '" & mylddateto & "'", mycnn, 3, 3, -1)

        While Not mytemp.EOF And Not mytemp.BOF
          ' The ID goes into the SQL as a bare number. Single quotes in the queue name are doubled
          ' so the name stays inside the string literal.
          myrs_.Open("select * from 待转发任务表 where ID < " & mytemp.Fields("ID").Value & " and 队列名称 ='" & Replace(mytemp.Fields("队列名称").Value & "", "'", "''") & "'", mycnn, 3, 3, -1)
          While Not myrs_.EOF And Not myrs_.BOF
            ' Only the date part is compared. An earlier row for the same day, under the same
            ' string or another (for example with a different time), counts as already queued,
            ' and the later row is deleted by its ID.
            If FormatDateTime(mytemp.Fields("发布日期").Value, DateFormat.ShortDate) = FormatDateTime(myrs_.Fields("发布日期").Value, DateFormat.ShortDate) Then
              mymemo = mymemo & myrs_.Fields("队列名称").Value & "+"
              ' The delete runs through myrs on the same connection. mytemp is a static snapshot
              ' opened before any delete, so MoveNext below still steps to this run's next row.
              rs = "delete from 待转发任务表 where ID = " & mytemp.Fields("ID").Value
              myrs.Open(rs, mycnn, 3, 3, -1)
              ' One earlier match is enough, so the remaining earlier rows are not checked.
              Exit While
            End If
            myrs_.MoveNext()
          End While
          ' myrs_ is closed before the next row so it can be reopened with that row's ID.
          myrs_.Close()
          mytemp.MoveNext()
        End While
        mytemp.Close()


        ' If any duplicate was removed, no summary row or list line is added, although the
        ' non-duplicate tasks inserted above stay in the table.
        If mymemo <> "" Then
          formstatus.Show()
          formstatus.Button12.Visible = True
          formstatus.GetUrlTextBox.Left = 17
          formstatus.GetUrlTextBox.Top = 9
          formstatus.GetUrlTextBox.Width = 255
          formstatus.GetUrlTextBox.Height = 57
          formstatus.GetUrlTextBox.Text = ""
          formstatus.GetUrlTextBox.Visible = True
          ' mymemo ends with "+", so Split leaves an empty last element. The loop stops one short
          ' of UBound to skip it: "A+B+" gives A, B and "", and only A and B are shown.
          Dim myarraymemo() As String = Split(mymemo, "+")


          ' The heading says tasks already queued are dropped and no new queue is built. The names
          ' follow, separated by spaces.
          formstatus.GetUrlTextBox.Text = "已经在队列中的任务会抛出，不会建立新的任务队列！"
          For mqfd = 0 To UBound(myarraymemo) - 1
            formstatus.GetUrlTextBox.Text = formstatus.GetUrlTextBox.Text & myarraymemo(mqfd) & " "
          Next
        Else
          ' Reopening by the date string counts this run's rows that survived the duplicate pass.
          ' The static cursor gives an exact RecordCount.
          mytemp.Open("select * from 待转发任务表 where 发布日期 = '" & mylddateto & "'", mycnn, 3, 3, -1)
          ' The summary row links the run to its date string through 站点ID, and 每天发布 holds the task
          ' count.
          myrs_.Open("select * from 立即录入目标新闻网站", mycnn, 3, 3, -1)
          myrs_.AddNew()
          myrs_.Fields("站名").Value = "立即录入目标新闻网站"
          myrs_.Fields("每天发布").Value = mytemp.RecordCount
          myrs_.Fields("合作类型").Value = 0
          myrs_.Fields("URL地址").Value = "后台转发队列"
          myrs_.Fields("站点ID").Value = mylddateto
          myrs_.Update()
          myrs_.Close()
          ' The list line mirrors the summary row: the name, the count, the fixed queue label, an
          ' immediate-send label and the date string.
          item = GetResultList.Items.Add("立即录入目标新闻网站")
          item.SubItems.Add(mytemp.RecordCount) '转发队列总数
          item.SubItems.Add("后台转发队列")
          item.SubItems.Add("立即转发")
          item.SubItems.Add(mylddateto)
          ' Every even-numbered line from the second on gets a light gray background, which
          ' stripes the list. Only the line just added is shaded here.
          If GetResultList.Items.Count > 1 And GetResultList.Items.Count Mod 2 = 0 Then
            GetResultList.Items(GetResultList.Items.Count - 1).BackColor = Color.FromArgb(240, 240, 240)
          End If


          mytemp.Close()
          mycnn.Close()
          ShowStatus("队列建立完成，您可以去后台转发队列列表中查看。")

        End If

      End If

    Catch ex As Exception

      ' State 1 is ADO's open state. The connection is closed so the same object can open the
      ' error database.
      If mycnn.State = 1 Then mycnn.Close()


      ' The error log is a separate Jet file beside the executable. Each failure adds one row
      ' holding the message, a fixed page label and the current time.
      mycnn.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\系统错误信息.mdb")
      rs = "select * from 系统错误信息"
      myrs_.Open(rs, mycnn, 3, 3, -1)
      myrs_.AddNew()
      myrs_.Fields("系统错误").Value = ex.Message
      myrs_.Fields("页面").Value = "创建今日或者明日的转发队列"
      myrs_.Fields("日期").Value = Now
      myrs_.Update()
      myrs_.Close()

      mycnn.Close()
      ' The user sees the same exception message that was logged, after a failure prefix.
      ShowStatus("初始化转发队列失败：" & ex.Message)
    End Try
  End Sub
End Class

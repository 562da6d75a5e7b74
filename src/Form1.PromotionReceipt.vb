' Creates a promotion stock-in receipt from the checked product boxes in F1CheckBox1, and can also
' check all of those boxes at once. SaveCheckedRecords picks a free receipt key from the entered
' date and time. It then writes one header row to 入库商品列表 and one detail row to 入库商品明细 for each
' checked box. Each detail row is filled from enabled form controls and from the matching 推广商品表
' row, which OpenWithTextParameter fetches. Both tables share one connection to 推广列表.mdb beside
' the executable, and Recordset5 is reused for each step. Any exception is written to 收支日记.mdb and
' reported through ShowStatus.
Option Explicit On
Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' The receipt key ds goes into the header's 序号, every detail's 入库单号 and the new result-list
    ''' row, so all three agree. The checked count cc becomes the header's 推广数量.
    ''' </summary>
    Private Sub SaveCheckedRecords(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim nn As Short
        Dim F1Conn As ADODB.Connection, ls As ListViewItem = New ListViewItem
        Dim cc As Short
        Dim ds As DateTime
        Dim Recordset5 As ADODB.Recordset, Recordset6 As ADODB.Recordset
        Dim s1 As Short, str61 As String, pp As String

        F1Conn = New ADODB.Connection
        Recordset5 = New ADODB.Recordset
        Recordset6 = New ADODB.Recordset


        Try

            ' An empty collection means no product conditions have been added yet. No connection
            ' is open at this point, so leaving needs no cleanup.
            If F1CheckBox1.Count = 0 Then
                ShowStatus("请添加商品条件！")
                Exit Sub

            End If

            Dim dateText As String
            dateText = TextBox10.Text & " " & TextBox9.Text


            ' FormatDateTime returns text, which is converted back into ds. If the date and time
            ' boxes do not together form a parseable date, the conversion throws into the Catch
            ' block before any database work.
            ds = FormatDateTime(dateText, DateFormat.GeneralDate)

            F1Conn.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\推广列表.mdb ")
            cc = 0
            For nn = 0 To F1CheckBox1.Count - 1


                If CType(F1CheckBox1.Item(nn), CheckBox).CheckState = CheckState.Checked Then
                    cc = cc + 1
                End If
            Next


            ' Boxes exist but none is checked. The connection is already open here, so it is
            ' closed before leaving.
            If cc = 0 Then
                ShowStatus("请添加商品条件！")
                F1Conn.Close()
                Exit Sub
            End If

            ' Finds an unused key. While a header whose 序号 matches the date text exists, ds moves
            ' forward one day and keeps its time of day. For example, if the entered day and the
            ' next day are both taken, the loop runs three queries and ds ends two days later.
            Do

                pp = "select * from 入库商品列表 where 序号  like ?"

                OpenWithTextParameter(Recordset5, F1Conn, pp, CStr(ds))
                If Not Recordset5.EOF And Not Recordset5.BOF Then

                    ds = FormatDateTime(DateAdd("d", 1, ds), DateFormat.GeneralDate)
                    Recordset5.Close()

                Else
                    '如果原库存表中没有相同日期记录，则
                    Exit Do

                End If

            Loop


            ' Recordset5 is still open on the empty result of the last lookup, with an optimistic
            ' lock, so AddNew appends the header to 入库商品列表.
            Recordset5.AddNew()
            Recordset5.Fields("商品名称").Value = "推广商品"
            Recordset5.Fields("推广数量").Value = cc
            Recordset5.Fields("取消数量").Value = 0
            Recordset5.Fields("处理状态").Value = "新生成"
            Recordset5.Fields("序号").Value = ds
            Recordset5.Update()

            Recordset5.Close()

            pp = "select * from 入库商品明细 where 入库单号 is null "


            ' The query only serves to get an updatable recordset on 入库商品明细 for appending rows.
            ' Any rows it returns are left untouched.
            Recordset5.Open(pp, F1Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

            For nn = 0 To F1CheckBox1.Count - 1

                If CType(F1CheckBox1.Item(nn), CheckBox).CheckState = CheckState.Checked Then
                    ' s1 is the 1-based position of the first ":", and the product number is the
                    ' text before it. For example, "A12:红" gives s1 = 4 and "A12". Text without
                    ' ":" gives s1 = 0, so Substring(0, -1) throws and the error is logged.
                    s1 = InStr(1, CType(F1CheckBox1.Item(nn), CheckBox).Text, ":", CompareMethod.Binary)

                    str61 = "select * from 推广商品表 where 商品编号 like ?"

                    ' Looks up the product number taken from the box text. If nothing matches,
                    ' reading Recordset6 fields below raises an ADO error that lands in the Catch
                    ' block.
                    OpenWithTextParameter(Recordset6, F1Conn, str61, CType(F1CheckBox1.Item(nn), CheckBox).Text.Substring(0, s1 - 1))

                    Recordset5.AddNew()
                    Recordset5.Fields("入库单号").Value = ds
                    Recordset5.Fields("入库数量").Value = 0
                    Recordset5.Fields("库存商品编号").Value = Recordset6.Fields("商品编号").Value
                    ' Stores the CheckState enum as its number: 0 unchecked, 1 checked, 2
                    ' indeterminate.
                    Recordset5.Fields("库存类型").Value = CheckBox52.CheckState
                    ' Form values are written only for enabled controls. A disabled control leaves
                    ' that field at the new row's default.
                    If TextBox6.Enabled = True Then
                        Recordset5.Fields("计量单位").Value = TextBox6.Text
                    End If
                    If TextBox52.Enabled = True Then
                        Recordset5.Fields("型式编码").Value = TextBox52.Text
                    End If
                    If TextBox42.Enabled = True Then
                        Recordset5.Fields("商品条码").Value = TextBox42.Text
                    End If
                    If TextBox3.Enabled = True Then
                        Recordset5.Fields("规格").Value = TextBox3.Text
                    End If
                    If TextBox2.Enabled = True Then
                        Recordset5.Fields("花号").Value = TextBox2.Text
                    End If
                    If ComboBox20.Enabled = True Then
                        Recordset5.Fields("颜色").Value = ComboBox20.Text
                    End If

                    If GetContentTextBox2.Enabled = True Then
                        Recordset5.Fields("尺寸").Value = GetContentTextBox2.Text
                    End If
                    If GetKeywordTextBox2.Enabled = True Then
                        Recordset5.Fields("关键词").Value = GetKeywordTextBox2.Text
                    End If
                    If GetTitleTextBox.Enabled = True Then
                        Recordset5.Fields("标题").Value = GetTitleTextBox.Text
                    End If
                    If GetUrlTextBox.Enabled = True Then
                        Recordset5.Fields("网址").Value = GetUrlTextBox.Text
                    End If

                    If TextBox8.Enabled = True Then
                        ' An empty box is stored as "0" rather than as empty text. The same
                        ' applies to 扩展属性1 below.
                        Recordset5.Fields("预警库存").Value = If(TextBox8.Text = "", "0", TextBox8.Text)
                    End If
                    If TextBox7.Enabled = True Then
                        Recordset5.Fields("扩展属性1").Value = If(TextBox7.Text = "", "0", TextBox7.Text)
                    End If

                    ' The rest of the row is copied field by field from the matched 推广商品表 record,
                    ' so both tables need columns with these names.
                    Recordset5.Fields("商品名称").Value = Recordset6.Fields("商品名称").Value
                    Recordset5.Fields("供应商编码").Value = Recordset6.Fields("供应商编码").Value
                    Recordset5.Fields("仓库").Value = Recordset6.Fields("仓库").Value
                    Recordset5.Fields("库位").Value = Recordset6.Fields("库位").Value
                    Recordset5.Fields("规定天数").Value = Recordset6.Fields("规定天数").Value
                    Recordset5.Fields("保护期").Value = Recordset6.Fields("保护期").Value
                    Recordset5.Fields("扩展属性2").Value = Recordset6.Fields("扩展属性2").Value
                    Recordset5.Fields("扩展属性3").Value = Recordset6.Fields("扩展属性3").Value
                    Recordset5.Fields("扩展属性4").Value = Recordset6.Fields("扩展属性4").Value
                    Recordset5.Fields("扩展属性5").Value = Recordset6.Fields("扩展属性5").Value
                    Recordset5.Fields("扩展属性6").Value = Recordset6.Fields("扩展属性6").Value
                    Recordset5.Fields("扩展属性7").Value = Recordset6.Fields("扩展属性7").Value
                    Recordset5.Fields("扩展属性8").Value = Recordset6.Fields("扩展属性8").Value
                    Recordset5.Fields("扩展属性9").Value = Recordset6.Fields("扩展属性9").Value
                    Recordset5.Fields("分类1").Value = Recordset6.Fields("分类1").Value
                    Recordset5.Fields("分类2").Value = Recordset6.Fields("分类2").Value
                    Recordset5.Fields("分类3").Value = Recordset6.Fields("分类3").Value
                    Recordset5.Fields("分类4").Value = Recordset6.Fields("分类4").Value
                    Recordset5.Fields("进仓验货要求").Value = Recordset6.Fields("进仓验货要求").Value
                    Recordset5.Fields("出仓验货要求").Value = Recordset6.Fields("出仓验货要求").Value
                    Recordset5.Fields("包装员注意事项").Value = Recordset6.Fields("包装员注意事项").Value
                    Recordset5.Fields("运费").Value = Recordset6.Fields("运费").Value
                    Recordset5.Fields("赠品").Value = Recordset6.Fields("赠品").Value
                    Recordset5.Fields("装箱清单").Value = Recordset6.Fields("装箱清单").Value
                    Recordset5.Fields("颜色分类1").Value = Recordset6.Fields("颜色分类1").Value
                    Recordset5.Fields("颜色分类2").Value = Recordset6.Fields("颜色分类2").Value
                    Recordset5.Fields("颜色分类3").Value = Recordset6.Fields("颜色分类3").Value
                    Recordset5.Fields("尺寸分类1").Value = Recordset6.Fields("尺寸分类1").Value
                    Recordset5.Fields("尺寸分类2").Value = Recordset6.Fields("尺寸分类2").Value
                    Recordset5.Fields("尺寸分类3").Value = Recordset6.Fields("尺寸分类3").Value
                    Recordset5.Fields("包装材料").Value = Recordset6.Fields("包装材料").Value
                    Recordset5.Fields("商品标签").Value = Recordset6.Fields("商品标签").Value
                    Recordset5.Fields("包装要求").Value = Recordset6.Fields("包装要求").Value
                    Recordset5.Fields("温馨提示").Value = Recordset6.Fields("温馨提示").Value
                    Recordset5.Fields("单品毛重").Value = Recordset6.Fields("单品毛重").Value
                    Recordset5.Fields("单品净重").Value = Recordset6.Fields("单品净重").Value
                    Recordset5.Fields("单品长").Value = Recordset6.Fields("单品长").Value
                    Recordset5.Fields("单品宽").Value = Recordset6.Fields("单品宽").Value
                    Recordset5.Fields("单品高").Value = Recordset6.Fields("单品高").Value
                    Recordset5.Update()
                    ' Closed on each pass so the next checked box can reopen it with a new lookup.
                    Recordset6.Close()
                End If


            Next

            Recordset5.Close()


            ' Shows the new header in GetResultList with columns in this order: name, count,
            ' status, cancelled count, key.
            ls = GetResultList.Items.Add("推广商品")
            ls.SubItems.Add(CStr(cc))
            ls.SubItems.Add("新生成")
            ls.SubItems.Add("0")
            ls.SubItems.Add(CStr(ds))

            ' Shades even-numbered rows. After the second item is added, Count is 2 and that row
            ' turns light gray, while the third row keeps the default color.
            If GetResultList.Items.Count > 1 And GetResultList.Items.Count Mod 2 = 0 Then

                GetResultList.Items.Item(GetResultList.Items.Count - 1).BackColor = Color.FromArgb(240, 240, 240)

            End If
            F1Conn.Close()
            ShowStatus("新生成推广入库单！")

        Catch ex As Exception

            ' The failure may come before or after the connection opened, so it is closed only
            ' when open, which frees F1Conn for the log database.
            If F1Conn.State = ADODB.ObjectStateEnum.adStateOpen Then
                F1Conn.Close()
            End If

            ' Records the exception message under a fixed category with the current time in the
            ' 收支日记 table.
            F1Conn.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\收支日记.mdb")

            pp = "select * from 收支日记"
            Recordset5.Open(pp, F1Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

            Recordset5.AddNew()
            Recordset5.Fields("事由").Value = ex.Message()
            Recordset5.Fields("类别").Value = "本地程序执行错误"
            Recordset5.Fields("时间").Value = Now()

            Recordset5.Update()
            Recordset5.Close()

            F1Conn.Close()

            ShowStatus("选择入库单出错，信息已经保存！错误信息是：" & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Opens rs on a parameterised text query bound to conn, passing value as the single ?
    ''' placeholder. The static, optimistic cursor lets callers test EOF and BOF, read fields and
    ''' call AddNew. rs is a reference, so the caller's recordset is the one opened, and it must be
    ''' closed before it is passed in again.
    ''' </summary>
    Private Sub OpenWithTextParameter(ByVal rs As ADODB.Recordset, ByVal conn As ADODB.Connection, ByVal sql As String, ByVal value As String)
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = conn
        cmd.CommandText = sql
        cmd.CommandType = ADODB.CommandTypeEnum.adCmdText
        ' The declared size is the value's length, but at least 1, so an empty string still gets a
        ' nonzero size for this variable-length parameter.
        cmd.Parameters.Append(cmd.CreateParameter("p1", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, value.Length), value))
        rs.Open(cmd, Type.Missing, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
    End Sub

    ''' <summary>
    ''' Sets every box in F1CheckBox1 to checked. With an empty collection nothing happens.
    ''' </summary>
    Private Sub CheckAll(ByVal sender As System.Object, ByVal e As System.EventArgs)
        '入库单全选框的代码.

        If F1CheckBox1.Count > 0 Then
            For n As Short = 0 To F1CheckBox1.Count - 1

                CType(F1CheckBox1.Item(n), CheckBox).CheckState = CheckState.Checked

            Next


        End If


    End Sub

End Class

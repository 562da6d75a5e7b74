' Builds and manages the group check boxes and records the outcome of failures. LoadCheckBoxes
' reads the group table in user.mdb, stacks one check box per group in the result panel, and wires
' each box to postFirstcheckBox_Click. That handler uses GetUserLabel and postFirstCheckTime as
' state shared between clicks. CheckAllBoxes, InvertSelection and DeleteCheckedGroups act on the
' F1CheckBox3 list of second-panel boxes. A delete empties each checked group's table in a
' per-group database file, removes the group row, then clears both panels and rebuilds them
' through LoadArticleCheckBoxes. Each database method writes any exception into the 用户操作日志 table
' of log.mdb and reports it through ShowStatus.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Public F1CheckBox2 As ArrayList
    Public postFirstCheckTime As Date

    ''' <summary>
    ''' A click on a group entry remembers the group and the time; a second click on the same group
    ''' within the minute shows the entry in the status window.
    ''' </summary>
    Public Sub postFirstcheckBox_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim entry As String = CType(sender, CheckBox).Text
        Dim pos As Integer = InStr(entry, "本组共有")
        If pos > 0 Then
            ' DateDiff "n" counts minute boundaries crossed, not elapsed seconds. A first click at
            ' 10:00:05 and a second at 10:01:55 give 1, which passes. Before any click,
            ' postFirstCheckTime holds the Date default, so the first click always takes the Else
            ' branch.
            If entry.Substring(0, pos - 1) = GetUserLabel().Text And DateDiff("n", postFirstCheckTime, Now) <= 1 Then
                ShowStatus(entry)
            Else
                ' InStr is 1-based, so "5本组共有贴吧3" gives pos=2 and stores "5".
                GetUserLabel().Text = entry.Substring(0, pos - 1)
                postFirstCheckTime = Now
            End If
        End If
    End Sub

    Private Sub DeleteCheckedGroups(ByVal sender As System.Object, ByVal e As System.EventArgs)
        '删除第二面板勾选分组  和 关联的分组
        Dim grid As Object
        Dim deleted As Short
        Dim conFromGroup As New ADODB.Connection
        Dim rsFromGroup As New ADODB.Recordset
        Dim conToGroup As New ADODB.Connection
        Dim rsToGroup As New ADODB.Recordset
        Dim strDelToGroup As String

        Try
            ' The timer is off during the whole delete. Every exit path below turns it back on.
            GetRefreshTimer().Enabled = False

            ' The count label must hold a number. CShort on other text throws, and the Catch block
            ' logs it.
            If CShort(GetArticleCountLabel().Text) <> 0 Then
                Dim a As Short = MsgBox("确定批量删除所勾选的分组吗？", MsgBoxStyle.OkCancel)
                ' MsgBox returns 1 when OK is pressed. Cancel leaves everything untouched.
                If a = 1 Then
                    conFromGroup.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\user.mdb", "", "", ADODB.ConnectOptionEnum.adConnectUnspecified)
                    ' The count label is taken as the number of boxes in F1CheckBox3. An index
                    ' past the list's end throws and is logged.
                    For grid = 0 To Int(GetArticleCountLabel().Text) - 1
                        If CType(F1CheckBox3(grid), CheckBox).CheckState = CheckState.Checked Then
                            ' InStr is 1-based and gives 0 when the marker is missing. So
                            ' Substring(0, j - 1) keeps the text before "|", for example
                            ' "12|title" gives j=3 and fn="12". A missing marker gives length
                            ' -1, which throws and is logged below.
                            Dim j As Short = InStr(1, CType(F1CheckBox3(grid), CheckBox).Text, "|")
                            Dim fn As String = CType(F1CheckBox3(grid), CheckBox).Text.Substring(0, j - 1)
                            Dim strFromGroup As String = "select * from 分组数据库 where 分组名称=" & CInt(fn) '根据第2面板中的分组名称获取第2面板分组名称，取到第2面板分组名称对应的分组编号
                            rsFromGroup.Open(strFromGroup, conFromGroup, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

                            ' Both flags are false only when a matching group row was found.
                            If Not rsFromGroup.EOF And Not rsFromGroup.BOF Then
                                ' The value of 分组编号得到g is appended straight after the ".mdb" file
                                ' name to form the data source. The same value then names the
                                ' table that is emptied.
                                conToGroup.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\分组数据.mdb" & rsFromGroup.Fields("分组编号得到g").Value & ";")

                                strDelToGroup = "delete * from [" & rsFromGroup.Fields("分组编号得到g").Value & "]"
                                ' Opening a recordset with a DELETE statement runs the statement
                                ' against the database.
                                rsToGroup.Open(strDelToGroup, conToGroup, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                                conToGroup.Close()
                            End If
                            ' Closing the recordset is needed because the same object is opened
                            ' again for the next statement.
                            rsFromGroup.Close()
                            ' The group row is deleted even when no matching row was found above.
                            ' In that case the statement affects nothing.
                            strFromGroup = "delete   * from [分组数据库] where 分组名称=" & CInt(fn)
                            rsFromGroup.Open(strFromGroup, conFromGroup, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                            '删除分组2成功
                            CType(F1CheckBox3(grid), CheckBox).Text = ""
                            ' The value starts at 0 and is set to 1 once any checked box has been
                            ' processed.
                            deleted = 1
                        End If
                    Next

                    ' Exit Sub here skips the timer line below, so the refresh timer is
                    ' re-enabled first.
                    If deleted <> 1 Then
                        conFromGroup.Close()
                        ShowStatus("请选择删除分组！！！")
                        GetRefreshTimer().Enabled = True
                        Exit Sub
                    Else
                        conFromGroup.Close()
                        ' Both lists and panels are emptied before reloading, so stale boxes do
                        ' not remain beside the rebuilt ones.
                        F1CheckBox3.Clear()
                        GetSettingsPanel2().Controls.Clear()
                        GetSettingsPanel2().Refresh()

                        F1CheckBox4.Clear()
                        GetContentPanel().Controls.Clear()
                        GetContentPanel().Refresh()

                        LoadArticleCheckBoxes()
                        GetSaveModeLabel().Text = 0
                    End If
                End If
            End If
            GetRefreshTimer().Enabled = True
        Catch ex As Exception
            GetRefreshTimer().Enabled = True
            ' State 1 means the connection is open. It has to be closed before the same object is
            ' reopened on log.mdb.
            If conFromGroup.State = 1 Then conFromGroup.Close()
            If conToGroup.State = 1 Then conToGroup.Close()
            conFromGroup.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\log.mdb")
            Dim strFromGroup As String = "select * from 用户操作日志"
            rsFromGroup.Open(strFromGroup, conFromGroup, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            rsFromGroup.AddNew()
            rsFromGroup.Fields("操作内容").Value = ex.Message
            rsFromGroup.Fields("操作者").Value = "系统"
            rsFromGroup.Fields("操作时间").Value = Now
            rsFromGroup.Update()
            rsFromGroup.Close()
            conFromGroup.Close()
            ShowStatus("删除勾选分组错误！" & ex.Message)
        End Try
    End Sub

    Private Sub CheckAllBoxes(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If F1CheckBox3.Count > 0 Then
            Dim i As Short
            For i = 0 To F1CheckBox3.Count - 1
                CType(F1CheckBox3(i), CheckBox).CheckState = CheckState.Checked
            Next
        End If
    End Sub

    Private Sub InvertSelection(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If F1CheckBox3.Count > 0 Then
            Dim i As Short

            For i = 0 To F1CheckBox3.Count - 1
                ' Boxes in the Indeterminate state match neither branch and stay as they are.
                If CType(F1CheckBox3(i), CheckBox).CheckState = CheckState.Checked Then
                    CType(F1CheckBox3(i), CheckBox).CheckState = CheckState.Unchecked
                ElseIf CType(F1CheckBox3(i), CheckBox).CheckState = CheckState.Unchecked Then
                    CType(F1CheckBox3(i), CheckBox).CheckState = CheckState.Checked
                End If
            Next
        End If
    End Sub

    Private Sub LoadCheckBoxes()
        Dim cn2 As New ADODB.Connection
        Dim grid As Short
        Dim rs2 As New ADODB.Recordset
        Dim sql2 As String

        Try
            cn2.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\user.mdb")
            sql2 = "select * from 分组数据库 order by 分组序号"
            rs2.Open(sql2, cn2, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

            grid = 0
            ' The loop adds to F1CheckBox2 without clearing it, and grid starts at 0. F1CheckBox2
            ' must therefore exist and be empty on entry, or grid would index boxes from an
            ' earlier load.
            Do While Not rs2.EOF And Not rs2.BOF

                Dim box2 As New CheckBox
                GetResultPanel().Controls.Add(box2)
                F1CheckBox2.Add(box2)
                If grid = 0 Then '默认第一个分组的二级列表为显示
                    F1CheckBox2(grid).Top = 5
                Else
                    ' Each box sits 5 pixels below the previous one. With a first box at Top 5 and
                    ' Height 24, the second box gets Top 5+24+5=34.
                    F1CheckBox2(grid).Top = F1CheckBox2(grid - 1).Top + F1CheckBox2(grid - 1).Height + 5 '设置第二个分组
                End If
                ' The site-delete and click handlers take everything before "本组共有" as the
                ' group name, which the site-delete handler reads as the site id.
                F1CheckBox2(grid).Text = rs2.Fields("分组名称").Value & "本组共有贴吧" & rs2.Fields("功效").Value
                F1CheckBox2(grid).Visible = True
                grid = grid + 1

                AddHandler box2.Click, AddressOf postFirstcheckBox_Click
                rs2.MoveNext()
                ' DoEvents lets the form repaint while a long group table is being loaded.
                Application.DoEvents()
            Loop
            ' After the loop, grid equals the number of boxes created.
            GetGroupCountLabel().Text = grid
            rs2.Close()
            cn2.Close()

        Catch ex As Exception
            ' The connection is closed first so the object can be reused for the error log.
            If cn2.State = 1 Then cn2.Close()
            cn2.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\log.mdb")
            sql2 = "select * from 用户操作日志"
            rs2.Open(sql2, cn2, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            rs2.AddNew()
            rs2.Fields("操作内容").Value = ex.Message
            rs2.Fields("操作者").Value = "系统"
            rs2.Fields("操作时间").Value = Now
            rs2.Update()
            rs2.Close()
            cn2.Close()
            ShowStatus("初始化刷新分组错误！" & ex.Message)
        End Try
    End Sub
End Class

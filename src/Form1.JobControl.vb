Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Pause requests as "{&lt;row index&gt;}Stop" strings, which become "{&lt;row index&gt;}Close" when
    ''' the row resumes. It stays Nothing until the first request and grows by one slot for each
    ''' request.
    ''' </summary>
    Public Shared Stopjob() As Object

    ''' <summary>
    ''' A click acts on the first selected row and chooses what to do from its status in column 3
    ''' and its job type in column 0.
    ''' </summary>
    Private Sub ProcessSelectedItem(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Jobconn As New ADODB.Connection
        Dim JobRec As New ADODB.Recordset
        Dim exit1 As Short
        Dim paused As Integer
        Dim mysql As String
        Try
            ' With nothing selected, no connection is opened and nothing changes.
            If GetResultList().SelectedItems.Count > 0 Then
                Jobconn.Open("Provider=Microsoft.JET.OLEDB.4.0;Data Source=" & Application.StartupPath & "\Data08A01.mdb")
                ' The refresh timer is off while the row and the database are being changed, and
                ' is turned back on after every branch, or by the error handler after an exception.
                GetRefreshTimer().Enabled = False
                If GetResultList().SelectedItems.Item(0).SubItems.Item(3).Text = "已停止" Then
                    GetResultList().SelectedItems.Item(0).SubItems.Item(3).Text = "正在执行"
                    ' A row paused below resumes its own job: its Stop entry becomes the Close
                    ' entry that ends the pause, and no second job is started.
                    paused = If(Stopjob Is Nothing, -1, Array.IndexOf(Stopjob, "{" & GetResultList().SelectedIndices.Item(0) & "}Stop"))
                    If paused >= 0 Then
                        Stopjob(paused) = "{" & GetResultList().SelectedIndices.Item(0) & "}Close"
                    ElseIf GetResultList().SelectedItems.Item(0).SubItems.Item(0).Text = "文本关键词查询" Then
                        ' CLng turns the job id in column 4 into a number before it is placed in
                        ' the SQL. Text that is not numeric raises an exception and ends in the
                        ' error log.
                        mysql = "select * from 任务总 where 编号=" & CLng(GetResultList().SelectedItems.Item(0).SubItems.Item(4).Text) & ""
                        JobRec.Open(mysql, Jobconn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                        ' The job receives its start time, now, and its row index in the list,
                        ' which is the same index used for stop requests.
                        Call StartArticleJob(Now, GetResultList().SelectedItems.Item(0).Index)
                        JobRec.Close()
                    ElseIf GetResultList().SelectedItems.Item(0).SubItems.Item(0).Text = "网页关键词查询" Then
                        mysql = "select * from 任务总 where 编号=" & CLng(GetResultList().SelectedItems.Item(0).SubItems.Item(4).Text) & ""
                        JobRec.Open(mysql, Jobconn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                        Call SchedulePostArticle(Now, GetResultList().SelectedItems.Item(0).Index)
                        JobRec.Close()
                    ElseIf GetResultList().SelectedItems.Item(0).SubItems.Item(0).Text = "游客顺序查询" Then
                        mysql = "select * from 任务总 where 编号=" & CLng(GetResultList().SelectedItems.Item(0).SubItems.Item(4).Text) & ""
                        JobRec.Open(mysql, Jobconn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                        JobRec.Close()
                    End If
                ElseIf GetResultList().SelectedItems.Item(0).SubItems.Item(3).Text = "已完成" Then
                    exit1 = MsgBox("该任务已完成你是否要重新运行", vbOKCancel, "系统提示")
                    If exit1 = vbOK Then
                        mysql = "select * from 任务总 where 编号=" & CLng(GetResultList().SelectedItems.Item(0).SubItems.Item(4).Text) & ""
                        JobRec.Open(mysql, Jobconn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                        ' A job with zero available targets is not queued again. The row shows the
                        ' zero count and the actual count, and the status stays "已停止".
                        If JobRec.Fields.Item("任务总可投数").Value = "0" Then
                            Call ShowStatus("无可投对象请添加对象")
                            GetResultList().SelectedItems.Item(0).SubItems.Item(2).Text = JobRec.Fields.Item("任务总可投数").Value
                            GetResultList().SelectedItems.Item(0).SubItems.Item(3).Text = "已停止"
                            ' Column 5, the actual count, may not exist yet. A count of 6 means
                            ' columns 0 to 5 are present, so it is overwritten; otherwise it is
                            ' appended.
                            If GetResultList().SelectedItems.Item(0).SubItems.Count = 6 Then
                                GetResultList().SelectedItems.Item(0).SubItems.Item(5).Text = JobRec.Fields.Item("任务总实投数").Value
                            Else
                                GetResultList().SelectedItems.Item(0).SubItems.Add(JobRec.Fields.Item("任务总实投数").Value)
                            End If
                            JobRec.Close()
                        Else
                            JobRec.Close()
                            If Stopjob Is Nothing Then
                                ReDim Stopjob(0 To 0)
                            Else
                                ReDim Preserve Stopjob(0 To UBound(Stopjob) + 1)
                            End If
                            ' Requests name a job by its list row index, for example row 2 gives
                            ' "{2}Close", so the row must keep its position for the request to
                            ' point at the same job. A re-run leaves the row unpaused (Close), so
                            ' the job that 开始作业 starts next does not wait.
                            Stopjob(UBound(Stopjob)) = "{" & GetResultList().SelectedIndices.Item(0) & "}Close"
                            GetResultList().SelectedItems.Item(0).SubItems.Item(3).Text = "已停止"
                        End If
                    End If
                ElseIf GetResultList().SelectedItems.Item(0).SubItems.Item(3).Text = "正在执行" Then
                    mysql = "select * from 任务总 where 编号=" & CLng(GetResultList().SelectedItems.Item(0).SubItems.Item(4).Text) & ""
                    JobRec.Open(mysql, Jobconn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                    If JobRec.Fields.Item("任务总可投数").Value = "0" Then
                        Call ShowStatus("无可投对象请添加对象")
                        GetResultList().SelectedItems.Item(0).SubItems.Item(2).Text = JobRec.Fields.Item("任务总可投数").Value
                        GetResultList().SelectedItems.Item(0).SubItems.Item(3).Text = "已停止"
                        If GetResultList().SelectedItems.Item(0).SubItems.Count = 6 Then
                            GetResultList().SelectedItems.Item(0).SubItems.Item(5).Text = JobRec.Fields.Item("任务总实投数").Value
                        Else
                            GetResultList().SelectedItems.Item(0).SubItems.Add(JobRec.Fields.Item("任务总实投数").Value)
                        End If
                        JobRec.Close()
                    Else
                        JobRec.Close()
                        GetResultList().SelectedItems.Item(0).SubItems.Item(3).Text = "已停止"
                        If Stopjob Is Nothing Then
                            ReDim Stopjob(0 To 0)
                        Else
                            ReDim Preserve Stopjob(0 To UBound(Stopjob) + 1)
                        End If
                        Stopjob(UBound(Stopjob)) = "{" & GetResultList().SelectedIndices.Item(0) & "}Stop"
                    End If
                ElseIf GetResultList().SelectedItems.Item(0).SubItems.Item(3).Text = "未开始" Then
                    ' A reset clears the job row first (status, placed count, target), then every
                    ' keyword row of the same project, so the next run starts from the first
                    ' keyword.
                    If GetResultList().SelectedItems.Item(0).SubItems.Item(0).Text = "文本关键词查询" Then
                        mysql = "select * from 任务总 where 编号=" & CLng(GetResultList().SelectedItems.Item(0).SubItems.Item(4).Text) & ""
                        JobRec.Open(mysql, Jobconn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                        JobRec.Fields.Item("任务总投入状态").Value = "未开始"
                        JobRec.Fields.Item("任务总已投数").Value = 0
                        JobRec.Fields.Item("任务总对象").Value = DBNull.Value
                        JobRec.Update()
                        JobRec.Close()
                        mysql = "select * from txt词库 where 项目编号=" & CLng(GetResultList().SelectedItems.Item(0).SubItems.Item(4).Text) & ""
                        JobRec.Open(mysql, Jobconn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                        ' Rows are cleared one at a time. A project with no keyword rows skips the
                        ' loop and still gets its list row reset.
                        Do While JobRec.EOF = False
                            JobRec.Fields.Item("是否投入").Value = 0
                            JobRec.Update()
                            JobRec.MoveNext()
                        Loop
                        JobRec.Close()
                        GetResultList().SelectedItems.Item(0).SubItems.Item(2).Text = "0"
                        GetResultList().SelectedItems.Item(0).SubItems.Item(3).Text = "未开始"
                        If GetResultList().SelectedItems.Item(0).SubItems.Count > 5 Then GetResultList().SelectedItems.Item(0).SubItems.Item(5).Text = ""
                    ElseIf GetResultList().SelectedItems.Item(0).SubItems.Item(0).Text = "网页关键词查询" Then
                        mysql = "select * from 任务总 where 编号=" & CLng(GetResultList().SelectedItems.Item(0).SubItems.Item(4).Text) & ""
                        JobRec.Open(mysql, Jobconn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                        JobRec.Fields.Item("任务总投入状态").Value = "未开始"
                        JobRec.Fields.Item("任务总已投数").Value = 0
                        JobRec.Fields.Item("任务总对象").Value = DBNull.Value
                        JobRec.Update()
                        JobRec.Close()
                        mysql = "select * from web词库 where 项目编号=" & CLng(GetResultList().SelectedItems.Item(0).SubItems.Item(4).Text) & ""
                        JobRec.Open(mysql, Jobconn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                        Do While JobRec.EOF = False
                            JobRec.Fields.Item("是否投入").Value = 0
                            JobRec.Update()
                            JobRec.MoveNext()
                        Loop
                        JobRec.Close()
                        GetResultList().SelectedItems.Item(0).SubItems.Item(2).Text = "0"
                        GetResultList().SelectedItems.Item(0).SubItems.Item(3).Text = "未开始"
                        If GetResultList().SelectedItems.Item(0).SubItems.Count > 5 Then GetResultList().SelectedItems.Item(0).SubItems.Item(5).Text = ""
                    ElseIf GetResultList().SelectedItems.Item(0).SubItems.Item(0).Text = "游客顺序查询" Then
                        mysql = "select * from 任务总 where 编号=" & CLng(GetResultList().SelectedItems.Item(0).SubItems.Item(4).Text) & ""
                        JobRec.Open(mysql, Jobconn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                        JobRec.Fields.Item("任务总投入状态").Value = "未开始"
                        JobRec.Fields.Item("任务总已投数").Value = 0
                        JobRec.Fields.Item("任务总对象").Value = DBNull.Value
                        JobRec.Update()
                        JobRec.Close()
                        mysql = "select * from 顺序词库 where 项目编号=" & CLng(GetResultList().SelectedItems.Item(0).SubItems.Item(4).Text) & ""
                        JobRec.Open(mysql, Jobconn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                        Do While JobRec.EOF = False
                            JobRec.Fields.Item("是否投入").Value = 0
                            JobRec.Update()
                            JobRec.MoveNext()
                        Loop
                        JobRec.Close()
                        GetResultList().SelectedItems.Item(0).SubItems.Item(2).Text = "0"
                        GetResultList().SelectedItems.Item(0).SubItems.Item(3).Text = "未开始"
                        If GetResultList().SelectedItems.Item(0).SubItems.Count > 5 Then GetResultList().SelectedItems.Item(0).SubItems.Item(5).Text = ""
                    End If
                End If
                GetRefreshTimer().Enabled = True
                Jobconn.Close()
            End If
        Catch ex As Exception
            GetRefreshTimer().Enabled = True
            ' State 1 is adStateOpen. The same Connection object is reused for the error log, so
            ' an open job connection is closed first.
            If Jobconn.State = 1 Then
                Jobconn.Close()
            End If
            ' Errors are logged in Data.mdb, a separate file from the Data08A01.mdb job database.
            ' Code "537" marks entries written by this handler.
            Jobconn.Open("Provider=Microsoft.JET.OLEDB.4.0;Data Source=" & Application.StartupPath & "\Data.mdb")
            mysql = "select * from 错误日志"
            JobRec.Open(mysql, Jobconn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            JobRec.AddNew()
            JobRec.Fields.Item("错误原因").Value = ex.Message
            JobRec.Fields.Item("错误代码").Value = "537"
            JobRec.Fields.Item("测试").Value = Now
            JobRec.Update()
            JobRec.Close()
            Jobconn.Close()
            Call ShowStatus("系统错误，请联系开发者：" & ex.Message)
        End Try
    End Sub

End Class

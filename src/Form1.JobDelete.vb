Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Row indices of the closed jobs, one slot each, the newest in the last slot.
    ''' </summary>
    Public Shared Closejobitem() As Object

    Private Sub DeleteSelectedRecord(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim CON As New ADODB.Connection
        Dim RST As New ADODB.Recordset
        Try
            If GetResultList().SelectedItems.Count > 0 Then
                CON.Open("provider=Microsoft.Jet.oledb.4.0;data source=" & Application.StartupPath & "\雷当日志.mdb", "", "", -1)
                ' Stops refreshes while the list and database are being changed.
                GetRefreshTimer().Enabled = False
                ' Column 3 holds the status. These two statuses mean the job is running, so it is
                ' closed instead of deleted.
                If GetResultList().SelectedItems(0).SubItems(3).Text = "技术播放" Or GetResultList().SelectedItems(0).SubItems(3).Text = "正在播放" Then
                    Select Case MsgBox("确定关闭作业" & vbNewLine & "关闭后本次任务不再执行，如确需执行本次任务，那么请在任务中右击””重启作业””。", MsgBoxStyle.OkCancel, "关闭确认")
                        ' 1 is the OK result. Cancel does nothing.
                        Case 1
                            If Closejobitem Is Nothing Then
                                ReDim Closejobitem(0)
                            Else
                                ReDim Preserve Closejobitem(UBound(Closejobitem) + 1)
                            End If
                            ' The index is read before Remove, which shifts the indices of later
                            ' rows.
                            Closejobitem(UBound(Closejobitem)) = GetResultList().SelectedIndices(0)
                            GetResultList().SelectedItems(0).Remove()
                    End Select
                Else
                    Select Case MsgBox("确定删除作业" & vbNewLine & "删除后本次任务的所有过程记录将从数据库中删除，请慎用此功能！", MsgBoxStyle.OkCancel, "删除确认")
                        Case 1
                            If GetResultList().SelectedItems(0).SubItems(0).Text = "工单任务" Then
                                ' Rows are matched on the task time in column 4. Doubling single
                                ' quotes keeps the text inside the SQL literal, so a'b becomes
                                ' a''b.
                                Dim SQl As String = "DELETE FROM 工单中间表 WHERE 任务时间='" & Replace(GetResultList().SelectedItems(0).SubItems(4).Text, "'", "''") & "'"
                                RST.Open(SQl, CON, 3, 3, -1)

                                SQl = "DELETE FROM 工单任务库 WHERE 任务时间='" & Replace(GetResultList().SelectedItems(0).SubItems(4).Text, "'", "''") & "'"
                                RST.Open(SQl, CON, 3, 3, -1)
                                ' The row leaves the list only after both deletes succeed. If
                                ' either fails, the row stays and the error is logged.
                                GetResultList().SelectedItems(0).Remove()
                            ElseIf GetResultList().SelectedItems(0).SubItems(0).Text = "邮件营销" Then
                                Dim SQl As String = "DELETE FROM SENDTITLE WHERE 任务时间='" & Replace(GetResultList().SelectedItems(0).SubItems(4).Text, "'", "''") & "'"
                                RST.Open(SQl, CON, 3, 3, -1)

                                SQl = "DELETE FROM SENDLIST WHERE 任务时间='" & Replace(GetResultList().SelectedItems(0).SubItems(4).Text, "'", "''") & "'"
                                RST.Open(SQl, CON, 3, 3, -1)
                                GetResultList().SelectedItems(0).Remove()
                            ElseIf GetResultList().SelectedItems(0).SubItems(0).Text = "自动发贴" Then
                                Dim SQl As String = "DELETE FROM BBStitle WHERE 任务时间='" & Replace(GetResultList().SelectedItems(0).SubItems(4).Text, "'", "''") & "'"
                                RST.Open(SQl, CON, 3, 3, -1)

                                SQl = "DELETE FROM BBSURLList WHERE 任务时间='" & Replace(GetResultList().SelectedItems(0).SubItems(4).Text, "'", "''") & "'"
                                RST.Open(SQl, CON, 3, 3, -1)
                                GetResultList().SelectedItems(0).Remove()
                            End If
                    End Select
                End If
                GetRefreshTimer().Enabled = True
                CON.Close()
            End If
        Catch ex As Exception
            GetRefreshTimer().Enabled = True
            ' State 1 is adStateOpen. The connection is closed first so the same object can reopen
            ' on the log database.
            If CON.State = 1 Then CON.Close()
            ' Errors are logged to a different database file from the job records.
            CON.Open("provider=Microsoft.Jet.oledb.4.0;data source=" & Application.StartupPath & "\雷当记录.mdb", "", "", -1)
            Dim SQl00 As String = "SELECT * FROM 异常记录"
            RST.Open(SQl00, CON, 3, 3, -1)
            RST.AddNew()
            RST.Fields("出错记录").Value = ex.Message
            RST.Fields("类型").Value = "刷卡平台错误"
            RST.Fields("记录时间").Value = Now
            RST.Update()
            RST.Close()
            CON.Close()
            ShowStatus(("错误" & ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' Sets the button caption from the selected job's status. Other statuses keep the previous
    ''' caption.
    ''' </summary>
    Private Sub UpdateStartButtonText(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If GetResultList().SelectedItems.Count > 0 Then
            If GetResultList().SelectedItems(0).SubItems(3).Text = "技术播放" Then
                GetStartButton3().Text = "暂停作业"
            ElseIf GetResultList().SelectedItems(0).SubItems(3).Text = "维护中" Then
                GetStartButton3().Text = "暂停作业"
            ElseIf GetResultList().SelectedItems(0).SubItems(3).Text = "已完成" Then
                GetStartButton3().Text = "重新执行"
            ElseIf GetResultList().SelectedItems(0).SubItems(3).Text = "异常退出" Then
                GetStartButton3().Text = "重新执行"
            End If
        End If
    End Sub
End Class

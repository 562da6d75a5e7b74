' Builds a row of checked checkboxes from the stored history records, and schedules timed post
' replies. LoadCheckBoxesFromDatabase reads the record table newest first. It adds one checkbox
' per row to the account panel and to F1CheckBox5, wires each box to postsecondcheckBox_Click, and
' writes the row count to the send-count label. Any failure is instead logged as a new row in the
' .accdb database.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Public F1CheckBox5 As ArrayList
    Private Sub SchedulePostReply(ByVal replyTime As Date, ByVal itemId As Int16)
        Dim replyTask As New postreply
        replyTask.postreplytime = replyTime
        replyTask.postreplyItemId = itemId
        replyTask.postreplypb = login.pbweb
        replyTask.postreplystart()

    End Sub

    Private Sub LoadCheckBoxesFromDatabase()
        Dim cncn As New ADODB.Connection
        Dim l As Int16
        Dim rs As New ADODB.Recordset
        Dim myTable As String

        Try

            cncn.Open("provider=Microsoft.Jet.OLEDB.4.0;data source=" & System.Windows.Forms.Application.StartupPath & "\历史结果.mdb")

            myTable = "select * from 记录 order by 时间 desc"
            rs.Open(myTable, cncn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            l = 0
            ' An empty table leaves both EOF and BOF true, so no checkbox is made and the label
            ' shows 0.
            Do While rs.EOF = False And rs.BOF = False



                Dim postsecondcheckBox As New CheckBox
                GetAccountPanel().Controls.Add(postsecondcheckBox)
                F1CheckBox5.Add(postsecondcheckBox)
                If l = 0 Then
                    ' Indexing by l assumes F1CheckBox5 was empty when this method began; the
                    ' first box sits 5 px from the panel edge.
                    F1CheckBox5.Item(l).Left = 5
                Else
                    ' Each later box starts 5 px right of the previous one; a box at Left 5 with
                    ' Width 104 puts the next at 114.
                    F1CheckBox5.Item(l).Left = F1CheckBox5.Item(l - 1).Left + F1CheckBox5.Item(l - 1).Width + 5
                End If

                ' "12) 已完成发帖 <time>_12": the click handler and the delete take the ID before
                ' ") 已完成发帖", the forward queue takes its queue name after the "_".
                F1CheckBox5.Item(l).Text = rs.Fields("证书").Value & ") 已完成发帖 " & rs.Fields("时间").Value & "_" & rs.Fields("证书").Value
                F1CheckBox5.Item(l).Checked = True

                l += 1
                AddHandler postsecondcheckBox.Click, AddressOf postsecondcheckBox_Click
                rs.MoveNext()
                ' Lets the form repaint and stay responsive while many rows load.
                Application.DoEvents()
            Loop
            GetSendCountLabel().Text = l
            rs.Close()
            cncn.Close()
        Catch ex As Exception
            ' State 1 is the ADO open state; closing first lets the same connection object reopen
            ' on the other file.
            If cncn.State = 1 Then
                cncn.Close()
            End If
            ' The fallback logs the message, current time and the tag "Form_load" through the ACE
            ' provider; an error raised here is not caught.
            cncn.Open("provider=Microsoft.ace.OLEDB.12.0;data source=" & System.Windows.Forms.Application.StartupPath & "\历史结果.accdb")
            myTable = "select * from 记录 order by 时间 desc"
            rs.Open(myTable, cncn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            rs.AddNew()
            rs.Fields("错误").Value = ex.Message
            rs.Fields("时间").Value = Now
            rs.Fields("值").Value = "Form_load"
            rs.Update()
            rs.Close()
            cncn.Close()
            ShowStatus("fail：" & ex.Message)
        End Try
    End Sub
End Class

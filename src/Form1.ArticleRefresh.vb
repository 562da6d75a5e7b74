' Keeps two parallel lists of check boxes, one on a settings panel and one on the content panel,
' filled from lrtd_text rows in RmRwData.mdb, while a label's text holds how many rows are listed.
' LoadArticleCheckBoxes empties everything and calls AppendArticleCheckBoxes. That method reads
' the label count, takes the last listed ID from the first list and adds boxes only for later IDs.
' RefreshArticleStatus_Click walks the result list, updates or dispatches rows using
' lrtd_sfws.mdb, then appends new articles the same way. Every caught exception is written as a
' row to sys_Error in lrtd_Log.mdb and shown through ShowStatus.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Settings-panel boxes, each with text "ID|title"; index i matches index i of F1CheckBox4, and
    ''' the last entry's text is parsed to find where the next load starts.
    ''' </summary>
    Public F1CheckBox3 As ArrayList

    ''' <summary>
    ''' Content-panel copies with the same order and text; their clicks go to
    ''' articlepostcheckBox_Click instead of articleFirstcheckBox_Click.
    ''' </summary>
    Public F1CheckBox4 As ArrayList

    ''' <summary>
    ''' Rebuilds both article lists from lrtd_text: empties them, sets the article count to 0 and
    ''' appends every row as the refresh appends new ones.
    ''' </summary>
    Private Sub LoadArticleCheckBoxes()
        ' Created here rather than in the callee so the catch block can close whatever the failed
        ' append left open and reuse the same objects for the log row.
        Dim myconn As New ADODB.Connection
        Dim myrs As New ADODB.Recordset
        Try
            Me.F1CheckBox3.Clear()
            Me.F1CheckBox4.Clear()
            Me.GetSettingsPanel2().Controls.Clear()
            Me.GetContentPanel().Controls.Clear()
            ' A count of "0" makes AppendArticleCheckBoxes query the whole table and place the
            ' first box at Top 5.
            Me.GetArticleCountLabel().Text = "0"
            AppendArticleCheckBoxes(myconn, myrs)
        Catch f As Exception
            ' The connection may still be open on RmRwData.mdb after a failure partway through the
            ' loop, so it is closed before being reopened on the log database.
            If myconn.State = ADODB.ObjectStateEnum.adStateOpen Then myconn.Close()
            myconn.Open("provider=microsoft.jet.oledb.4.0;data source=" & Application.StartupPath & "\lrtd_Log.mdb")
            myrs.Open("SELECT *  FROM [sys_Error]", myconn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            myrs.AddNew()
            myrs.Fields("Title").Value = f.Message
            myrs.Fields("UserName").Value = "elravik"
            myrs.Fields("CreateDate").Value = Now
            myrs.Update()
            myrs.Close()
            myconn.Close()
            Me.ShowStatus("错误：" & f.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Appends to both article lists a box for each lrtd_text row after the last one listed, through
    ''' the caller's connection and recordset, so that the caller's error handling closes them.
    ''' </summary>
    Private Sub AppendArticleCheckBoxes(ByVal myconn1 As ADODB.Connection, ByVal myrs1 As ADODB.Recordset)
        ' The label text is converted to Integer; it is both the number of boxes already listed
        ' and the index the next box will take.
        Dim g As Integer = Me.GetArticleCountLabel().Text
        Dim sql_rs As String
        If g = 0 Then
            sql_rs = "SELECT *  FROM [lrtd_text]"
        Else
            ' The ID is the text before the first "|" of the last box: "42|title" gives InStr 3,
            ' Substring(0, 2) = "42", so only rows with ID>42 are read.
            Dim q As Integer = Me.F1CheckBox3(g - 1).Text.Substring(0, InStr(Me.F1CheckBox3(g - 1).Text, "|") - 1)
            sql_rs = "SELECT *  FROM [lrtd_text] where ID>" & CStr(q)
        End If

        myconn1.Open("provider=microsoft.jet.oledb.4.0;data source=" & Application.StartupPath & "\RmRwData.mdb")
        myrs1.Open(sql_rs, myconn1, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        ' With an empty result both EOF and BOF are true, so no boxes are added.
        Do While Not myrs1.EOF And Not myrs1.BOF
            Dim z As CheckBox = New CheckBox()
            Dim aa As CheckBox = New CheckBox()
            Me.GetSettingsPanel2().Controls.Add(z)
            Me.F1CheckBox3.Add(z)
            Me.GetContentPanel().Controls.Add(aa)
            Me.F1CheckBox4.Add(aa)
            ' Each box sits 5 pixels below the previous one's bottom: a previous box at Top 5 with
            ' Height 17 puts the new one at 27. The previous box has already been auto-sized by
            ' then.
            If g = 0 Then
                Me.F1CheckBox3(g).Top = 5
                Me.F1CheckBox4(g).Top = 5
            Else
                Me.F1CheckBox3(g).Top = Me.F1CheckBox3(g - 1).Top + Me.F1CheckBox3(g - 1).Height + 5
                Me.F1CheckBox4(g).Top = Me.F1CheckBox4(g - 1).Top + Me.F1CheckBox4(g - 1).Height + 5
            End If
            ' Both lists get the same "ID|title" text; the first list's copy is what the next call
            ' parses for its starting ID.
            Me.F1CheckBox3(g).Text = myrs1.Fields("ID").Value & "|" & myrs1.Fields("推广标题").Value
            Me.F1CheckBox3(g).AutoSize = True
            Me.F1CheckBox4(g).Text = myrs1.Fields("ID").Value & "|" & myrs1.Fields("推广标题").Value
            Me.F1CheckBox4(g).AutoSize = True
            g = g + 1
            AddHandler z.Click, AddressOf articleFirstcheckBox_Click
            AddHandler aa.Click, AddressOf articlepostcheckBox_Click
            myrs1.MoveNext()
            ' The count is updated per row so it stays equal to the list length. DoEvents lets the
            ' panels repaint during a long load.
            Me.GetArticleCountLabel().Text = CStr(g)
            Me.GetSettingsPanel2().Refresh()
            Me.GetContentPanel().Refresh()
            Application.DoEvents()
        Loop
        ' These are closed only on success; after an exception the caller closes them.
        myrs1.Close()
        myconn1.Close()
    End Sub

    Private Sub RefreshArticleStatus_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' myconn/myrs serve lrtd_sfws.mdb and later the error log. myconn1/myrs1 are passed to
        ' AppendArticleCheckBoxes so this catch block can close them.
        Dim myconn As ADODB.Connection
        Dim myrs As ADODB.Recordset

        Dim myconn1 As ADODB.Connection
        Dim myrs1 As ADODB.Recordset
        myconn = New ADODB.Connection()
        myrs = New ADODB.Recordset()
        myconn1 = New ADODB.Connection()
        myrs1 = New ADODB.Recordset()
        Try
            myconn.Open("provider=microsoft.jet.oledb.4.0;data source=" & Application.StartupPath & "\lrtd_sfws.mdb")
            For m As Int16 = 0 To Me.GetResultList().Items.Count - 1
                ' When the refresh timer is disabled, the method returns at once, skipping the
                ' remaining rows and the article append.
                If Me.GetRefreshTimer().Enabled = False Then
                    Exit Sub
                End If
                If Me.GetResultList().Items(m).SubItems(3).Text = "生成成功" Then

                    ' The six label texts are joined into one date-time string. Because that
                    ' string has no placeholders, String.Format returns it unchanged and CDate
                    ' parses it. Rows whose column 4 time is earlier than it are dispatched.
                    If CDate(Me.GetResultList().Items(m).SubItems(4).Text) < CDate(String.Format(Me.GetYearLabel().Text & "-" & Me.GetMonthLabel().Text & "-" & Me.GetDayLabel().Text & " " & Me.GetHourLabel().Text & ":" & Me.GetMinuteLabel().Text & ":" & Me.GetSecondLabel().Text, "yyyy-MM-dd HH:mm:ss")) Then
                        ' Changing the status first means the row no longer matches the first
                        ' status test, so a later pass will not dispatch it again.
                        Me.GetResultList().Items(m).SubItems(3).Text = "写入中。。跳过"

                        ' Column 0 selects the table and the scheduler. Column 4, with quotes
                        ' doubled, matches 推广文件夹, and the first matching row's 推广时间 is passed with
                        ' the item index.
                        If Me.GetResultList().Items(m).SubItems(0).Text = "投票" Then
                            Dim mysql As String = "SELECT *  FROM [lrtd_citiao_toupiao] WHERE 推广文件夹='" & Replace(Me.GetResultList().Items(m).SubItems(4).Text, "'", "''") & "'"
                            myrs.Open(mysql, myconn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                            StartArticleJob(CDate(myrs.Fields("推广时间").Value), m)
                            myrs.Close()
                        ElseIf Me.GetResultList().Items(m).SubItems(0).Text = "报名" Then
                            Dim mysql As String = "SELECT *  FROM [lrtd_citiao_bm] WHERE 推广文件夹='" & Replace(Me.GetResultList().Items(m).SubItems(4).Text, "'", "''") & "'"
                            myrs.Open(mysql, myconn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                            SchedulePostArticle(CDate(myrs.Fields("推广时间").Value), m)
                            myrs.Close()
                        ElseIf Me.GetResultList().Items(m).SubItems(0).Text = "订餐" Then
                            Dim mysql As String = "SELECT *  FROM [lrtd_citiao_dc] WHERE 推广文件夹='" & Replace(Me.GetResultList().Items(m).SubItems(4).Text, "'", "''") & "'"
                            myrs.Open(mysql, myconn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                            SchedulePostReply(CDate(myrs.Fields("推广时间").Value), m)
                            myrs.Close()
                        End If

                    End If
                Else
                    ' Rows in this state are looked up only in lrtd_citiao_toupiao, whatever their
                    ' column 0 type.
                    If Me.GetResultList().Items(m).SubItems(3).Text = "写入中" Then

                        Dim mysql As String = "SELECT *  FROM [lrtd_citiao_toupiao] WHERE 推广文件夹='" & Replace(Me.GetResultList().Items(m).SubItems(4).Text, "'", "''") & "'"
                        myrs.Open(mysql, myconn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                        ' 生成状态 is compared with the text "True"; when it matches, the row's status
                        ' becomes the one the dispatch branch looks for.
                        If myrs.Fields("生成状态").Value = "True" Then
                            Me.GetResultList().Items(m).SubItems(2).Text = myrs.Fields("二维码名称").Value & "rewm"
                            Me.GetResultList().Items(m).SubItems(3).Text = "生成成功"
                            ' The time goes into a sixth column: it is added when the item has
                            ' five subitems and overwritten when it has six.
                            If Me.GetResultList().Items(m).SubItems.Count = 5 Then
                                Me.GetResultList().Items(m).SubItems.Add(myrs.Fields("推广时间").Value)
                            ElseIf Me.GetResultList().Items(m).SubItems.Count = 6 Then
                                Me.GetResultList().Items(m).SubItems(5).Text = myrs.Fields("推广时间").Value
                            End If
                        Else
                            If myrs.Fields("生成状态").Value = "False" Then
                                Me.GetResultList().Items(m).SubItems(2).Text = myrs.Fields("二维码名称").Value & "rewm"
                            End If
                        End If
                        myrs.Close()

                    End If
                End If

            Next
            myconn.Close()
            ' After the status pass, articles added since the last load are appended to both
            ' lists.
            AppendArticleCheckBoxes(myconn1, myrs1)
        Catch f As Exception
            ' Both connections are closed if open, so myconn can be reopened on the log database.
            If myconn.State = ADODB.ObjectStateEnum.adStateOpen Then
                myconn.Close()
            End If
            If myconn1.State = ADODB.ObjectStateEnum.adStateOpen Then
                myconn1.Close()
            End If

            myconn.Open("provider=microsoft.jet.oledb.4.0;data source=" & Application.StartupPath & "\lrtd_Log.mdb")
            Dim mysql As String = "SELECT *  FROM [sys_Error]"
            myrs.Open(mysql, myconn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            myrs.AddNew()
            myrs.Fields("Title").Value = f.Message
            myrs.Fields("UserName").Value = "elravik"
            myrs.Fields("CreateDate").Value = Now
            myrs.Update()
            myrs.Close()
            myconn.Close()
            Me.ShowStatus("错误：" & f.Message)
        End Try
        ' Lets queued UI events run once the pass, or its error handling, is done.
        Application.DoEvents()

    End Sub
End Class

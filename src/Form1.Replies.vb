' Loads reply templates from the FirstReply table into a stacked column of checkboxes held in
' F1CheckBox6, and opens the reply window when the same template is clicked twice within a minute.
' It also checks or inverts every post checkbox in F1CheckBox5 or every reply checkbox in
' F1CheckBox6, and opens Form4 in copy mode. Deleting checked posts removes their rows by ID,
' renumbers the remaining IDs from 1 and rebuilds the post panel. Each database method writes any
' exception to the log table of a second Access file and shows it in the status area. LoadReplies
' appends to F1CheckBox6, so that list must be assigned before it runs.
Partial Public Class Form1
    Inherits Form

    ''' <summary>
    ''' Reply checkboxes in table order, so index c is also the row position used to stack each box
    ''' under the previous one.
    ''' </summary>
    Public F1CheckBox6 As ArrayList
    ''' <summary>
    ''' Time of the first click on a template title; a second click on the same title is compared
    ''' against it.
    ''' </summary>
    Public replyTime As Date

    ''' <summary>
    ''' Adds one checkbox per FirstReply row, ordered by ID, to the settings panel and wires each to
    ''' FirstreplycheckBox_Click.
    ''' </summary>
    Private Sub LoadReplies()
        Dim cn As New ADODB.Connection
        Dim rs As New ADODB.Recordset
        Dim Sql As String
        Try
            ' The shared connection string prefix is followed by the database path in the
            ' program's startup folder.
            cn.Open(数据库操作.cnstr + Application.StartupPath + "\pellaren.mdb")
            Sql = "select * from FirstReply order by ID"
            rs.Open(Sql, cn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            Dim c As Short = 0
            ' With an empty table the loop never runs, c stays 0 and the footer shows 0.
            While Not rs.EOF And Not rs.BOF
                Dim oneRd As New CheckBox
                GetSettingsPanel().Controls.Add(oneRd)
                F1CheckBox6.Add(oneRd)
                If c = 0 Then
                    F1CheckBox6(c).Top = 5
                Else
                    ' Each box sits 5 pixels below the one before it: with a first Top of 5 and a
                    ' Height of 24, the second Top is 34.
                    F1CheckBox6(c).Top = F1CheckBox6(c - 1).Top + F1CheckBox6(c - 1).Height + 5
                End If
                ' The title, a full-width colon, then the content: the click handler takes the
                ' title before the colon, the forward queue the address after it.
                F1CheckBox6(c).Text = rs.Fields("Title").Value & "：" & rs.Fields("Content").Value
                F1CheckBox6(c).TabStop = True
                c = c + 1
                AddHandler oneRd.Click, AddressOf FirstreplycheckBox_Click
                rs.MoveNext()
                ' DoEvents lets the form repaint and handle pending messages while a long table
                ' loads.
                Application.DoEvents()
            End While
            ' The footer shows how many reply boxes were created.
            GetFooterLabel().Text = c
            rs.Close()
            cn.Close()
        Catch ex As Exception
            ' State 1 means open; the connection is closed first so the same object can be
            ' reopened on the log database.
            If cn.State = 1 Then cn.Close()
            cn.Open(数据库操作.cnstr + Application.StartupPath + "\PellarenAccess.accdb")
            Sql = "select * from log"
            rs.Open(Sql, cn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            rs.AddNew()
            rs.Fields("Message").Value = ex.Message
            rs.Fields("Computer").Value = My.Computer.Name
            rs.Fields("Datehistory").Value = Now
            rs.Update()
            rs.Close()
            cn.Close()
            ShowStatus(消息框右 + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Two-step selection: the first click stores the title and time, and a second click on the
    ''' same title within a minute opens the reply window.
    ''' </summary>
    Public Sub FirstreplycheckBox_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim itemText As String
        Dim splitinstr As Short
        Dim cn As New ADODB.Connection
        Dim rs As New ADODB.Recordset
        Dim Sql As String
        Try
            itemText = CType(sender, CheckBox).Text
            ' InStr is 1-based, so Substring(0, splitinstr - 1) is the title: for "Hi：there" InStr
            ' gives 3 and the title is "Hi".
            splitinstr = InStr(itemText, "：")
            ' Text without the full-width colon is ignored.
            If splitinstr > 0 Then
                If itemText.Substring(0, splitinstr - 1) = GetLastTitleBox().Text Then
                    Dim Dateinterval As Short
                    ' DateDiff with "n" counts minute boundaries crossed, not elapsed seconds:
                    ' clicks at 10:00:20 and 10:01:50 give 1 and open the window, while 10:00:59
                    ' and 10:02:01 give 2 and restart the timer.
                    Dateinterval = DateDiff("n", replyTime, Now())
                    If Dateinterval <= 1 Then
                        cn.Open(数据库操作.cnstr + Application.StartupPath + "\pellaren.mdb")
                        ' Single quotes are doubled so a title containing an apostrophe stays
                        ' inside the SQL literal.
                        Sql = "select * from firstreply where Title='" + itemText.Substring(0, splitinstr - 1).Replace("'", "''") + "'"
                        rs.Open(Sql, cn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                        If Not rs.EOF And Not rs.BOF Then
                            reply.Show()
                            ' The reply window is placed 600 pixels right of a position centred on
                            ' this form's size.
                            reply.Left = Screen.PrimaryScreen.Bounds.Width / 2 - Me.Width / 2 + 600
                            reply.Top = Screen.PrimaryScreen.Bounds.Height / 2 - Me.Height / 2
                            reply.GetLabel4().Text = sender.Text
                            ' A null AtContent is shown as 0 and a null AtPicturePath as empty
                            ' text.
                            If Not IsDBNull(rs.Fields("AtContent").Value) Then
                                reply.GetLabel2().Text = rs.Fields("AtContent").Value
                            Else
                                reply.GetLabel2().Text = 0
                            End If
                            If Not IsDBNull(rs.Fields("AtPicturePath").Value) Then
                                reply.GetTextBox1().Text = rs.Fields("AtPicturePath").Value
                            Else
                                reply.GetTextBox1().Text = ""
                            End If
                            reply.GetButton1().Text = "自动"
                        End If
                        rs.Close()
                        cn.Close()
                    Else
                        ' A stale second click restarts the selection with this title and the
                        ' current time.
                        GetLastTitleBox().Text = itemText.Substring(0, splitinstr - 1)
                        replyTime = Now
                    End If

                Else
                    GetLastTitleBox().Text = itemText.Substring(0, splitinstr - 1)
                    replyTime = Now
                End If
            End If
        Catch ex As Exception
            If cn.State = 1 Then cn.Close()
            cn.Open(数据库操作.cnstr + Application.StartupPath + "\PellarenAccess.accdb")
            Sql = "select * from log"
            rs.Open(Sql, cn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            rs.AddNew()
            rs.Fields("Message").Value = ex.Message
            rs.Fields("Computer").Value = My.Computer.Name
            rs.Fields("Datehistory").Value = Now
            rs.Update()
            rs.Close()
            cn.Close()
            ShowStatus(消息框右 + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Enables the post date and time boxes only while the auto-reply box is checked, and sets the
    ''' matching label text.
    ''' </summary>
    Private Sub OnCheckStateChanged(ByVal sender As Object, ByVal e As EventArgs)
        If GetAutoReplyCheck().CheckState = CheckState.Unchecked Then
            GetPostDateBox().Enabled = False
            GetPostTimeBox().Enabled = False
            GetAntiFlowLabel().Text = "否"
            ' The grey fill marks the post date and time boxes as disabled while auto reply is off.
            GetPostDateBox().BackColor = Color.FromArgb(&HF0, &HF0, &HF0)
            GetPostTimeBox().BackColor = Color.FromArgb(&HF0, &HF0, &HF0)
        Else
            GetPostDateBox().Enabled = True
            GetPostTimeBox().Enabled = True
            GetAntiFlowLabel().Text = "是"
            GetPostTimeBox().BackColor = Color.FromArgb(&HFF, &HFF, &HFF)
            GetPostDateBox().BackColor = Color.FromArgb(&HFF, &HFF, &HFF)
        End If
    End Sub

    Private Sub CheckAllPosts(ByVal sender As Object, ByVal e As EventArgs)
        If F1CheckBox5.Count > 0 Then
            For i As Short = 0 To F1CheckBox5.Count - 1
                CType(F1CheckBox5(i), CheckBox).CheckState = CheckState.Checked
            Next
        End If
    End Sub

    ''' <summary>
    ''' Swaps checked and unchecked boxes; an indeterminate box is left unchanged.
    ''' </summary>
    Private Sub InvertPostSelection(ByVal sender As Object, ByVal e As EventArgs)
        If F1CheckBox5.Count > 0 Then
            For i As Short = 0 To F1CheckBox5.Count - 1
                If CType(F1CheckBox5(i), CheckBox).CheckState = CheckState.Checked Then
                    CType(F1CheckBox5(i), CheckBox).CheckState = CheckState.Unchecked
                ElseIf CType(F1CheckBox5(i), CheckBox).CheckState = CheckState.Unchecked Then
                    CType(F1CheckBox5(i), CheckBox).CheckState = CheckState.Checked
                End If
            Next
        End If
    End Sub

    Private Sub CheckAllReplies(ByVal sender As Object, ByVal e As EventArgs)
        If F1CheckBox6.Count > 0 Then
            For i As Short = 0 To F1CheckBox6.Count - 1
                CType(F1CheckBox6(i), CheckBox).CheckState = CheckState.Checked
            Next
        End If
    End Sub

    Private Sub InvertReplySelection(ByVal sender As Object, ByVal e As EventArgs)
        If F1CheckBox6.Count > 0 Then
            For i As Short = 0 To F1CheckBox6.Count - 1
                If CType(F1CheckBox6(i), CheckBox).CheckState = CheckState.Checked Then
                    CType(F1CheckBox6(i), CheckBox).CheckState = CheckState.Unchecked
                ElseIf CType(F1CheckBox6(i), CheckBox).CheckState = CheckState.Unchecked Then
                    CType(F1CheckBox6(i), CheckBox).CheckState = CheckState.Checked
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Opens Form4 200 pixels right of centre and sets its mode box to "FirstReplycopy".
    ''' </summary>
    Private Sub ShowForm4Centered(ByVal sender As Object, ByVal e As EventArgs)
        Form4.Show()
        Form4.Focus()
        Form4.Left = Screen.PrimaryScreen.Bounds.Width / 2 - Me.Width / 2 + 200
        Form4.Top = Screen.PrimaryScreen.Bounds.Height / 2 - Me.Height / 2
        Form4.GetModeBox().Text = "FirstReplycopy"
    End Sub

    Private Sub DeleteCheckedPosts(ByVal sender As Object, ByVal e As EventArgs)
        Dim intsradio As Short
        Dim cn As New ADODB.Connection
        Dim rs As New ADODB.Recordset
        Dim Sql As String
        Try
            ' The send count label is taken as the number of post entries; CShort throws on
            ' non-numeric text, which is then logged.
            If Not CShort(GetSendCountLabel().Text) = 0 Then
                Dim answer As Short
                answer = MsgBox("确定要删除吗？", MsgBoxStyle.OkCancel)
                ' For an OkCancel box, MsgBox returns 1 when OK is pressed.
                If answer = 1 Then
                    cn.Open(数据库操作.cnstr + Application.StartupPath + "\pellaren.mdb")
                    ' The loop bound comes from the label, not from F1CheckBox5.Count, so the
                    ' label must not exceed the number of boxes.
                    For i As Object = 0 To Int(GetSendCountLabel().Text) - 1
                        If CType(F1CheckBox5(i), CheckBox).CheckState = CheckState.Checked Then
                            Dim markerPos As Short
                            Dim tmpstr As String
                            Dim execstr As String
                            ' Each entry begins with its numeric ID followed by ") 已完成发帖".
                            ' That prefix is what CInt turns into the row to delete.
                            markerPos = InStr(1, CType(F1CheckBox5(i), CheckBox).Text, ") 已完成发帖")
                            tmpstr = CType(F1CheckBox5(i), CheckBox).Text.Substring(0, markerPos - 1)
                            execstr = "delete from firstreply where id=" & CInt(tmpstr)
                            ' The delete statement runs through Recordset.Open, and the box text
                            ' is cleared once its row is gone.
                            rs.Open(execstr, cn, ADODB.CursorTypeEnum.adOpenUnspecified, ADODB.LockTypeEnum.adLockUnspecified)
                            CType(F1CheckBox5(i), CheckBox).Text = ""
                            intsradio = 1
                        End If
                    Next
                    ' With nothing checked the method closes the connection and jumps to tuichu,
                    ' skipping renumbering and the panel rebuild.
                    If Not intsradio = 1 Then
                        cn.Close()
                        ShowStatus("未选择要删除的项目")
                        GoTo tuichu
                    End If
                    Sql = "select * from FirstReply order by ID"
                    rs.Open(Sql, cn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                    Dim newId As Short
                    newId = 1
                    ' IDs are rewritten as consecutive numbers in their old order: after deleting
                    ' 2 from 1, 2, 3, 4 the rows 1, 3, 4 become 1, 2, 3.
                    While Not rs.EOF And Not rs.BOF '计算删除后的问题编号
                        rs.Fields("ID").Value = newId
                        newId = newId + 1
                        rs.Update()
                        rs.MoveNext()
                    End While
                    rs.Close()
                    cn.Close()
                    ' The old boxes are dropped and the panel is rebuilt from the renumbered
                    ' table.
                    F1CheckBox5.Clear()
                    GetAccountPanel().Controls.Clear()
                    GetAccountPanel().Refresh()
                    LoadCheckBoxesFromDatabase()
                    GetLastPostIdLabel().Text = 0
                End If
            End If
        Catch ex As Exception
            If cn.State = 1 Then cn.Close()
            cn.Open(数据库操作.cnstr + Application.StartupPath + "\PellarenAccess.accdb")
            Sql = "select * from log"
            rs.Open(Sql, cn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            rs.AddNew()
            rs.Fields("Message").Value = ex.Message
            rs.Fields("Computer").Value = My.Computer.Name
            rs.Fields("Datehistory").Value = Now
            rs.Update()
            rs.Close()
            cn.Close()
            ShowStatus(消息框右 + ex.Message)
        End Try
' Jump target that ends the method when nothing was selected for deletion.
tuichu:
    End Sub

End Class

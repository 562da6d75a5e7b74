' Saves the HTML shown in the preview browser's first frame as an article. It either adds the
' article under the newest task or updates an existing one, using Jet databases stored beside the
' executable. 7.mdb holds the task and article rows, and each task gets its own 历史任务<id>.mdb,
' whose 任务 table stores the article's HTML and its UBB conversion. The save-mode label decides the
' path: "添加" adds, and any other text is read as the numeric id of the row to update. Each add
' also appends a checkbox to a settings panel and to F1CheckBox3, and ClearInputs puts the form
' back into add mode.
Imports Microsoft.Win32
Imports System.IO


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub SaveCurrentPage(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' On failure, the catch block closes whichever of the four Connection objects are still
        ' open, then reuses this one to write to serverlog7.mdb.
        Dim sqlmanyuan_2003 As New ADODB.Connection
        Dim sqlmanyuan_2003_rs As New ADODB.Recordset
        ' This is a Connection to the per-task 历史任务 database, and _rs_2 opens its 任务 table through
        ' it.
        Dim sqlmanyuan_2003_rs_1 As New ADODB.Connection
        Dim sqlmanyuan_2003_rs_2 As New ADODB.Recordset
        ' This second Connection to 7.mdb is paired with _rs_4 for article rows, while
        ' sqlmanyuan_2003 keeps the newest-task recordset open.
        Dim sqlmanyuan_2003_rs_3 As New ADODB.Connection
        Dim sqlmanyuan_2003_rs_4 As New ADODB.Recordset
        ' Receives the catalog's connection so that it can be closed once the new database file
        ' exists.
        Dim mycnn4 As New ADODB.Connection
        Dim sqlmanyuan_2003_rs_5 As New ADODB.Recordset


        ' Used only to create a new, empty .mdb file.
        Dim mydjcx As New ADOX.Catalog
        Dim htmlls As String

        ' Only HtmlToUbb is called on this object.
        Dim xkl1_1 As New getpcinfo

        Dim c7sql As String
        Dim clsql As String
        Dim rwsql As String


        ' Read before the Try, so a missing frame or body throws out of the method without any
        ' serverlog7.mdb entry.
        htmlls = Me.GetPreviewBrowser2().Document.Window.Frames("0").Document.Body.InnerHtml '汗,终于能把HTML结构弄到了.

        Try

            ' Uses And, so the save is skipped only when both the title box and the captured HTML
            ' are empty.
            If Trim(Me.GetUrlTextBox2().Text) = "" And htmlls = "" Then
                Me.ShowStatus("和前面两次没有区别，作品名称和简介都不改，就没有意义了。")
                Exit Sub
            End If


            ' Any text other than "添加" selects edit mode, where the label holds the id of a row in
            ' table 1.
            If Me.GetSaveModeLabel().Text = "添加" Then

                sqlmanyuan_2003.Open("provider=microsoft.jet.oledb.4.0;data source=" & System.Windows.Forms.Application.StartupPath & "\7.mdb") '历史记录
                ' The newest task's row: none while table 1 is empty, which starts a new task.
                c7sql = "select * from 1 where id = (select max(id) from 1)"

                '增加一个工作组
                sqlmanyuan_2003_rs.Open(c7sql, sqlmanyuan_2003, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic) '跟7.MDB连接上了
                ' BOF and EOF are both true only when table 1 has no rows, so the first task row
                ' is created along with its history database.
                If sqlmanyuan_2003_rs.BOF And sqlmanyuan_2003_rs.EOF Then
                    sqlmanyuan_2003_rs.AddNew()
                    ' The id field is written as text wrapping its own current value, and the
                    ' database name below uses whatever id the row holds after Update.
                    sqlmanyuan_2003_rs.Fields("id").Value = "【作为工作表001】" & sqlmanyuan_2003_rs.Fields("id").Value & "号历史任务，请勿删除！！切记"
                    sqlmanyuan_2003_rs.Fields("结束状态").Value = 0
                    sqlmanyuan_2003_rs.Update()

                    ' The file must be created, and its connection closed, before it is reopened
                    ' below to add the 任务 table.
                    mydjcx.Create("provider=microsoft.jet.oledb.4.0;data source=" & System.Windows.Forms.Application.StartupPath & "\历史任务" & sqlmanyuan_2003_rs.Fields("id").Value & ".mdb")
                    mycnn4 = mydjcx.ActiveConnection
                    If Not IsDBNull(mycnn4) Then mycnn4.Close()
                    mydjcx = Nothing

                    sqlmanyuan_2003_rs_1.Open("provider=microsoft.jet.oledb.4.0;data source=" & System.Windows.Forms.Application.StartupPath & "\历史任务" & sqlmanyuan_2003_rs.Fields("id").Value & ".mdb") '接下来操作历史任务XX.mdb
                    ' 发布任务ID holds the article's ID from 7.mdb, and the two Memo columns hold the
                    ' UBB and the HTML.
                    clsql = "create table 任务 (ID Byte, 发布任务ID Text(255), 作品ubb代码 Memo, 作品html代码 Memo)"

                    sqlmanyuan_2003_rs_1.Execute(clsql) '到这里已经建好表与结构了

                    sqlmanyuan_2003_rs_1.Close()

                    sqlmanyuan_2003_rs_3.Open("provider=microsoft.jet.oledb.4.0;data source=" & System.Windows.Forms.Application.StartupPath & "\7.mdb")
                    rwsql = "任务"
                    ' Opening a bare table name with a static, optimistic cursor gives an
                    ' updatable recordset over the 任务 table in 7.mdb.
                    sqlmanyuan_2003_rs_4.Open(rwsql, sqlmanyuan_2003_rs_3, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                    sqlmanyuan_2003_rs_4.AddNew()

                    sqlmanyuan_2003_rs_4.Fields("作品题目").Value = Me.GetUrlTextBox2().Text
                    ' 作品题目 was just set to the same text, so ID is the Base64 of the title written
                    ' twice; for example, "ab" encodes "abab".
                    sqlmanyuan_2003_rs_4.Fields("ID").Value = EncodeBase64(Me.GetUrlTextBox2().Text & sqlmanyuan_2003_rs_4.Fields("作品题目").Value)
                    ' Links the article to the task whose id also names its history database.
                    sqlmanyuan_2003_rs_4.Fields("首发站点").Value = sqlmanyuan_2003_rs.Fields("id").Value
                    sqlmanyuan_2003_rs_4.Update()

                    '新加的副CHECK
                    Dim articleFirstcheckBox As New CheckBox

                    ' The text is the title twice, split by a space, and the edit path later keeps
                    ' the part before the first space.
                    articleFirstcheckBox.Text = sqlmanyuan_2003_rs_4.Fields("作品题目").Value & " " & Me.GetUrlTextBox2().Text

                    ' Holds the task id only until the label is set to 0 after this branch.
                    Me.GetSaveModeLabel().Text = sqlmanyuan_2003_rs_4.Fields("首发站点").Value

                    ' Stacks the boxes vertically: the first goes at 5, and each later one goes 5
                    ' pixels below the previous box's bottom (for example, Top 5 and Height 17
                    ' give 27).
                    If F1CheckBox3.Count = 0 Then
                        articleFirstcheckBox.Top = 5
                    Else
                        articleFirstcheckBox.Top = F1CheckBox3(F1CheckBox3.Count - 1).Top + F1CheckBox3(F1CheckBox3.Count - 1).Height + 5
                    End If


                    articleFirstcheckBox.AutoSize = True
                    ' F1CheckBox3 keeps the boxes in the order they were added, so the edit path
                    ' can find one by its index.
                    Me.GetSettingsPanel2().Controls.Add(articleFirstcheckBox) '注要加入指定的panel中
                    F1CheckBox3.Add(articleFirstcheckBox)
                    AddHandler articleFirstcheckBox.Click, AddressOf articleFirstcheckBox_Click
                    '新加的副CHECK


                    sqlmanyuan_2003_rs_1.Open("provider=microsoft.jet.oledb.4.0;data source=" & System.Windows.Forms.Application.StartupPath & "\历史任务" & sqlmanyuan_2003_rs.Fields("id").Value & ".mdb") '接下来操作历史任务XX.mdb
                    clsql = "select * from 任务"
                    sqlmanyuan_2003_rs_2.Open(clsql, sqlmanyuan_2003_rs_1, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                    sqlmanyuan_2003_rs_2.AddNew()
                    ' This ID is the key joining the 7.mdb row to the history row, and the edit
                    ' path finds the history row by it.
                    sqlmanyuan_2003_rs_2.Fields("发布任务ID").Value = sqlmanyuan_2003_rs_4.Fields("ID").Value '历史表ID在7的ID工作表中全局
                    sqlmanyuan_2003_rs_2.Fields("作品ubb代码").Value = xkl1_1.HtmlToUbb(htmlls)
                    sqlmanyuan_2003_rs_2.Fields("作品html代码").Value = htmlls
                    sqlmanyuan_2003_rs_2.Update()
                    sqlmanyuan_2003_rs_2.Close()
                    sqlmanyuan_2003_rs_1.Close()
                    sqlmanyuan_2003_rs_4.Close()
                    sqlmanyuan_2003_rs_3.Close()
                    Me.ShowStatus("添加完成！")
                Else
                    '添加作品到已有的任务中


                    sqlmanyuan_2003_rs_3.Open("provider=microsoft.jet.oledb.4.0;data source=" & System.Windows.Forms.Application.StartupPath & "\7.mdb")
                    ' The article goes into the history database of the newest task, whose id
                    ' comes from the newest-task query still open above.
                    rwsql = "select * from 1"
                    ' In this branch the article row goes into table 1, the same table the
                    ' newest-task query reads.
                    sqlmanyuan_2003_rs_4.Open(rwsql, sqlmanyuan_2003_rs_3, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                    sqlmanyuan_2003_rs_4.AddNew()
                    sqlmanyuan_2003_rs_4.Fields("作品题目").Value = Me.GetUrlTextBox2().Text
                    sqlmanyuan_2003_rs_4.Fields("ID").Value = EncodeBase64(Me.GetUrlTextBox2().Text & sqlmanyuan_2003_rs_4.Fields("作品题目").Value)
                    sqlmanyuan_2003_rs_4.Fields("首发站点").Value = sqlmanyuan_2003_rs.Fields("id").Value
                    sqlmanyuan_2003_rs_4.Update()

                    '新加的副CHECK
                    Dim articleFirstcheckBox As New CheckBox

                    articleFirstcheckBox.Text = sqlmanyuan_2003_rs_4.Fields("作品题目").Value & " " & Me.GetUrlTextBox2().Text

                    Me.GetSaveModeLabel().Text = sqlmanyuan_2003_rs_4.Fields("首发站点").Value

                    If F1CheckBox3.Count = 0 Then
                        articleFirstcheckBox.Top = 5
                    Else
                        articleFirstcheckBox.Top = F1CheckBox3(F1CheckBox3.Count - 1).Top + F1CheckBox3(F1CheckBox3.Count - 1).Height + 5
                    End If


                    articleFirstcheckBox.AutoSize = True
                    Me.GetSettingsPanel2().Controls.Add(articleFirstcheckBox) '注要加入指定的panel中
                    F1CheckBox3.Add(articleFirstcheckBox)
                    AddHandler articleFirstcheckBox.Click, AddressOf articleFirstcheckBox_Click
                    '新加的副CHECK


                    sqlmanyuan_2003_rs_1.Open("provider=microsoft.jet.oledb.4.0;data source=" & System.Windows.Forms.Application.StartupPath & "\历史任务" & sqlmanyuan_2003_rs.Fields("id").Value & ".mdb") '接下来操作历史任务XX.mdb
                    clsql = "select * from 任务"
                    ' If the newest task's history database does not exist, Open fails and the
                    ' catch block logs the error.
                    sqlmanyuan_2003_rs_2.Open(clsql, sqlmanyuan_2003_rs_1, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                    sqlmanyuan_2003_rs_2.AddNew()
                    sqlmanyuan_2003_rs_2.Fields("发布任务ID").Value = sqlmanyuan_2003_rs_4.Fields("ID").Value '历史表ID在7的ID工作表中全局
                    sqlmanyuan_2003_rs_2.Fields("作品ubb代码").Value = xkl1_1.HtmlToUbb(htmlls)
                    sqlmanyuan_2003_rs_2.Fields("作品html代码").Value = htmlls
                    sqlmanyuan_2003_rs_2.Update()
                    sqlmanyuan_2003_rs_2.Close()
                    sqlmanyuan_2003_rs_1.Close()
                    sqlmanyuan_2003_rs_4.Close()
                    sqlmanyuan_2003_rs_3.Close()
                    Me.ShowStatus("添加完成！")
                End If
                ' The newest-task recordset is closed only here because both branches read its id.
                sqlmanyuan_2003_rs.Close()
                sqlmanyuan_2003.Close()
                ' The label becomes "0", so unless ClearInputs sets "添加" again, the next save
                ' takes the edit path and looks up id 0.
                Me.GetSaveModeLabel().Text = 0
            Else
                '修改修改原有的
                sqlmanyuan_2003_rs_3.Open("provider=microsoft.jet.oledb.4.0;data source=" & System.Windows.Forms.Application.StartupPath & "\7.mdb")
                ' CInt throws on non-numeric label text, and that exception is caught and logged.
                rwsql = "select * from 1 where id=" & CInt(Me.GetSaveModeLabel().Text)
                sqlmanyuan_2003_rs_4.Open(rwsql, sqlmanyuan_2003_rs_3, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                If Not sqlmanyuan_2003_rs_4.EOF And Not sqlmanyuan_2003_rs_4.BOF Then
                    ' The database is chosen by the row's 首发站点, which is the task id stored when
                    ' the article was added.
                    sqlmanyuan_2003_rs_1.Open("provider=microsoft.jet.oledb.4.0;data source=" & System.Windows.Forms.Application.StartupPath & "\历史任务" & sqlmanyuan_2003_rs_4.Fields("首发站点").Value & ".mdb") '接下来操作历史任务XX.mdb
                    ' Built before the next line replaces ID, so the query finds the history row
                    ' by its old ID.
                    clsql = "select * from 任务 where 发布任务ID='" & sqlmanyuan_2003_rs_4.Fields("ID").Value & "'"
                    ' The new ID combines the new title with the old 作品题目, which is not
                    ' overwritten until after the history row is saved.
                    sqlmanyuan_2003_rs_4.Fields("ID").Value = EncodeBase64(Me.GetUrlTextBox2().Text & sqlmanyuan_2003_rs_4.Fields("作品题目").Value)
                    sqlmanyuan_2003_rs_2.Open(clsql, sqlmanyuan_2003_rs_1, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                    ' If no history row matches, only the title in 7.mdb is updated.
                    If Not sqlmanyuan_2003_rs_2.EOF And Not sqlmanyuan_2003_rs_2.BOF Then
                        sqlmanyuan_2003_rs_2.Fields("发布任务ID").Value = sqlmanyuan_2003_rs_4.Fields("ID").Value '历史表ID在7的ID工作表中全局
                        sqlmanyuan_2003_rs_2.Fields("作品ubb代码").Value = xkl1_1.HtmlToUbb(htmlls)
                        sqlmanyuan_2003_rs_2.Fields("作品html代码").Value = htmlls
                        sqlmanyuan_2003_rs_2.Update()
                    End If
                    sqlmanyuan_2003_rs_2.Close()
                    sqlmanyuan_2003_rs_1.Close()
                    sqlmanyuan_2003_rs_4.Fields("作品题目").Value = Me.GetUrlTextBox2().Text
                    sqlmanyuan_2003_rs_4.Update()
                    sqlmanyuan_2003_rs_4.Close()
                    sqlmanyuan_2003_rs_3.Close()
                    ' GetTimeLabel2 holds the box's index in F1CheckBox3, and the text keeps
                    ' everything before the first space: for "abc def", InStr gives 4,
                    ' Substring(0, 3) gives "abc", and the result is "abc " plus the new title. A
                    ' text with no space makes Substring throw after the database updates are
                    ' already saved.
                    CType(F1CheckBox3(CInt(Me.GetTimeLabel2().Text)), CheckBox).Text = CType(F1CheckBox3(CInt(Me.GetTimeLabel2().Text)), CheckBox).Text.Substring(0, InStr(CType(F1CheckBox3(CInt(Me.GetTimeLabel2().Text)), CheckBox).Text, " ") - 1) & " " & Me.GetUrlTextBox2().Text
                    Me.ShowStatus("添加完成！")
                Else
                    sqlmanyuan_2003_rs_4.Close()
                    sqlmanyuan_2003_rs_3.Close()
                    Me.ShowStatus("没有找到要修改的作品！")
                End If
            End If

        Catch ex As Exception

            ' State 1 means open, and only connections are closed here, while recordsets are left
            ' as they are.
            If sqlmanyuan_2003.State = 1 Then
                sqlmanyuan_2003.Close()
            End If
            If sqlmanyuan_2003_rs_1.State = 1 Then
                sqlmanyuan_2003_rs_1.Close()
            End If
            If sqlmanyuan_2003_rs_3.State = 1 Then
                sqlmanyuan_2003_rs_3.Close()
            End If
            If mycnn4.State = 1 Then
                mycnn4.Close()
            End If

            sqlmanyuan_2003.Open("provider=microsoft.jet.oledb.4.0;data source=" & System.Windows.Forms.Application.StartupPath & "\serverlog7.mdb")
            c7sql = "select * from 1"
            sqlmanyuan_2003_rs.Open(c7sql, sqlmanyuan_2003, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            sqlmanyuan_2003_rs.AddNew()
            sqlmanyuan_2003_rs.Fields("标记").Value = ex.Message
            ' Stores the title and the full captured HTML, with the error message in 标记 and the
            ' current time.
            sqlmanyuan_2003_rs.Fields("收获1").Value = "未能解析后台的历史记录的作品题目网址等:" & Me.GetUrlTextBox2().Text & "|源码" & htmlls
            sqlmanyuan_2003_rs.Fields("操作时间").Value = Now()
            sqlmanyuan_2003_rs.Update()
            sqlmanyuan_2003_rs.Close()
            sqlmanyuan_2003.Close()
            Me.ShowStatus("未能解析后台的历史记录的作品题目网址等:" & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Resets the form to add mode by restoring "添加", emptying the title and clearing the frame
    ''' body, so the next save adds a new article.
    ''' </summary>
    Private Sub ClearInputs(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.GetSaveModeLabel().Text = "添加"
        Me.GetUrlTextBox2().Text = ""
        Me.GetPreviewBrowser2().Document.Window.Frames("0").Document.Body.InnerHtml = ""
    End Sub
End Class

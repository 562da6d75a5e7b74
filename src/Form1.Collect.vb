' Handles the collection step on Form1 and hands article jobs to getArt. CollectCheckedItems reads
' the checked entries of F1CheckBox1 and queries rarticle for each parsed id. It then renumbers
' every rarticle ItemId from 1 and rebuilds the checkbox panel through LoadRecordCheckBoxes. Any
' failure is logged to the error table. OpenForm2Centered positions Form2 relative to this form's
' size, and StartArticleJob fills a getArt with a time, an item id and login.pbweb before starting
' it.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub CollectCheckedItems(sender As Object, e As EventArgs)
        Dim conn As New ADODB.Connection
        Dim rs As New ADODB.Recordset
        Dim ii As Int16 = 0
        Try
            ' Label4 holds the entry count; non-numeric text makes CShort throw, which lands in
            ' the logging Catch.
            If CShort(Label4.Text) = 0 Then
                Exit Sub
            Else
                Dim answer As Int16 = MsgBox("确定要开始采集吗?", (MsgBoxStyle.OkCancel), Nothing)
                ' MsgBox returns MsgBoxResult.Ok, value 1, only when OK is pressed; Cancel takes
                ' the Else exit.
                If answer = 1 Then
                    conn.Open("Provider=MSDASQL;DSN=dianyeji;uid=dianyeji;pwd=YOUR_PASSWORD;Database=" & Application.StartupPath & "\dianyeji.mdb", "", "")
                    Dim I As Object
                    ' Label4 "3" gives I = 0, 1, 2, so F1CheckBox1 must hold at least that many
                    ' entries.
                    For I = 0 To Int(Label4.Text) - 1
                        If CType(F1CheckBox1(CInt(I)), CheckBox).CheckState = CheckState.Checked Then
                            Dim ww As Int16
                            Dim ids As String
                            Dim strSql As String
                            ' Checkbox text is expected as "id:…"; with no ":", ww is 0,
                            ' Substring(0, -1) throws and the error is logged below.
                            ww = InStr(1, CType(F1CheckBox1(CInt(I)), CheckBox).Text, ":")
                            ' Text "12:Name" gives ww = 3, Substring(0, 2) = "12", and the query
                            ' uses ItemId = 12.
                            ids = (CType(F1CheckBox1(CInt(I)), CheckBox).Text).Substring(0, ww - 1)
                            strSql = "SELECT * FROM rarticle where ItemId =" & CInt(ids)
                            rs.Open(strSql, conn, ADODB.CursorTypeEnum.adOpenUnspecified, ADODB.LockTypeEnum.adLockUnspecified)
                            rs.Close()
                            CType(F1CheckBox1(CInt(I)), CheckBox).Text = ""
                            ' ii only flags that at least one box was checked.
                            ii = 1
                        End If
                    Next
                    If Not ii = 1 Then
                        conn.Close()
                        ShowStatus("亲没有选择分类")
                        Exit Sub
                    End If
                    Dim strs As String
                    strs = "SELECT * FROM rarticle"
                    ' The static, optimistic recordset allows writing fields and calling Update
                    ' row by row.
                    rs.Open(strs, conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                    Dim o As Int16 = 1
                    ' Three rows get ItemId 1, 2, 3 in recordset order, and an empty table skips
                    ' the loop. The Int16 counter overflows past 32767 rows and is caught below.
                    Do Until rs.EOF Or rs.BOF
                        rs.Fields("ItemId").Value = o
                        o = o + 1
                        rs.Update()
                        rs.MoveNext()
                    Loop
                    rs.Close()
                    conn.Close()
                    F1CheckBox1.Clear()
                    Panel2.Controls.Clear()
                    Panel2.Refresh()
                    LoadRecordCheckBoxes()
                    Label3.Text = 0
                    Exit Sub
                Else
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            ' A value of 1 means the connection is open; it is closed first because reopening an
            ' open connection fails.
            If conn.State = 1 Then conn.Close()
            conn.Open("Provider=MSDASQL;DSN=dianyeji;uid=dianyeji;pwd=YOUR_PASSWORD;Database=" & Application.StartupPath & "\dianyeji.mdb", "", "")
            Dim strSql2 As String
            strSql2 = "SELECT * FROM error"
            ' Each failure adds one row with its message, a fixed operation label and the current
            ' time; an error here escapes the handler.
            rs.Open(strSql2, conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            rs.AddNew()
            rs.Fields("msg").Value = ex.Message
            rs.Fields("cz").Value = "采集函数Button2_Click"
            rs.Fields("bz").Value = Now
            rs.Update()
            rs.Close()
            conn.Close()
            ShowStatus("抱歉出错了!" & ex.Message)
        End Try
    End Sub

    '设置按钮,点击请弹出一个对话框
    Private Sub OpenForm2Centered(sender As Object, e As EventArgs)
        Form2.Show()
        Form2.Focus()
        Form2.Label4.Text = "请设置任务"
        ' Width and Height are Form1's. On a 1920x1080 screen with Form1 at 800x600, Left =
        ' 960-400+200 = 760 and Top = 540-300 = 240.
        Form2.Left = Screen.PrimaryScreen.Bounds.Width / 2 - Width / 2 + 200
        Form2.Top = Screen.PrimaryScreen.Bounds.Height / 2 - Height / 2
    End Sub

    Private Sub StartArticleJob(ByVal Jobtime As Date, ByVal ItemId As Int16)
        Dim getartmodule As New getArt
        getartmodule.Jobtime = Jobtime
        getartmodule.ItemId = ItemId
        getartmodule.getpbweb = login.pbweb
        ' The three fields are set before getartstart runs.
        getartmodule.getartstart()
    End Sub
End Class

' Builds one checked CheckBox per row of tb_wangzhan in WEB.mdb, stacks them vertically in Panel2
' and keeps them in F1CheckBox1, then shows the row count in Label4. Any exception is written as a
' row in the rizhi table of Log.mdb and shown through ShowStatus.
Imports ADODB

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' LoadRecordCheckBoxes indexes this list by its own row counter from 0, so it must already
    ''' exist and be empty before loading.
    ''' </summary>
    Public F1CheckBox1 As System.Collections.ArrayList

    Private Sub LoadRecordCheckBoxes()
        Dim cnn1 As New ADODB.Connection
        Dim rst1 As New ADODB.Recordset
        Try
            cnn1.Open("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Application.StartupPath & "\WEB.mdb")
            Dim sqlstr = "select * from tb_wangzhan"
            rst1.Open(sqlstr, cnn1, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            Dim j1 As Int16 = 0
            ' An empty table skips the loop, so no boxes are added and Label4 shows 0.
            Do Until rst1.EOF = True Or rst1.BOF = True
                Dim FirstcheckBox As New CheckBox

                Me.Panel2.Controls.Add(FirstcheckBox)
                F1CheckBox1.Add(FirstcheckBox)


                If j1 = 0 Then
                    F1CheckBox1.Item(j1).Top = 5
                Else
                    ' Places each box 5 pixels below the previous one. For example, a box at Top 5
                    ' with Height 24 puts the next at 34.
                    F1CheckBox1.Item(j1).Top = (F1CheckBox1.Item(j1 - 1).Top + F1CheckBox1.Item(j1 - 1).Height) + 5
                End If


                F1CheckBox1.Item(j1).Text = rst1.Fields("客户序号").Value & ":" & rst1.Fields("商品链接").Value

                F1CheckBox1.Item(j1).Checked = True
                j1 = j1 + 1
                AddHandler FirstcheckBox.Click, AddressOf FirstcheckBox_Click
                rst1.MoveNext()
                formstatus.Label4.Text = "正在刷新商品列表"
                ' Re-centres the status label, since its width follows its text.
                formstatus.Label4.Left = (formstatus.Width - formstatus.Label4.Width) / 2
                Application.DoEvents()
            Loop
            Me.Label4.Text = j1
            rst1.Close()
            cnn1.Close()
            Exit Sub
        Catch ex As Exception
            ' State 1 means open. Closing it lets the same connection object reopen on the log
            ' database.
            If cnn1.State = 1 Then cnn1.Close() '如果连接打开，就关闭连接
            cnn1.Open("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Application.StartupPath & "\Log.mdb")
            Dim sqlstr = "select * from rizhi"
            rst1.Open(sqlstr, cnn1, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            rst1.AddNew()
            rst1.Fields("日志信息").Value = ex.Message
            rst1.Fields("日志发生函数").Value = "刷新主界面商品清单"
            rst1.Fields("日志日期").Value = Now
            rst1.Update()
            rst1.Close()
            cnn1.Close()
            ShowStatus("启动IE，出现错误:" & ex.Message)
        End Try
    End Sub
End Class

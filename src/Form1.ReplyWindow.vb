' Two form handlers: one shows the reply window beside the main form with its fields reset, the
' other deletes the checked reply entries through ADODB and then renumbers the remaining rows.
' Both return at once when their string table flag is enabled. Deletion reads how many entries
' there are from the footer label and the checkboxes in F1CheckBox6. After a run that deletes
' something, it rebuilds the list with LoadReplies. Any exception is written as a new row through
' a second connection string and then shown with ShowStatus.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub ShowReplyWindow(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If StringResources.StringTable.IsEnabled(212) Then Return
        reply.Show()
        ' The left edge is half the screen width, minus half this form's width, plus 600. For
        ' example, a 1920-wide screen and an 800-wide form give 960 - 400 + 600 = 1160.
        reply.Left = Screen.PrimaryScreen.Bounds.Width / 2 - Me.Width / 2 + 600
        reply.Top = Screen.PrimaryScreen.Bounds.Height / 2 - Me.Height / 2
        reply.txtsubject.Text = ""
        reply.TextBox1.Text = ""
        reply.contentx.Text = StringResources.StringTable.GetString(55160)
    End Sub

    Private Sub DeleteCheckedReplies(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim k As Short
        Dim i As Object
        If StringResources.StringTable.IsEnabled(216) Then Return
        Dim l As Short
        Dim conn As New ADODB.Connection
        Dim rsnew As New ADODB.Recordset
        Dim sqlstr As String, smallsql As String
        Dim x As Short
        Dim tmp As String
        Try
            '<!--批量去掉已使用-->
            If (CShort(GetFooterLabel.Text) <> 0) Then
                x = MsgBox(StringResources.StringTable.GetString(55324), 1)
                ' Style 1 shows OK and Cancel buttons; a result of 1 means OK.
                If (x = 1) Then
                    conn.Open(StringResources.StringTable.GetString(55350) & Application.StartupPath & StringResources.StringTable.GetString(55444))
                    For i = 0 To Int(GetFooterLabel.Text) - 1
                        If (CType(F1CheckBox6.Item(i), CheckBox).CheckState = 1) Then
                            l = InStr(1, CType(F1CheckBox6.Item(i), CheckBox).Text, StringResources.StringTable.GetString(55618))
                            ' InStr is 1-based, so l - 1 characters are the text before the
                            ' separator. If the separator is missing, l is 0 and Substring throws.
                            tmp = CType(F1CheckBox6.Item(i), CheckBox).Text.Substring(0, l - 1)
                            smallsql = StringResources.StringTable.GetString(55624) & CInt(tmp)
                            rsnew.Open(smallsql, conn, ADODB.CursorTypeEnum.adOpenUnspecified, ADODB.LockTypeEnum.adLockUnspecified)
                            CType(F1CheckBox6.Item(i), CheckBox).Text = ""
                            ' k marks that at least one box was checked.
                            k = 1
                        End If
                    Next
                    ' With nothing checked, k stays 0.
                    If (k <> 1) Then
                        ShowStatus(StringResources.StringTable.GetString(55692))
                        conn.Close()
                        Exit Sub
                    End If
                    sqlstr = StringResources.StringTable.GetString(55712)
                    rsnew.Open(sqlstr, conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                    x = 1
                    ' Writes 1, 2, 3… into each returned row in order, so three remaining rows are
                    ' numbered 1 to 3.
                    Do While Not rsnew.EOF And Not rsnew.BOF
                        rsnew.Fields(StringResources.StringTable.GetString(55784)).Value = x
                        x = x + 1
                        rsnew.Update()
                        rsnew.MoveNext()
                    Loop
                    rsnew.Close()
                    conn.Close()
                    ' The list and panel are cleared first so that LoadReplies rebuilds them from
                    ' the database.
                    F1CheckBox6.Clear()
                    GetSettingsPanel.Controls.Clear()
                    GetSettingsPanel.Refresh()
                    LoadReplies()
                    affectcount.Text = 0
                    ShowStatus(StringResources.StringTable.GetString(55794))
                End If
            End If
        Catch myerror As Exception
            ' A State of 1 means open; it is closed before being reopened for logging.
            If conn.State = 1 Then
                conn.Close()
            End If
            conn.Open(StringResources.StringTable.GetString(55806) & Application.StartupPath & StringResources.StringTable.GetString(55900))
            sqlstr = StringResources.StringTable.GetString(55988)
            rsnew.Open(sqlstr, conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            rsnew.AddNew()
            rsnew.Fields(StringResources.StringTable.GetString(56038)).Value = myerror.Message
            rsnew.Fields(StringResources.StringTable.GetString(56048)).Value = StringResources.StringTable.GetString(56056)
            rsnew.Fields(StringResources.StringTable.GetString(56076)).Value = Now
            rsnew.Update()
            rsnew.Close()
            conn.Close()
            ShowStatus(StringResources.StringTable.GetString(56088) & myerror.Message)
        End Try

    End Sub

End Class

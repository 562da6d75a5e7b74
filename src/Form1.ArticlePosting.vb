' Runs the article-posting page of the form: category check boxes, removal of sites from the site
' list, and check-all and invert helpers over two check-box collections. A category click stores
' its name and time in articlepostCheckItem and articlepostCheckTime. A second click on the same
' name soon after reads the category row from iweb.mdb, then the site row from a per-site .mdb
' named by its webid, and puts the stored HTML into a frame of GetPreviewBrowser2. Site deletion
' removes the checked rows from iWebSite, renumbers wSiteident and rebuilds the panel with
' LoadCheckBoxes. Both database handlers write any exception to iErrLog in iweb.mdb and pass it to
' ShowStatus.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Time of the last recorded category click, compared with Now to detect a second click. At its
    ''' default value the gap is far over one second, so the first click on a category is only
    ''' recorded.
    ''' </summary>
    Public articlepostCheckTime As Date
    ' The category picked last; the save mode in GetSaveModeLabel is another thing.
    Public articlepostCheckItem As String



    ''' <summary>
    ''' Treats two clicks on the same category caption as a request to preview that category's
    ''' stored page. Only the caption text before the first "|" counts as the category name, so a
    ''' caption without "|" does nothing here.
    ''' </summary>
    Public Sub articlepostcheckBox_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim aa As String
        Dim checkedInt As Int16
        Dim postItem As ADODB.Connection
        Dim postItemRecordset As ADODB.Recordset
        Dim postItemwebID As ADODB.Connection
        Dim postItemwebIDRecordset As ADODB.Recordset
        Dim GetitemSQL As String
        Dim GetSiteidSQL As String
        Dim secondsSinceCheck As Long
        ' All four objects are created before the Try so the Catch can test the connections' State
        ' and reuse postItem and postItemRecordset to write the error log.
        postItem = New ADODB.Connection
        postItemRecordset = New ADODB.Recordset
        postItemwebID = New ADODB.Connection
        postItemwebIDRecordset = New ADODB.Recordset
        Try
            '读取当前分类
            aa = CType(sender, CheckBox).Text
            ' InStr is 1-based, so checkedInt is the position of "|" and checkedInt - 1 is the
            ' length of the name. For example, "News|12" gives 5, and Substring(0, 4) is "News".
            checkedInt = InStr(aa, "|")
            If checkedInt > 0 Then
                If aa.Substring(0, checkedInt - 1) = articlepostCheckItem Then
                    '判断是否在1秒内双击
                    secondsSinceCheck = DateDiff("s", articlepostCheckTime, Now)
                    If secondsSinceCheck <= 1 Then
                        '读取数据库
                        postItem.Open("Provider=MSDASQL.1;Persist Security Info=False;Extended Properties=""Mode=ReadWrite|Share Deny None;DataSource=;Password=;Extended Properties=DRIVER=Microsoft Access Driver (*.mdb);UID=admin;UserCommitSync=Yes;FIL=MS Access;PageTimeout=5;MaxScanRows=8;MaxBufferSize=2048;Threads=3;SafeTransactions=0;DBQ=" & Application.StartupPath & "\web\Database\iweb.mdb;""", "", "", -1)
                        ' Single quotes in the name are doubled to keep the SQL literal intact.
                        ' For example, O'Neil becomes O''Neil.
                        GetitemSQL = "select * from iItem where Itemname='" & aa.Substring(0, checkedInt - 1).Replace("'", "''") & "'"
                        postItemRecordset.Open(GetitemSQL, postItem, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                        ' EOF and BOF both false means at least one row was found. Only the first
                        ' matching row is read.
                        If Not postItemRecordset.EOF And Not postItemRecordset.BOF Then

                            ' A NULL webwdcode clears the box, so a value from an earlier category
                            ' does not remain.
                            If Not IsDBNull(postItemRecordset.Fields("webwdcode").Value) Then
                                Me.GetUrlTextBox2.Text = postItemRecordset.Fields("webwdcode").Value

                            Else
                                Me.GetUrlTextBox2.Text = ""
                            End If

                            '读取数据库
                            postItemwebID.Open("Provider=MSDASQL.1;Persist Security Info=False;Extended Properties=""Mode=ReadWrite|Share Deny None;DataSource=;Password=;Extended Properties=DRIVER=Microsoft Access Driver (*.mdb);UID=admin;UserCommitSync=Yes;FIL=MS Access;PageTimeout=5;MaxScanRows=8;MaxBufferSize=2048;Threads=3;SafeTransactions=0;DBQ=" & Application.StartupPath & "\web\Database\" & postItemRecordset.Fields("webid").Value & ".mdb;""", "", "", -1)
                            ' webid is inserted without quotes, so it is compared as a number.
                            GetSiteidSQL = "select * from iWebSite where wSiteID=" & postItemRecordset.Fields("webid").Value

                            postItemwebIDRecordset.Open(GetSiteidSQL, postItemwebID, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                            If Not postItemwebIDRecordset.EOF And Not postItemwebIDRecordset.BOF Then
                                If Not IsDBNull(postItemwebIDRecordset.Fields("wSiteHTML").Value) Then
                                    ' This needs the page already loaded in GetPreviewBrowser2 to
                                    ' contain a frame named webHtml. Otherwise the access throws
                                    ' and the Catch logs the error.
                                    Me.GetPreviewBrowser2.Document.Window.Frames("webHtml").Document.Body.InnerHtml = postItemwebIDRecordset.Fields("wSiteHTML").Value
                                Else
                                    Me.GetPreviewBrowser2.Document.Window.Frames("webHtml").Document.Body.InnerHtml = ""
                                End If

                            End If
                            ' The site pair is closed before the category pair. The tab switch to
                            ' index 2 happens only when a category row was found.
                            postItemwebIDRecordset.Close()
                            postItemwebID.Close()
                            Me.TabControl12.SelectedIndex = 2
                        End If
                        postItemRecordset.Close()
                        postItem.Close()

                    Else
                        ' Same category, but the gap was too long, so this click starts a new
                        ' window instead of previewing.
                        articlepostCheckItem = aa.Substring(0, checkedInt - 1)
                        ' sender is late-bound here, so the label shows the box's Checked value as
                        ' text, True or False.
                        Me.GetTimeLabel2.Text = sender.Checked
                        articlepostCheckTime = Now()
                    End If
                Else

                    articlepostCheckItem = aa.Substring(0, checkedInt - 1)
                    Me.GetTimeLabel2.Text = sender.Checked
                    articlepostCheckTime = Now()
                End If
            End If
            ' These run after every click, including captions without "|". DoEvents lets pending
            ' paint and input messages run before the handler returns.
            Me.GetPreviewBrowser2.Focus()
            Application.DoEvents()
        Catch ex As Exception
            ' State 1 is adStateOpen. Only an open connection is closed, so postItem can then be
            ' opened again for the log.
            If postItem.State = 1 Then
                postItem.Close()
            End If
            If postItemwebID.State = 1 Then
                postItemwebID.Close()
            End If
            ' The error row stores the exception message, a fixed label naming this handler, and
            ' the current time.
            postItem.Open("Provider=MSDASQL.1;Persist Security Info=False;Extended Properties=""Mode=ReadWrite|Share Deny None;DataSource=;Password=;Extended Properties=DRIVER=Microsoft Access Driver (*.mdb);UID=admin;UserCommitSync=Yes;FIL=MS Access;PageTimeout=5;MaxScanRows=8;MaxBufferSize=2048;Threads=3;SafeTransactions=0;DBQ=" & Application.StartupPath & "\web\Database\iweb.mdb;""", "", "", -1)
            GetitemSQL = "select * from iErrLog"
            postItemRecordset.Open(GetitemSQL, postItem, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            postItemRecordset.AddNew()
            postItemRecordset.Fields("ErrorType").Value = ex.Message
            postItemRecordset.Fields("ErrorPage").Value = "投放文章中单个子分类点选时处理的子过程"
            postItemRecordset.Fields("ErrorTime").Value = Now()
            postItemRecordset.Update()
            postItemRecordset.Close()
            postItem.Close()

            ShowStatus("投放文章中单个子分类点选时处理的子过程: " & ex.Message)


        End Try
    End Sub


    ''' <summary>
    ''' Form3 is centred on the primary screen using this form's size, then moved 200 pixels right.
    ''' For example, a screen 1920 wide and a form 800 wide give Left = 960 - 400 + 200 = 760.
    ''' </summary>
    Private Sub OpenForm3Click(ByVal sender As Object, ByVal e As EventArgs)
        Form3.Show()
        Form3.Focus()
        Form3.Left = Screen.PrimaryScreen.Bounds.Width / 2 - Me.Width / 2 + 200
        Form3.Top = Screen.PrimaryScreen.Bounds.Height / 2 - Me.Height / 2
        Form3.msgTextBox.Text = "没有注册用户登陆"
    End Sub


    Private Sub DeleteCheckedSites(ByVal sender As Object, ByVal e As EventArgs)
        Dim checkedInt As Int16
        Dim webID As ADODB.Connection
        Dim webIDrecordset As ADODB.Recordset
        Dim GetsiteSQL As String
        Dim Getsite As String
        Dim ScanI As Object
        Dim ScancheckBoxitemInt As Int16
        webID = New ADODB.Connection()
        webIDrecordset = New ADODB.Recordset()
        Try

            ' The label holds the number of group boxes and must parse as a short. A value of zero
            ' skips the prompt and does nothing.
            If CShort(Me.GetGroupCountLabel().Text) <> 0 Then
                ' The MsgBox result is kept as a number. Only OK continues.
                checkedInt = MsgBox("是否删除选中的站点?", vbOKCancel)
                If checkedInt = vbOK Then
                    '读取数据库
                    webID.Open("Provider=MSDASQL.1;Persist Security Info=False;Extended Properties=""Mode=ReadWrite|Share Deny None;DataSource=;Password=;Extended Properties=DRIVER=Microsoft Access Driver (*.mdb);UID=admin;UserCommitSync=Yes;FIL=MS Access;PageTimeout=5;MaxScanRows=8;MaxBufferSize=2048;Threads=3;SafeTransactions=0;DBQ=" & Application.StartupPath & "\web\Database\iweb.mdb;""", "", "", -1)
                    ' The bound comes from the label, not F1CheckBox2.Count, so the label must
                    ' match the collection's size.
                    For ScanI = 0 To Int(Me.GetGroupCountLabel().Text) - 1  '循环删除控件
                        If CType(F1CheckBox2(ScanI), CheckBox).CheckState = CheckState.Checked Then
                            ' The caption text before "本组共有" is the site id. For example,
                            ' "12本组共有…" gives position 3 and the prefix "12". A caption without
                            ' that text gives 0, and Substring(0, -1) throws into the Catch.
                            checkedInt = InStr(1, CType(F1CheckBox2(ScanI), CheckBox).Text, "本组共有")
                            Getsite = CType(F1CheckBox2(ScanI), CheckBox).Text.Substring(0, checkedInt - 1)
                            ' The caption text before "本组共有" must convert to an integer site id.
                            ' Opening a recordset with a DELETE statement just executes it.
                            GetsiteSQL = "delete from iWebSite where wSiteID=" & CInt(Getsite)
                            webIDrecordset.Open(GetsiteSQL, webID, ADODB.CursorTypeEnum.adOpenUnspecified, ADODB.LockTypeEnum.adLockUnspecified)
                            ' The caption is cleared and the flag is set, which marks that at
                            ' least one delete ran.
                            CType(F1CheckBox2(ScanI), CheckBox).Text = ""
                            ScancheckBoxitemInt = 1
                        End If

                    Next
                    ' With no checked box, nothing is changed, and the user gets a status message
                    ' instead.
                    If ScancheckBoxitemInt <> 1 Then
                        webID.Close()
                        ShowStatus("站点列表中没有设置删除的站点!")
                        Return
                    End If
                    ' The remaining rows are renumbered 1 to n in the order the query returns
                    ' them. For example, idents 1, 2, 4 left after deleting 3 become 1, 2, 3.
                    GetsiteSQL = "select * from iWebSite"
                    webIDrecordset.Open(GetsiteSQL, webID, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                    checkedInt = 1
                    Do While Not webIDrecordset.EOF And Not webIDrecordset.BOF
                        webIDrecordset.Fields("wSiteident").Value = checkedInt
                        checkedInt = checkedInt + 1
                        webIDrecordset.Update()
                        webIDrecordset.MoveNext()
                    Loop

                    webIDrecordset.Close()
                    webID.Close()
                    ' The collection and the panel are cleared before LoadCheckBoxes rebuilds
                    ' them, so no box for a deleted site remains. GetUserLabel is reset to 0.
                    F1CheckBox2.Clear()
                    GetResultPanel.Controls.Clear()
                    GetResultPanel.Refresh()
                    LoadCheckBoxes()
                    GetUserLabel.Text = 0


                End If

            End If


        Catch ex As Exception
            ' This uses the same logging pattern as the category handler, with its own label in
            ' ErrorPage and in the status text.
            If webID.State = 1 Then
                webID.Close()
            End If

            webID.Open("Provider=MSDASQL.1;Persist Security Info=False;Extended Properties=""Mode=ReadWrite|Share Deny None;DataSource=;Password=;Extended Properties=DRIVER=Microsoft Access Driver (*.mdb);UID=admin;UserCommitSync=Yes;FIL=MS Access;PageTimeout=5;MaxScanRows=8;MaxBufferSize=2048;Threads=3;SafeTransactions=0;DBQ=" & Application.StartupPath & "\web\Database\iweb.mdb;""", "", "", -1)
            GetsiteSQL = "select * from iErrLog"
            webIDrecordset.Open(GetsiteSQL, webID, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            webIDrecordset.AddNew()
            webIDrecordset.Fields("ErrorType").Value = ex.Message
            webIDrecordset.Fields("ErrorPage").Value = "站点列表控件中的删除所有保留站点控件"
            webIDrecordset.Fields("ErrorTime").Value = Now()
            webIDrecordset.Update()
            webIDrecordset.Close()
            webID.Close()
            ShowStatus("站点列表控件中的删除所有保留站点控件: " & ex.Message)
        End Try

    End Sub


    ''' <summary>
    ''' The time, item id and login.pbweb are copied onto a new postArt before postarticlestart is
    ''' called.
    ''' </summary>
    Private Sub SchedulePostArticle(ByVal postTime As DateTime, ByVal itemId As Int16)
        Dim 在线发布文章 As New postArt
        在线发布文章.postarttime = postTime
        在线发布文章.postItemId = itemId
        在线发布文章.postpbweb = login.pbweb
        在线发布文章.postarticlestart()
    End Sub


    Private Sub ToggleControlsEnabled(ByVal sender As Object, ByVal e As EventArgs)
        ' Unchecked disables the run date and time boxes and greys them to RGB 240. Checked
        ' re-enables them in white, and the button caption changes with the state.
        If Me.GetAutoRunCheckBox.CheckState = CheckState.Unchecked Then
            Me.GetRunDateBox.Enabled = False
            Me.GetRunTimeBox.Enabled = False
            Me.GetStopButton.Text = "广告号"
            Me.GetRunDateBox.BackColor = Color.FromArgb(240, 240, 240)
            Me.GetRunTimeBox.BackColor = Color.FromArgb(240, 240, 240)
        Else
            Me.GetRunDateBox.Enabled = True
            Me.GetRunTimeBox.Enabled = True
            Me.GetStopButton.Text = "回应类型"
            Me.GetRunDateBox.BackColor = Color.FromArgb(255, 255, 255)
            Me.GetRunTimeBox.BackColor = Color.FromArgb(255, 255, 255)
        End If


    End Sub


    Private Sub CheckAllSecondaryBoxes(ByVal sender As Object, ByVal e As EventArgs)

        If F1CheckBox4.Count > 0 Then

            ' The Int16 index limits this loop to 32767 boxes.
            For i As Int16 = 0 To F1CheckBox4.Count - 1
                CType(F1CheckBox4(i), CheckBox).CheckState = CheckState.Checked

            Next

        End If

    End Sub
    Private Sub CheckAllGroupBoxes(ByVal sender As Object, ByVal e As EventArgs)
        If F1CheckBox2.Count > 0 Then

            For i As Int16 = 0 To F1CheckBox2.Count - 1
                ' Boxes are cast to CheckBox, so each item in F1CheckBox2 must be one.
                CType(F1CheckBox2(i), CheckBox).CheckState = CheckState.Checked

            Next

        End If
    End Sub

    Private Sub InvertGroupBoxes(ByVal sender As Object, ByVal e As EventArgs)

        If F1CheckBox2.Count > 0 Then

            For i As Int16 = 0 To F1CheckBox2.Count - 1
                ' Only Checked and Unchecked are swapped. An Indeterminate box is left as it is.
                If CType(F1CheckBox2(i), CheckBox).CheckState = CheckState.Checked Then
                    CType(F1CheckBox2(i), CheckBox).CheckState = CheckState.Unchecked
                ElseIf CType(F1CheckBox2(i), CheckBox).CheckState = CheckState.Unchecked Then
                    CType(F1CheckBox2(i), CheckBox).CheckState = CheckState.Checked

                End If

            Next

        End If
    End Sub


    Private Sub InvertSecondaryBoxes(ByVal sender As Object, ByVal e As EventArgs)
        Dim i As Int16

        ' There is no Count guard here, but for an empty collection 0 To -1 runs zero times, so
        ' the result matches the guarded version above.
        For i = 0 To F1CheckBox4.Count - 1
            If CType(F1CheckBox4(i), CheckBox).CheckState = CheckState.Checked Then
                CType(F1CheckBox4(i), CheckBox).CheckState = CheckState.Unchecked
            ElseIf CType(F1CheckBox4(i), CheckBox).CheckState = CheckState.Unchecked Then
                CType(F1CheckBox4(i), CheckBox).CheckState = CheckState.Checked

            End If

        Next


    End Sub
End Class

' Runs one collection job on a background thread against the Jet database under the application
' folder. It reads the job's JOB_RW row, then walks that job's speseld rows and handles each one
' whose stored result is 0. For those rows whose URL appears in getpbweb, it updates hit counters
' in reurl, calls CaiJiOne when the needed rules and counts are present, and writes the result and
' a progress figure back. Between rows it polls Form1.Stopjob and Form1.Closejobitem, so it can
' pause or end early. At the end it marks the job idle and stamps the time, and any exception is
' logged to a separate error database.
Imports System.Threading

Partial Public Class getArt

    ''' <summary>
    ''' Identifies this job in the shared Form1 lists: it is matched as text with a "Stop" or
    ''' "Close" suffix in Stopjob and as a number in Closejobitem.
    ''' </summary>
    Public ItemId As Int16
    Public getpbweb As String
    ''' <summary>
    ''' Kept as a field so RunJobSync can call Abort on the same thread that getartstart started.
    ''' </summary>
    Private _workerThread As Thread
    Private _pcInfo As New getpcinfo
    ''' <summary>
    ''' Read once when the object is built and passed to DERijdeal for each of the 21 rule columns
    ''' on every row.
    ''' </summary>
    Private _cpuId As String = _pcInfo.GetCpuID()

    ''' <summary>
    ''' Runs the job on a background thread, so the window stays free while it collects.
    ''' </summary>
    Public Sub getartstart()
        ' RunJobSync takes no arguments, so all its inputs come from the fields above and the
        ' shared Form1 state.
        _workerThread = New Thread(AddressOf RunJobSync)
        ' A background thread does not keep the process alive once the foreground threads have
        ' exited.
        _workerThread.IsBackground = True
        _workerThread.Start()
    End Sub

    Private Sub RunJobSync()
        ' When this check returns False, nothing is opened or written and the thread simply ends.
        If StringResources.StringTable.IsEnabled(1112) Then

            Dim Myconn As New ADODB.Connection
            Dim Myrecordset1 As New ADODB.Recordset
            Dim Myrecordset2 As New ADODB.Recordset
            Dim Myrecordset3 As New ADODB.Recordset
            Dim Somesql As String
            Try
                ' The main database is always databa.mdb in the database folder under the startup
                ' path, opened through the Jet 4.0 OLE DB provider.
                Myconn.Open("provider=microsoft.jet.oledb.4.0;data source=" & Application.StartupPath & "\database\databa.mdb")

                Dim jobSql As String
                ' The same Jobtime value selects both the job row here and its speseld rows below,
                ' so the two queries stay tied to one job.
                jobSql = "select * from JOB_RW Where ID=" & Jobtime

                Myrecordset2.Open(jobSql, Myconn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

                ' Collection only happens when the job row exists.
                If Not Myrecordset2.BOF And Not Myrecordset2.EOF Then
                    ' The status text (start collecting) is only assigned here. It reaches the
                    ' database with the next Update on this recordset, which is either after the
                    ' first handled row or at the end of the job.
                    Myrecordset2.Fields("CurentRw").Value = "开始采集"
                    Somesql = "select * from speseld Where jobid=" & Jobtime

                    ' These locals are declared once outside the row loop. Each is reassigned on
                    ' every row by the reads below, and every read has a default, so no value
                    ' carries over from the previous row.
                    Dim r As Single
                    Dim v_succ As Single
                    Dim v_remark As String
                    Dim v_url As String
                    Dim v_synonym As Short
                    Dim v_miao1 As String
                    Dim v_link1 As String
                    Dim v_miao2 As String
                    Dim v_link2 As String
                    Dim v_miao3 As String
                    Dim v_link3 As String
                    Dim v_miao4 As String
                    Dim v_link4 As String
                    Dim v_explain As String
                    Dim v_piclink As String
                    Dim v_titlekey As String
                    Dim v_contentkey As String
                    Dim v_getfid As String
                    Dim v_loginname As String
                    Dim v_password As String
                    Dim v_yzmcheck As String
                    Dim v_yzmsx As String
                    Dim v_yzmsxll As String
                    Dim v_yzmadr As String
                    Dim v_yzmadrll As String
                    Dim v_cx1beg As String
                    Dim v_cx1end As String
                    Dim v_cx2beg As String
                    Dim v_cx2end As String
                    Dim v_logincj As String
                    Dim v_rule1 As String
                    Dim v_rule2 As String
                    Dim v_rule3 As String
                    Dim v_rule4 As String
                    Dim v_rule5 As String
                    Dim v_rule6 As String
                    Dim v_rule7 As String
                    Dim v_rule8 As String
                    Dim v_rule9 As String
                    Dim v_rule10 As String
                    Dim v_rule11 As String
                    Dim v_rule12 As String
                    Dim v_rule13 As String
                    Dim v_rule14 As String
                    Dim v_rule15 As String
                    Dim v_rule16 As String
                    Dim v_rule17 As String
                    Dim v_rule18 As String
                    Dim v_rule19 As String
                    Dim v_rule20 As String
                    Dim v_rule21 As String
                    Dim v_gfidnum As Short
                    Dim v_glinknum As Short
                    Dim v_gtidnum As Short
                    Dim v_gnrnum As Short

                    ' Static cursor with optimistic locking, so the loop can change fields on the
                    ' current row and save them with Update before MoveNext.
                    Myrecordset1.Open(Somesql, Myconn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                    Do While Not Myrecordset1.EOF And Not Myrecordset1.BOF
                        ' The column reads follow one rule: a DBNull becomes 0 for numbers or an
                        ' empty string for text, so later comparisons never meet a null.
                        If Not IsDBNull(Myrecordset1.Fields("").Value) Then v_succ = CSng(Myrecordset1.Fields("").Value) Else v_succ = 0
                        If Not IsDBNull(Myrecordset1.Fields("").Value) Then v_remark = CStr(Myrecordset1.Fields("").Value) Else v_remark = ""
                        If Not IsDBNull(Myrecordset1.Fields("").Value) Then v_synonym = CShort(Myrecordset1.Fields("").Value) Else v_synonym = 0
                        If Not IsDBNull(Myrecordset1.Fields("").Value) Then v_miao1 = CStr(Myrecordset1.Fields("").Value) Else v_miao1 = ""
                        If Not IsDBNull(Myrecordset1.Fields("").Value) Then v_link1 = CStr(Myrecordset1.Fields("").Value) Else v_link1 = ""
                        If Not IsDBNull(Myrecordset1.Fields("").Value) Then v_miao2 = CStr(Myrecordset1.Fields("").Value) Else v_miao2 = ""
                        If Not IsDBNull(Myrecordset1.Fields("").Value) Then v_link2 = CStr(Myrecordset1.Fields("").Value) Else v_link2 = ""
                        If Not IsDBNull(Myrecordset1.Fields("").Value) Then v_miao3 = CStr(Myrecordset1.Fields("").Value) Else v_miao3 = ""
                        If Not IsDBNull(Myrecordset1.Fields("").Value) Then v_link3 = CStr(Myrecordset1.Fields("").Value) Else v_link3 = ""
                        If Not IsDBNull(Myrecordset1.Fields("").Value) Then v_miao4 = CStr(Myrecordset1.Fields("").Value) Else v_miao4 = ""
                        If Not IsDBNull(Myrecordset1.Fields("").Value) Then v_link4 = CStr(Myrecordset1.Fields("").Value) Else v_link4 = ""
                        If Not IsDBNull(Myrecordset1.Fields("").Value) Then v_explain = CStr(Myrecordset1.Fields("").Value) Else v_explain = ""
                        If Not IsDBNull(Myrecordset1.Fields("").Value) Then v_piclink = CStr(Myrecordset1.Fields("").Value) Else v_piclink = ""
                        If Not IsDBNull(Myrecordset1.Fields("").Value) Then v_titlekey = CStr(Myrecordset1.Fields("").Value) Else v_titlekey = ""
                        If Not IsDBNull(Myrecordset1.Fields("").Value) Then v_contentkey = CStr(Myrecordset1.Fields("").Value) Else v_contentkey = ""
                        ' The URL is stored Base64-encoded and decoded here. Lookups in reurl
                        ' encode it again, so the key compared there is the stored form.
                        If Not IsDBNull(Myrecordset1.Fields("").Value) Then v_url = DecodeBase64(Myrecordset1.Fields("").Value) Else v_url = ""
                        If Not IsDBNull(Myrecordset1.Fields("").Value) Then v_getfid = CStr(Myrecordset1.Fields("").Value) Else v_getfid = ""
                        If Not IsDBNull(Myrecordset1.Fields("").Value) Then v_loginname = CStr(Myrecordset1.Fields("").Value) Else v_loginname = ""
                        If Not IsDBNull(Myrecordset1.Fields("").Value) Then v_password = CStr(Myrecordset1.Fields("").Value) Else v_password = ""
                        If Not IsDBNull(Myrecordset1.Fields("").Value) Then v_yzmcheck = CStr(Myrecordset1.Fields("").Value) Else v_yzmcheck = ""
                        If Not IsDBNull(Myrecordset1.Fields("").Value) Then v_yzmsx = CStr(Myrecordset1.Fields("").Value) Else v_yzmsx = ""
                        If Not IsDBNull(Myrecordset1.Fields("").Value) Then v_yzmsxll = CStr(Myrecordset1.Fields("").Value) Else v_yzmsxll = ""
                        If Not IsDBNull(Myrecordset1.Fields("").Value) Then v_yzmadr = CStr(Myrecordset1.Fields("").Value) Else v_yzmadr = ""
                        If Not IsDBNull(Myrecordset1.Fields("").Value) Then v_yzmadrll = CStr(Myrecordset1.Fields("").Value) Else v_yzmadrll = ""
                        If Not IsDBNull(Myrecordset1.Fields("").Value) Then v_cx1beg = CStr(Myrecordset1.Fields("").Value) Else v_cx1beg = ""
                        If Not IsDBNull(Myrecordset1.Fields("").Value) Then v_cx1end = CStr(Myrecordset1.Fields("").Value) Else v_cx1end = ""
                        If Not IsDBNull(Myrecordset1.Fields("").Value) Then v_cx2beg = CStr(Myrecordset1.Fields("").Value) Else v_cx2beg = ""
                        If Not IsDBNull(Myrecordset1.Fields("").Value) Then v_cx2end = CStr(Myrecordset1.Fields("").Value) Else v_cx2end = ""
                        If Not IsDBNull(Myrecordset1.Fields("").Value) Then v_logincj = CStr(Myrecordset1.Fields("").Value) Else v_logincj = ""
                        ' Each rule value goes through _pcInfo.DERijdeal with the CPU ID before
                        ' use. A null column skips the call and gives an empty string.
                        If Not IsDBNull(Myrecordset1.Fields("").Value) Then v_rule1 = CStr(_pcInfo.DERijdeal(CStr(Myrecordset1.Fields("").Value), _cpuId, "")) Else v_rule1 = ""
                        If Not IsDBNull(Myrecordset1.Fields("").Value) Then v_rule2 = CStr(_pcInfo.DERijdeal(CStr(Myrecordset1.Fields("").Value), _cpuId, "")) Else v_rule2 = ""
                        If Not IsDBNull(Myrecordset1.Fields("").Value) Then v_rule3 = CStr(_pcInfo.DERijdeal(CStr(Myrecordset1.Fields("").Value), _cpuId, "")) Else v_rule3 = ""
                        If Not IsDBNull(Myrecordset1.Fields("").Value) Then v_rule4 = CStr(_pcInfo.DERijdeal(CStr(Myrecordset1.Fields("").Value), _cpuId, "")) Else v_rule4 = ""
                        If Not IsDBNull(Myrecordset1.Fields("").Value) Then v_rule5 = CStr(_pcInfo.DERijdeal(CStr(Myrecordset1.Fields("").Value), _cpuId, "")) Else v_rule5 = ""
                        If Not IsDBNull(Myrecordset1.Fields("").Value) Then v_rule6 = CStr(_pcInfo.DERijdeal(CStr(Myrecordset1.Fields("").Value), _cpuId, "")) Else v_rule6 = ""
                        If Not IsDBNull(Myrecordset1.Fields("").Value) Then v_rule7 = CStr(_pcInfo.DERijdeal(CStr(Myrecordset1.Fields("").Value), _cpuId, "")) Else v_rule7 = ""
                        If Not IsDBNull(Myrecordset1.Fields("").Value) Then v_rule8 = CStr(_pcInfo.DERijdeal(CStr(Myrecordset1.Fields("").Value), _cpuId, "")) Else v_rule8 = ""
                        If Not IsDBNull(Myrecordset1.Fields("").Value) Then v_rule9 = CStr(_pcInfo.DERijdeal(CStr(Myrecordset1.Fields("").Value), _cpuId, "")) Else v_rule9 = ""
                        If Not IsDBNull(Myrecordset1.Fields("").Value) Then v_rule10 = CStr(_pcInfo.DERijdeal(CStr(Myrecordset1.Fields("").Value), _cpuId, "")) Else v_rule10 = ""
                        If Not IsDBNull(Myrecordset1.Fields("").Value) Then v_rule11 = CStr(_pcInfo.DERijdeal(CStr(Myrecordset1.Fields("").Value), _cpuId, "")) Else v_rule11 = ""
                        If Not IsDBNull(Myrecordset1.Fields("").Value) Then v_rule12 = CStr(_pcInfo.DERijdeal(CStr(Myrecordset1.Fields("").Value), _cpuId, "")) Else v_rule12 = ""
                        If Not IsDBNull(Myrecordset1.Fields("").Value) Then v_rule13 = CStr(_pcInfo.DERijdeal(CStr(Myrecordset1.Fields("").Value), _cpuId, "")) Else v_rule13 = ""
                        If Not IsDBNull(Myrecordset1.Fields("").Value) Then v_rule14 = CStr(_pcInfo.DERijdeal(CStr(Myrecordset1.Fields("").Value), _cpuId, "")) Else v_rule14 = ""
                        If Not IsDBNull(Myrecordset1.Fields("").Value) Then v_rule15 = CStr(_pcInfo.DERijdeal(CStr(Myrecordset1.Fields("").Value), _cpuId, "")) Else v_rule15 = ""
                        If Not IsDBNull(Myrecordset1.Fields("").Value) Then v_rule16 = CStr(_pcInfo.DERijdeal(CStr(Myrecordset1.Fields("").Value), _cpuId, "")) Else v_rule16 = ""
                        If Not IsDBNull(Myrecordset1.Fields("").Value) Then v_rule17 = CStr(_pcInfo.DERijdeal(CStr(Myrecordset1.Fields("").Value), _cpuId, "")) Else v_rule17 = ""
                        If Not IsDBNull(Myrecordset1.Fields("").Value) Then v_rule18 = CStr(_pcInfo.DERijdeal(CStr(Myrecordset1.Fields("").Value), _cpuId, "")) Else v_rule18 = ""
                        If Not IsDBNull(Myrecordset1.Fields("").Value) Then v_rule19 = CStr(_pcInfo.DERijdeal(CStr(Myrecordset1.Fields("").Value), _cpuId, "")) Else v_rule19 = ""
                        If Not IsDBNull(Myrecordset1.Fields("").Value) Then v_rule20 = CStr(_pcInfo.DERijdeal(CStr(Myrecordset1.Fields("").Value), _cpuId, "")) Else v_rule20 = ""
                        If Not IsDBNull(Myrecordset1.Fields("").Value) Then v_rule21 = CStr(_pcInfo.DERijdeal(CStr(Myrecordset1.Fields("").Value), _cpuId, "")) Else v_rule21 = ""
                        ' A null count becomes 0, which is enough to block collection, because the
                        ' check before CaiJiOne needs all four counts above 0.
                        If Not IsDBNull(Myrecordset1.Fields("").Value) Then v_gfidnum = CShort(Myrecordset1.Fields("").Value) Else v_gfidnum = 0
                        If Not IsDBNull(Myrecordset1.Fields("").Value) Then v_glinknum = CShort(Myrecordset1.Fields("").Value) Else v_glinknum = 0
                        If Not IsDBNull(Myrecordset1.Fields("").Value) Then v_gtidnum = CShort(Myrecordset1.Fields("").Value) Else v_gtidnum = 0
                        If Not IsDBNull(Myrecordset1.Fields("").Value) Then v_gnrnum = CShort(Myrecordset1.Fields("").Value) Else v_gnrnum = 0
                        ' r is reset for every row, so the progress figure written below reflects
                        ' only the current row's result.
                        r = 0
                        ' Rows whose stored result is not 0 are skipped entirely. Nothing is
                        ' written for them and only MoveNext runs.
                        If v_succ = 0 Then
                            Dim UrlPath As String = ""
                            ' InStr returns a position, and any non-zero position counts as True.
                            ' A getpbweb without "http" leaves UrlPath empty and the row is not
                            ' collected.
                            If InStr(getpbweb, "http") Then

                                If InStr(getpbweb, Replace(Replace(v_url, "http://", "", 1, -1, CompareMethod.Binary), "/", "", 1, -1, CompareMethod.Binary)) <> 0 Then UrlPath = "http://"
                            End If
                            If UrlPath <> "" Then
                                Dim reurlSql As String
                                reurlSql = "select * from reurl Where reurl = '" & EncodeBase64(v_url) & "'"
                                Myrecordset3.Open(reurlSql, Myconn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                                If Not Myrecordset3.EOF And Not Myrecordset3.BOF Then
                                    ' Counts one more attempt for this URL. If no reurl row
                                    ' matches, no counter changes and the jagged update below also
                                    ' finds nothing.
                                    Myrecordset3.Fields("grillage").Value = Myrecordset3.Fields("grillage").Value + 1
                                    Myrecordset3.Update()
                                End If
                                Myrecordset3.Close()
                                ' Collection runs only when the URL and the listed rules are
                                ' non-empty and all four counts are positive. Otherwise
                                ' v_succ stays 0 and 0 is written to farness.
                                If v_url <> "" And v_rule5 <> "" And v_rule6 <> "" And v_rule8 <> "" And v_rule9 <> "" And v_rule10 <> "" And v_rule11 <> "" And v_rule12 <> "" And v_rule13 <> "" And v_rule14 <> "" And v_rule15 <> "" And v_gfidnum > 0 And v_glinknum > 0 And v_gtidnum > 0 And v_gnrnum > 0 Then
                                    v_succ = CaiJiOne(v_url, Jobtime, v_synonym, v_miao1, v_link1, v_miao2, v_link2, v_miao3, v_link3, v_miao4, v_link4, v_explain, v_piclink, v_titlekey, v_contentkey, v_getfid, v_loginname, v_password, v_yzmcheck, v_yzmsx, v_yzmsxll, v_yzmadr, v_yzmadrll, v_cx1beg, v_cx1end, v_cx2beg, v_cx2end, v_logincj, v_rule1, v_rule2, v_rule3, v_rule4, v_rule5, v_rule6, v_rule7, v_rule8, v_rule9, v_rule10, v_rule11, v_rule12, v_rule13, v_rule14, v_rule15, v_rule16, v_rule17, v_rule18, v_rule19, v_rule20, v_rule21, v_gfidnum, v_glinknum, v_gtidnum, v_gnrnum)
                                End If

                                ' Written even when CaiJiOne was not called, in which case the
                                ' value is the original 0.
                                Myrecordset1.Fields("farness").Value = v_succ
                                r += v_succ
                                ' The reurl row is read again so the rate below uses the counters
                                ' as they are after this pass, including any change made by
                                ' CaiJiOne.
                                reurlSql = "select * from reurl Where reurl = '" & EncodeBase64(v_url) & "'"
                                Myrecordset3.Open(reurlSql, Myconn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                                If Not Myrecordset3.EOF And Not Myrecordset3.BOF Then
                                    ' Success rate as a percentage of hits, taken after this
                                    ' pass's increment above. For example, spurious=3 and
                                    ' grillage=12 give 25.
                                    Myrecordset3.Fields("jagged").Value = Myrecordset3.Fields("spurious").Value / Myrecordset3.Fields("grillage").Value * 100
                                    Myrecordset3.Update()
                                End If
                                Myrecordset3.Close()
                            End If
                            ' Progress is the row's result as a percentage of CurentPage, plus the
                            ' stored gress. For example, r=1, CurentPage=4 and gress=10 give 35. A
                            ' row outside getpbweb has r=0 and writes plain gress.
                            Myrecordset2.Fields("marred").Value = r / CShort(Myrecordset2.Fields("CurentPage").Value) * 100 + CSng(Myrecordset2.Fields("gress").Value)
                            Myrecordset2.Update()
                            System.Windows.Forms.Application.DoEvents()
                            ' Saves farness for the current row before any pause or early exit
                            ' below.
                            Myrecordset1.Update()
                            If Form1.Stopjob Is Nothing Then

                            Else
                                ' Each Stopjob entry is compared with its braces removed, so
                                ' "{7Stop}" matches an ItemId of 7.
                                For xw As Integer = 0 To UBound(Form1.Stopjob)

                                    If Replace(Replace(Form1.Stopjob(xw), "{", "", 1, -1, CompareMethod.Binary), "}", "", 1, -1, CompareMethod.Binary) = CStr(ItemId) & "Stop" Then
                                        ' A matching Stop entry pauses the job here, checking once
                                        ' a second until one of two things happens.
                                        Do
                                            If Form1.Closejobitem Is Nothing Then
                                            Else
                                                For uu As Integer = 0 To UBound(Form1.Closejobitem)
                                                    ' The ItemId being listed in Closejobitem ends the
                                                    ' pause and abandons the remaining rows.
                                                    If Form1.Closejobitem(uu) = ItemId Then
                                                        GoTo lastok
                                                    End If
                                                Next
                                            End If

                                            ' Stopjob(xw) is read again on every pass, so when
                                            ' that entry changes to ItemId plus "Close", the pause
                                            ' ends and the row loop goes on.
                                            If Replace(Replace(Form1.Stopjob(xw), "{", "", 1, -1, CompareMethod.Binary), "}", "", 1, -1, CompareMethod.Binary) = CStr(ItemId) & "Close" Then
                                                Exit Do
                                            End If
                                            Thread.Sleep(1000)
                                        Loop
                                    End If
                                Next

                            End If

                            If Form1.Closejobitem Is Nothing Then
                            Else
                                ' Even without a pause, an ItemId listed in Closejobitem stops the
                                ' job before the next row.
                                For oo As Integer = 0 To UBound(Form1.Closejobitem)
                                    If Form1.Closejobitem(oo) = ItemId Then
                                        GoTo lastok
                                    End If
                                Next
                            End If
                        End If
                        Myrecordset1.MoveNext()
                    Loop
' Both the normal end of the rows and every early exit arrive here, so the row recordset is closed
' on all three paths.
lastok:
                    Myrecordset1.Close()


                End If
                ' The job is marked idle (空闲) with the current time, whether the rows ran out or
                ' the job was closed early.
                Myrecordset2.Fields("CurentRw").Value = "空闲"
                Myrecordset2.Fields("last").Value = Now
                Myrecordset2.Update()
                Myrecordset2.Close()


                ' The connection is closed before RecordJobAndLog runs, so that call does not
                ' share this connection.
                Myconn.Close()
                If Form1.Closejobitem Is Nothing Then
                Else
                    ' RecordJobAndLog receives the index of each matching Closejobitem slot. If
                    ' ItemId appears more than once, it is called once for each slot.
                    For i As Integer = 0 To UBound(Form1.Closejobitem)
                        If Form1.Closejobitem(i) = ItemId Then RecordJobAndLog(Jobtime, CShort(i))
                    Next
                End If
                _workerThread.Abort()
            Catch ex As Exception

                ' The connection object is reused for the error database, so it has to be closed
                ' first if the failure left it open.
                If Myconn.State = ADODB.ObjectStateEnum.adStateOpen Then
                    Myconn.Close()
                End If
                ' Errors go to errlogs.mdb in the logssss folder, in the errlogssss table, as a
                ' new row holding the exception message, a fixed note and the time.
                Myconn.Open("provider=microsoft.jet.oledb.4.0;data source=" & Application.StartupPath & "\logssss\errlogs.mdb")
                Somesql = "select * from errlogssss"
                Myrecordset1.Open(Somesql, Myconn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                Myrecordset1.AddNew()
                Myrecordset1.Fields("errname").Value = ex.Message
                Myrecordset1.Fields("loginword").Value = "删除不存在的采集任务的定时列表!"
                Myrecordset1.Fields("errtime").Value = Now
                Myrecordset1.Update()
                Myrecordset1.Close()
                Myconn.Close()
            End Try
        End If
    End Sub
End Class

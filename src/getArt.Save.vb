' Filters one article by title or content keywords, can pass it through ExpandCodeTemplates, then
' adds up to four links and an image to its HTML body before storing it. The account name comes
' from the first row of 文章库 in 原始库.mdb. When that table is empty, a new row and a per-account
' database file with its own 文章库 table are created first. Each stored article gets one row in
' 已审文章库 of 文章标题库.mdb and one row in the account's file, holding both HTML and UBB forms. The
' result is 1 when the article is saved or filtered out, and 0 after an exception, which is logged
' to 出错库 in 小号资源.mdb.
Imports System.IO
Imports System.Management

Partial Public Class getArt

    Public Function Saveone(ByVal title As String, ByVal nr As String, ByVal starttime As Date, ByVal synonym As Int16, ByVal miao1 As String, _
                        ByVal link1 As String, ByVal miao2 As String, ByVal link2 As String, ByVal miao3 As String, ByVal link3 As String, _
                        ByVal miao4 As String, ByVal link4 As String, ByVal explain As String, ByVal piclink As String, ByVal titlekey As String, ByVal contentkey As String) As Int16


        ' cl and conv are separate getpcinfo instances: cl supplies the MD5 and conv the
        ' HTML-to-UBB conversion.
        Dim cl As New getpcinfo
        ' Each name gets its own connection. CN4 opens 原始库.mdb, or 小号资源.mdb when logging an error.
        ' CN5 opens the per-account article file, CN7 the title database, and CN6 only receives
        ' the catalog's connection so it can be closed.
        Dim CN4, CN5, CN6, CN7 As New ADODB.Connection
        Dim RE1, RE2, RE3, RE4 As New ADODB.Recordset
        Dim catlog As New ADOX.Catalog
        Dim conv As New getpcinfo
        Dim i As Int16
        Dim vv, vc As Object
        ' ks starts at 0 and becomes 1 on the first keyword hit.
        Dim ks As Int16
        Dim sSQL, stxt, kk As String
        Try
            ' Title keywords are split on "|" and content keywords on ",". Empty pieces from
            ' doubled separators are skipped. InStr gives a 1-based position, so any nonzero value
            ' counts as a hit.
            If titlekey <> "" And contentkey = "" Then
                '填写了标题关键词
                vv = Split(titlekey, "|")
                For i = 0 To UBound(vv)
                    If vv(i) <> "" Then
                        If InStr(title, vv(i)) Then
                            ks = 1
                        End If
                    End If
                Next
                ' When no keyword matches, 1 is returned without writing anything, the same code
                ' as a successful save.
                If ks = 0 Then
                    Return 1
                End If
            ElseIf titlekey = "" And contentkey <> "" Then
                '填写了内容关键字
                vv = Split(contentkey, ",")
                For i = 0 To UBound(vv)
                    If vv(i) <> "" Then
                        If InStr(nr, vv(i)) Then
                            ks = 1
                        End If
                    End If
                Next
                If ks = 0 Then
                    Return 1
                End If
            ElseIf titlekey <> "" Or contentkey <> "" Then
                vv = Split(titlekey, "|")
                For i = 0 To UBound(vv)
                    If vv(i) <> "" Then
                        If InStr(title, vv(i)) Then
                            ks = 1
                        End If
                    End If
                Next
                vc = Split(contentkey, ",")
                For i = 0 To UBound(vc)
                    If vc(i) <> "" Then
                        If InStr(nr, vc(i)) Then
                            ks = 1
                        End If
                    End If
                Next
                If ks = 0 Then
                    Return 1
                End If
            End If
            '说明此文符合内容与内容关键字的要求，则准备入库
            If synonym = 1 Then
                Dim ec As String
                ' Nine pipes join the title and body so both pass through ExpandCodeTemplates as
                ' one string and can be split again afterwards.
                ec = title & "|||||||||" & nr
                ec = ExpandCodeTemplates(ec)
                ' For example, "ab|||||||||cd" gives InStr 3, so the title is Substring(0,2)="ab"
                ' and the body starts at index 3+8=11, giving "cd". A title containing five pipes
                ' splits early. If the separator is gone, InStr gives 0, Substring(0,-1) throws,
                ' and the catch logs the error.
                title = ec.Substring(0, InStr(ec, "|||||") - 1)
                nr = ec.Substring(InStr(ec, "|||||") + 8, ec.Length - (InStr(ec, "|||||") + 8))

            End If
            ' Every occurrence of the text becomes a link. A later pair whose text appears inside
            ' an earlier inserted anchor is replaced there too.
            If miao1 <> "" And link1 <> "" Then
                nr = Replace(nr, miao1, "<a href=" & link1 & " target='_blank'>" & miao1 & "</a>")
            End If
            If miao2 <> "" And link2 <> "" Then
                nr = Replace(nr, miao2, "<a href=" & link2 & " target='_blank'>" & miao2 & "</a>")
            End If
            If miao3 <> "" And link3 <> "" Then
                nr = Replace(nr, miao3, "<a href=" & link3 & " target='_blank'>" & miao3 & "</a>")
            End If
            If miao4 <> "" And link4 <> "" Then
                ' The fourth link is appended after a comma instead of being replaced inline.
                nr = nr & ",<a href=" & link4 & " target='_blank'>" & miao4 & "</a>"
            End If
            If explain <> "" And piclink <> "" Then
                ' explain becomes the alt text of a 50x50 left-aligned image appended to the end.
                nr = nr & "<img src='" & piclink & "' width='50' height='50' align='left' alt='" & explain & "' />"
            End If
            CN4.Open("provider=microsoft.jet.oledb.4.0;data source=" & System.Windows.Forms.Application.StartupPath & "\原始库.mdb", "", "", -1)
            sSQL = "select * from 文章库 "
            ' With a non-empty table the static cursor rests on the first row, so the Else branch
            ' uses that row's 账号.
            RE1.Open(sSQL, CN4, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            If RE1.BOF And RE1.EOF Then
                RE1.AddNew()
                RE1("账号").Value = "只" & RE1("账号").Value & "W"
                RE1("状态").Value = 0
                RE1.Update()
                ' The new file is named after the account. The catalog's connection is closed
                ' before CN5 opens the same file.
                catlog.Create("provider=microsoft.jet.oledb.4.0;data source=" & System.Windows.Forms.Application.StartupPath & "\文章库\" & RE1("账号").Value & ".mdb")
                CN6 = CType(catlog.ActiveConnection, ADODB.Connection)
                If Not IsDBNull(CN6) Then
                    CN6.Close()
                End If
                catlog = Nothing
                CN5.Open("provider=microsoft.jet.oledb.4.0;data source=" & System.Windows.Forms.Application.StartupPath & "\文章库\" & RE1("账号").Value & ".mdb", "", "", -1)
                ' This method never fills 是否群发, MD5加密 or 创建时间 here.
                stxt = "Create TABLE [文章库]" + "([标题] text (255)," + "[MD5加密] text(255)," + "[创建时间] DateTime," + "[是否群发] int," + "[UBB内容] memo," + "[内容] memo)"
                CN5.Execute(stxt)
                CN5.Close()
                CN7.Open("provider=microsoft.jet.oledb.4.0;data source=" & System.Windows.Forms.Application.StartupPath + "\推文助手\文章标题库.mdb", "", "", -1)
                kk = "select * from 已审文章库"
                RE4.Open(kk, CN7, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                RE4.AddNew()
                ' The stored title drops "（惊爆）" and then two string-table patterns, each matched
                ' case-insensitively, in that nesting order.
                RE4("标题").Value = RegexReplaceIgnoreCase(RegexReplaceIgnoreCase(RegexReplaceIgnoreCase(title, "（惊爆）", ""), StringResources.StringTable.GetString(170998), ""), StringResources.StringTable.GetString(171024), "")
                ' The hash covers the original title followed by the cleaned title.
                RE4("MD5加密").Value = cl.ComputeMd5Hex(title & RE4("标题").Value, 32)
                RE4("创建时间").Value = starttime
                ' The account tag links this title row to the per-account file the body goes into.
                RE4("账号").Value = RE1("账号").Value
                RE4.Update()
                CN5.Open("provider=microsoft.jet.oledb.4.0;data source=" & System.Windows.Forms.Application.StartupPath & "\文章库\" & RE1("账号").Value & ".mdb", "", "", -1)

                stxt = "select * from 文章库"
                RE2.Open(stxt, CN5, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                RE2.AddNew()
                RE2("标题").Value = RE4("标题").Value
                RE2("UBB内容").Value = conv.HtmlToUbb(nr)
                RE2("内容").Value = nr
                RE2.Update()
                RE2.Close()
                CN5.Close()
                RE4.Close()
                CN7.Close()
                Saveone = 1
            Else
                ' These are the same steps without creating the file, but title cleaning uses
                ' different string-table entries.
                CN7.Open("provider=microsoft.jet.oledb.4.0;data source=" & System.Windows.Forms.Application.StartupPath + "\推文助手\文章标题库.mdb", "", "", -1)
                kk = "select * from 已审文章库"
                RE4.Open(kk, CN7, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                RE4.AddNew()
                RE4("标题").Value = RegexReplaceIgnoreCase(RegexReplaceIgnoreCase(RegexReplaceIgnoreCase(title, "（惊爆）", ""), StringResources.StringTable.GetString(171670), ""), StringResources.StringTable.GetString(171696), "")
                RE4("MD5加密").Value = cl.ComputeMd5Hex(title & RE4("标题").Value, 32)
                RE4("创建时间").Value = starttime
                RE4("账号").Value = RE1("账号").Value
                RE4.Update()
                CN5.Open("provider=microsoft.jet.oledb.4.0;data source=" & System.Windows.Forms.Application.StartupPath & "\文章库\" & RE1("账号").Value & ".mdb", "", "", -1)

                stxt = "select * from 文章库"
                RE2.Open(stxt, CN5, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                RE2.AddNew()
                RE2("标题").Value = RE4("标题").Value
                RE2("UBB内容").Value = conv.HtmlToUbb(nr)
                RE2("内容").Value = nr
                RE2.Update()
                RE2.Close()
                CN5.Close()
                RE4.Close()
                CN7.Close()
                Saveone = 1
            End If
            RE1.Close()
            CN4.Close()
        Catch ex As Exception
            ' Connections other than CN4 that were opened before the error are left as they were.
            Saveone = 0
            If CN4.State = ADODB.ObjectStateEnum.adStateOpen Then
                CN4.Close()
            End If
            ' The log row holds the message, a fixed function label and the local time. An error
            ' while logging propagates to the caller.
            CN4.Open("provider=microsoft.jet.oledb.4.0;data source=" & System.Windows.Forms.Application.StartupPath & "\小号资源.mdb", "", "", -1)
            sSQL = "select * from 出错库 "
            RE1.Open(sSQL, CN4, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            RE1.AddNew()
            RE1("出错内容").Value = ex.Message
            RE1("所在函数").Value = "文章入库（导入）"
            RE1("时间").Value = Now
            RE1.Update()
            RE1.Close()
            CN4.Close()
        End Try
    End Function
End Class

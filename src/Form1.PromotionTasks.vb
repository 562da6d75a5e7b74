' Turns the checked boxes of two lists into database rows for one scheduled time, using ADO over
' two connections: acc is used for the entry lookups and, in the Catch, for the error log, and con
' for everything else. Button13_Click first copies, for each row of one query, a matching row into
' another table with strTime stamped on it. Then, for each checked and enabled box of F1CheckBox2,
' it gathers entries from F1CheckBox4, either at random or in list order, up to the number in
' GetCategoryCombo. It then inserts or extends that box's row for strTime. Last, it looks for rows
' whose dates fall on the same day and either lists them in formstatus or writes a summary row and
' a list item.
Imports ADODB
Imports System.Text
Imports Microsoft.Win32
Imports System.text.RegularExpressions
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole job on the UI thread. j is never assigned before use, so it starts at 0. In
    ''' the first mode it counts the filled slots of tuiarr. In the second mode it is the
    ''' F1CheckBox4 index where the next checked F1CheckBox2 box resumes its scan.
    ''' </summary>
    Private Sub Button13_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' When this string-table flag is on, the handler returns before reading any control.
        If StringResources.StringTable.IsEnabled(172) Then
            Exit Sub
        End If
        Dim i_lv, j As Integer, araStr As String, accName As String
        Dim lvs, ac1num, ac2num, biaoshi As Integer, tuiarr() As String
        Dim a As New ListViewItem
        Dim strTime As String, wdxx As String
        Dim acc As New ADODB.Connection
        Dim vrdb As New ADODB.Recordset
        Dim con As New ADODB.Connection
        Dim rs, rs1 As New ADODB.Recordset
        Dim oSection As String, sm1, sm2 As String, zdy As Integer
        ' strTime is the date box and the time box joined by a string-table separator and
        ' reformatted as a general date in the current culture. That text, not a Date, is stamped
        ' on rows and spliced into the queries below. Text that is not a date throws here, ahead
        ' of the Try, so this failure is not logged.
        strTime = FormatDateTime(Trim(GetRunDateBox().Text) & StringResources.StringTable.GetString(41264) & Trim(GetRunTimeBox().Text), DateFormat.GeneralDate)
        araStr = ""
        Try
            ' With either list empty, nothing is opened, written or shown.
            If F1CheckBox2.Count > 0 And F1CheckBox4.Count > 0 Then
                acc.Open(StringResources.StringTable.GetString(41270) & Application.StartupPath & StringResources.StringTable.GetString(41364))
                con.Open(StringResources.StringTable.GetString(41452) & Application.StartupPath & StringResources.StringTable.GetString(41546))
                oSection = StringResources.StringTable.GetString(41720)
                ' For each row of this query, the row of rs found through one of its fields is
                ' copied into a new rs1 row, and rows with no match in rs are skipped.
                vrdb.Open(oSection, con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                Do While vrdb.EOF = False And vrdb.BOF = False
                    sm1 = StringResources.StringTable.GetString(41778) & vrdb.Fields(StringResources.StringTable.GetString(41860)).Value & StringResources.StringTable.GetString(41876)
                    ' rs is opened once per outer row and closed before MoveNext, so the same
                    ' Recordset object can be opened again on the next pass.
                    rs.Open(sm1, con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                    If rs.EOF = False And rs.BOF = False Then
                        sm2 = StringResources.StringTable.GetString(41882)
                        rs1.Open(sm2, con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                        ' The new row takes a literal 0, two fields from the vrdb row, strTime,
                        ' and 35 fields copied one for one from rs. Update commits it at once, so
                        ' rows from earlier passes stay if a later pass throws.
                        rs1.AddNew()
                        rs1.Fields(StringResources.StringTable.GetString(41946)).Value = 0
                        rs1.Fields(StringResources.StringTable.GetString(41962)).Value = vrdb.Fields(StringResources.StringTable.GetString(41980)).Value
                        rs1.Fields(StringResources.StringTable.GetString(41990)).Value = vrdb.Fields(StringResources.StringTable.GetString(42000)).Value
                        rs1.Fields(StringResources.StringTable.GetString(42010)).Value = strTime
                        rs1.Fields(StringResources.StringTable.GetString(42032)).Value = rs.Fields(StringResources.StringTable.GetString(42048)).Value
                        rs1.Fields(StringResources.StringTable.GetString(42064)).Value = rs.Fields(StringResources.StringTable.GetString(42080)).Value
                        rs1.Fields(StringResources.StringTable.GetString(42096)).Value = rs.Fields(StringResources.StringTable.GetString(42114)).Value
                        rs1.Fields(StringResources.StringTable.GetString(42132)).Value = rs.Fields(StringResources.StringTable.GetString(42154)).Value
                        rs1.Fields(StringResources.StringTable.GetString(42176)).Value = rs.Fields(StringResources.StringTable.GetString(42196)).Value
                        rs1.Fields(StringResources.StringTable.GetString(42216)).Value = rs.Fields(StringResources.StringTable.GetString(42238)).Value
                        rs1.Fields(StringResources.StringTable.GetString(42260)).Value = rs.Fields(StringResources.StringTable.GetString(42274)).Value
                        rs1.Fields(StringResources.StringTable.GetString(42288)).Value = rs.Fields(StringResources.StringTable.GetString(42306)).Value
                        rs1.Fields(StringResources.StringTable.GetString(42324)).Value = rs.Fields(StringResources.StringTable.GetString(42340)).Value
                        rs1.Fields(StringResources.StringTable.GetString(42356)).Value = rs.Fields(StringResources.StringTable.GetString(42376)).Value
                        rs1.Fields(StringResources.StringTable.GetString(42396)).Value = rs.Fields(StringResources.StringTable.GetString(42412)).Value
                        rs1.Fields(StringResources.StringTable.GetString(42428)).Value = rs.Fields(StringResources.StringTable.GetString(42444)).Value
                        rs1.Fields(StringResources.StringTable.GetString(42460)).Value = rs.Fields(StringResources.StringTable.GetString(42476)).Value
                        rs1.Fields(StringResources.StringTable.GetString(42492)).Value = rs.Fields(StringResources.StringTable.GetString(42508)).Value
                        rs1.Fields(StringResources.StringTable.GetString(42524)).Value = rs.Fields(StringResources.StringTable.GetString(42540)).Value
                        rs1.Fields(StringResources.StringTable.GetString(42556)).Value = rs.Fields(StringResources.StringTable.GetString(42578)).Value
                        rs1.Fields(StringResources.StringTable.GetString(42600)).Value = rs.Fields(StringResources.StringTable.GetString(42622)).Value
                        rs1.Fields(StringResources.StringTable.GetString(42644)).Value = rs.Fields(StringResources.StringTable.GetString(42672)).Value
                        rs1.Fields(StringResources.StringTable.GetString(42700)).Value = rs.Fields(StringResources.StringTable.GetString(42722)).Value
                        rs1.Fields(StringResources.StringTable.GetString(42744)).Value = rs.Fields(StringResources.StringTable.GetString(42764)).Value
                        rs1.Fields(StringResources.StringTable.GetString(42784)).Value = rs.Fields(StringResources.StringTable.GetString(42804)).Value
                        rs1.Fields(StringResources.StringTable.GetString(42824)).Value = rs.Fields(StringResources.StringTable.GetString(42850)).Value
                        rs1.Fields(StringResources.StringTable.GetString(42876)).Value = rs.Fields(StringResources.StringTable.GetString(42896)).Value
                        rs1.Fields(StringResources.StringTable.GetString(42916)).Value = rs.Fields(StringResources.StringTable.GetString(42926)).Value
                        rs1.Fields(StringResources.StringTable.GetString(42936)).Value = rs.Fields(StringResources.StringTable.GetString(42946)).Value
                        rs1.Fields(StringResources.StringTable.GetString(42956)).Value = rs.Fields(StringResources.StringTable.GetString(42966)).Value
                        rs1.Fields(StringResources.StringTable.GetString(42976)).Value = rs.Fields(StringResources.StringTable.GetString(42986)).Value
                        rs1.Fields(StringResources.StringTable.GetString(42996)).Value = rs.Fields(StringResources.StringTable.GetString(43006)).Value
                        rs1.Fields(StringResources.StringTable.GetString(43016)).Value = rs.Fields(StringResources.StringTable.GetString(43026)).Value
                        rs1.Fields(StringResources.StringTable.GetString(43036)).Value = rs.Fields(StringResources.StringTable.GetString(43046)).Value
                        rs1.Fields(StringResources.StringTable.GetString(43056)).Value = rs.Fields(StringResources.StringTable.GetString(43066)).Value
                        rs1.Fields(StringResources.StringTable.GetString(43076)).Value = rs.Fields(StringResources.StringTable.GetString(43086)).Value
                        rs1.Fields(StringResources.StringTable.GetString(43096)).Value = rs.Fields(StringResources.StringTable.GetString(43108)).Value
                        rs1.Fields(StringResources.StringTable.GetString(43120)).Value = rs.Fields(StringResources.StringTable.GetString(43132)).Value
                        rs1.Fields(StringResources.StringTable.GetString(43144)).Value = rs.Fields(StringResources.StringTable.GetString(43156)).Value
                        rs1.Update()
                        ' rs1 is closed inside the If, so it is open only while a matching rs row
                        ' is being copied.
                        rs1.Close()
                    End If
                    rs.Close()
                    vrdb.MoveNext()
                Loop
                vrdb.Close()
                ' First mode: entries are drawn by random index from tuiarr, which lists the
                ' numbers in front of the separator in each checked, enabled F1CheckBox4 box.
                If GetFirstRadio().Checked Then
                    ' tuiarr is sized for every box, but only checked, enabled boxes fill it, from
                    ' slot 0 upward with j as the next free slot. The rest stay Nothing.
                    ReDim tuiarr(Me.F1CheckBox4.Count - 1)
                    For i_lv = 0 To Me.F1CheckBox4.Count - 1
                        If Me.F1CheckBox4.Item(i_lv).Enabled = True And Me.F1CheckBox4.Item(i_lv).CheckState = CheckState.Checked Then
                            ' InStr is 1-based, so a length of InStr - 1 keeps the text before the
                            ' separator. A box without the separator gives Substring(0, -1), which
                            ' throws, and the error is logged.
                            tuiarr(j) = Me.F1CheckBox4.Item(i_lv).Text.Substring(0, InStr(Me.F1CheckBox4.Item(i_lv).Text, StringResources.StringTable.GetString(43168)) - 1)
                            j = j + 1
                        End If
                    Next
                    ' Cuts tuiarr at its first empty slot, because Nothing compares equal to "" in
                    ' Visual Basic. For example, 5 boxes with 2 checked fill slots 0 and 1, so
                    ' slot 2 is found empty and the array becomes 0 to 1. With no box checked,
                    ' ReDim Preserve to -1 leaves an empty array whose UBound is -1, which the
                    ' picks test for. When every slot is filled, the array keeps its size.
                    For i_lv = 0 To UBound(tuiarr)
                        If tuiarr(i_lv) = "" Then
                            ReDim Preserve tuiarr(i_lv - 1)
                            Exit For
                        End If
                    Next

                    j = 0
                    For ac1num = 0 To Me.F1CheckBox2.Count - 1
                        If Me.F1CheckBox2.Item(ac1num).Enabled = True And Me.F1CheckBox2.Item(ac1num).CheckState = CheckState.Checked Then
                            araStr = ""
                            ' accName is the text after the separator. Substring starts at InStr's
                            ' 1-based position, which as a 0-based index is the character after
                            ' the separator's first character, and the length covers the rest. For
                            ' example, a separator at position 4 of a 10-character text gives
                            ' characters 5 to 10. The start and the length come from two separate
                            ' string-table lookups. Without a separator, InStr is 0 and the whole
                            ' text is used.
                            accName = Me.F1CheckBox2.Item(ac1num).Text.Substring(InStr(Me.F1CheckBox2.Item(ac1num).Text, StringResources.StringTable.GetString(43174)), Me.F1CheckBox2.Item(ac1num).Text.Length - InStr(Me.F1CheckBox2.Item(ac1num).Text, StringResources.StringTable.GetString(43180)))
                            ' Looks up an existing row for this time and name. strTime and accName
                            ' are spliced straight into the SQL text.
                            oSection = StringResources.StringTable.GetString(43186) & strTime & StringResources.StringTable.GetString(43286) & accName & StringResources.StringTable.GetString(43320)
                            vrdb.Open(oSection, con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                            If vrdb.EOF = False And vrdb.BOF = False Then
                                ' zdy is how many entries are still to be picked: the combo's
                                ' number less a field of the existing row. For example, a combo
                                ' value of 5 and a stored 2 give 3 picks, and 0 or less gives
                                ' none. Non-numeric combo text makes CShort throw, and the error
                                ' is logged.
                                zdy = CShort(GetCategoryCombo().Text) - CShort(vrdb.Fields(StringResources.StringTable.GetString(43326)).Value)
                            Else
                                zdy = CShort(GetCategoryCombo().Text)
                            End If
                            ' vrdb is closed before the picks because each pick reopens it on acc.
                            vrdb.Close()
                            ' Each pass adds at most one entry to araStr. With GetEnableCheckBox
                            ' unchecked, an entry can be picked again. With it checked, a picked
                            ' entry is removed from tuiarr. tuiarr is not rebuilt per box, so
                            ' removals carry over to later F1CheckBox2 boxes.
                            For biaoshi = 1 To zdy
                                If GetEnableCheckBox().CheckState = CheckState.Unchecked Then
                                    ' Randomize reseeds Rnd from the system timer before each
                                    ' pick.
                                    Randomize()
                                    ' An empty tuiarr ends the whole handler here. Rows already
                                    ' written for earlier boxes remain, and this Exit Sub skips
                                    ' closing acc and con.
                                    If UBound(tuiarr) < 0 Then
                                        ShowStatus(StringResources.StringTable.GetString(43344))
                                        Exit Sub
                                    Else
                                        ' Rnd is in [0, 1), so this gives an index from 0 to
                                        ' UBound. For UBound 3, 4 * Rnd + 1 lies in [1, 5), Int
                                        ' gives 1 to 4, and subtracting 1 gives 0 to 3.
                                        lvs = Int((UBound(tuiarr) + 1) * Rnd() + 1) - 1
                                        ' CInt needs the stored text to be a whole number.
                                        ' Otherwise it throws, and the error is logged.
                                        oSection = StringResources.StringTable.GetString(43358) & CInt(tuiarr(lvs))
                                        vrdb.Open(oSection, acc, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                                        If vrdb.EOF = False And vrdb.BOF = False Then
                                            ' When the lookup finds no row, nothing is appended,
                                            ' but the pass still counts toward zdy.
                                            araStr = araStr & vrdb.Fields(StringResources.StringTable.GetString(43430)).Value & StringResources.StringTable.GetString(43440)
                                        End If
                                        vrdb.Close()
                                    End If
                                Else
                                    Randomize()
                                    If UBound(tuiarr) < 0 Then
                                        ShowStatus(StringResources.StringTable.GetString(43446))
                                        Exit Sub
                                    Else
                                        lvs = Int((UBound(tuiarr) + 1) * Rnd() + 1) - 1
                                        oSection = StringResources.StringTable.GetString(43460) & CInt(tuiarr(lvs))
                                        vrdb.Open(oSection, acc, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                                        If vrdb.EOF = False And vrdb.BOF = False Then
                                            araStr = araStr & vrdb.Fields(StringResources.StringTable.GetString(43532)).Value & StringResources.StringTable.GetString(43542)
                                            ' The slot is blanked only when a row was found.
                                            tuiarr(lvs) = ""
                                        End If
                                        vrdb.Close()
                                        ' Moves the blank slot to the end one step at a time by
                                        ' swapping it with its neighbour. For example, [a, "", c,
                                        ' d] becomes [a, c, "", d] at i_lv 1 and [a, c, d, ""] at
                                        ' i_lv 2.
                                        For i_lv = 0 To UBound(tuiarr) - 1
                                            If tuiarr(i_lv) = "" Then
                                                tuiarr(i_lv) = tuiarr(i_lv + 1)
                                                tuiarr(i_lv + 1) = ""
                                            End If
                                        Next
                                        ' When the For ends, i_lv holds the old UBound, so the
                                        ' array loses its last slot on every pick. A one-slot
                                        ' array skips the loop with i_lv at 0 and becomes empty,
                                        ' which the next pick reports.
                                        ReDim Preserve tuiarr(i_lv - 1)
                                    End If
                                End If
                            Next biaoshi
                            ' Nothing is written for a box whose picks found no rows. The box's
                            ' name must also match a row in rs, or its picks are not stored.
                            If araStr <> "" Then
                                sm1 = StringResources.StringTable.GetString(43548) & accName & StringResources.StringTable.GetString(43630)
                                rs.Open(sm1, con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                                If rs.EOF = False And rs.BOF = False Then
                                    sm2 = StringResources.StringTable.GetString(43636) & strTime & StringResources.StringTable.GetString(43736) & accName & StringResources.StringTable.GetString(43770)
                                    rs1.Open(sm2, con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                                    ' With no row yet for this time and name, a new one gets a
                                    ' literal 0, the count of "@" characters in araStr, araStr
                                    ' itself, strTime and 35 fields copied from rs. For example,
                                    ' "x@y@" splits into 3 pieces, giving 2.
                                    If rs1.EOF = True And rs1.BOF = True Then
                                        rs1.AddNew()
                                        rs1.Fields(StringResources.StringTable.GetString(43776)).Value = 0
                                        rs1.Fields(StringResources.StringTable.GetString(43792)).Value = araStr.Split("@"c).Length - 1
                                        rs1.Fields(StringResources.StringTable.GetString(43810)).Value = araStr
                                        rs1.Fields(StringResources.StringTable.GetString(43820)).Value = strTime
                                        rs1.Fields(StringResources.StringTable.GetString(43842)).Value = rs.Fields(StringResources.StringTable.GetString(43858)).Value
                                        rs1.Fields(StringResources.StringTable.GetString(43874)).Value = rs.Fields(StringResources.StringTable.GetString(43890)).Value
                                        rs1.Fields(StringResources.StringTable.GetString(43906)).Value = rs.Fields(StringResources.StringTable.GetString(43924)).Value
                                        rs1.Fields(StringResources.StringTable.GetString(43942)).Value = rs.Fields(StringResources.StringTable.GetString(43964)).Value
                                        rs1.Fields(StringResources.StringTable.GetString(43986)).Value = rs.Fields(StringResources.StringTable.GetString(44006)).Value
                                        rs1.Fields(StringResources.StringTable.GetString(44026)).Value = rs.Fields(StringResources.StringTable.GetString(44048)).Value
                                        rs1.Fields(StringResources.StringTable.GetString(44070)).Value = rs.Fields(StringResources.StringTable.GetString(44084)).Value
                                        rs1.Fields(StringResources.StringTable.GetString(44098)).Value = rs.Fields(StringResources.StringTable.GetString(44116)).Value
                                        rs1.Fields(StringResources.StringTable.GetString(44134)).Value = rs.Fields(StringResources.StringTable.GetString(44150)).Value
                                        rs1.Fields(StringResources.StringTable.GetString(44166)).Value = rs.Fields(StringResources.StringTable.GetString(44186)).Value
                                        rs1.Fields(StringResources.StringTable.GetString(44206)).Value = rs.Fields(StringResources.StringTable.GetString(44222)).Value
                                        rs1.Fields(StringResources.StringTable.GetString(44238)).Value = rs.Fields(StringResources.StringTable.GetString(44254)).Value
                                        rs1.Fields(StringResources.StringTable.GetString(44270)).Value = rs.Fields(StringResources.StringTable.GetString(44286)).Value
                                        rs1.Fields(StringResources.StringTable.GetString(44302)).Value = rs.Fields(StringResources.StringTable.GetString(44318)).Value
                                        rs1.Fields(StringResources.StringTable.GetString(44334)).Value = rs.Fields(StringResources.StringTable.GetString(44350)).Value
                                        rs1.Fields(StringResources.StringTable.GetString(44366)).Value = rs.Fields(StringResources.StringTable.GetString(44388)).Value
                                        rs1.Fields(StringResources.StringTable.GetString(44410)).Value = rs.Fields(StringResources.StringTable.GetString(44432)).Value
                                        rs1.Fields(StringResources.StringTable.GetString(44454)).Value = rs.Fields(StringResources.StringTable.GetString(44482)).Value
                                        rs1.Fields(StringResources.StringTable.GetString(44510)).Value = rs.Fields(StringResources.StringTable.GetString(44532)).Value
                                        rs1.Fields(StringResources.StringTable.GetString(44554)).Value = rs.Fields(StringResources.StringTable.GetString(44574)).Value
                                        rs1.Fields(StringResources.StringTable.GetString(44594)).Value = rs.Fields(StringResources.StringTable.GetString(44614)).Value
                                        rs1.Fields(StringResources.StringTable.GetString(44634)).Value = rs.Fields(StringResources.StringTable.GetString(44660)).Value
                                        rs1.Fields(StringResources.StringTable.GetString(44686)).Value = rs.Fields(StringResources.StringTable.GetString(44706)).Value
                                        rs1.Fields(StringResources.StringTable.GetString(44726)).Value = rs.Fields(StringResources.StringTable.GetString(44736)).Value
                                        rs1.Fields(StringResources.StringTable.GetString(44746)).Value = rs.Fields(StringResources.StringTable.GetString(44756)).Value
                                        rs1.Fields(StringResources.StringTable.GetString(44766)).Value = rs.Fields(StringResources.StringTable.GetString(44776)).Value
                                        rs1.Fields(StringResources.StringTable.GetString(44786)).Value = rs.Fields(StringResources.StringTable.GetString(44796)).Value
                                        rs1.Fields(StringResources.StringTable.GetString(44806)).Value = rs.Fields(StringResources.StringTable.GetString(44816)).Value
                                        rs1.Fields(StringResources.StringTable.GetString(44826)).Value = rs.Fields(StringResources.StringTable.GetString(44836)).Value
                                        rs1.Fields(StringResources.StringTable.GetString(44846)).Value = rs.Fields(StringResources.StringTable.GetString(44856)).Value
                                        rs1.Fields(StringResources.StringTable.GetString(44866)).Value = rs.Fields(StringResources.StringTable.GetString(44876)).Value
                                        rs1.Fields(StringResources.StringTable.GetString(44886)).Value = rs.Fields(StringResources.StringTable.GetString(44896)).Value
                                        rs1.Fields(StringResources.StringTable.GetString(44906)).Value = rs.Fields(StringResources.StringTable.GetString(44918)).Value
                                        rs1.Fields(StringResources.StringTable.GetString(44930)).Value = rs.Fields(StringResources.StringTable.GetString(44942)).Value
                                        rs1.Fields(StringResources.StringTable.GetString(44954)).Value = rs.Fields(StringResources.StringTable.GetString(44966)).Value
                                        rs1.Update()
                                    Else
                                        ' An existing row is extended instead. araStr is appended
                                        ' to one field, and another field is set by late binding:
                                        ' CallByName reads a property of a field's value with one
                                        ' argument, then a property of that result, and 1 is
                                        ' subtracted.
                                        rs1.Fields(StringResources.StringTable.GetString(44978)).Value = rs1.Fields(StringResources.StringTable.GetString(44988)).Value & araStr
                                        rs1.Fields(StringResources.StringTable.GetString(44998)).Value = CallByName(CallByName(rs1.Fields(StringResources.StringTable.GetString(45016)).Value, StringResources.StringTable.GetString(45026), CallType.Get, StringResources.StringTable.GetString(45040)), StringResources.StringTable.GetString(45046), CallType.Get) - 1
                                        rs1.Update()
                                    End If
                                    rs1.Close()
                                End If
                                rs.Close()
                            End If
                        End If
                    Next ac1num
                ElseIf GetSecondRadio().Checked Then
                    ' Second mode: entries are taken in list order, up to the combo's number for
                    ' each checked, enabled F1CheckBox2 box.
                    For ac1num = 0 To Me.F1CheckBox2.Count - 1
                        If Me.F1CheckBox2.Item(ac1num).Enabled = True And Me.F1CheckBox2.Item(ac1num).CheckState = CheckState.Checked Then
                            ' biaoshi is one more than the number of entries taken for this box,
                            ' so a combo value of N lets the scan take N entries before the limit
                            ' branch stops it.
                            biaoshi = 1
                            araStr = ""
                            accName = Me.F1CheckBox2.Item(ac1num).Text.Substring(InStr(Me.F1CheckBox2.Item(ac1num).Text, StringResources.StringTable.GetString(45062)), Me.F1CheckBox2.Item(ac1num).Text.Length - InStr(Me.F1CheckBox2.Item(ac1num).Text, StringResources.StringTable.GetString(45068)))
RestartScan:
                            ' The scan resumes at j, the index where the previous box hit its
                            ' limit. For example, with a combo value of 2 and entries 0 to 4 all
                            ' checked, the first box takes 0 and 1 and stops at 2 with j = 2, and
                            ' the second box takes 2 and 3.
                            For ac2num = j To Me.F1CheckBox4.Count - 1
                                If biaoshi <= CShort(GetCategoryCombo().Text) Then
                                    If Me.F1CheckBox4.Item(ac2num).Enabled = True And Me.F1CheckBox4.Item(ac2num).CheckState = CheckState.Checked Then
                                        ' lvs is an Integer, so the text before the separator is
                                        ' converted on assignment and must be numeric.
                                        lvs = Me.F1CheckBox4.Item(ac2num).Text.Substring(0, InStr(Me.F1CheckBox4.Item(ac2num).Text, StringResources.StringTable.GetString(45074)) - 1)
                                        oSection = StringResources.StringTable.GetString(45080) & lvs
                                        vrdb.Open(oSection, acc, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                                        If vrdb.EOF = False And vrdb.BOF = False Then
                                            araStr = araStr & vrdb.Fields(StringResources.StringTable.GetString(45152)).Value & StringResources.StringTable.GetString(45162)
                                            ' With GetEnableCheckBox checked, a used entry is
                                            ' disabled, so no later box and no later click takes
                                            ' it again. Only entries that found a row count toward
                                            ' the limit.
                                            If GetEnableCheckBox().Checked = True Then Me.F1CheckBox4.Item(ac2num).Enabled = False
                                            biaoshi = biaoshi + 1
                                        End If
                                        vrdb.Close()
                                    End If
                                Else
                                    ' Recording the index of the entry not yet taken lets the next
                                    ' box start with it.
                                    j = ac2num
                                    Exit For
                                End If
                                ' The scan starts over from the top only after a pass that began part-way
                                ' down or took an entry, so a list with no match ends the scan.
                                If GetEnableCheckBox().CheckState = CheckState.Unchecked And ac2num = Me.F1CheckBox4.Count - 1 And (biaoshi > 1 Or j > 0) Then
                                    ac2num = 0
                                    j = 0
                                    ' GoTo re-enters the For from its start, so ac2num takes j,
                                    ' now 0, again.
                                    GoTo RestartScan
                                End If
                            Next ac2num
                            ' Writes or extends this box's row for strTime in the same way as the
                            ' first mode.
                            If araStr <> "" Then
                                sm1 = StringResources.StringTable.GetString(45168) & accName & StringResources.StringTable.GetString(45250)
                                rs.Open(sm1, con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                                If rs.EOF = False And rs.BOF = False Then
                                    sm2 = StringResources.StringTable.GetString(45256) & strTime & StringResources.StringTable.GetString(45356) & accName & StringResources.StringTable.GetString(45390)
                                    rs1.Open(sm2, con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                                    If rs1.EOF = True And rs1.BOF = True Then
                                        rs1.AddNew()
                                        rs1.Fields(StringResources.StringTable.GetString(45396)).Value = 0
                                        rs1.Fields(StringResources.StringTable.GetString(45412)).Value = araStr.Split("@"c).Length - 1
                                        rs1.Fields(StringResources.StringTable.GetString(45430)).Value = araStr
                                        rs1.Fields(StringResources.StringTable.GetString(45440)).Value = strTime
                                        rs1.Fields(StringResources.StringTable.GetString(45462)).Value = rs.Fields(StringResources.StringTable.GetString(45478)).Value
                                        rs1.Fields(StringResources.StringTable.GetString(45494)).Value = rs.Fields(StringResources.StringTable.GetString(45510)).Value
                                        rs1.Fields(StringResources.StringTable.GetString(45526)).Value = rs.Fields(StringResources.StringTable.GetString(45544)).Value
                                        rs1.Fields(StringResources.StringTable.GetString(45562)).Value = rs.Fields(StringResources.StringTable.GetString(45584)).Value
                                        rs1.Fields(StringResources.StringTable.GetString(45606)).Value = rs.Fields(StringResources.StringTable.GetString(45626)).Value
                                        rs1.Fields(StringResources.StringTable.GetString(45646)).Value = rs.Fields(StringResources.StringTable.GetString(45668)).Value
                                        rs1.Fields(StringResources.StringTable.GetString(45690)).Value = rs.Fields(StringResources.StringTable.GetString(45704)).Value
                                        rs1.Fields(StringResources.StringTable.GetString(45718)).Value = rs.Fields(StringResources.StringTable.GetString(45736)).Value
                                        rs1.Fields(StringResources.StringTable.GetString(45754)).Value = rs.Fields(StringResources.StringTable.GetString(45770)).Value
                                        rs1.Fields(StringResources.StringTable.GetString(45786)).Value = rs.Fields(StringResources.StringTable.GetString(45806)).Value
                                        rs1.Fields(StringResources.StringTable.GetString(45826)).Value = rs.Fields(StringResources.StringTable.GetString(45842)).Value
                                        rs1.Fields(StringResources.StringTable.GetString(45858)).Value = rs.Fields(StringResources.StringTable.GetString(45874)).Value
                                        rs1.Fields(StringResources.StringTable.GetString(45890)).Value = rs.Fields(StringResources.StringTable.GetString(45906)).Value
                                        rs1.Fields(StringResources.StringTable.GetString(45922)).Value = rs.Fields(StringResources.StringTable.GetString(45938)).Value
                                        rs1.Fields(StringResources.StringTable.GetString(45954)).Value = rs.Fields(StringResources.StringTable.GetString(45970)).Value
                                        rs1.Fields(StringResources.StringTable.GetString(45986)).Value = rs.Fields(StringResources.StringTable.GetString(46008)).Value
                                        rs1.Fields(StringResources.StringTable.GetString(46030)).Value = rs.Fields(StringResources.StringTable.GetString(46052)).Value
                                        rs1.Fields(StringResources.StringTable.GetString(46074)).Value = rs.Fields(StringResources.StringTable.GetString(46102)).Value
                                        rs1.Fields(StringResources.StringTable.GetString(46130)).Value = rs.Fields(StringResources.StringTable.GetString(46152)).Value
                                        rs1.Fields(StringResources.StringTable.GetString(46174)).Value = rs.Fields(StringResources.StringTable.GetString(46194)).Value
                                        rs1.Fields(StringResources.StringTable.GetString(46214)).Value = rs.Fields(StringResources.StringTable.GetString(46234)).Value
                                        rs1.Fields(StringResources.StringTable.GetString(46254)).Value = rs.Fields(StringResources.StringTable.GetString(46280)).Value
                                        rs1.Fields(StringResources.StringTable.GetString(46306)).Value = rs.Fields(StringResources.StringTable.GetString(46326)).Value
                                        rs1.Fields(StringResources.StringTable.GetString(46346)).Value = rs.Fields(StringResources.StringTable.GetString(46356)).Value
                                        rs1.Fields(StringResources.StringTable.GetString(46366)).Value = rs.Fields(StringResources.StringTable.GetString(46376)).Value
                                        rs1.Fields(StringResources.StringTable.GetString(46386)).Value = rs.Fields(StringResources.StringTable.GetString(46396)).Value
                                        rs1.Fields(StringResources.StringTable.GetString(46406)).Value = rs.Fields(StringResources.StringTable.GetString(46416)).Value
                                        rs1.Fields(StringResources.StringTable.GetString(46426)).Value = rs.Fields(StringResources.StringTable.GetString(46436)).Value
                                        rs1.Fields(StringResources.StringTable.GetString(46446)).Value = rs.Fields(StringResources.StringTable.GetString(46456)).Value
                                        rs1.Fields(StringResources.StringTable.GetString(46466)).Value = rs.Fields(StringResources.StringTable.GetString(46476)).Value
                                        rs1.Fields(StringResources.StringTable.GetString(46486)).Value = rs.Fields(StringResources.StringTable.GetString(46496)).Value
                                        rs1.Fields(StringResources.StringTable.GetString(46506)).Value = rs.Fields(StringResources.StringTable.GetString(46516)).Value
                                        rs1.Fields(StringResources.StringTable.GetString(46526)).Value = rs.Fields(StringResources.StringTable.GetString(46538)).Value
                                        rs1.Fields(StringResources.StringTable.GetString(46550)).Value = rs.Fields(StringResources.StringTable.GetString(46562)).Value
                                        rs1.Fields(StringResources.StringTable.GetString(46574)).Value = rs.Fields(StringResources.StringTable.GetString(46586)).Value
                                        rs1.Update()
                                    Else
                                        rs1.Fields(StringResources.StringTable.GetString(46598)).Value = rs1.Fields(StringResources.StringTable.GetString(46608)).Value & araStr
                                        rs1.Fields(StringResources.StringTable.GetString(46618)).Value = CallByName(CallByName(rs1.Fields(StringResources.StringTable.GetString(46636)).Value, StringResources.StringTable.GetString(46646), CallType.Get, StringResources.StringTable.GetString(46660)), StringResources.StringTable.GetString(46666), CallType.Get) - 1
                                        rs1.Update()
                                    End If
                                    rs1.Close()
                                End If
                                rs.Close()
                            End If
                        End If
                    Next ac1num
                End If

                oSection = StringResources.StringTable.GetString(46682)
                vrdb.Open(oSection, con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                ' The entry lookups are finished, so acc is closed here. The Catch opens it again
                ' for the log.
                acc.Close()
                wdxx = ""
                ' For each row stored for strTime, rows from a second query on the same time and
                ' one of its fields are scanned. The first row whose date falls on the same
                ' calendar day adds one field to wdxx and stops that scan.
                sm2 = StringResources.StringTable.GetString(46740) & strTime & StringResources.StringTable.GetString(46840)
                rs1.Open(sm2, con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                Do While rs1.EOF = False And rs1.BOF = False
                    sm1 = StringResources.StringTable.GetString(46846) & strTime & StringResources.StringTable.GetString(46974) & rs1.Fields(StringResources.StringTable.GetString(47006)).Value & StringResources.StringTable.GetString(47022)
                    rs.Open(sm1, con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                    Do While rs.EOF = False And rs.BOF = False
                        ' ShortDate drops the time of day, so 9:00 and 18:30 on the same day
                        ' match. CDate throws on a value that is not a date, and the error is
                        ' logged.
                        If FormatDateTime(CDate(rs1.Fields(StringResources.StringTable.GetString(47028)).Value), DateFormat.ShortDate) = FormatDateTime(CDate(rs.Fields(StringResources.StringTable.GetString(47050)).Value), DateFormat.ShortDate) Then
                            wdxx = wdxx & rs.Fields(StringResources.StringTable.GetString(47072)).Value & StringResources.StringTable.GetString(47088)
                            oSection = StringResources.StringTable.GetString(47094) & rs1.Fields(StringResources.StringTable.GetString(47180)).Value
                            vrdb.Open(oSection, con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                            Exit Do
                        End If
                        rs.MoveNext()
                    Loop
                    rs.Close()
                    rs1.MoveNext()
                Loop
                rs1.Close()
                If wdxx <> "" Then
                    ' Shows the collected values in formstatus's text box, placed at 17, 9 with a
                    ' size of 255 by 57, and makes Button12 visible. On this path no summary row
                    ' or list item is added.
                    My.Forms.formstatus.Show()
                    My.Forms.formstatus.Button12().Visible = True
                    My.Forms.formstatus.GetUrlTextBox().Left = 17
                    My.Forms.formstatus.GetUrlTextBox().Top = 9
                    My.Forms.formstatus.GetUrlTextBox().Width = 255
                    My.Forms.formstatus.GetUrlTextBox().Height = 57
                    My.Forms.formstatus.GetUrlTextBox().Text = ""
                    My.Forms.formstatus.GetUrlTextBox().Visible = True
                    ' tuiarr is reused to hold the pieces of wdxx, since the entry list is no
                    ' longer needed.
                    tuiarr = Split(wdxx, StringResources.StringTable.GetString(47188))
                    My.Forms.formstatus.GetUrlTextBox().Text = StringResources.StringTable.GetString(47194)
                    ' The loop stops before UBound, so the last piece of the split is not shown.
                    For ac1num = 0 To UBound(tuiarr) - 1
                        My.Forms.formstatus.GetUrlTextBox().Text = My.Forms.formstatus.GetUrlTextBox().Text & tuiarr(ac1num) & StringResources.StringTable.GetString(47242)
                    Next
                Else
                    ' With no same-day matches, a summary row is written holding the number of
                    ' rows for strTime. The static cursor gives RecordCount its real value, where
                    ' a forward-only cursor would report -1.
                    sm2 = StringResources.StringTable.GetString(47250) & strTime & StringResources.StringTable.GetString(47350)
                    rs1.Open(sm2, con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                    sm1 = StringResources.StringTable.GetString(47356)
                    rs.Open(sm1, con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                    rs.AddNew()
                    rs.Fields(StringResources.StringTable.GetString(47398)).Value = StringResources.StringTable.GetString(47412)
                    rs.Fields(StringResources.StringTable.GetString(47420)).Value = rs1.RecordCount
                    rs.Fields(StringResources.StringTable.GetString(47436)).Value = 0
                    rs.Fields(StringResources.StringTable.GetString(47454)).Value = StringResources.StringTable.GetString(47470)
                    rs.Fields(StringResources.StringTable.GetString(47480)).Value = strTime
                    rs.Update()
                    rs.Close()
                    ' Adds the same summary to the result list, with the count, two fixed texts
                    ' and strTime as subitems.
                    a = GetResultList().Items.Add(StringResources.StringTable.GetString(47502))
                    a.SubItems.Add(rs1.RecordCount)
                    a.SubItems.Add(StringResources.StringTable.GetString(47510))
                    a.SubItems.Add(StringResources.StringTable.GetString(47518))
                    a.SubItems.Add(strTime)
                    ' Grey shading lands on even-numbered rows: with 4 items the 4th is shaded,
                    ' and with 3 none is.
                    If GetResultList().Items.Count > 1 And GetResultList().Items.Count Mod 2 = 0 Then
                        GetResultList().Items.Item(GetResultList().Items.Count - 1).BackColor = Color.FromArgb(240, 240, 240)
                    End If
                    rs1.Close()
                    con.Close()
                    ShowStatus(StringResources.StringTable.GetString(47528))
                End If
            End If
        Catch ex As Exception
            ' State 1 is adStateOpen. Closing both connections also closes any recordset still
            ' open on them, so vrdb can be opened again for the log.
            If acc.State = 1 Then acc.Close()
            If con.State = 1 Then con.Close()
            ' If the log database cannot be opened or written, that exception is not caught here
            ' and leaves the handler.
            acc.Open(StringResources.StringTable.GetString(47540) & Application.StartupPath & StringResources.StringTable.GetString(47634))
            oSection = StringResources.StringTable.GetString(47722)
            vrdb.Open(oSection, acc, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            ' Each error adds one row holding the message, a fixed category text and the current
            ' time.
            vrdb.AddNew()
            vrdb.Fields(StringResources.StringTable.GetString(47772)).Value = ex.Message
            vrdb.Fields(StringResources.StringTable.GetString(47782)).Value = StringResources.StringTable.GetString(47790)
            vrdb.Fields(StringResources.StringTable.GetString(47814)).Value = Now
            vrdb.Update()
            vrdb.Close()
            acc.Close()
            ShowStatus(StringResources.StringTable.GetString(47826) & ex.Message)
        End Try
    End Sub
End Class

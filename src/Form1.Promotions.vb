' Saves a set of ticked items from F1CheckBox4 against the single ticked entry in F1CheckBox2,
' stores the result in Jingzhun_Xu.mdb in the startup folder, and also toggles controls from other
' boxes and resets both checkbox groups. SaveSelectedPromotions takes the ticked F1CheckBox2 text
' as a name and the ticked F1CheckBox4 texts as numeric ids. It checks both against the limit
' typed in the category combo, then appends to that name's stored row or inserts a new one. Each
' database phase opens its own ADODB connection and closes it before the next. Both handlers that
' touch the database record any exception in LogErr.mdb and report it through ShowStatus.
Partial Public Class Form1
    Inherits Form

    Private Sub SaveSelectedPromotions(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim sqls As String
        Dim cnf As New ADODB.Connection
        Dim rsf As New ADODB.Recordset

        Dim delete As String
        Dim sdelete As String
        Dim xxx, yyy, yyy4 As Integer
        ' xxx4 starts at zero and counts the ids that matched a row; boolxx stays zero until a
        ' ticked F1CheckBox2 entry has been read.
        Dim xxx4, boolxx As Short


        Try

            ' If either group is empty, nothing happens and no status is shown.
            If F1CheckBox2.Count > 0 And F1CheckBox4.Count > 0 Then
                sdelete = ""
                delete = ""

                ' The provider comes from modX.ProviderX and the file sits in the application's
                ' startup folder; every phase below builds the same string.
                cnf.Open("Provider=" & modX.ProviderX & ";Data source=" & Application.StartupPath & "\Jingzhun_Xu.mdb")


                For yyy = 0 To F1CheckBox2.Count - 1

                    If DirectCast(F1CheckBox2.Item(yyy), CheckBox).CheckState = CheckState.Checked Then
                        ' boolxx is set once a ticked target has been read, stored row or
                        ' not. Any ticked target after that stops the save with message A28.
                        If boolxx = 0 Then
                            ' InStr returns a 1-based position that Substring uses as a 0-based
                            ' start, so the cut begins one character after the first character of
                            ' "专属["; its length is the text length less the position of "：[".
                            sdelete = DirectCast(F1CheckBox2.Item(yyy), CheckBox).Text.Substring(InStr(DirectCast(F1CheckBox2.Item(yyy), CheckBox).Text, "专属["), DirectCast(F1CheckBox2.Item(yyy), CheckBox).Text.Length - InStr(DirectCast(F1CheckBox2.Item(yyy), CheckBox).Text, "：["))
                            ' Single quotes are doubled so a name containing ' stays inside the
                            ' SQL literal.
                            sqls = ModX.CodeX.A("A13") & sdelete.Replace("'", "''") & ModX.CodeX.A("A17")

                            rsf.Open(sqls, cnf, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

                            ' A recordset with neither EOF nor BOF set holds at least one row,
                            ' meaning the name is already stored.
                            If Not rsf.EOF And Not rsf.BOF Then
                                ' The stored count in field A19 is compared with the combo's
                                ' limit; if it has already reached the limit, for example 3 stored
                                ' against a limit of 3, the save stops with A23.
                                If rsf.Fields(ModX.CodeX.A("A19")).Value >= CShort(GetCategoryCombo().Text) Then
                                    ShowStatus(ModX.CodeX.A("A23"))
                                    cnf.Close()
                                    Exit Sub
                                End If
                                boolxx = 1
                                ' delete keeps the index of the ticked entry as text, so that
                                ' entry can be unticked and disabled after a successful save.
                                delete = CStr(yyy)
                            Else
                                boolxx = 1
                                delete = CStr(yyy)
                            End If

                        Else
                            ShowStatus(ModX.CodeX.A("A28"))
                            cnf.Close()
                            Exit Sub
                        End If
                    End If
                Next
                ' The connection is closed and reopened between the name check and the id lookup.
                cnf.Close()

                cnf.Open("Provider=" & modX.ProviderX & ";Data source=" & Application.StartupPath & "\Jingzhun_Xu.mdb")


                Dim FinalExcel, FinalNo As String
                FinalExcel = ""
                FinalNo = ""

                For yyy4 = 0 To F1CheckBox4.Count - 1

                    If DirectCast(F1CheckBox4.Item(yyy4), CheckBox).CheckState = CheckState.Checked Then

                        ' xxx4 only grows when an id matches a row. With a limit of 3, three
                        ' matched ids fill the quota and the next ticked box stops the save with
                        ' A26, before any write.
                        If xxx4 < CInt(GetCategoryCombo().Text) Then
                            ' The numeric id is the text before "|", as the article list writes it.
                            yyy = CInt(DirectCast(F1CheckBox4.Item(yyy4), CheckBox).Text.Substring(0, InStr(DirectCast(F1CheckBox4.Item(yyy4), CheckBox).Text, "|") - 1))
                            ' The query is the text from ModX.CodeX.A("A1") followed directly by
                            ' the numeric id, with no quoting.
                            sqls = ModX.CodeX.A("A1") & yyy


                            rsf.Open(sqls, cnf, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

                            If Not rsf.EOF And Not rsf.BOF Then

                                ' Each matched row's A25 value is appended along with the A20
                                ' text, building the list that is later stored.
                                FinalExcel = FinalExcel & rsf.Fields(ModX.CodeX.A("A25")).Value & ModX.CodeX.A("A20")
                                xxx4 = xxx4 + 1
                                ' FinalNo records box indexes rather than ids, for example "0|2|",
                                ' so the same boxes can be found again after the save.
                                FinalNo = FinalNo & yyy4 & "|"
                            End If

                            rsf.Close()
                        Else
                            ShowStatus(ModX.CodeX.A("A26"))

                            cnf.Close()
                            Exit Sub
                        End If

                    End If


                Next
                cnf.Close()

                ' An empty sdelete means no F1CheckBox2 entry was ticked; an empty FinalExcel
                ' means no ticked id matched a row.
                If sdelete = "" Then
                    ShowStatus(ModX.CodeX.A("A27"))
                    Exit Sub
                Else
                    If FinalExcel = "" Then
                        ShowStatus(ModX.CodeX.A("A30"))
                        Exit Sub
                    Else
                        If Not sdelete = "" And Not FinalExcel = "" Then
                            cnf.Open("Provider=" & modX.ProviderX & ";Data source=" & Application.StartupPath & "\Jingzhun_Xu.mdb")
                            ' The name is queried again with the A15 text, and the recordset is
                            ' opened for update so it can be either edited or added to.
                            sqls = ModX.CodeX.A("A13") & sdelete.Replace("'", "''") & ModX.CodeX.A("A15")

                            rsf.Open(sqls, cnf, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)


                            If Not rsf.EOF And Not rsf.BOF Then

                                ' The limit applies to the new and stored counts together: 2
                                ' stored plus 2 new against a limit of 3 gives 4, which exceeds 3,
                                ' so nothing is written and A29 is shown.
                                If xxx4 + rsf.Fields(ModX.CodeX.A("A19")).Value > CShort(GetCategoryCombo().Text) Then
                                    rsf.Close()
                                    cnf.Close()

                                    ShowStatus(ModX.CodeX.A("A29"))
                                    Exit Sub
                                Else

                                    ' An existing row keeps its list and count; the new list is
                                    ' appended and the new count is added to the stored one.
                                    rsf.Fields(ModX.CodeX.A("A21")).Value = rsf.Fields(ModX.CodeX.A("A21")).Value & FinalExcel
                                    rsf.Fields(ModX.CodeX.A("A19")).Value = rsf.Fields(ModX.CodeX.A("A19")).Value + xxx4
                                    rsf.Update()
                                    rsf.Close()
                                    cnf.Close()

                                    ' When this box is ticked, the saved entry is unticked and
                                    ' disabled so it cannot be picked again until ResetCheckBoxes
                                    ' runs.
                                    If GetAgreeCheckBox().CheckState = CheckState.Checked Then
                                        DirectCast(F1CheckBox2.Item(CInt(delete)), CheckBox).CheckState = CheckState.Unchecked
                                        DirectCast(F1CheckBox2.Item(CInt(delete)), CheckBox).Enabled = False
                                    End If
                                    If GetEnableCheckBox().CheckState = CheckState.Checked Then
                                        Dim asf As Object
                                        ' FinalNo always ends with "|", so splitting on that
                                        ' separator leaves an empty last element, which the loop
                                        ' below skips by stopping at UBound - 1.
                                        asf = Split(FinalNo, ModX.CodeX.A("A22"))

                                        '确定NELEMENTS
                                        If UBound(asf) > 0 Then
                                            For xxx = 0 To UBound(asf) - 1
                                                ' Each element is a box index written into FinalNo
                                                ' earlier, so the same F1CheckBox4 boxes are
                                                ' unticked and disabled.
                                                DirectCast(F1CheckBox4.Item(asf(xxx)), CheckBox).CheckState = CheckState.Unchecked
                                                DirectCast(F1CheckBox4.Item(asf(xxx)), CheckBox).Enabled = False
                                            Next
                                        End If
                                    End If
                                    ShowStatus(ModX.CodeX.A("A31"))
                                End If
                            Else

                                ' With no stored row, a new one is added holding the name, the
                                ' collected list and the count in fields A7, A8 and A18.
                                rsf.AddNew()
                                rsf.Fields(ModX.CodeX.A("A7")).Value = sdelete
                                rsf.Fields(ModX.CodeX.A("A8")).Value = FinalExcel
                                rsf.Fields(ModX.CodeX.A("A18")).Value = xxx4

                                rsf.Update()
                                rsf.Close()
                                cnf.Close()


                                If GetAgreeCheckBox().CheckState = CheckState.Checked Then
                                    DirectCast(F1CheckBox2.Item(CInt(delete)), CheckBox).CheckState = CheckState.Unchecked
                                    DirectCast(F1CheckBox2.Item(CInt(delete)), CheckBox).Enabled = False
                                End If
                                If GetEnableCheckBox().CheckState = CheckState.Checked Then
                                    Dim asf As Object
                                    asf = Split(FinalNo, ModX.CodeX.A("A24"))

                                    '确定NELEMENTS
                                    If UBound(asf) > 0 Then
                                        For xxx = 0 To UBound(asf) - 1
                                            DirectCast(F1CheckBox4.Item(asf(xxx)), CheckBox).CheckState = CheckState.Unchecked
                                            DirectCast(F1CheckBox4.Item(asf(xxx)), CheckBox).Enabled = False
                                        Next
                                    End If
                                End If
                                ShowStatus(ModX.CodeX.A("A32"))
                            End If
                        End If
                    End If
                End If

            End If


        Catch ex As Exception
            ' State 1 means open; closing it first lets the same connection object reopen on the
            ' log database.
            If cnf.State = 1 Then
                cnf.Close()
            End If

            ' The log row holds the exception message, the fixed label "MeCheckContra" and the
            ' current time.
            cnf.Open("Provider=" & modX.ProviderX & ";Data source=" & Application.StartupPath & "\LogErr.mdb")

            sqls = ModX.CodeX.A("A34")

            rsf.Open(sqls, cnf, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)


            rsf.AddNew()
            rsf.Fields(ModX.CodeX.A("A35")).Value = ex.Message
            rsf.Fields(ModX.CodeX.A("A37")).Value = "MeCheckContra"
            rsf.Fields(ModX.CodeX.A("A36")).Value = Now()
            rsf.Update()

            rsf.Close()
            cnf.Close()
            ShowStatus(ModX.CodeX.A("A38") & ex.Message)

        End Try


    End Sub


    ''' <summary>
    ''' The run date and time boxes are editable only while the auto-run box is ticked.
    ''' </summary>
    Private Sub SetDependentControlsEnabled(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The run date and time boxes follow the auto-run box, enabled when it is checked and
        ' disabled otherwise.
        If GetAutoRunCheckBox().CheckState = CheckState.Checked Then
            GetRunTimeBox().Enabled = True
            GetRunDateBox().Enabled = True
        Else
            GetRunTimeBox().Enabled = False
            GetRunDateBox().Enabled = False
        End If
    End Sub


    Private Sub OnEnableRadioChecked(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Does nothing unless the first radio is checked; then it enables the primary button with
        ' a transparent background.
        If GetFirstRadio().Checked Then
            GetPrimaryButton().Enabled = True
            GetPrimaryButton().BackColor = Color.Transparent

        End If
    End Sub

    Private Sub OnDisableRadioChecked(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' When the disable radio is checked, the primary button is disabled and given a plain grey
        ' background (240, 240, 240).
        If GetDisableRadio().Checked Then
            GetPrimaryButton().Enabled = False
            GetPrimaryButton().BackColor = Color.FromArgb(240, 240, 240)

        End If
    End Sub

    Private Sub OnSecondRadioChecked(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The second radio has the same effect as the disable radio, turning the primary button
        ' off and grey.
        If GetSecondRadio().Checked Then
            GetPrimaryButton().Enabled = False
            GetPrimaryButton().BackColor = Color.FromArgb(240, 240, 240)

        End If
    End Sub

    Private Sub ResetCheckBoxes(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim cnf As New ADODB.Connection
        Dim rsf As New ADODB.Recordset

        Dim rs As Short
        Dim ly As Integer
        Dim sqls As String

        Try

            ' Answering No leaves everything untouched and shows no status.
            rs = MsgBox(ModX.CodeX.A("A39"), MsgBoxStyle.YesNo)

            If rs = vbYes Then

                cnf.Open("Provider=" & modX.ProviderX & ";Data source=" & Application.StartupPath & "\LogErr.mdb")
                sqls = ModX.CodeX.A("A40")

                ' The A40 text is run against LogErr.mdb through a recordset open, and the
                ' connection is closed right after.
                rsf.Open(sqls, cnf, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                cnf.Close()

                ' Every box in both groups is unticked and re-enabled, undoing the disabling done
                ' after a save.
                If F1CheckBox2.Count > 0 Then
                    For ly = 0 To F1CheckBox2.Count - 1
                        DirectCast(F1CheckBox2.Item(ly), CheckBox).CheckState = CheckState.Unchecked
                        DirectCast(F1CheckBox2.Item(ly), CheckBox).Enabled = True
                    Next
                End If

                If F1CheckBox4.Count > 0 Then
                    For ly = 0 To F1CheckBox4.Count - 1
                        DirectCast(F1CheckBox4.Item(ly), CheckBox).CheckState = CheckState.Unchecked
                        DirectCast(F1CheckBox4.Item(ly), CheckBox).Enabled = True
                    Next
                End If

                ShowStatus(ModX.CodeX.A("A41"))

            End If


        Catch ex As Exception

            If cnf.State = 1 Then
                cnf.Close()
            End If

            cnf.Open("Provider=" & modX.ProviderX & ";Data source=" & Application.StartupPath & "\LogErr.mdb")

            sqls = ModX.CodeX.A("A42")

            rsf.Open(sqls, cnf, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)


            rsf.AddNew()
            rsf.Fields(ModX.CodeX.A("A35")).Value = ex.Message
            ' Errors here are logged the same way as in SaveSelectedPromotions, with
            ' "Button28_Click" as the label.
            rsf.Fields(ModX.CodeX.A("A37")).Value = "Button28_Click"
            rsf.Fields(ModX.CodeX.A("A36")).Value = Now()
            rsf.Update()

            rsf.Close()
            cnf.Close()
            ShowStatus(ModX.CodeX.A("A43") & ex.Message)
        End Try


    End Sub

End Class

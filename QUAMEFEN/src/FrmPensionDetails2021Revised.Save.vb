' Writes one deductee's revised pension details to the database when Button1 is clicked, after
' three checks: a deductee is chosen, no detail panel is open, and a placeholder PAN is paired
' with Yes. The button's caption picks the path: 'update' rewrites the existing revised row for
' the salary id in SalaryidRevised, and 'save' inserts a new revised row. Both paths first fill
' missing key cells in the six detail grids. They then turn the text boxes and each grid row into
' SQL statements, collected in one ordered list and passed to executeTransaction in a single call.
' Child tables are rewritten by deleting every row for the salary id and inserting the grid rows
' again, and two grids share the ChapVIA table, split on Section = 'Others'. Option Compare Text
' makes every string comparison here, the Select Case tests included, ignore case.
Option Compare Text

Imports DataAccessLayer

Partial Public Class FrmPensionDetails2021Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' A failed check shows a message and exits before any grid cell or statement is touched. After
    ''' the checks, nothing is written until the whole statement list is built. There is no Try
    ''' block, so an exception from a conversion or a missing cell value ends the click before
    ''' executeTransaction runs, and nothing is written. Only a True result from executeTransaction
    ''' shows the success message, clears the fields and closes the form. On False the form stays
    ''' open, and the key cells filled in by the grid passes stay filled.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Trim and Len make a name of only spaces count as empty. The name box is the only test
        ' for a chosen deductee; no id is checked here.
        If Len(Trim(txtName.Text)) = 0 Then
            ShowMessage("Please select a deductee first.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        ' BtnOpenAllowances_Click and Button5_Click each make one of these panels visible and hide
        ' the others. The save goes ahead only when all three are hidden, so grid contents are not
        ' saved while a detail panel is still showing.
        If (PnlChapVIA80C.Visible = True Or PnlChapterVIAOthers.Visible = True Or PnlAllowances.Visible = True) Then
            ShowMessage("First save the ChapterVIA and Allowances detail to Save the Pension Details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        ' Trim then ToUpper normalise the PAN, so ' panapplied ' becomes 'PANAPPLIED' and matches
        ' below. Option Compare Text would make the three comparisons ignore case even without
        ' ToUpper.
        Dim strPan As String = Trim(TxtPAN.Text).ToString.ToUpper()
        ' For these three placeholder PANs the Yes/No combo must not read No. The test reads the
        ' combo's text, but the saved PanFur value comes from its SelectedIndex (index 1 gives
        ' 'N', any other index 'Y'). The two agree only when the item at index 1 is the one
        ' reading No. Any other PAN, an empty one included, skips this check.
        If strPan = "PANINVALID" OrElse strPan = "PANNOTAVBL" OrElse strPan = "PANAPPLIED" Then
            If Trim(CmbYesNo.Text).ToString.ToUpper() = ("NO").ToUpper() Then
                ShowMessage("Select Yes in case of invalid PAN ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                ' Focus moves to the combo so it can be changed at once; the method ends here with
                ' nothing built or written.
                CmbYesNo.Focus()
                Exit Sub
            End If
        Else

        End If

        ' The caption is lower-cased and matched against 'update' and 'save'. Any other caption
        ' makes the click do nothing after the checks. Option Compare Text would already make this
        ' match ignore case.
        Select Case Button1.Text.ToLower
            Case "update"

                ' These three must be set before the grid passes below, which copy
                ' ObjPensionRevised.Salaryid into any row without one. They must also precede the
                ' RecordFlag test that chooses between the 'A' and 'U' statement sets. Every
                ' statement in this branch targets the salary id taken from SalaryidRevised.
                ObjPensionRevised.Orgid = Orgid
                ObjPensionRevised.Salaryid = SalaryidRevised
                ObjPensionRevised.RecordFlag = SalaryRecordFlag

                Dim i As Integer
                ' Fills only empty key cells. Convert.ToString returns an empty string for both
                ' Nothing and DBNull, so either counts as missing. A row loaded with keys keeps
                ' them, and its RowID survives the delete-and-insert below. A new allowance row
                ' gets the form's Orgid, the current salary id, a fresh GUID as RowID and finy as
                ' its year. The insert loops read these cells through Value.ToString and CInt, so
                ' this pass must come before them.
                For i = 0 To DGVAllowances.RowCount - 1
                    If Convert.ToString(DGVAllowances.Rows(i).Cells("Orgid").Value) = "" Then
                        DGVAllowances.Rows(i).Cells("Orgid").Value = Orgid
                    End If
                    If Convert.ToString(DGVAllowances.Rows(i).Cells("Salaryid").Value) = "" Then
                        DGVAllowances.Rows(i).Cells("Salaryid").Value = ObjPensionRevised.Salaryid
                    End If
                    If Convert.ToString(DGVAllowances.Rows(i).Cells("Rowid").Value) = "" Then
                        DGVAllowances.Rows(i).Cells("Rowid").Value = Guid.NewGuid.ToString
                    End If
                    If Convert.ToString(DGVAllowances.Rows(i).Cells("FinYear").Value) = "" Then
                        DGVAllowances.Rows(i).Cells("FinYear").Value = finy
                    End If
                Next

                ' Same fill for the 80C grid but without a year, since the ChapVIA insert has no
                ' Finyear column. The section is not defaulted here. A DBNull section reads as
                ' empty text, which is not 'Others', so such a row is inserted with an empty
                ' section.
                For i = 0 To DgvChapterVIA80C.RowCount - 1
                    If Convert.ToString(DgvChapterVIA80C.Rows(i).Cells("ColumnOrgID80C").Value) = "" Then
                        DgvChapterVIA80C.Rows(i).Cells("ColumnOrgID80C").Value = Orgid
                    End If
                    If Convert.ToString(DgvChapterVIA80C.Rows(i).Cells("ColumnSalaryid80C").Value) = "" Then
                        DgvChapterVIA80C.Rows(i).Cells("ColumnSalaryid80C").Value = ObjPensionRevised.Salaryid
                    End If
                    If Convert.ToString(DgvChapterVIA80C.Rows(i).Cells("ColumnRowid80C").Value) = "" Then
                        DgvChapterVIA80C.Rows(i).Cells("ColumnRowid80C").Value = Guid.NewGuid.ToString
                    End If
                Next

                ' Besides the keys, an empty section is set to 'Others'. The insert loops write a
                ' row from this grid only when its section equals 'Others', so without this
                ' default a newly added row here would be left out of the save.
                For i = 0 To DgvChapterVIAOthers.RowCount - 1
                    If Convert.ToString(DgvChapterVIAOthers.Rows(i).Cells("ColumnOrgIDOther").Value) = "" Then
                        DgvChapterVIAOthers.Rows(i).Cells("ColumnOrgIDOther").Value = Orgid
                    End If
                    If Convert.ToString(DgvChapterVIAOthers.Rows(i).Cells("ColumnSalaryidOther").Value) = "" Then
                        DgvChapterVIAOthers.Rows(i).Cells("ColumnSalaryidOther").Value = ObjPensionRevised.Salaryid
                    End If
                    If Convert.ToString(DgvChapterVIAOthers.Rows(i).Cells("ColumnRowidOther").Value) = "" Then
                        DgvChapterVIAOthers.Rows(i).Cells("ColumnRowidOther").Value = Guid.NewGuid.ToString
                    End If
                    If Convert.ToString(DgvChapterVIAOthers.Rows(i).Cells("ColumnSectionOther").Value) = "" Then
                        DgvChapterVIAOthers.Rows(i).Cells("ColumnSectionOther").Value = "Others"
                    End If
                Next


                ' The landlord, lender and superannuation grids get the same keys, but their year
                ' is gCurrentFinyear rather than the allowance grid's finy. Each of these grids
                ' must have cells named Orgid, Salaryid, Finyear and Rowid, because the loops look
                ' the cells up by name.
                For i = 0 To DgvLandLord.RowCount - 1
                    If Convert.ToString(DgvLandLord.Rows(i).Cells("Orgid").Value) = "" Then
                        DgvLandLord.Rows(i).Cells("Orgid").Value = Orgid
                    End If
                    If Convert.ToString(DgvLandLord.Rows(i).Cells("Salaryid").Value) = "" Then
                        DgvLandLord.Rows(i).Cells("Salaryid").Value = ObjPensionRevised.Salaryid
                    End If
                    If Convert.ToString(DgvLandLord.Rows(i).Cells("Finyear").Value) = "" Then
                        DgvLandLord.Rows(i).Cells("Finyear").Value = gCurrentFinyear
                    End If
                    If Convert.ToString(DgvLandLord.Rows(i).Cells("Rowid").Value) = "" Then
                        DgvLandLord.Rows(i).Cells("Rowid").Value = Guid.NewGuid.ToString
                    End If

                Next

                ' Same four keys for the lender rows; the cell names match the landlord grid.
                For i = 0 To DgvLender.RowCount - 1
                    If Convert.ToString(DgvLender.Rows(i).Cells("Orgid").Value) = "" Then
                        DgvLender.Rows(i).Cells("Orgid").Value = Orgid
                    End If
                    If Convert.ToString(DgvLender.Rows(i).Cells("Salaryid").Value) = "" Then
                        DgvLender.Rows(i).Cells("Salaryid").Value = ObjPensionRevised.Salaryid
                    End If
                    If Convert.ToString(DgvLender.Rows(i).Cells("Finyear").Value) = "" Then
                        DgvLender.Rows(i).Cells("Finyear").Value = gCurrentFinyear
                    End If
                    If Convert.ToString(DgvLender.Rows(i).Cells("Rowid").Value) = "" Then
                        DgvLender.Rows(i).Cells("Rowid").Value = Guid.NewGuid.ToString
                    End If

                Next

                ' Same four keys for the superannuation rows. The insert reads these four by name
                ' but reads the remaining fields by column position.
                For i = 0 To DgvSuperannuation.RowCount - 1
                    If Convert.ToString(DgvSuperannuation.Rows(i).Cells("Orgid").Value) = "" Then
                        DgvSuperannuation.Rows(i).Cells("Orgid").Value = Orgid
                    End If
                    If Convert.ToString(DgvSuperannuation.Rows(i).Cells("Salaryid").Value) = "" Then
                        DgvSuperannuation.Rows(i).Cells("Salaryid").Value = ObjPensionRevised.Salaryid
                    End If
                    If Convert.ToString(DgvSuperannuation.Rows(i).Cells("Finyear").Value) = "" Then
                        DgvSuperannuation.Rows(i).Cells("Finyear").Value = gCurrentFinyear
                    End If
                    If Convert.ToString(DgvSuperannuation.Rows(i).Cells("Rowid").Value) = "" Then
                        DgvSuperannuation.Rows(i).Cells("Rowid").Value = Guid.NewGuid.ToString
                    End If

                Next


                Dim SqlStrGeneralInfoRevised As String
                ' Holds only the two statements for the original, non-revised tables, and only the
                ' Case Else branch adds them.
                Dim SqlStrGeneralInfo As String

                ' Statements are added to this list in the order they must run and are handed over
                ' in one call. Each child table's Delete is added before its Inserts; in the other
                ' order the Delete would also remove the rows just inserted.
                Dim strsalInfoRevised As ArrayList
                strsalInfoRevised = New ArrayList
                SqlStrGeneralInfoRevised = ""

                ' The regime combo maps to the stored regime115BAC flag by year. From 2023 on,
                ' index 0 gives 'N' and any other index 'Y'. For 2020 to 2022, index 1 gives 'N'
                ' and any other 'Y'. Before 2020 this first line stands: index 0 gives 'Y', any
                ' other 'N'. So index 0 saves 'N' in 2023 but 'Y' in 2021. With nothing selected
                ' (index -1) the flag is 'Y' from 2020 on and 'N' before.
                Dim RegimeValueRevised As String = IIf(CmbIsNewResimeYesNo.SelectedIndex = 0, "Y", "N")

                If gCurrentFinyear >= 2023 Then
                    RegimeValueRevised = IIf(CmbIsNewResimeYesNo.SelectedIndex = 0, "N", "Y")
                ElseIf gCurrentFinyear >= 2020 And gCurrentFinyear <= 2022 Then
                    RegimeValueRevised = IIf(CmbIsNewResimeYesNo.SelectedIndex = 1, "N", "Y")
                End If

                ' ToUpper makes 'a' and 'A' both take the first branch. Any other value, an empty
                ' string included, takes Case Else, which writes 'U' flags and also marks the
                ' original tables. Apart from that, the two branches build the same statements in
                ' the same order.
                Select Case ObjPensionRevised.RecordFlag.ToUpper
                    Case "A"
                        ' Rewrites the columns of the existing revised row. The row must already
                        ' exist: an Update that matches no salary id changes nothing and adds no
                        ' row. fld1b, fld1c, fld2, fld4b, fld17, fld16Edit, PrvEmpAmt, TotTaxDed,
                        ' PrvTaxDed and HPIncome are set to 0 whatever they held.
                        SqlStrGeneralInfoRevised = "Update EmployeePensionDetailsRevised Set  "
                        ' Val reads the leading number of the text and stops at the first
                        ' character it cannot use. So empty text gives 0, '1,234' gives 1 and
                        ' '12.5abc' gives 12.5. Every text-box amount in these statements goes
                        ' through Val.
                        SqlStrGeneralInfoRevised += " fld1a = " & Val(TxtFld1a.Text) & " , "
                        SqlStrGeneralInfoRevised += " fld1b = 0 , "
                        SqlStrGeneralInfoRevised += " fld1c = 0 , "
                        SqlStrGeneralInfoRevised += " fld2 = 0 , "
                        SqlStrGeneralInfoRevised += " fld4b = 0 , "
                        SqlStrGeneralInfoRevised += " fld4c = " & Val(TxtFld4c.Text) & " , "
                        ' fld6, fld8, fld10 and fld11 are the totals TxtFld1a_TextChanged derives
                        ' and writes into these boxes; they are saved as they stand, not
                        ' recomputed. For example, fld6 of 447500 with TxtFld7 at -2000 saves fld8
                        ' as 445500. fld11 is a multiple of ten if roundoffsalflag was set when
                        ' the handler ran.
                        SqlStrGeneralInfoRevised += " fld6 = " & Val(TxtFld6.Text) & " , "
                        SqlStrGeneralInfoRevised += " fld7 = " & Val(TxtFld7.Text) & " , "
                        SqlStrGeneralInfoRevised += " fld8 = " & Val(TxtFld8.Text) & " , "
                        SqlStrGeneralInfoRevised += " fld10 = " & Val(TxtFld10.Text) & " , "
                        SqlStrGeneralInfoRevised += " fld11 = " & Val(TxtFld11.Text) & " , "
                        ' For years after 2017, fld12 takes txtAftRebate, which the text-change
                        ' handler sets to TxtFld12 minus TxtRebate, floored at zero. For 2017 and
                        ' earlier it takes TxtFld12 unchanged. For example, TxtFld12 of 15000 with
                        ' a rebate of 12500 saves 2500 from 2018 on, but 15000 for 2017. The
                        ' rebate itself is still saved separately in Rebate87A.
                        SqlStrGeneralInfoRevised += " fld12 = " & CDbl(IIf(gCurrentFinyear > 2017, Val(txtAftRebate.Text), Val(TxtFld12.Text))) & " , "
                        SqlStrGeneralInfoRevised += " surcharge = " & Val(TxtSurcharge.Text) & " , "
                        SqlStrGeneralInfoRevised += " Ecess = " & Val(TxtEcess.Text) & " , "
                        SqlStrGeneralInfoRevised += " SHEC = " & Val(TxtSHEC.Text) & " , "
                        SqlStrGeneralInfoRevised += " fld13III = " & Val(TxtFld13III.Text) & " , "
                        SqlStrGeneralInfoRevised += " fld15 = " & Val(TxtFld15.Text) & " , "
                        SqlStrGeneralInfoRevised += " fld16 = " & Val(TxtFld16.Text) & " , "
                        SqlStrGeneralInfoRevised += " fld17 = 0 , "
                        SqlStrGeneralInfoRevised += " fld16Edit = 0 , "
                        SqlStrGeneralInfoRevised += " Rebate87A = " & Val(TxtRebate.Text) & " , "
                        SqlStrGeneralInfoRevised += " PrvEmpAmt = 0 , "
                        SqlStrGeneralInfoRevised += " TotTaxDed = 0 , "
                        SqlStrGeneralInfoRevised += " PrvTaxDed = 0 , "
                        ' PanFur comes from the Yes/No combo's position: index 1 gives 'N', and
                        ' index 0 or no selection (-1) gives 'Y'.
                        SqlStrGeneralInfoRevised += " PanFur = '" & IIf(CmbYesNo.SelectedIndex = 1, "N", "Y") & "' , "
                        SqlStrGeneralInfoRevised += " fld337A = " & Val(TxtFld337A.Text) & " , "
                        SqlStrGeneralInfoRevised += " RecordFlag = 'A' ,"
                        ' The checkbox is stored as the number 1 or 0, not as text.
                        SqlStrGeneralInfoRevised += " IsStandardDeduction = " & If(ChkStandarddeduction.Checked = True, 1, 0) & " ,"
                        SqlStrGeneralInfoRevised += " HPIncome = 0 , "
                        SqlStrGeneralInfoRevised += " OtherSource1922B = " & Val(txtOtherSource1922B.Text) & ", "
                        ' regime115BAC takes the year-dependent flag worked out above.
                        SqlStrGeneralInfoRevised += " regime115BAC = '" & RegimeValueRevised & "' "
                        ' The row is found by salary id alone. Orgid, Empid, Finyear, RowNo and
                        ' the created columns are not in the Set list, so they keep their stored
                        ' values.
                        SqlStrGeneralInfoRevised += " where salaryid='" & ObjPensionRevised.Salaryid & "' "

                        strsalInfoRevised.Add(SqlStrGeneralInfoRevised)

                        ' Allowances are replaced wholesale: every row for this salary id is
                        ' deleted, then each grid row is inserted again. Rows removed from the
                        ' grid therefore vanish from the table, and an empty grid leaves none.
                        ' RowIDs persist only through the grid cells.
                        SqlStrGeneralInfoRevised = " Delete from EmployeeAllowancesRevised where salaryid='" & ObjPensionRevised.Salaryid.ToString & "' "
                        strsalInfoRevised.Add(SqlStrGeneralInfoRevised)

                        ' One Insert per grid row, including rows whose amount is empty. Each row
                        ' is flagged 'A' to match the main row in this branch.
                        For i = 0 To DGVAllowances.Rows.Count - 1
                            SqlStrGeneralInfoRevised = "Insert into EmployeeAllowancesRevised ("
                            SqlStrGeneralInfoRevised += "Orgid,SalaryID,[RowID],Finyear,ExemptSection,[Section],AllDesc,AllAmt,RecordFlag )"
                            SqlStrGeneralInfoRevised += " values("
                            SqlStrGeneralInfoRevised += " '" & DGVAllowances.Rows(i).Cells("Orgid").Value.ToString & "' ,"
                            SqlStrGeneralInfoRevised += " '" & DGVAllowances.Rows(i).Cells("SalaryID").Value.ToString & "' , "
                            SqlStrGeneralInfoRevised += " '" & DGVAllowances.Rows(i).Cells("Rowid").Value.ToString & "' , "
                            ' CInt needs the year cell to hold a whole number. The fill pass set
                            ' empty years to finy, so only a stored non-numeric year would throw
                            ' here.
                            SqlStrGeneralInfoRevised += " " & CInt(DGVAllowances.Rows(i).Cells("FinYear").Value.ToString) & " , "
                            ' Doubling each single quote keeps the text inside its SQL string
                            ' literal; a description such as Children's tuition is written as
                            ' 'Children''s tuition'.
                            SqlStrGeneralInfoRevised += " '" & DGVAllowances.Rows(i).Cells("ExemptSection").Value.ToString.Replace("'", "''") & "' , "
                            SqlStrGeneralInfoRevised += " '" & DGVAllowances.Rows(i).Cells("Section").Value.ToString.Replace("'", "''") & "' , "
                            SqlStrGeneralInfoRevised += " '" & DGVAllowances.Rows(i).Cells("AllDesc").Value.ToString.Replace("'", "''") & "' , "
                            ' IIf evaluates both arms, so the cell's ToString runs even when the
                            ' value is DBNull. DBNull gives 0, and any other value is parsed by
                            ' CDbl, which, unlike Val, throws on text that is not a number.
                            SqlStrGeneralInfoRevised += " " & CDbl(IIf(IsDBNull(DGVAllowances.Rows(i).Cells("AllAmt").Value) = True, 0, DGVAllowances.Rows(i).Cells("AllAmt").Value.ToString)) & " , "
                            SqlStrGeneralInfoRevised += " 'A' )"
                            strsalInfoRevised.Add(SqlStrGeneralInfoRevised)
                        Next

                        ' Two grids share EmployeeChapVIADetailsRevised: the 80C grid owns the
                        ' rows whose section is not 'Others', and DgvChapterVIAOthers owns the
                        ' 'Others' rows. Each half is deleted and re-inserted separately, so
                        ' rewriting one grid's half leaves the other half's rows alone.
                        SqlStrGeneralInfoRevised = " Delete from EmployeeChapVIADetailsRevised where salaryid='" & ObjPensionRevised.Salaryid.ToString & "' and [Section]<>'Others' "
                        strsalInfoRevised.Add(SqlStrGeneralInfoRevised)

                        For i = 0 To DgvChapterVIA80C.Rows.Count - 1
                            ' Rows in the 80C grid whose section is 'Others' are skipped, since
                            ' that half belongs to the other grid. Option Compare Text makes
                            ' 'others' and 'OTHERS' match too. The section cell must hold a value
                            ' here, because ToString on Nothing throws.
                            If Not DgvChapterVIA80C.Rows(i).Cells("ColumnSection80C").Value.ToString = "Others" Then

                                SqlStrGeneralInfoRevised = "Insert into EmployeeChapVIADetailsRevised ("
                                SqlStrGeneralInfoRevised += "Orgid,SalaryID,[RowID],GrossAmt,DeductibleAmt,QualifyingAmt,[Section],Description,RecordFlag )"
                                SqlStrGeneralInfoRevised += " values("
                                SqlStrGeneralInfoRevised += " '" & DgvChapterVIA80C.Rows(i).Cells("ColumnOrgID80C").Value.ToString & "' ,"
                                SqlStrGeneralInfoRevised += " '" & DgvChapterVIA80C.Rows(i).Cells("ColumnSalaryid80C").Value.ToString & "' , "
                                SqlStrGeneralInfoRevised += " '" & DgvChapterVIA80C.Rows(i).Cells("ColumnRowid80C").Value.ToString & "' , "
                                ' Each of the three amounts becomes 0 when its cell is DBNull, as
                                ' with the allowance amount.
                                SqlStrGeneralInfoRevised += " " & CDbl(IIf(IsDBNull(DgvChapterVIA80C.Rows(i).Cells("ColumnGrossAmt80C").Value) = True, 0, DgvChapterVIA80C.Rows(i).Cells("ColumnGrossAmt80C").Value.ToString)) & " , "
                                SqlStrGeneralInfoRevised += " " & CDbl(IIf(IsDBNull(DgvChapterVIA80C.Rows(i).Cells("ColumnDeductibleAmt80C").Value) = True, 0, DgvChapterVIA80C.Rows(i).Cells("ColumnDeductibleAmt80C").Value.ToString)) & " , "
                                SqlStrGeneralInfoRevised += " " & CDbl(IIf(IsDBNull(DgvChapterVIA80C.Rows(i).Cells("ColumnQualifyingAmt80C").Value) = True, 0, DgvChapterVIA80C.Rows(i).Cells("ColumnQualifyingAmt80C").Value.ToString)) & " , "
                                SqlStrGeneralInfoRevised += " '" & DgvChapterVIA80C.Rows(i).Cells("ColumnSection80C").Value.ToString.Replace("'", "''") & "' , "
                                SqlStrGeneralInfoRevised += " '" & DgvChapterVIA80C.Rows(i).Cells("ColumnDescription80C").Value.ToString.Replace("'", "''") & "' , "
                                SqlStrGeneralInfoRevised += " 'A' )"
                                strsalInfoRevised.Add(SqlStrGeneralInfoRevised)
                            End If
                        Next

                        ' Clears the 'Others' half, the counterpart of the Delete above, before
                        ' the Others grid's rows go back in.
                        SqlStrGeneralInfoRevised = " Delete from EmployeeChapVIADetailsRevised where salaryid='" & ObjPensionRevised.Salaryid.ToString & "' and [Section]='Others' "
                        strsalInfoRevised.Add(SqlStrGeneralInfoRevised)

                        For i = 0 To DgvChapterVIAOthers.Rows.Count - 1
                            ' Only rows whose section is 'Others' are written. The earlier pass
                            ' set empty sections to 'Others', so a row here is left out only if
                            ' its section holds some other text.
                            If DgvChapterVIAOthers.Rows(i).Cells("ColumnSectionOther").Value.ToString = "Others" Then
                                SqlStrGeneralInfoRevised = "Insert into EmployeeChapVIADetailsRevised ("
                                SqlStrGeneralInfoRevised += "Orgid,SalaryID,[RowID],GrossAmt,DeductibleAmt,QualifyingAmt,[Section],Description,RecordFlag )"
                                SqlStrGeneralInfoRevised += " values("
                                SqlStrGeneralInfoRevised += " '" & DgvChapterVIAOthers.Rows(i).Cells("ColumnOrgIDOther").Value.ToString & "' ,"
                                SqlStrGeneralInfoRevised += " '" & DgvChapterVIAOthers.Rows(i).Cells("ColumnSalaryidOther").Value.ToString & "' , "
                                SqlStrGeneralInfoRevised += " '" & DgvChapterVIAOthers.Rows(i).Cells("ColumnRowidOther").Value.ToString & "' , "
                                SqlStrGeneralInfoRevised += " " & CDbl(IIf(IsDBNull(DgvChapterVIAOthers.Rows(i).Cells("ColumnGrossAmtOther").Value) = True, 0, DgvChapterVIAOthers.Rows(i).Cells("ColumnGrossAmtOther").Value.ToString)) & " , "
                                SqlStrGeneralInfoRevised += " " & CDbl(IIf(IsDBNull(DgvChapterVIAOthers.Rows(i).Cells("ColumnDeductibleAmtOther").Value) = True, 0, DgvChapterVIAOthers.Rows(i).Cells("ColumnDeductibleAmtOther").Value.ToString)) & " , "
                                SqlStrGeneralInfoRevised += " " & CDbl(IIf(IsDBNull(DgvChapterVIAOthers.Rows(i).Cells("ColumnQualifyingAmtOther").Value) = True, 0, DgvChapterVIAOthers.Rows(i).Cells("ColumnQualifyingAmtOther").Value.ToString)) & " , "
                                SqlStrGeneralInfoRevised += " '" & DgvChapterVIAOthers.Rows(i).Cells("ColumnSectionOther").Value.ToString.Replace("'", "''") & "' , "
                                SqlStrGeneralInfoRevised += " '" & DgvChapterVIAOthers.Rows(i).Cells("ColumnDescriptionOther").Value.ToString.Replace("'", "''") & "' , "
                                SqlStrGeneralInfoRevised += " 'A' )"
                                strsalInfoRevised.Add(SqlStrGeneralInfoRevised)
                            End If
                        Next

                        ' Landlord rows are replaced the same delete-then-insert way. This table
                        ' has no RecordFlag column, so its statements are identical in both
                        ' branches.
                        SqlStrGeneralInfoRevised = " Delete from EmployeeHRAWithLandLordPANRevised where salaryid='" & ObjPensionRevised.Salaryid.ToString & "' "
                        strsalInfoRevised.Add(SqlStrGeneralInfoRevised)

                        For i = 0 To DgvLandLord.Rows.Count - 1
                            SqlStrGeneralInfoRevised = "Insert into EmployeeHRAWithLandLordPANRevised ("
                            SqlStrGeneralInfoRevised += "Orgid,SalaryID,[RowID],Finyear,LandLordPAN,LandLordName)"
                            SqlStrGeneralInfoRevised += " values("
                            SqlStrGeneralInfoRevised += " '" & DgvLandLord.Rows(i).Cells("Orgid").Value.ToString & "' ,"
                            SqlStrGeneralInfoRevised += " '" & DgvLandLord.Rows(i).Cells("SalaryID").Value.ToString & "' , "
                            SqlStrGeneralInfoRevised += " '" & DgvLandLord.Rows(i).Cells("Rowid").Value.ToString & "' , "
                            ' The year goes in unquoted as a whole number, like the allowance
                            ' year.
                            SqlStrGeneralInfoRevised += " " & CInt(DgvLandLord.Rows(i).Cells("FinYear").Value.ToString) & " , "
                            SqlStrGeneralInfoRevised += " '" & DgvLandLord.Rows(i).Cells("LandLordPan").Value.ToString.Replace("'", "''") & "' , "
                            SqlStrGeneralInfoRevised += " '" & DgvLandLord.Rows(i).Cells("LandLordName").Value.ToString.Replace("'", "''") & "' )"
                            strsalInfoRevised.Add(SqlStrGeneralInfoRevised)
                        Next

                        ' Lender rows follow the landlord pattern, with LenderPAN and LenderName
                        ' in place of the landlord columns.
                        SqlStrGeneralInfoRevised = " Delete from EmployeeHousePropertyLenderPANRevised where salaryid='" & ObjPensionRevised.Salaryid.ToString & "' "
                        strsalInfoRevised.Add(SqlStrGeneralInfoRevised)

                        For i = 0 To DgvLender.Rows.Count - 1
                            SqlStrGeneralInfoRevised = "Insert into EmployeeHousePropertyLenderPANRevised ("
                            SqlStrGeneralInfoRevised += "Orgid,SalaryID,[RowID],Finyear,LenderPAN,LenderName)"
                            SqlStrGeneralInfoRevised += " values("
                            SqlStrGeneralInfoRevised += " '" & DgvLender.Rows(i).Cells("Orgid").Value.ToString & "' ,"
                            SqlStrGeneralInfoRevised += " '" & DgvLender.Rows(i).Cells("SalaryID").Value.ToString & "' , "
                            SqlStrGeneralInfoRevised += " '" & DgvLender.Rows(i).Cells("Rowid").Value.ToString & "' , "
                            SqlStrGeneralInfoRevised += " " & CInt(DgvLender.Rows(i).Cells("FinYear").Value.ToString) & " , "
                            SqlStrGeneralInfoRevised += " '" & DgvLender.Rows(i).Cells("LenderPan").Value.ToString.Replace("'", "''") & "' , "
                            SqlStrGeneralInfoRevised += " '" & DgvLender.Rows(i).Cells("LenderName").Value.ToString.Replace("'", "''") & "' )"
                            strsalInfoRevised.Add(SqlStrGeneralInfoRevised)
                        Next

                        ' Superannuation rows are replaced too; like the landlord and lender
                        ' tables, this one carries a year but no RecordFlag.
                        SqlStrGeneralInfoRevised = " Delete from EmployeeSuperAnnuationAdditionalRevised where salaryid='" & ObjPensionRevised.Salaryid.ToString & "' "
                        strsalInfoRevised.Add(SqlStrGeneralInfoRevised)

                        For i = 0 To DgvSuperannuation.Rows.Count - 1
                            SqlStrGeneralInfoRevised = "Insert into EmployeeSuperAnnuationAdditionalRevised ("
                            SqlStrGeneralInfoRevised += "Orgid,SalaryID,[RowID],Finyear,NameSuperannuationFund,Datefrom,DateTo,"
                            SqlStrGeneralInfoRevised += " AmtPrincipalSuper,AvgRateTaxProceedingThreeYrs,AmtDeductionSuper,GrossTotIncome)"
                            SqlStrGeneralInfoRevised += " values("
                            SqlStrGeneralInfoRevised += " '" & DgvSuperannuation.Rows(i).Cells("Orgid").Value.ToString & "' ,"
                            SqlStrGeneralInfoRevised += " '" & DgvSuperannuation.Rows(i).Cells("SalaryID").Value.ToString & "' , "
                            SqlStrGeneralInfoRevised += " '" & DgvSuperannuation.Rows(i).Cells("Rowid").Value.ToString & "' , "
                            SqlStrGeneralInfoRevised += " " & CInt(DgvSuperannuation.Rows(i).Cells("FinYear").Value.ToString) & " , "
                            ' From the fund name on, cells are read by position, in the order of
                            ' the column list above. Cell 5 is the fund name, 6 and 7 are the from
                            ' and to dates, and 8 to 11 are the principal amount, average tax
                            ' rate, deduction amount and gross total income. Reordering the grid's
                            ' columns would put values into the wrong table columns.
                            SqlStrGeneralInfoRevised += " '" & DgvSuperannuation.Rows(i).Cells(5).Value.ToString.Replace("'", "''") & "' , "
                            ' Format writes each date as a two-digit day, the month's abbreviated
                            ' name and a four-digit year, separated by dashes. The month name
                            ' comes from the current culture.
                            SqlStrGeneralInfoRevised += " '" & Format(DgvSuperannuation.Rows(i).Cells(6).Value, "dd-MMM-yyyy") & "' , "
                            SqlStrGeneralInfoRevised += " '" & Format(DgvSuperannuation.Rows(i).Cells(7).Value, "dd-MMM-yyyy") & "' , "
                            ' Each of the four numeric cells gives 0 when DBNull and otherwise
                            ' goes through CDbl.
                            SqlStrGeneralInfoRevised += " " & CDbl(IIf(IsDBNull(DgvSuperannuation.Rows(i).Cells(8).Value) = True, 0, DgvSuperannuation.Rows(i).Cells(8).Value.ToString)) & " , "
                            SqlStrGeneralInfoRevised += " " & CDbl(IIf(IsDBNull(DgvSuperannuation.Rows(i).Cells(9).Value) = True, 0, DgvSuperannuation.Rows(i).Cells(9).Value.ToString)) & " , "
                            SqlStrGeneralInfoRevised += " " & CDbl(IIf(IsDBNull(DgvSuperannuation.Rows(i).Cells(10).Value) = True, 0, DgvSuperannuation.Rows(i).Cells(10).Value.ToString)) & " , "
                            SqlStrGeneralInfoRevised += " " & CDbl(IIf(IsDBNull(DgvSuperannuation.Rows(i).Cells(11).Value) = True, 0, DgvSuperannuation.Rows(i).Cells(11).Value.ToString)) & " )"

                            strsalInfoRevised.Add(SqlStrGeneralInfoRevised)
                        Next
                    ' Same statements as the 'A' branch, with two differences. The main row and
                    ' each allowance and ChapVIA row are flagged 'U'. Two more Updates at the end
                    ' set the original tables' rows for this salary id to 'U'.
                    Case Else

                        SqlStrGeneralInfoRevised = "Update EmployeePensionDetailsRevised Set  "
                        SqlStrGeneralInfoRevised += " fld1a = " & Val(TxtFld1a.Text) & " , "
                        SqlStrGeneralInfoRevised += " fld1b = 0 , "
                        SqlStrGeneralInfoRevised += " fld1c = 0 , "
                        SqlStrGeneralInfoRevised += " fld2 = 0 , "
                        SqlStrGeneralInfoRevised += " fld4b = 0 , "
                        SqlStrGeneralInfoRevised += " fld4c = " & Val(TxtFld4c.Text) & " , "
                        SqlStrGeneralInfoRevised += " fld6 = " & Val(TxtFld6.Text) & " , "
                        SqlStrGeneralInfoRevised += " fld7 = " & Val(TxtFld7.Text) & " , "
                        SqlStrGeneralInfoRevised += " fld8 = " & Val(TxtFld8.Text) & " , "
                        SqlStrGeneralInfoRevised += " fld10 = " & Val(TxtFld10.Text) & " , "
                        SqlStrGeneralInfoRevised += " fld11 = " & Val(TxtFld11.Text) & " , "
                        SqlStrGeneralInfoRevised += " fld12 = " & CDbl(IIf(gCurrentFinyear > 2017, Val(txtAftRebate.Text), Val(TxtFld12.Text))) & " , "
                        SqlStrGeneralInfoRevised += " surcharge = " & Val(TxtSurcharge.Text) & " , "
                        SqlStrGeneralInfoRevised += " Ecess = " & Val(TxtEcess.Text) & " , "
                        SqlStrGeneralInfoRevised += " SHEC = " & Val(TxtSHEC.Text) & " , "
                        SqlStrGeneralInfoRevised += " fld13III = " & Val(TxtFld13III.Text) & " , "
                        SqlStrGeneralInfoRevised += " fld15 = " & Val(TxtFld15.Text) & " , "
                        SqlStrGeneralInfoRevised += " fld16 = " & Val(TxtFld16.Text) & " , "
                        SqlStrGeneralInfoRevised += " fld17 = 0 , "
                        SqlStrGeneralInfoRevised += " fld16Edit = 0 , "
                        SqlStrGeneralInfoRevised += " Rebate87A = " & Val(TxtRebate.Text) & " , "
                        SqlStrGeneralInfoRevised += " PrvEmpAmt = 0 , "
                        SqlStrGeneralInfoRevised += " TotTaxDed = 0 , "
                        SqlStrGeneralInfoRevised += " PrvTaxDed = 0 , "
                        SqlStrGeneralInfoRevised += " PanFur = '" & IIf(CmbYesNo.SelectedIndex = 1, "N", "Y") & "' , "
                        SqlStrGeneralInfoRevised += " fld337A = " & Val(TxtFld337A.Text) & " , "
                        ' A record that comes in with any flag other than 'A' leaves this branch
                        ' flagged 'U'.
                        SqlStrGeneralInfoRevised += " RecordFlag = 'U' ,"
                        SqlStrGeneralInfoRevised += " IsStandardDeduction = " & If(ChkStandarddeduction.Checked = True, 1, 0) & " ,"
                        SqlStrGeneralInfoRevised += " HPIncome = 0 , "
                        SqlStrGeneralInfoRevised += " OtherSource1922B = " & Val(txtOtherSource1922B.Text) & ", "
                        SqlStrGeneralInfoRevised += " regime115BAC = '" & RegimeValueRevised & "' "
                        SqlStrGeneralInfoRevised += " where salaryid='" & ObjPensionRevised.Salaryid & "' "
                        strsalInfoRevised.Add(SqlStrGeneralInfoRevised)

                        ' As in the 'A' branch, the allowance rows for this salary id are deleted
                        ' and rebuilt from the grid, now each carrying 'U'.
                        SqlStrGeneralInfoRevised = " Delete from EmployeeAllowancesRevised where salaryid='" & ObjPensionRevised.Salaryid.ToString & "' "
                        strsalInfoRevised.Add(SqlStrGeneralInfoRevised)

                        For i = 0 To DGVAllowances.Rows.Count - 1
                            SqlStrGeneralInfoRevised = "Insert into EmployeeAllowancesRevised ("
                            SqlStrGeneralInfoRevised += "Orgid,SalaryID,[RowID],Finyear,ExemptSection,[Section],AllDesc,AllAmt,RecordFlag )"
                            SqlStrGeneralInfoRevised += " values("
                            SqlStrGeneralInfoRevised += " '" & DGVAllowances.Rows(i).Cells("Orgid").Value.ToString & "' ,"
                            SqlStrGeneralInfoRevised += " '" & DGVAllowances.Rows(i).Cells("SalaryID").Value.ToString & "' , "
                            SqlStrGeneralInfoRevised += " '" & DGVAllowances.Rows(i).Cells("Rowid").Value.ToString & "' , "
                            SqlStrGeneralInfoRevised += " " & CInt(DGVAllowances.Rows(i).Cells("FinYear").Value.ToString) & " , "
                            SqlStrGeneralInfoRevised += " '" & DGVAllowances.Rows(i).Cells("ExemptSection").Value.ToString.Replace("'", "''") & "' , "
                            SqlStrGeneralInfoRevised += " '" & DGVAllowances.Rows(i).Cells("Section").Value.ToString.Replace("'", "''") & "' , "
                            SqlStrGeneralInfoRevised += " '" & DGVAllowances.Rows(i).Cells("AllDesc").Value.ToString.Replace("'", "''") & "' , "
                            SqlStrGeneralInfoRevised += " " & CDbl(IIf(IsDBNull(DGVAllowances.Rows(i).Cells("AllAmt").Value) = True, 0, DGVAllowances.Rows(i).Cells("AllAmt").Value.ToString)) & " , "
                            SqlStrGeneralInfoRevised += " 'U' )"
                            strsalInfoRevised.Add(SqlStrGeneralInfoRevised)
                        Next

                        ' The ChapVIA table is again split on section 'Others', and the 80C half
                        ' is cleared and rebuilt first.
                        SqlStrGeneralInfoRevised = " Delete from EmployeeChapVIADetailsRevised where salaryid='" & ObjPensionRevised.Salaryid.ToString & "' and [Section]<>'Others' "
                        strsalInfoRevised.Add(SqlStrGeneralInfoRevised)

                        For i = 0 To DgvChapterVIA80C.Rows.Count - 1
                            If Not DgvChapterVIA80C.Rows(i).Cells("ColumnSection80C").Value.ToString = "Others" Then

                                SqlStrGeneralInfoRevised = "Insert into EmployeeChapVIADetailsRevised ("
                                SqlStrGeneralInfoRevised += "Orgid,SalaryID,[RowID],GrossAmt,DeductibleAmt,QualifyingAmt,[Section],Description,RecordFlag )"
                                SqlStrGeneralInfoRevised += " values("
                                SqlStrGeneralInfoRevised += " '" & DgvChapterVIA80C.Rows(i).Cells("ColumnOrgID80C").Value.ToString & "' ,"
                                SqlStrGeneralInfoRevised += " '" & DgvChapterVIA80C.Rows(i).Cells("ColumnSalaryid80C").Value.ToString & "' , "
                                SqlStrGeneralInfoRevised += " '" & DgvChapterVIA80C.Rows(i).Cells("ColumnRowid80C").Value.ToString & "' , "
                                SqlStrGeneralInfoRevised += " " & CDbl(IIf(IsDBNull(DgvChapterVIA80C.Rows(i).Cells("ColumnGrossAmt80C").Value) = True, 0, DgvChapterVIA80C.Rows(i).Cells("ColumnGrossAmt80C").Value.ToString)) & " , "
                                SqlStrGeneralInfoRevised += " " & CDbl(IIf(IsDBNull(DgvChapterVIA80C.Rows(i).Cells("ColumnDeductibleAmt80C").Value) = True, 0, DgvChapterVIA80C.Rows(i).Cells("ColumnDeductibleAmt80C").Value.ToString)) & " , "
                                SqlStrGeneralInfoRevised += " " & CDbl(IIf(IsDBNull(DgvChapterVIA80C.Rows(i).Cells("ColumnQualifyingAmt80C").Value) = True, 0, DgvChapterVIA80C.Rows(i).Cells("ColumnQualifyingAmt80C").Value.ToString)) & " , "
                                SqlStrGeneralInfoRevised += " '" & DgvChapterVIA80C.Rows(i).Cells("ColumnSection80C").Value.ToString.Replace("'", "''") & "' , "
                                SqlStrGeneralInfoRevised += " '" & DgvChapterVIA80C.Rows(i).Cells("ColumnDescription80C").Value.ToString.Replace("'", "''") & "' , "
                                SqlStrGeneralInfoRevised += " 'U' )"
                                strsalInfoRevised.Add(SqlStrGeneralInfoRevised)
                            End If
                        Next

                        ' Then the 'Others' half is cleared and rebuilt from DgvChapterVIAOthers.
                        SqlStrGeneralInfoRevised = " Delete from EmployeeChapVIADetailsRevised where salaryid='" & ObjPensionRevised.Salaryid.ToString & "' and [Section]='Others' "
                        strsalInfoRevised.Add(SqlStrGeneralInfoRevised)

                        For i = 0 To DgvChapterVIAOthers.Rows.Count - 1
                            If DgvChapterVIAOthers.Rows(i).Cells("ColumnSectionOther").Value.ToString = "Others" Then
                                SqlStrGeneralInfoRevised = "Insert into EmployeeChapVIADetailsRevised ("
                                SqlStrGeneralInfoRevised += "Orgid,SalaryID,[RowID],GrossAmt,DeductibleAmt,QualifyingAmt,[Section],Description,RecordFlag )"
                                SqlStrGeneralInfoRevised += " values("
                                SqlStrGeneralInfoRevised += " '" & DgvChapterVIAOthers.Rows(i).Cells("ColumnOrgIDOther").Value.ToString & "' ,"
                                SqlStrGeneralInfoRevised += " '" & DgvChapterVIAOthers.Rows(i).Cells("ColumnSalaryidOther").Value.ToString & "' , "
                                SqlStrGeneralInfoRevised += " '" & DgvChapterVIAOthers.Rows(i).Cells("ColumnRowidOther").Value.ToString & "' , "
                                SqlStrGeneralInfoRevised += " " & CDbl(IIf(IsDBNull(DgvChapterVIAOthers.Rows(i).Cells("ColumnGrossAmtOther").Value) = True, 0, DgvChapterVIAOthers.Rows(i).Cells("ColumnGrossAmtOther").Value.ToString)) & " , "
                                SqlStrGeneralInfoRevised += " " & CDbl(IIf(IsDBNull(DgvChapterVIAOthers.Rows(i).Cells("ColumnDeductibleAmtOther").Value) = True, 0, DgvChapterVIAOthers.Rows(i).Cells("ColumnDeductibleAmtOther").Value.ToString)) & " , "
                                SqlStrGeneralInfoRevised += " " & CDbl(IIf(IsDBNull(DgvChapterVIAOthers.Rows(i).Cells("ColumnQualifyingAmtOther").Value) = True, 0, DgvChapterVIAOthers.Rows(i).Cells("ColumnQualifyingAmtOther").Value.ToString)) & " , "
                                SqlStrGeneralInfoRevised += " '" & DgvChapterVIAOthers.Rows(i).Cells("ColumnSectionOther").Value.ToString.Replace("'", "''") & "' , "
                                SqlStrGeneralInfoRevised += " '" & DgvChapterVIAOthers.Rows(i).Cells("ColumnDescriptionOther").Value.ToString.Replace("'", "''") & "' , "
                                SqlStrGeneralInfoRevised += " 'U' )"
                                strsalInfoRevised.Add(SqlStrGeneralInfoRevised)
                            End If
                        Next

                        ' The landlord, lender and superannuation statements from here on match
                        ' the 'A' branch exactly, since their tables carry no flag.
                        SqlStrGeneralInfoRevised = " Delete from EmployeeHRAWithLandLordPANRevised where salaryid='" & ObjPensionRevised.Salaryid.ToString & "' "
                        strsalInfoRevised.Add(SqlStrGeneralInfoRevised)

                        For i = 0 To DgvLandLord.Rows.Count - 1
                            SqlStrGeneralInfoRevised = "Insert into EmployeeHRAWithLandLordPANRevised ("
                            SqlStrGeneralInfoRevised += "Orgid,SalaryID,[RowID],Finyear,LandLordPAN,LandLordName)"
                            SqlStrGeneralInfoRevised += " values("
                            SqlStrGeneralInfoRevised += " '" & DgvLandLord.Rows(i).Cells("Orgid").Value.ToString & "' ,"
                            SqlStrGeneralInfoRevised += " '" & DgvLandLord.Rows(i).Cells("SalaryID").Value.ToString & "' , "
                            SqlStrGeneralInfoRevised += " '" & DgvLandLord.Rows(i).Cells("Rowid").Value.ToString & "' , "
                            SqlStrGeneralInfoRevised += " " & CInt(DgvLandLord.Rows(i).Cells("FinYear").Value.ToString) & " , "
                            SqlStrGeneralInfoRevised += " '" & DgvLandLord.Rows(i).Cells("LandLordPan").Value.ToString.Replace("'", "''") & "' , "
                            SqlStrGeneralInfoRevised += " '" & DgvLandLord.Rows(i).Cells("LandLordName").Value.ToString.Replace("'", "''") & "' )"
                            strsalInfoRevised.Add(SqlStrGeneralInfoRevised)
                        Next

                        ' Lender rows are cleared and rebuilt from DgvLender as in the 'A' branch.
                        SqlStrGeneralInfoRevised = " Delete from EmployeeHousePropertyLenderPANRevised where salaryid='" & ObjPensionRevised.Salaryid.ToString & "' "
                        strsalInfoRevised.Add(SqlStrGeneralInfoRevised)

                        For i = 0 To DgvLender.Rows.Count - 1
                            SqlStrGeneralInfoRevised = "Insert into EmployeeHousePropertyLenderPANRevised ("
                            SqlStrGeneralInfoRevised += "Orgid,SalaryID,[RowID],Finyear,LenderPAN,LenderName)"
                            SqlStrGeneralInfoRevised += " values("
                            SqlStrGeneralInfoRevised += " '" & DgvLender.Rows(i).Cells("Orgid").Value.ToString & "' ,"
                            SqlStrGeneralInfoRevised += " '" & DgvLender.Rows(i).Cells("SalaryID").Value.ToString & "' , "
                            SqlStrGeneralInfoRevised += " '" & DgvLender.Rows(i).Cells("Rowid").Value.ToString & "' , "
                            SqlStrGeneralInfoRevised += " " & CInt(DgvLender.Rows(i).Cells("FinYear").Value.ToString) & " , "
                            SqlStrGeneralInfoRevised += " '" & DgvLender.Rows(i).Cells("LenderPan").Value.ToString.Replace("'", "''") & "' , "
                            SqlStrGeneralInfoRevised += " '" & DgvLender.Rows(i).Cells("LenderName").Value.ToString.Replace("'", "''") & "' )"
                            strsalInfoRevised.Add(SqlStrGeneralInfoRevised)
                        Next

                        ' Superannuation rows are again read by position for the fields after
                        ' Finyear.
                        SqlStrGeneralInfoRevised = " Delete from EmployeeSuperAnnuationAdditionalRevised where salaryid='" & ObjPensionRevised.Salaryid.ToString & "' "
                        strsalInfoRevised.Add(SqlStrGeneralInfoRevised)

                        For i = 0 To DgvSuperannuation.Rows.Count - 1
                            SqlStrGeneralInfoRevised = "Insert into EmployeeSuperAnnuationAdditionalRevised ("
                            SqlStrGeneralInfoRevised += "Orgid,SalaryID,[RowID],Finyear,NameSuperannuationFund,Datefrom,DateTo,"
                            SqlStrGeneralInfoRevised += " AmtPrincipalSuper,AvgRateTaxProceedingThreeYrs,AmtDeductionSuper,GrossTotIncome)"
                            SqlStrGeneralInfoRevised += " values("
                            SqlStrGeneralInfoRevised += " '" & DgvSuperannuation.Rows(i).Cells("Orgid").Value.ToString & "' ,"
                            SqlStrGeneralInfoRevised += " '" & DgvSuperannuation.Rows(i).Cells("SalaryID").Value.ToString & "' , "
                            SqlStrGeneralInfoRevised += " '" & DgvSuperannuation.Rows(i).Cells("Rowid").Value.ToString & "' , "
                            SqlStrGeneralInfoRevised += " " & CInt(DgvSuperannuation.Rows(i).Cells("FinYear").Value.ToString) & " , "
                            SqlStrGeneralInfoRevised += " '" & DgvSuperannuation.Rows(i).Cells(5).Value.ToString.Replace("'", "''") & "' , "
                            SqlStrGeneralInfoRevised += " '" & Format(DgvSuperannuation.Rows(i).Cells(6).Value, "dd-MMM-yyyy") & "' , "
                            SqlStrGeneralInfoRevised += " '" & Format(DgvSuperannuation.Rows(i).Cells(7).Value, "dd-MMM-yyyy") & "' , "
                            SqlStrGeneralInfoRevised += " " & CDbl(IIf(IsDBNull(DgvSuperannuation.Rows(i).Cells(8).Value) = True, 0, DgvSuperannuation.Rows(i).Cells(8).Value.ToString)) & " , "
                            SqlStrGeneralInfoRevised += " " & CDbl(IIf(IsDBNull(DgvSuperannuation.Rows(i).Cells(9).Value) = True, 0, DgvSuperannuation.Rows(i).Cells(9).Value.ToString)) & " , "
                            SqlStrGeneralInfoRevised += " " & CDbl(IIf(IsDBNull(DgvSuperannuation.Rows(i).Cells(10).Value) = True, 0, DgvSuperannuation.Rows(i).Cells(10).Value.ToString)) & " , "
                            SqlStrGeneralInfoRevised += " " & CDbl(IIf(IsDBNull(DgvSuperannuation.Rows(i).Cells(11).Value) = True, 0, DgvSuperannuation.Rows(i).Cells(11).Value.ToString)) & " )"
                            strsalInfoRevised.Add(SqlStrGeneralInfoRevised)
                        Next

                        ' Only this branch touches the original tables: EmployeePensionDetails and
                        ' EmployeeChapVIADetails get RecordFlag 'U' for this salary id and no
                        ' other change. These two come last in the list, after every revised-table
                        ' statement.
                        SqlStrGeneralInfo = "Update EmployeePensionDetails Set RecordFlag='U' where salaryid='" & ObjPensionRevised.Salaryid & "'"
                        strsalInfoRevised.Add(SqlStrGeneralInfo)

                        SqlStrGeneralInfo = "Update EmployeeChapVIADetails Set RecordFlag='U' where salaryid='" & ObjPensionRevised.Salaryid & "'"
                        strsalInfoRevised.Add(SqlStrGeneralInfo)
                End Select



                ' The whole list goes to executeTransaction in one call. Only a True result clears
                ' the fields and closes the form; on False no message is shown here and the form
                ' stays open for another attempt.
                If DataAccessLayer.ClsDLDataManager.executeTransaction(strsalInfoRevised) Then
                    ShowMessage("Record update Successfully..", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                    ClearTextField()
                    Me.Close()
                End If
            ' The save path creates the revised row with an Insert rather than an Update. Unlike
            ' the update path, it does not read SalaryidRevised or SalaryRecordFlag.
            Case "save"
                ' btnDelete is enabled at once, before any statement runs.
                btnDelete.Enabled = True
                ObjPensionRevised.Orgid = Orgid
                ' A salary id already held by ObjPensionRevised is kept, and only an empty one
                ' gets a new GUID. In Visual Basic, comparing Nothing to an empty string with =
                ' gives True, so an unset id also gets one. Every new grid row below takes this
                ' id.
                If ObjPensionRevised.Salaryid = "" Then
                    ObjPensionRevised.Salaryid = Guid.NewGuid.ToString
                End If

                ' Looks up the salary id in the original EmployeepensionDetails table.
                Dim StrSalid As String = DataAccessLayer.ClsDLDataManager.GetScalarValue("select salaryid from EmployeepensionDetails where salaryid = '" & ObjPensionRevised.Salaryid & "'")
                Dim newRowNumber As Double
                ' Whichever branch runs, newRowNumber becomes the largest RowNo in
                ' EmployeePensionDetails plus one. An empty table gives an empty or Nothing scalar
                ' whose Len is below 1, so it yields 1; a maximum of 41 yields 42. The number
                ' comes from the original table but is stored as RowNo in the revised row.
                If Not IsNothing(StrSalid) Or Len(StrSalid) > 0 Then
                    Dim rowid As String = DataAccessLayer.ClsDLDataManager.GetScalarValue("SELECT max(EmployeePensionDetails.RowNo) FROM EmployeePensionDetails")
                    rowid = CInt(IIf(Len(rowid) < 1, 0, rowid)) + 1
                    newRowNumber = rowid
                Else
                    Dim rowid As String = DataAccessLayer.ClsDLDataManager.GetScalarValue("SELECT max(EmployeePensionDetails.RowNo) FROM EmployeePensionDetails")
                    rowid = CInt(IIf(Len(rowid) < 1, 0, rowid)) + 1
                    newRowNumber = rowid
                End If

                ' The same fill passes as in the update path. Here they tie every new grid row to
                ' a salary id that may have just been created above, so the child rows share the
                ' new revised row's id.
                Dim i As Integer
                For i = 0 To DGVAllowances.RowCount - 1
                    If Convert.ToString(DGVAllowances.Rows(i).Cells("Orgid").Value) = "" Then
                        DGVAllowances.Rows(i).Cells("Orgid").Value = Orgid
                    End If
                    If Convert.ToString(DGVAllowances.Rows(i).Cells("Salaryid").Value) = "" Then
                        DGVAllowances.Rows(i).Cells("Salaryid").Value = ObjPensionRevised.Salaryid
                    End If
                    If Convert.ToString(DGVAllowances.Rows(i).Cells("Rowid").Value) = "" Then
                        DGVAllowances.Rows(i).Cells("Rowid").Value = Guid.NewGuid.ToString
                    End If
                    If Convert.ToString(DGVAllowances.Rows(i).Cells("FinYear").Value) = "" Then
                        DGVAllowances.Rows(i).Cells("FinYear").Value = finy
                    End If
                Next

                For i = 0 To DgvChapterVIA80C.RowCount - 1
                    If Convert.ToString(DgvChapterVIA80C.Rows(i).Cells("ColumnOrgID80C").Value) = "" Then
                        DgvChapterVIA80C.Rows(i).Cells("ColumnOrgID80C").Value = Orgid
                    End If
                    If Convert.ToString(DgvChapterVIA80C.Rows(i).Cells("ColumnSalaryid80C").Value) = "" Then
                        DgvChapterVIA80C.Rows(i).Cells("ColumnSalaryid80C").Value = ObjPensionRevised.Salaryid
                    End If
                    If Convert.ToString(DgvChapterVIA80C.Rows(i).Cells("ColumnRowid80C").Value) = "" Then
                        DgvChapterVIA80C.Rows(i).Cells("ColumnRowid80C").Value = Guid.NewGuid.ToString
                    End If
                Next

                For i = 0 To DgvChapterVIAOthers.RowCount - 1
                    If Convert.ToString(DgvChapterVIAOthers.Rows(i).Cells("ColumnOrgIDOther").Value) = "" Then
                        DgvChapterVIAOthers.Rows(i).Cells("ColumnOrgIDOther").Value = Orgid
                    End If
                    If Convert.ToString(DgvChapterVIAOthers.Rows(i).Cells("ColumnSalaryidOther").Value) = "" Then
                        DgvChapterVIAOthers.Rows(i).Cells("ColumnSalaryidOther").Value = ObjPensionRevised.Salaryid
                    End If
                    If Convert.ToString(DgvChapterVIAOthers.Rows(i).Cells("ColumnRowidOther").Value) = "" Then
                        DgvChapterVIAOthers.Rows(i).Cells("ColumnRowidOther").Value = Guid.NewGuid.ToString
                    End If
                    If Convert.ToString(DgvChapterVIAOthers.Rows(i).Cells("ColumnSectionOther").Value) = "" Then
                        DgvChapterVIAOthers.Rows(i).Cells("ColumnSectionOther").Value = "Others"
                    End If
                Next


                For i = 0 To DgvLandLord.RowCount - 1
                    If Convert.ToString(DgvLandLord.Rows(i).Cells("Orgid").Value) = "" Then
                        DgvLandLord.Rows(i).Cells("Orgid").Value = Orgid
                    End If
                    If Convert.ToString(DgvLandLord.Rows(i).Cells("Salaryid").Value) = "" Then
                        DgvLandLord.Rows(i).Cells("Salaryid").Value = ObjPensionRevised.Salaryid
                    End If
                    If Convert.ToString(DgvLandLord.Rows(i).Cells("Finyear").Value) = "" Then
                        DgvLandLord.Rows(i).Cells("Finyear").Value = gCurrentFinyear
                    End If
                    If Convert.ToString(DgvLandLord.Rows(i).Cells("Rowid").Value) = "" Then
                        DgvLandLord.Rows(i).Cells("Rowid").Value = Guid.NewGuid.ToString
                    End If

                Next

                For i = 0 To DgvLender.RowCount - 1
                    If Convert.ToString(DgvLender.Rows(i).Cells("Orgid").Value) = "" Then
                        DgvLender.Rows(i).Cells("Orgid").Value = Orgid
                    End If
                    If Convert.ToString(DgvLender.Rows(i).Cells("Salaryid").Value) = "" Then
                        DgvLender.Rows(i).Cells("Salaryid").Value = ObjPensionRevised.Salaryid
                    End If
                    If Convert.ToString(DgvLender.Rows(i).Cells("Finyear").Value) = "" Then
                        DgvLender.Rows(i).Cells("Finyear").Value = gCurrentFinyear
                    End If
                    If Convert.ToString(DgvLender.Rows(i).Cells("Rowid").Value) = "" Then
                        DgvLender.Rows(i).Cells("Rowid").Value = Guid.NewGuid.ToString
                    End If

                Next

                For i = 0 To DgvSuperannuation.RowCount - 1
                    If Convert.ToString(DgvSuperannuation.Rows(i).Cells("Orgid").Value) = "" Then
                        DgvSuperannuation.Rows(i).Cells("Orgid").Value = Orgid
                    End If
                    If Convert.ToString(DgvSuperannuation.Rows(i).Cells("Salaryid").Value) = "" Then
                        DgvSuperannuation.Rows(i).Cells("Salaryid").Value = ObjPensionRevised.Salaryid
                    End If
                    If Convert.ToString(DgvSuperannuation.Rows(i).Cells("Finyear").Value) = "" Then
                        DgvSuperannuation.Rows(i).Cells("Finyear").Value = gCurrentFinyear
                    End If
                    If Convert.ToString(DgvSuperannuation.Rows(i).Cells("Rowid").Value) = "" Then
                        DgvSuperannuation.Rows(i).Cells("Rowid").Value = Guid.NewGuid.ToString
                    End If

                Next


                Dim SqlStrGeneralInfoRevised As String
                Dim strsalInfoRevised As ArrayList
                strsalInfoRevised = New ArrayList
                SqlStrGeneralInfoRevised = ""

                ' Same year-dependent regime mapping as in the update path.
                Dim RegimeValueRevised As String = IIf(CmbIsNewResimeYesNo.SelectedIndex = 0, "Y", "N")

                If gCurrentFinyear >= 2023 Then
                    RegimeValueRevised = IIf(CmbIsNewResimeYesNo.SelectedIndex = 0, "N", "Y")
                ElseIf gCurrentFinyear >= 2020 And gCurrentFinyear <= 2022 Then
                    RegimeValueRevised = IIf(CmbIsNewResimeYesNo.SelectedIndex = 1, "N", "Y")
                End If

                ' The column list and the values below must stay in step: forty columns, with each
                ' value added in the same order. Adding or moving a column means changing both
                ' lists at matching positions.
                SqlStrGeneralInfoRevised = "insert into EmployeePensionDetailsRevised (Orgid, Empid, SalaryId, Finyear, fld1a, fld1b, fld1c, fld2, fld4b, fld4c, fld6, fld7, "
                SqlStrGeneralInfoRevised += " fld8, fld10, fld11, fld12, surcharge, Ecess, SHEC, fld13III, fld15, fld16, fld17, fld16Edit, CreatedBy, CreatedOn, LastUpdatedby, "
                SqlStrGeneralInfoRevised += " LastUpdatedon, [RowNo],Rebate87A,PrvEmpAmt,TotTaxDed,PrvTaxDed,PanFur,fld337A,RecordFlag,IsStandardDeduction ,HPIncome,OtherSource1922B,regime115BAC) Values ( "
                SqlStrGeneralInfoRevised += " '" & Orgid.ToString & "' , "
                ' Empid is written only here; the update path leaves the stored Empid unchanged.
                SqlStrGeneralInfoRevised += " '" & empid.ToString & "' , "
                SqlStrGeneralInfoRevised += " '" & ObjPensionRevised.Salaryid & "' , "
                SqlStrGeneralInfoRevised += " " & gCurrentFinyear & " , "
                SqlStrGeneralInfoRevised += " " & Val(TxtFld1a.Text) & " , "
                SqlStrGeneralInfoRevised += " 0 , "
                SqlStrGeneralInfoRevised += " 0 , "
                SqlStrGeneralInfoRevised += " 0 , "
                SqlStrGeneralInfoRevised += " 0 , "
                SqlStrGeneralInfoRevised += " " & Val(TxtFld4c.Text) & " , "
                SqlStrGeneralInfoRevised += " " & Val(TxtFld6.Text) & " , "
                SqlStrGeneralInfoRevised += " " & Val(TxtFld7.Text) & " , "
                SqlStrGeneralInfoRevised += " " & Val(TxtFld8.Text) & " , "
                SqlStrGeneralInfoRevised += " " & Val(TxtFld10.Text) & " , "
                SqlStrGeneralInfoRevised += " " & Val(TxtFld11.Text) & " , "
                SqlStrGeneralInfoRevised += " " & CDbl(IIf(gCurrentFinyear > 2017, Val(txtAftRebate.Text), Val(TxtFld12.Text))) & " , "
                SqlStrGeneralInfoRevised += " " & Val(TxtSurcharge.Text) & " , "
                SqlStrGeneralInfoRevised += " " & Val(TxtEcess.Text) & " , "
                SqlStrGeneralInfoRevised += " " & Val(TxtSHEC.Text) & " , "
                SqlStrGeneralInfoRevised += " " & Val(TxtFld13III.Text) & " , "
                SqlStrGeneralInfoRevised += " " & Val(TxtFld15.Text) & " , "
                SqlStrGeneralInfoRevised += " " & Val(TxtFld16.Text) & " , "
                SqlStrGeneralInfoRevised += " 0 , "
                SqlStrGeneralInfoRevised += " 0 , "
                ' The current user is recorded as both creator and last updater. Today's date,
                ' converted by ConvertDateForSQL, is recorded as both the created and the
                ' last-updated date.
                SqlStrGeneralInfoRevised += " '" & My.Settings.gCurrentUserID & "' , "
                SqlStrGeneralInfoRevised += " '" & ConvertDateForSQL(Now.Date.ToShortDateString) & "' , "
                SqlStrGeneralInfoRevised += " '" & My.Settings.gCurrentUserID & "' , "
                SqlStrGeneralInfoRevised += " '" & ConvertDateForSQL(Now.Date.ToShortDateString) & "' , "
                ' RowNo is the next number worked out above from the original table's maximum.
                SqlStrGeneralInfoRevised += " " & newRowNumber & " , "
                SqlStrGeneralInfoRevised += " " & Val(TxtRebate.Text) & " , "
                SqlStrGeneralInfoRevised += " 0 , "
                SqlStrGeneralInfoRevised += " 0 , "
                SqlStrGeneralInfoRevised += " 0 , "
                SqlStrGeneralInfoRevised += " '" & IIf(CmbYesNo.SelectedIndex = 1, "N", "Y") & "' , "
                SqlStrGeneralInfoRevised += " " & Val(TxtFld337A.Text) & " , "
                ' A new revised row always starts with flag 'A', like its allowance and ChapVIA
                ' rows below.
                SqlStrGeneralInfoRevised += " 'A' ,"
                SqlStrGeneralInfoRevised += " " & If(ChkStandarddeduction.Checked = True, 1, 0) & " ,"
                SqlStrGeneralInfoRevised += " 0 , "
                SqlStrGeneralInfoRevised += " " & Val(txtOtherSource1922B.Text) & ", "
                SqlStrGeneralInfoRevised += " '" & RegimeValueRevised & "')"
                strsalInfoRevised.Add(SqlStrGeneralInfoRevised)

                ' No Delete for this salary id comes before the allowance and ChapVIA inserts,
                ' unlike the landlord, lender and superannuation tables further down. Any rows
                ' those two tables already hold for this id stay beside the new ones.
                For i = 0 To DGVAllowances.Rows.Count - 1
                    SqlStrGeneralInfoRevised = "Insert into EmployeeAllowancesRevised ("
                    SqlStrGeneralInfoRevised += "Orgid,SalaryID,[RowID],Finyear,ExemptSection,[Section],AllDesc,AllAmt,RecordFlag )"
                    SqlStrGeneralInfoRevised += " values("
                    SqlStrGeneralInfoRevised += " '" & DGVAllowances.Rows(i).Cells("Orgid").Value.ToString & "' ,"
                    SqlStrGeneralInfoRevised += " '" & DGVAllowances.Rows(i).Cells("SalaryID").Value.ToString & "' , "
                    SqlStrGeneralInfoRevised += " '" & DGVAllowances.Rows(i).Cells("Rowid").Value.ToString & "' , "
                    SqlStrGeneralInfoRevised += " " & CInt(DGVAllowances.Rows(i).Cells("FinYear").Value.ToString) & " , "
                    SqlStrGeneralInfoRevised += " '" & DGVAllowances.Rows(i).Cells("ExemptSection").Value.ToString.Replace("'", "''") & "' , "
                    SqlStrGeneralInfoRevised += " '" & DGVAllowances.Rows(i).Cells("Section").Value.ToString.Replace("'", "''") & "' , "
                    SqlStrGeneralInfoRevised += " '" & DGVAllowances.Rows(i).Cells("AllDesc").Value.ToString.Replace("'", "''") & "' , "
                    SqlStrGeneralInfoRevised += " " & CDbl(IIf(IsDBNull(DGVAllowances.Rows(i).Cells("AllAmt").Value) = True, 0, DGVAllowances.Rows(i).Cells("AllAmt").Value.ToString)) & " , "
                    SqlStrGeneralInfoRevised += " 'A' )"
                    strsalInfoRevised.Add(SqlStrGeneralInfoRevised)
                Next

                ' The ChapVIA rows are split as in the update path: non-'Others' rows come from
                ' the 80C grid here, and 'Others' rows from DgvChapterVIAOthers next.
                For i = 0 To DgvChapterVIA80C.Rows.Count - 1
                    If Not DgvChapterVIA80C.Rows(i).Cells("ColumnSection80C").Value.ToString = "Others" Then

                        SqlStrGeneralInfoRevised = "Insert into EmployeeChapVIADetailsRevised ("
                        SqlStrGeneralInfoRevised += "Orgid,SalaryID,[RowID],GrossAmt,DeductibleAmt,QualifyingAmt,[Section],Description,RecordFlag )"
                        SqlStrGeneralInfoRevised += " values("
                        SqlStrGeneralInfoRevised += " '" & DgvChapterVIA80C.Rows(i).Cells("ColumnOrgID80C").Value.ToString & "' ,"
                        SqlStrGeneralInfoRevised += " '" & DgvChapterVIA80C.Rows(i).Cells("ColumnSalaryid80C").Value.ToString & "' , "
                        SqlStrGeneralInfoRevised += " '" & DgvChapterVIA80C.Rows(i).Cells("ColumnRowid80C").Value.ToString & "' , "
                        SqlStrGeneralInfoRevised += " " & CDbl(IIf(IsDBNull(DgvChapterVIA80C.Rows(i).Cells("ColumnGrossAmt80C").Value) = True, 0, DgvChapterVIA80C.Rows(i).Cells("ColumnGrossAmt80C").Value.ToString)) & " , "
                        SqlStrGeneralInfoRevised += " " & CDbl(IIf(IsDBNull(DgvChapterVIA80C.Rows(i).Cells("ColumnDeductibleAmt80C").Value) = True, 0, DgvChapterVIA80C.Rows(i).Cells("ColumnDeductibleAmt80C").Value.ToString)) & " , "
                        SqlStrGeneralInfoRevised += " " & CDbl(IIf(IsDBNull(DgvChapterVIA80C.Rows(i).Cells("ColumnQualifyingAmt80C").Value) = True, 0, DgvChapterVIA80C.Rows(i).Cells("ColumnQualifyingAmt80C").Value.ToString)) & " , "
                        SqlStrGeneralInfoRevised += " '" & DgvChapterVIA80C.Rows(i).Cells("ColumnSection80C").Value.ToString.Replace("'", "''") & "' , "
                        SqlStrGeneralInfoRevised += " '" & DgvChapterVIA80C.Rows(i).Cells("ColumnDescription80C").Value.ToString.Replace("'", "''") & "' , "
                        SqlStrGeneralInfoRevised += " 'A' )"
                        strsalInfoRevised.Add(SqlStrGeneralInfoRevised)
                    End If
                Next

                For i = 0 To DgvChapterVIAOthers.Rows.Count - 1
                    If DgvChapterVIAOthers.Rows(i).Cells("ColumnSectionOther").Value.ToString = "Others" Then
                        SqlStrGeneralInfoRevised = "Insert into EmployeeChapVIADetailsRevised ("
                        SqlStrGeneralInfoRevised += "Orgid,SalaryID,[RowID],GrossAmt,DeductibleAmt,QualifyingAmt,[Section],Description,RecordFlag )"
                        SqlStrGeneralInfoRevised += " values("
                        SqlStrGeneralInfoRevised += " '" & DgvChapterVIAOthers.Rows(i).Cells("ColumnOrgIDOther").Value.ToString & "' ,"
                        SqlStrGeneralInfoRevised += " '" & DgvChapterVIAOthers.Rows(i).Cells("ColumnSalaryidOther").Value.ToString & "' , "
                        SqlStrGeneralInfoRevised += " '" & DgvChapterVIAOthers.Rows(i).Cells("ColumnRowidOther").Value.ToString & "' , "
                        SqlStrGeneralInfoRevised += " " & CDbl(IIf(IsDBNull(DgvChapterVIAOthers.Rows(i).Cells("ColumnGrossAmtOther").Value) = True, 0, DgvChapterVIAOthers.Rows(i).Cells("ColumnGrossAmtOther").Value.ToString)) & " , "
                        SqlStrGeneralInfoRevised += " " & CDbl(IIf(IsDBNull(DgvChapterVIAOthers.Rows(i).Cells("ColumnDeductibleAmtOther").Value) = True, 0, DgvChapterVIAOthers.Rows(i).Cells("ColumnDeductibleAmtOther").Value.ToString)) & " , "
                        SqlStrGeneralInfoRevised += " " & CDbl(IIf(IsDBNull(DgvChapterVIAOthers.Rows(i).Cells("ColumnQualifyingAmtOther").Value) = True, 0, DgvChapterVIAOthers.Rows(i).Cells("ColumnQualifyingAmtOther").Value.ToString)) & " , "
                        SqlStrGeneralInfoRevised += " '" & DgvChapterVIAOthers.Rows(i).Cells("ColumnSectionOther").Value.ToString.Replace("'", "''") & "' , "
                        SqlStrGeneralInfoRevised += " '" & DgvChapterVIAOthers.Rows(i).Cells("ColumnDescriptionOther").Value.ToString.Replace("'", "''") & "' , "
                        SqlStrGeneralInfoRevised += " 'A' )"
                        strsalInfoRevised.Add(SqlStrGeneralInfoRevised)
                    End If
                Next

                ' The three tables from here on are cleared for this salary id before their rows
                ' are inserted.
                SqlStrGeneralInfoRevised = " Delete from EmployeeHRAWithLandLordPANRevised where salaryid='" & ObjPensionRevised.Salaryid.ToString & "' "
                strsalInfoRevised.Add(SqlStrGeneralInfoRevised)

                For i = 0 To DgvLandLord.Rows.Count - 1
                    SqlStrGeneralInfoRevised = "Insert into EmployeeHRAWithLandLordPANRevised ("
                    SqlStrGeneralInfoRevised += "Orgid,SalaryID,[RowID],Finyear,LandLordPAN,LandLordName)"
                    SqlStrGeneralInfoRevised += " values("
                    SqlStrGeneralInfoRevised += " '" & DgvLandLord.Rows(i).Cells("Orgid").Value.ToString & "' ,"
                    SqlStrGeneralInfoRevised += " '" & DgvLandLord.Rows(i).Cells("SalaryID").Value.ToString & "' , "
                    SqlStrGeneralInfoRevised += " '" & DgvLandLord.Rows(i).Cells("Rowid").Value.ToString & "' , "
                    SqlStrGeneralInfoRevised += " " & CInt(DgvLandLord.Rows(i).Cells("FinYear").Value.ToString) & " , "
                    SqlStrGeneralInfoRevised += " '" & DgvLandLord.Rows(i).Cells("LandLordPan").Value.ToString.Replace("'", "''") & "' , "
                    SqlStrGeneralInfoRevised += " '" & DgvLandLord.Rows(i).Cells("LandLordName").Value.ToString.Replace("'", "''") & "' )"
                    strsalInfoRevised.Add(SqlStrGeneralInfoRevised)
                Next

                ' Lender rows are cleared and reinserted from DgvLender.
                SqlStrGeneralInfoRevised = " Delete from EmployeeHousePropertyLenderPANRevised where salaryid='" & ObjPensionRevised.Salaryid.ToString & "' "
                strsalInfoRevised.Add(SqlStrGeneralInfoRevised)

                For i = 0 To DgvLender.Rows.Count - 1
                    SqlStrGeneralInfoRevised = "Insert into EmployeeHousePropertyLenderPANRevised ("
                    SqlStrGeneralInfoRevised += "Orgid,SalaryID,[RowID],Finyear,LenderPAN,LenderName)"
                    SqlStrGeneralInfoRevised += " values("
                    SqlStrGeneralInfoRevised += " '" & DgvLender.Rows(i).Cells("Orgid").Value.ToString & "' ,"
                    SqlStrGeneralInfoRevised += " '" & DgvLender.Rows(i).Cells("SalaryID").Value.ToString & "' , "
                    SqlStrGeneralInfoRevised += " '" & DgvLender.Rows(i).Cells("Rowid").Value.ToString & "' , "
                    SqlStrGeneralInfoRevised += " " & CInt(DgvLender.Rows(i).Cells("FinYear").Value.ToString) & " , "
                    SqlStrGeneralInfoRevised += " '" & DgvLender.Rows(i).Cells("LenderPan").Value.ToString.Replace("'", "''") & "' , "
                    SqlStrGeneralInfoRevised += " '" & DgvLender.Rows(i).Cells("LenderName").Value.ToString.Replace("'", "''") & "' )"
                    strsalInfoRevised.Add(SqlStrGeneralInfoRevised)
                Next

                SqlStrGeneralInfoRevised = " Delete from EmployeeSuperAnnuationAdditionalRevised where salaryid='" & ObjPensionRevised.Salaryid.ToString & "' "
                strsalInfoRevised.Add(SqlStrGeneralInfoRevised)

                ' Superannuation rows go in last, read by position after Finyear as in the update
                ' path.
                For i = 0 To DgvSuperannuation.Rows.Count - 1
                    SqlStrGeneralInfoRevised = "Insert into EmployeeSuperAnnuationAdditionalRevised ("
                    SqlStrGeneralInfoRevised += "Orgid,SalaryID,[RowID],Finyear,NameSuperannuationFund,Datefrom,DateTo,"
                    SqlStrGeneralInfoRevised += " AmtPrincipalSuper,AvgRateTaxProceedingThreeYrs,AmtDeductionSuper,GrossTotIncome)"
                    SqlStrGeneralInfoRevised += " values("
                    SqlStrGeneralInfoRevised += " '" & DgvSuperannuation.Rows(i).Cells("Orgid").Value.ToString & "' ,"
                    SqlStrGeneralInfoRevised += " '" & DgvSuperannuation.Rows(i).Cells("SalaryID").Value.ToString & "' , "
                    SqlStrGeneralInfoRevised += " '" & DgvSuperannuation.Rows(i).Cells("Rowid").Value.ToString & "' , "
                    SqlStrGeneralInfoRevised += " " & CInt(DgvSuperannuation.Rows(i).Cells("FinYear").Value.ToString) & " , "
                    SqlStrGeneralInfoRevised += " '" & DgvSuperannuation.Rows(i).Cells(5).Value.ToString.Replace("'", "''") & "' , "
                    SqlStrGeneralInfoRevised += " '" & Format(DgvSuperannuation.Rows(i).Cells(6).Value, "dd-MMM-yyyy") & "' , "
                    SqlStrGeneralInfoRevised += " '" & Format(DgvSuperannuation.Rows(i).Cells(7).Value, "dd-MMM-yyyy") & "' , "
                    SqlStrGeneralInfoRevised += " " & CDbl(IIf(IsDBNull(DgvSuperannuation.Rows(i).Cells(8).Value) = True, 0, DgvSuperannuation.Rows(i).Cells(8).Value.ToString)) & " , "
                    SqlStrGeneralInfoRevised += " " & CDbl(IIf(IsDBNull(DgvSuperannuation.Rows(i).Cells(9).Value) = True, 0, DgvSuperannuation.Rows(i).Cells(9).Value.ToString)) & " , "
                    SqlStrGeneralInfoRevised += " " & CDbl(IIf(IsDBNull(DgvSuperannuation.Rows(i).Cells(10).Value) = True, 0, DgvSuperannuation.Rows(i).Cells(10).Value.ToString)) & " , "
                    SqlStrGeneralInfoRevised += " " & CDbl(IIf(IsDBNull(DgvSuperannuation.Rows(i).Cells(11).Value) = True, 0, DgvSuperannuation.Rows(i).Cells(11).Value.ToString)) & " )"
                    strsalInfoRevised.Add(SqlStrGeneralInfoRevised)
                Next

                ' As in the update path, the fields are cleared and the form is closed only when
                ' executeTransaction returns True; only the message wording differs.
                If DataAccessLayer.ClsDLDataManager.executeTransaction(strsalInfoRevised) Then
                    ShowMessage("Record Saved Successfully..", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                    ClearTextField()
                    Me.Close()
                End If
        End Select
    End Sub
End Class

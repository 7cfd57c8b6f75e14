' Saves or updates one employee's revised salary record from this form. A click first checks the
' form state, then fills missing key cells in six detail grids. It then builds a list of SQL
' statements for the header row in EmployeesalaryDetailsRevised and its child tables: allowances,
' Chapter VI-A deductions, landlord and lender PANs, and superannuation. The whole list goes to
' executeTransaction in one call. The button caption picks the path: "update" rewrites the header
' and replaces each child table's rows for the salary id, while "save" inserts a new header with
' the next RowNo and inserts the child rows. ObjSalaryRevised carries the salary id that every
' grid row and every WHERE clause share, so it is settled before the grids are filled. Because of
' Option Compare Text, every string = and <> and each string Select Case in this file ignore
' letter case.
Option Compare Text

Imports DataAccessLayer.ClsDLDataManager

Partial Public Class FrmSalaryDetails2024Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Writes only when the three editing panels are closed. On success it shows a message, clears
    ''' the fields and closes the form. When executeTransaction returns False, this method shows
    ''' nothing more and the form stays open. The key cells it filled in keep their values, so a
    ''' second click reuses the same RowIDs and salary id.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' The Or evaluates all three Visible checks, and any one open panel is enough to refuse
        ' the click; the message asks the user to save those panels first.
        If PnlChapVIA80C.Visible = True Or PnlChapterVIAOthers.Visible = True Or PnlAllowances.Visible = True Then
            ShowMessage("First save the ChapterVIA and Allowances detail to Save the salary Details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            ' Leaving here happens before any state changes, so the grids and ObjSalaryRevised are
            ' untouched when the click is refused.
            Exit Sub
        End If

        ' Trim removes surrounding spaces before the match, so " PANNOTAVBL " also counts. For
        ' these three values the message requires CmbYesNo not to be left at No; the same combo's
        ' index later decides the PanFur column.
        Select Case Trim(TxtPAN.Text).ToString.ToUpper()
            Case "PANINVALID", "PANNOTAVBL", "PANAPPLIED"
                ' This test compares the combo's text rather than its index, so a combo showing No
                ' in any letter case stops the click. PanFur below reads SelectedIndex instead.
                If Trim(CmbYesNo.Text).ToString.ToUpper() = "NO".ToUpper() Then
                    ShowMessage("Select Yes in case of invalid PAN ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    ' Focus moves to the combo so the user can correct it; nothing is saved and
                    ' the button must be clicked again.
                    CmbYesNo.Focus()
                    Exit Sub
                End If
            ' Any other PAN text, including an empty box, passes without a check.
            Case Else

        End Select


        ' Only the captions "update" and "save" do anything; with any other caption the click
        ' matches neither case and nothing is written. Option Compare Text already ignores case
        ' here, so ToLower does not change the match.
        Select Case Button1.Text.ToLower()
            Case "update"
                ' The object takes the form's Orgid on every update, matching the organisation
                ' that blank grid rows are given below.
                ObjSalaryRevised.Orgid = Orgid
                ' Reconciles the two holders of the salary id. If SalaryidRevised is empty but the
                ' object already has one, the field takes it; the object then always takes the
                ' field's value. Example: field "" and object "X" leaves both at "X"; field "Y"
                ' and object "X" leaves both at "Y". If both are empty, both stay empty and every
                ' WHERE clause below matches salaryid=''.
                If SalaryidRevised = "" And Not ObjSalaryRevised.Salaryid = "" Then
                    SalaryidRevised = ObjSalaryRevised.Salaryid
                End If
                ObjSalaryRevised.Salaryid = SalaryidRevised
                ' SalaryRecordFlag decides below whether the header and child rows keep flag 'A'
                ' or become 'U'.
                ObjSalaryRevised.RecordFlag = SalaryRecordFlag
                Dim i As Integer

                ' Gives each allowance row the keys the INSERT statements read. Blank Orgid and
                ' Salaryid take the current organisation and salary id, a blank Rowid gets a fresh
                ' GUID, and a blank FinYear takes finy. Convert.ToString turns both Nothing and
                ' DBNull into an empty string, so either counts as blank. Cells that already hold
                ' a value are left alone, so existing RowIDs are written back unchanged.
                For i = 0 To DGVAllowances.RowCount - 1
                    If Convert.ToString(DGVAllowances.Rows(i).Cells("Orgid").Value) = "" Then
                        DGVAllowances.Rows(i).Cells("Orgid").Value = Orgid
                    End If
                    If Convert.ToString(DGVAllowances.Rows(i).Cells("Salaryid").Value) = "" Then
                        DGVAllowances.Rows(i).Cells("Salaryid").Value = ObjSalaryRevised.Salaryid
                    End If
                    If Convert.ToString(DGVAllowances.Rows(i).Cells("Rowid").Value) = "" Then
                        DGVAllowances.Rows(i).Cells("Rowid").Value = System.Guid.NewGuid().ToString()
                    End If
                    ' Allowance rows take their year from finy, while the landlord, lender and
                    ' superannuation grids below use gCurrentFinyear.
                    If Convert.ToString(DGVAllowances.Rows(i).Cells("FinYear").Value) = "" Then
                        DGVAllowances.Rows(i).Cells("FinYear").Value = finy
                    End If
                Next
                ' The 80C grid gets only Orgid, Salaryid and Rowid filled. Its Section cell is
                ' left as entered, and the insert loops later use that Section to decide whether a
                ' row from this grid is written.
                For i = 0 To DgvChapterVIA80C.RowCount - 1
                    If Convert.ToString(DgvChapterVIA80C.Rows(i).Cells("ColumnOrgID80C").Value) = "" Then
                        DgvChapterVIA80C.Rows(i).Cells("ColumnOrgID80C").Value = Orgid
                    End If
                    If Convert.ToString(DgvChapterVIA80C.Rows(i).Cells("ColumnSalaryid80C").Value) = "" Then
                        DgvChapterVIA80C.Rows(i).Cells("ColumnSalaryid80C").Value = ObjSalaryRevised.Salaryid
                    End If
                    If Convert.ToString(DgvChapterVIA80C.Rows(i).Cells("ColumnRowid80C").Value) = "" Then
                        DgvChapterVIA80C.Rows(i).Cells("ColumnRowid80C").Value = System.Guid.NewGuid().ToString()
                    End If
                Next
                ' Same key filling for the other-deduction grid, plus a default for its Section
                ' cell.
                For i = 0 To DgvChapterVIAOthers.RowCount - 1
                    If Convert.ToString(DgvChapterVIAOthers.Rows(i).Cells("ColumnOrgIDOther").Value) = "" Then
                        DgvChapterVIAOthers.Rows(i).Cells("ColumnOrgIDOther").Value = Orgid
                    End If
                    If Convert.ToString(DgvChapterVIAOthers.Rows(i).Cells("ColumnSalaryidOther").Value) = "" Then
                        DgvChapterVIAOthers.Rows(i).Cells("ColumnSalaryidOther").Value = ObjSalaryRevised.Salaryid
                    End If
                    If Convert.ToString(DgvChapterVIAOthers.Rows(i).Cells("ColumnRowidOther").Value) = "" Then
                        DgvChapterVIAOthers.Rows(i).Cells("ColumnRowidOther").Value = System.Guid.NewGuid().ToString()
                    End If
                    ' A blank section becomes "Others", so the row still passes the Others filter
                    ' of its insert loop; without this default a row with no section would be
                    ' skipped.
                    If Convert.ToString(DgvChapterVIAOthers.Rows(i).Cells("ColumnSectionOther").Value) = "" Then
                        DgvChapterVIAOthers.Rows(i).Cells("ColumnSectionOther").Value = "Others"
                    End If
                Next
                ' Landlord rows get all four keys, with Finyear from gCurrentFinyear. The inserts
                ' call CInt on that cell, so it must hold a whole number by the time the
                ' statements are built.
                For i = 0 To DgvLandLord.RowCount - 1
                    If Convert.ToString(DgvLandLord.Rows(i).Cells("Orgid").Value) = "" Then
                        DgvLandLord.Rows(i).Cells("Orgid").Value = Orgid
                    End If
                    If Convert.ToString(DgvLandLord.Rows(i).Cells("Salaryid").Value) = "" Then
                        DgvLandLord.Rows(i).Cells("Salaryid").Value = ObjSalaryRevised.Salaryid
                    End If
                    If Convert.ToString(DgvLandLord.Rows(i).Cells("Finyear").Value) = "" Then
                        DgvLandLord.Rows(i).Cells("Finyear").Value = gCurrentFinyear
                    End If
                    If Convert.ToString(DgvLandLord.Rows(i).Cells("Rowid").Value) = "" Then
                        DgvLandLord.Rows(i).Cells("Rowid").Value = System.Guid.NewGuid().ToString()
                    End If
                Next
                ' Lender rows are filled exactly like landlord rows.
                For i = 0 To DgvLender.RowCount - 1
                    If Convert.ToString(DgvLender.Rows(i).Cells("Orgid").Value) = "" Then
                        DgvLender.Rows(i).Cells("Orgid").Value = Orgid
                    End If
                    If Convert.ToString(DgvLender.Rows(i).Cells("Salaryid").Value) = "" Then
                        DgvLender.Rows(i).Cells("Salaryid").Value = ObjSalaryRevised.Salaryid
                    End If
                    If Convert.ToString(DgvLender.Rows(i).Cells("Finyear").Value) = "" Then
                        DgvLender.Rows(i).Cells("Finyear").Value = gCurrentFinyear
                    End If
                    If Convert.ToString(DgvLender.Rows(i).Cells("Rowid").Value) = "" Then
                        DgvLender.Rows(i).Cells("Rowid").Value = System.Guid.NewGuid().ToString()
                    End If
                Next

                ' Superannuation rows get the same four keys by column name, but their values are
                ' read by position (cells 5 to 11) in the inserts, so the grid's column order must
                ' stay as it is.
                For i = 0 To DgvSuperannuation.RowCount - 1
                    If Convert.ToString(DgvSuperannuation.Rows(i).Cells("Orgid").Value) = "" Then
                        DgvSuperannuation.Rows(i).Cells("Orgid").Value = Orgid
                    End If
                    If Convert.ToString(DgvSuperannuation.Rows(i).Cells("Salaryid").Value) = "" Then
                        DgvSuperannuation.Rows(i).Cells("Salaryid").Value = ObjSalaryRevised.Salaryid
                    End If
                    If Convert.ToString(DgvSuperannuation.Rows(i).Cells("Finyear").Value) = "" Then
                        DgvSuperannuation.Rows(i).Cells("Finyear").Value = gCurrentFinyear
                    End If
                    If Convert.ToString(DgvSuperannuation.Rows(i).Cells("Rowid").Value) = "" Then
                        DgvSuperannuation.Rows(i).Cells("Rowid").Value = System.Guid.NewGuid().ToString()
                    End If
                Next

                ' aList collects the statements in the order they are meant to run. Nothing in
                ' this method writes to the database until executeTransaction receives the full
                ' list.
                Dim aList As New ArrayList
                Dim strSql As String = ""

                ' Maps the SelectedIndex of CmbIsNewResimeYesNo to the 'Y' or 'N' stored in
                ' regime115BAC, and the mapping depends on the year. From 2023 on, index 0 gives
                ' 'N' and anything else 'Y'. For 2020 to 2022, index 1 gives 'N' and anything
                ' else, including 0 or no selection (-1), gives 'Y'. Before 2020, index 0 gives
                ' 'Y' and anything else 'N'. Example: year 2024 with index 0 stores 'N', while
                ' year 2021 with index 0 stores 'Y'.
                Dim NewResLogic As String = IIf(CmbIsNewResimeYesNo.SelectedIndex = 0, "Y", "N")
                ' Years are tested from the newest range down, so the 2020–2022 test only runs for
                ' years below 2023.
                If gCurrentFinyear >= 2023 Then
                    NewResLogic = IIf(CmbIsNewResimeYesNo.SelectedIndex = 0, "N", "Y")
                ElseIf gCurrentFinyear >= 2020 And gCurrentFinyear <= 2022 Then
                    NewResLogic = IIf(CmbIsNewResimeYesNo.SelectedIndex = 1, "N", "Y")
                End If

                ' A record whose flag is 'A', in any case, keeps 'A' on the header and every child
                ' row it rewrites. Any other flag, including an empty one, is rewritten as 'U',
                ' and the matching EmployeesalaryDetails and EmployeeChapVIADetails rows are also
                ' flagged 'U'.
                Select Case ObjSalaryRevised.RecordFlag.ToUpper()
                    Case "A"
                        ' The header is updated in place rather than deleted and re-inserted, so
                        ' columns not named here, such as RowNo, CreatedBy and CreatedOn, keep
                        ' their stored values.
                        strSql = "Update EmployeesalaryDetailsRevised Set  "
                        ' Val reads the leading number in the text and ignores what follows, so a
                        ' blank box writes 0 and "250.5 " writes 250.5. The resulting number is
                        ' concatenated straight into the SQL text.
                        strSql += " fld1a = " & Val(TxtFld1a.Text) & " , "
                        strSql += " fld1b = " & Val(TxtFld1b.Text) & " , "
                        strSql += " fld1c = " & Val(TxtFld1c.Text) & " , "
                        strSql += " fld2 = " & Val(TxtFld2.Text) & " , "
                        strSql += " fld4b = " & Val(TxtFld4b.Text) & " , "
                        strSql += " fld4c = " & Val(TxtFld4c.Text) & " , "
                        strSql += " fld6 = " & Val(TxtFld6.Text) & " , "
                        strSql += " fld7 = " & Val(TxtFld7.Text) & " , "
                        strSql += " fld8 = " & Val(TxtFld8.Text) & " , "
                        strSql += " fld10 = " & Val(TxtFld10.Text) & " , "
                        strSql += " fld11 = " & Val(TxtFld11.Text) & " , "
                        ' For years above 2017, fld12 is taken from txtAftRebate instead of
                        ' TxtFld12. IIf evaluates both Val calls, but only the chosen value is
                        ' written.
                        strSql += " fld12 = " & IIf(gCurrentFinyear > 2017, Val(txtAftRebate.Text), Val(TxtFld12.Text)) & " , "
                        strSql += " surcharge = " & Val(TxtSurcharge.Text) & " , "
                        strSql += " Ecess = " & Val(TxtEcess.Text) & " , "
                        strSql += " SHEC = " & Val(TxtSHEC.Text) & " , "
                        strSql += " fld13III = " & Val(TxtFld13III.Text) & " , "
                        strSql += " fld15 = " & Val(TxtFld15.Text) & " , "
                        strSql += " fld16 = " & Val(TxtFld16.Text) & " , "
                        strSql += " fld17 = " & Val(TxtFld17.Text) & " , "
                        strSql += " fld16Edit = " & Val(txtFld16Edit.Text) & " , "

                        strSql += " Rebate87A = " & Val(TxtRebate.Text) & " , "
                        strSql += " PrvEmpAmt = " & Val(txtTaxSal.Text) & " , "
                        strSql += " TotTaxDed = " & Val(txtWholeTax.Text) & " , "
                        strSql += " PrvTaxDed = " & Val(txtTaxDed.Text) & " , "
                        ' PanFur is 'N' only when index 1 of CmbYesNo is selected; index 0 and no
                        ' selection both give 'Y'.
                        strSql += " PanFur = '" & IIf(CmbYesNo.SelectedIndex = 1, "N", "Y") & "' , "
                        strSql += " fld337A = " & Val(TxtFld337A.Text) & " , "
                        strSql += " RecordFlag = 'A' ,"
                        ' The standard-deduction checkbox is stored as 1 when checked and 0
                        ' otherwise.
                        strSql += " IsStandardDeduction = " & IIf(ChkStandarddeduction.Checked = True, 1, 0) & " ,"
                        strSql += " HPIncome = " & Val(txtHPIncome.Text) & ","
                        strSql += " OtherSource1922B = " & Val(txtOtherSource1922B.Text) & ", "
                        ' regime115BAC takes the letter worked out before this branch, so both
                        ' branches store the same value for the same combo and year.
                        strSql += " regime115BAC = '" & NewResLogic & "', "

                        ' Fld388A is the last assignment, so it has no trailing comma; another
                        ' column placed after it needs a comma added here.
                        strSql += " Fld388A = " & Val(TxtFld388A.Text) & " "


                        ' The update touches every row whose salaryid equals
                        ' ObjSalaryRevised.Salaryid.
                        strSql += " where salaryid='" & ObjSalaryRevised.Salaryid + "' "

                        ' The header update is queued ahead of every child statement.
                        aList.Add(strSql)

                        ' Each child table is cleared for the salary id and then refilled from its
                        ' grid, so once the list has run the table holds exactly the grid's rows.
                        ' A row removed from the grid disappears from the table. The delete is
                        ' queued before the inserts, so RowIDs written back unchanged do not sit
                        ' next to their old copies.
                        strSql = " Delete from EmployeeAllowancesRevised where salaryid='" & ObjSalaryRevised.Salaryid.ToString() & "' "
                        aList.Add(strSql)
                        ' With an empty grid this loop does not run, and the delete alone leaves
                        ' the salary id with no allowance rows.
                        For i = 0 To DGVAllowances.Rows.Count() - 1
                            strSql = "Insert into EmployeeAllowancesRevised ("
                            strSql += "Orgid,SalaryID,[RowID],Finyear,ExemptSection,[Section],AllDesc,AllAmt,RecordFlag )"
                            strSql += " values("
                            strSql += " '" & DGVAllowances.Rows(i).Cells("Orgid").Value.ToString & "' ,"
                            strSql += " '" & DGVAllowances.Rows(i).Cells("SalaryID").Value.ToString & "' , "
                            strSql += " '" & DGVAllowances.Rows(i).Cells("Rowid").Value.ToString & "' , "
                            ' CInt needs FinYear text that is a whole number; the fill loop above
                            ' ensures the cell is not blank.
                            strSql += " " & CInt(DGVAllowances.Rows(i).Cells("FinYear").Value.ToString) & " , "
                            ' Doubling single quotes keeps text inside its SQL literal, so a
                            ' description such as Children's fees is stored as typed.
                            strSql += " '" & DGVAllowances.Rows(i).Cells("ExemptSection").Value.ToString.Replace("'", "''") & "' , "
                            strSql += " '" & DGVAllowances.Rows(i).Cells("Section").Value.ToString.Replace("'", "''") & "' , "
                            strSql += " '" & DGVAllowances.Rows(i).Cells("AllDesc").Value.ToString.Replace("'", "''") & "' , "
                            ' IIf evaluates both branches, so Value.ToString runs even for DBNull,
                            ' where it yields an empty string that is then discarded. A DBNull
                            ' amount is written as 0. An amount cell holding an empty string or
                            ' non-numeric text makes CDbl throw, and the method stops before
                            ' executeTransaction is reached.
                            strSql += " " & CDbl(IIf(IsDBNull(DGVAllowances.Rows(i).Cells("AllAmt").Value), 0, DGVAllowances.Rows(i).Cells("AllAmt").Value.ToString)) & " , "
                            strSql += " 'A' )"
                            aList.Add(strSql)
                        Next

                        ' Chapter VI-A rows from both grids share one table, split by Section.
                        ' This delete removes only rows that are not Others, and the delete after
                        ' the next loop removes only Others rows. Each grid therefore replaces its
                        ' own share without touching the other's.
                        strSql = " Delete from EmployeeChapVIADetailsRevised where salaryid='" & ObjSalaryRevised.Salaryid.ToString & "' and [Section]<>'Others' "
                        aList.Add(strSql)
                        For i = 0 To DgvChapterVIA80C.Rows.Count() - 1
                            ' Rows marked Others are skipped here because the Others grid writes
                            ' that section. The match ignores case, so "others" is skipped too.
                            If DgvChapterVIA80C.Rows(i).Cells("ColumnSection80C").Value.ToString() <> "Others" Then ''for saving only "80C","80CCC","80CCD(1)"
                                strSql = "Insert into EmployeeChapVIADetailsRevised ("
                                strSql += "Orgid,SalaryID,[RowID],GrossAmt,DeductibleAmt,QualifyingAmt,[Section],Description,RecordFlag )"
                                strSql += " values("
                                strSql += " '" & DgvChapterVIA80C.Rows(i).Cells("ColumnOrgID80C").Value.ToString & "' ,"
                                strSql += " '" & DgvChapterVIA80C.Rows(i).Cells("ColumnSalaryid80C").Value.ToString & "' , "
                                strSql += " '" & DgvChapterVIA80C.Rows(i).Cells("ColumnRowid80C").Value.ToString & "' , "
                                strSql += " " & CDbl(IIf(IsDBNull(DgvChapterVIA80C.Rows(i).Cells("ColumnGrossAmt80C").Value), 0, DgvChapterVIA80C.Rows(i).Cells("ColumnGrossAmt80C").Value.ToString)) & " , "
                                strSql += " " & CDbl(IIf(IsDBNull(DgvChapterVIA80C.Rows(i).Cells("ColumnDeductibleAmt80C").Value), 0, DgvChapterVIA80C.Rows(i).Cells("ColumnDeductibleAmt80C").Value.ToString)) & " , "
                                strSql += " " & CDbl(IIf(IsDBNull(DgvChapterVIA80C.Rows(i).Cells("ColumnQualifyingAmt80C").Value), 0, DgvChapterVIA80C.Rows(i).Cells("ColumnQualifyingAmt80C").Value.ToString)) & " , "
                                strSql += " '" & DgvChapterVIA80C.Rows(i).Cells("ColumnSection80C").Value.ToString.Replace("'", "''") & "' , "
                                strSql += " '" & DgvChapterVIA80C.Rows(i).Cells("ColumnDescription80C").Value.ToString.Replace("'", "''") & "' , "
                                strSql += " 'A' )"
                                aList.Add(strSql)
                            End If
                        Next
                        ' Clears only the Others section for this salary id before the Others grid
                        ' is written.
                        strSql = " Delete from EmployeeChapVIADetailsRevised where salaryid='" & ObjSalaryRevised.Salaryid.ToString & "' and [Section]='Others' "
                        aList.Add(strSql)
                        For i = 0 To DgvChapterVIAOthers.Rows.Count() - 1
                            ' Only rows marked Others are written from this grid. A row with any
                            ' other section in this grid is not saved by this method.
                            If DgvChapterVIAOthers.Rows(i).Cells("ColumnSectionOther").Value.ToString() = "Others" Then ''for saving only "Others"
                                strSql = "Insert into EmployeeChapVIADetailsRevised ("
                                strSql += "Orgid,SalaryID,[RowID],GrossAmt,DeductibleAmt,QualifyingAmt,[Section],Description,RecordFlag )"
                                strSql += " values("
                                strSql += " '" & DgvChapterVIAOthers.Rows(i).Cells("ColumnOrgIDOther").Value.ToString & "' ,"
                                strSql += " '" & DgvChapterVIAOthers.Rows(i).Cells("ColumnSalaryidOther").Value.ToString & "' , "
                                strSql += " '" & DgvChapterVIAOthers.Rows(i).Cells("ColumnRowidOther").Value.ToString & "' , "
                                strSql += " " & CDbl(IIf(IsDBNull(DgvChapterVIAOthers.Rows(i).Cells("ColumnGrossAmtOther").Value), 0, DgvChapterVIAOthers.Rows(i).Cells("ColumnGrossAmtOther").Value.ToString)) & " , "
                                strSql += " " & CDbl(IIf(IsDBNull(DgvChapterVIAOthers.Rows(i).Cells("ColumnDeductibleAmtOther").Value), 0, DgvChapterVIAOthers.Rows(i).Cells("ColumnDeductibleAmtOther").Value.ToString)) & " , "
                                strSql += " " & CDbl(IIf(IsDBNull(DgvChapterVIAOthers.Rows(i).Cells("ColumnQualifyingAmtOther").Value), 0, DgvChapterVIAOthers.Rows(i).Cells("ColumnQualifyingAmtOther").Value.ToString)) & " , "
                                ' Section is written without quote doubling; after the filter
                                ' above it can only be a case variant of Others.
                                strSql += " '" & DgvChapterVIAOthers.Rows(i).Cells("ColumnSectionOther").Value.ToString & "' , "
                                strSql += " '" & DgvChapterVIAOthers.Rows(i).Cells("ColumnDescriptionOther").Value.ToString.Replace("'", "''") & "' , "
                                strSql += " 'A' )"
                                aList.Add(strSql)
                            End If
                        Next

                        ' Landlord PAN rows are replaced for the salary id in the same way as
                        ' allowances; this table's inserts carry no RecordFlag column.
                        strSql = " Delete from EmployeeHRAWithLandLordPANRevised where salaryid='" & ObjSalaryRevised.Salaryid.ToString() & "' "
                        aList.Add(strSql)
                        For i = 0 To DgvLandLord.Rows.Count() - 1
                            strSql = "Insert into EmployeeHRAWithLandLordPANRevised ("
                            strSql += "Orgid,SalaryID,[RowID],Finyear,LandLordPAN,LandLordName)"
                            strSql += " values("
                            strSql += " '" & DgvLandLord.Rows(i).Cells("Orgid").Value.ToString & "' ,"
                            strSql += " '" & DgvLandLord.Rows(i).Cells("SalaryID").Value.ToString & "' , "
                            strSql += " '" & DgvLandLord.Rows(i).Cells("Rowid").Value.ToString & "' , "
                            strSql += " " & CInt(DgvLandLord.Rows(i).Cells("FinYear").Value.ToString) & " , "
                            strSql += " '" & DgvLandLord.Rows(i).Cells("LandLordPan").Value.ToString.Replace("'", "''") & "' , "
                            strSql += " '" & DgvLandLord.Rows(i).Cells("LandLordName").Value.ToString.Replace("'", "''") & "' )"
                            aList.Add(strSql)
                        Next
                        ' Lender PAN rows follow the same clear-then-insert pattern.
                        strSql = " Delete from EmployeeHousePropertyLenderPANRevised where salaryid='" & ObjSalaryRevised.Salaryid.ToString() & "' "
                        aList.Add(strSql)
                        For i = 0 To DgvLender.Rows.Count() - 1
                            strSql = "Insert into EmployeeHousePropertyLenderPANRevised ("
                            strSql += "Orgid,SalaryID,[RowID],Finyear,LenderPAN,LenderName)"
                            strSql += " values("
                            strSql += " '" & DgvLender.Rows(i).Cells("Orgid").Value.ToString & "' ,"
                            strSql += " '" & DgvLender.Rows(i).Cells("SalaryID").Value.ToString & "' , "
                            strSql += " '" & DgvLender.Rows(i).Cells("Rowid").Value.ToString & "' , "
                            strSql += " " & CInt(DgvLender.Rows(i).Cells("FinYear").Value.ToString) & " , "
                            strSql += " '" & DgvLender.Rows(i).Cells("LenderPan").Value.ToString.Replace("'", "''") & "' , "
                            strSql += " '" & DgvLender.Rows(i).Cells("LenderName").Value.ToString.Replace("'", "''") & "' )"
                            aList.Add(strSql)
                        Next

                        ' Superannuation rows are cleared and rewritten the same way.
                        strSql = " Delete from EmployeeSuperAnnuationAdditionalRevised where salaryid='" & ObjSalaryRevised.Salaryid.ToString() & "' "
                        aList.Add(strSql)
                        For i = 0 To DgvSuperannuation.Rows.Count() - 1
                            strSql = "Insert into EmployeeSuperAnnuationAdditionalRevised ("
                            strSql += "Orgid,SalaryID,[RowID],Finyear,NameSuperannuationFund,Datefrom,DateTo,"
                            strSql += " AmtPrincipalSuper,AvgRateTaxProceedingThreeYrs,AmtDeductionSuper,GrossTotIncome)"
                            strSql += " values("
                            strSql += " '" & DgvSuperannuation.Rows(i).Cells("Orgid").Value.ToString & "' ,"
                            strSql += " '" & DgvSuperannuation.Rows(i).Cells("SalaryID").Value.ToString & "' , "
                            strSql += " '" & DgvSuperannuation.Rows(i).Cells("Rowid").Value.ToString & "' , "
                            strSql += " " & CInt(DgvSuperannuation.Rows(i).Cells("FinYear").Value.ToString) & " , "
                            ' Cells 5 to 11 are read by position and written in the order of the
                            ' column list above: the fund name, the two period dates, then four
                            ' amounts.
                            strSql += " '" & DgvSuperannuation.Rows(i).Cells(5).Value.ToString.Replace("'", "''") & "' , "
                            ' For a Date value, the dd-MMM-yyyy format writes the day, the
                            ' abbreviated month name and a four-digit year as quoted text for the
                            ' database to convert.
                            strSql += " '" & Format(DgvSuperannuation.Rows(i).Cells(6).Value, "dd-MMM-yyyy") & "' , "
                            strSql += " '" & Format(DgvSuperannuation.Rows(i).Cells(7).Value, "dd-MMM-yyyy") & "' , "
                            ' The four amounts follow the same DBNull-to-0 rule as the other
                            ' grids.
                            strSql += " " & CDbl(IIf(IsDBNull(DgvSuperannuation.Rows(i).Cells(8).Value), 0, DgvSuperannuation.Rows(i).Cells(8).Value.ToString)) & " , "
                            strSql += " " & CDbl(IIf(IsDBNull(DgvSuperannuation.Rows(i).Cells(9).Value), 0, DgvSuperannuation.Rows(i).Cells(9).Value.ToString)) & " , "
                            strSql += " " & CDbl(IIf(IsDBNull(DgvSuperannuation.Rows(i).Cells(10).Value), 0, DgvSuperannuation.Rows(i).Cells(10).Value.ToString)) & " , "
                            strSql += " " & CDbl(IIf(IsDBNull(DgvSuperannuation.Rows(i).Cells(11).Value), 0, DgvSuperannuation.Rows(i).Cells(11).Value.ToString)) & " )"
                            aList.Add(strSql)
                        Next
                    ' Builds the same statements as the 'A' case, except that the header and every
                    ' child row written are flagged 'U' and two further updates follow at the end.
                    Case Else
                        strSql = "Update EmployeesalaryDetailsRevised Set  "
                        strSql += " fld1a = " & Val(TxtFld1a.Text) & " , "
                        strSql += " fld1b = " & Val(TxtFld1b.Text) & " , "
                        strSql += " fld1c = " & Val(TxtFld1c.Text) & " , "
                        strSql += " fld2 = " & Val(TxtFld2.Text) & " , "
                        strSql += " fld4b = " & Val(TxtFld4b.Text) & " , "
                        strSql += " fld4c = " & Val(TxtFld4c.Text) & " , "
                        strSql += " fld6 = " & Val(TxtFld6.Text) & " , "
                        strSql += " fld7 = " & Val(TxtFld7.Text) & " , "
                        strSql += " fld8 = " & Val(TxtFld8.Text) & " , "
                        strSql += " fld10 = " & Val(TxtFld10.Text) & " , "
                        strSql += " fld11 = " & Val(TxtFld11.Text) & " , "
                        strSql += " fld12 = " & IIf(gCurrentFinyear > 2017, Val(txtAftRebate.Text), Val(TxtFld12.Text)) & " , "
                        strSql += " surcharge = " & Val(TxtSurcharge.Text) & " , "
                        strSql += " Ecess = " & Val(TxtEcess.Text) & " , "
                        strSql += " SHEC = " & Val(TxtSHEC.Text) & " , "
                        strSql += " fld13III = " & Val(TxtFld13III.Text) & " , "
                        strSql += " fld15 = " & Val(TxtFld15.Text) & " , "
                        strSql += " fld16 = " & Val(TxtFld16.Text) & " , "
                        strSql += " fld17 = " & Val(TxtFld17.Text) & " , "
                        strSql += " fld16Edit = " & Val(txtFld16Edit.Text) & " , "

                        strSql += " Rebate87A = " & Val(TxtRebate.Text) & " , "
                        strSql += " PrvEmpAmt = " & Val(txtTaxSal.Text) & " , "
                        strSql += " TotTaxDed = " & Val(txtWholeTax.Text) & " , "
                        strSql += " PrvTaxDed = " & Val(txtTaxDed.Text) & " , "
                        strSql += " PanFur = '" & IIf(CmbYesNo.SelectedIndex = 1, "N", "Y") & "' , "
                        strSql += " fld337A = " & Val(TxtFld337A.Text) & " , "
                        ' The flag becomes 'U' whatever non-'A' value it held before.
                        strSql += " RecordFlag = 'U' ,"
                        strSql += " IsStandardDeduction = " & IIf(ChkStandarddeduction.Checked = True, 1, 0) & " ,"
                        strSql += " HPIncome = " & Val(txtHPIncome.Text) & ","
                        strSql += " OtherSource1922B = " & Val(txtOtherSource1922B.Text) & ", "
                        strSql += " regime115BAC = '" & NewResLogic & "', "

                        strSql += " Fld388A = " & Val(TxtFld388A.Text) & " "

                        strSql += " where salaryid='" & ObjSalaryRevised.Salaryid + "' "
                        aList.Add(strSql)
                        strSql = " Delete from EmployeeAllowancesRevised where salaryid='" & ObjSalaryRevised.Salaryid.ToString() & "' "
                        aList.Add(strSql)
                        For i = 0 To DGVAllowances.Rows.Count() - 1
                            strSql = "Insert into EmployeeAllowancesRevised ("
                            strSql += "Orgid,SalaryID,[RowID],Finyear,ExemptSection,[Section],AllDesc,AllAmt,RecordFlag )"
                            strSql += " values("
                            strSql += " '" & DGVAllowances.Rows(i).Cells("Orgid").Value.ToString & "' ,"
                            strSql += " '" & DGVAllowances.Rows(i).Cells("SalaryID").Value.ToString & "' , "
                            strSql += " '" & DGVAllowances.Rows(i).Cells("Rowid").Value.ToString & "' , "
                            strSql += " " & CInt(DGVAllowances.Rows(i).Cells("FinYear").Value.ToString) & " , "
                            strSql += " '" & DGVAllowances.Rows(i).Cells("ExemptSection").Value.ToString.Replace("'", "''") & "' , "
                            strSql += " '" & DGVAllowances.Rows(i).Cells("Section").Value.ToString.Replace("'", "''") & "' , "
                            strSql += " '" & DGVAllowances.Rows(i).Cells("AllDesc").Value.ToString.Replace("'", "''") & "' , "
                            strSql += " " & CDbl(IIf(IsDBNull(DGVAllowances.Rows(i).Cells("AllAmt").Value), 0, DGVAllowances.Rows(i).Cells("AllAmt").Value.ToString)) & " , "
                            strSql += " 'U' )"
                            aList.Add(strSql)
                        Next

                        ' Same Section split as in the 'A' case: this delete spares the Others
                        ' rows, which the next delete handles.
                        strSql = " Delete from EmployeeChapVIADetailsRevised where salaryid='" & ObjSalaryRevised.Salaryid.ToString & "' and [Section]<>'Others' "
                        aList.Add(strSql)
                        For i = 0 To DgvChapterVIA80C.Rows.Count() - 1
                            If DgvChapterVIA80C.Rows(i).Cells("ColumnSection80C").Value.ToString() <> "Others" Then ''for saving only "80C","80CCC","80CCD(1)"
                                strSql = "Insert into EmployeeChapVIADetailsRevised ("
                                strSql += "Orgid,SalaryID,[RowID],GrossAmt,DeductibleAmt,QualifyingAmt,[Section],Description,RecordFlag )"
                                strSql += " values("
                                strSql += " '" & DgvChapterVIA80C.Rows(i).Cells("ColumnOrgID80C").Value.ToString & "' ,"
                                strSql += " '" & DgvChapterVIA80C.Rows(i).Cells("ColumnSalaryid80C").Value.ToString & "' , "
                                strSql += " '" & DgvChapterVIA80C.Rows(i).Cells("ColumnRowid80C").Value.ToString & "' , "
                                strSql += " " & CDbl(IIf(IsDBNull(DgvChapterVIA80C.Rows(i).Cells("ColumnGrossAmt80C").Value), 0, DgvChapterVIA80C.Rows(i).Cells("ColumnGrossAmt80C").Value.ToString)) & " , "
                                strSql += " " & CDbl(IIf(IsDBNull(DgvChapterVIA80C.Rows(i).Cells("ColumnDeductibleAmt80C").Value), 0, DgvChapterVIA80C.Rows(i).Cells("ColumnDeductibleAmt80C").Value.ToString)) & " , "
                                strSql += " " & CDbl(IIf(IsDBNull(DgvChapterVIA80C.Rows(i).Cells("ColumnQualifyingAmt80C").Value), 0, DgvChapterVIA80C.Rows(i).Cells("ColumnQualifyingAmt80C").Value.ToString)) & " , "
                                strSql += " '" & DgvChapterVIA80C.Rows(i).Cells("ColumnSection80C").Value.ToString.Replace("'", "''") & "' , "
                                strSql += " '" & DgvChapterVIA80C.Rows(i).Cells("ColumnDescription80C").Value.ToString.Replace("'", "''") & "' , "
                                strSql += " 'U' )"
                                aList.Add(strSql)
                            End If
                        Next
                        ' Clears the Others share just before the Others grid's rows are queued.
                        strSql = " Delete from EmployeeChapVIADetailsRevised where salaryid='" & ObjSalaryRevised.Salaryid.ToString & "' and [Section]='Others' "
                        aList.Add(strSql)
                        For i = 0 To DgvChapterVIAOthers.Rows.Count() - 1
                            If DgvChapterVIAOthers.Rows(i).Cells("ColumnSectionOther").Value.ToString() = "Others" Then ''for saving only "Others"
                                strSql = "Insert into EmployeeChapVIADetailsRevised ("
                                strSql += "Orgid,SalaryID,[RowID],GrossAmt,DeductibleAmt,QualifyingAmt,[Section],Description,RecordFlag )"
                                strSql += " values("
                                strSql += " '" & DgvChapterVIAOthers.Rows(i).Cells("ColumnOrgIDOther").Value.ToString & "' ,"
                                strSql += " '" & DgvChapterVIAOthers.Rows(i).Cells("ColumnSalaryidOther").Value.ToString & "' , "
                                strSql += " '" & DgvChapterVIAOthers.Rows(i).Cells("ColumnRowidOther").Value.ToString & "' , "
                                strSql += " " & CDbl(IIf(IsDBNull(DgvChapterVIAOthers.Rows(i).Cells("ColumnGrossAmtOther").Value), 0, DgvChapterVIAOthers.Rows(i).Cells("ColumnGrossAmtOther").Value.ToString)) & " , "
                                strSql += " " & CDbl(IIf(IsDBNull(DgvChapterVIAOthers.Rows(i).Cells("ColumnDeductibleAmtOther").Value), 0, DgvChapterVIAOthers.Rows(i).Cells("ColumnDeductibleAmtOther").Value.ToString)) & " , "
                                strSql += " " & CDbl(IIf(IsDBNull(DgvChapterVIAOthers.Rows(i).Cells("ColumnQualifyingAmtOther").Value), 0, DgvChapterVIAOthers.Rows(i).Cells("ColumnQualifyingAmtOther").Value.ToString)) & " , "
                                strSql += " '" & DgvChapterVIAOthers.Rows(i).Cells("ColumnSectionOther").Value.ToString & "' , "
                                strSql += " '" & DgvChapterVIAOthers.Rows(i).Cells("ColumnDescriptionOther").Value.ToString().Replace("'", "''") & "' , "
                                strSql += " 'U' )"
                                aList.Add(strSql)
                            End If
                        Next

                        ' Landlord rows are replaced for the salary id; the statements match the
                        ' 'A' case apart from the flags elsewhere.
                        strSql = " Delete from EmployeeHRAWithLandLordPANRevised where salaryid='" & ObjSalaryRevised.Salaryid.ToString() & "' "
                        aList.Add(strSql)
                        For i = 0 To DgvLandLord.Rows.Count() - 1
                            strSql = "Insert into EmployeeHRAWithLandLordPANRevised ("
                            strSql += "Orgid,SalaryID,[RowID],Finyear,LandLordPAN,LandLordName)"
                            strSql += " values("
                            strSql += " '" & DgvLandLord.Rows(i).Cells("Orgid").Value.ToString & "' ,"
                            strSql += " '" & DgvLandLord.Rows(i).Cells("SalaryID").Value.ToString & "' , "
                            strSql += " '" & DgvLandLord.Rows(i).Cells("Rowid").Value.ToString & "' , "
                            strSql += " " & CInt(DgvLandLord.Rows(i).Cells("FinYear").Value.ToString) & " , "
                            strSql += " '" & DgvLandLord.Rows(i).Cells("LandLordPan").Value.ToString.Replace("'", "''") & "' , "
                            strSql += " '" & DgvLandLord.Rows(i).Cells("LandLordName").Value.ToString.Replace("'", "''") & "' )"
                            aList.Add(strSql)
                        Next
                        strSql = " Delete from EmployeeHousePropertyLenderPANRevised where salaryid='" & ObjSalaryRevised.Salaryid.ToString() & "' "
                        aList.Add(strSql)
                        For i = 0 To DgvLender.Rows.Count() - 1
                            strSql = "Insert into EmployeeHousePropertyLenderPANRevised ("
                            strSql += "Orgid,SalaryID,[RowID],Finyear,LenderPAN,LenderName)"
                            strSql += " values("
                            strSql += " '" & DgvLender.Rows(i).Cells("Orgid").Value.ToString & "' ,"
                            strSql += " '" & DgvLender.Rows(i).Cells("SalaryID").Value.ToString & "' , "
                            strSql += " '" & DgvLender.Rows(i).Cells("Rowid").Value.ToString & "' , "
                            strSql += " " & CInt(DgvLender.Rows(i).Cells("FinYear").Value.ToString) & " , "
                            strSql += " '" & DgvLender.Rows(i).Cells("LenderPan").Value.ToString.Replace("'", "''") & "' , "
                            strSql += " '" & DgvLender.Rows(i).Cells("LenderName").Value.ToString.Replace("'", "''") & "' )"
                            aList.Add(strSql)
                        Next

                        ' Superannuation rows are replaced with values read by cell position, as
                        ' in the 'A' case.
                        strSql = " Delete from EmployeeSuperAnnuationAdditionalRevised where salaryid='" & ObjSalaryRevised.Salaryid.ToString() & "' "
                        aList.Add(strSql)
                        For i = 0 To DgvSuperannuation.Rows.Count() - 1
                            strSql = "Insert into EmployeeSuperAnnuationAdditionalRevised ("
                            strSql += "Orgid,SalaryID,[RowID],Finyear,NameSuperannuationFund,Datefrom,DateTo,"
                            strSql += " AmtPrincipalSuper,AvgRateTaxProceedingThreeYrs,AmtDeductionSuper,GrossTotIncome)"
                            strSql += " values("
                            strSql += " '" & DgvSuperannuation.Rows(i).Cells("Orgid").Value.ToString & "' ,"
                            strSql += " '" & DgvSuperannuation.Rows(i).Cells("SalaryID").Value.ToString & "' , "
                            strSql += " '" & DgvSuperannuation.Rows(i).Cells("Rowid").Value.ToString & "' , "
                            strSql += " " & CInt(DgvSuperannuation.Rows(i).Cells("FinYear").Value.ToString) & " , "
                            strSql += " '" & DgvSuperannuation.Rows(i).Cells(5).Value.ToString.Replace("'", "''") & "' , "
                            strSql += " '" & Format(DgvSuperannuation.Rows(i).Cells(6).Value, "dd-MMM-yyyy") & "' , "
                            strSql += " '" & Format(DgvSuperannuation.Rows(i).Cells(7).Value, "dd-MMM-yyyy") & "' , "
                            strSql += " " & CDbl(IIf(IsDBNull(DgvSuperannuation.Rows(i).Cells(8).Value), 0, DgvSuperannuation.Rows(i).Cells(8).Value.ToString)) & " , "
                            strSql += " " & CDbl(IIf(IsDBNull(DgvSuperannuation.Rows(i).Cells(9).Value), 0, DgvSuperannuation.Rows(i).Cells(9).Value.ToString)) & " , "
                            strSql += " " & CDbl(IIf(IsDBNull(DgvSuperannuation.Rows(i).Cells(10).Value), 0, DgvSuperannuation.Rows(i).Cells(10).Value.ToString)) & " , "
                            strSql += " " & CDbl(IIf(IsDBNull(DgvSuperannuation.Rows(i).Cells(11).Value), 0, DgvSuperannuation.Rows(i).Cells(11).Value.ToString)) & " )"
                            aList.Add(strSql)
                        Next

                        ' Flags the rows with this salary id in EmployeesalaryDetails and
                        ' EmployeeChapVIADetails as 'U'. These two updates are queued last, after
                        ' every revised table has been rewritten, and only on this path, never
                        ' when the flag was 'A'.
                        strSql = "Update EmployeesalaryDetails Set RecordFlag='U' where salaryid='" & ObjSalaryRevised.Salaryid & "'"
                        aList.Add(strSql)
                        strSql = "Update EmployeeChapVIADetails Set RecordFlag='U' where salaryid='" & ObjSalaryRevised.Salaryid & "'"
                        aList.Add(strSql)

                End Select

                ' Both update cases meet here with one list to run.
                Dim blnIsDataSaved As Boolean
                ' executeTransaction receives the whole list at once, and its Boolean result alone
                ' decides what happens next.
                blnIsDataSaved = DataAccessLayer.ClsDLDataManager.executeTransaction(aList)
                If blnIsDataSaved = True Then
                    ShowMessage("Record update Successfully..", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    ' ClearTextField runs before Close, so the fields are emptied even though the
                    ' form is closing.
                    ClearTextField()
                    Me.Close()
                End If

            ' Save path: inserts a new header row together with its child rows.
            Case "save"
                ' The delete button is enabled before anything is checked or written, so it stays
                ' enabled even if the save then fails.
                btnDelete.Enabled = True
                ObjSalaryRevised.Orgid = Orgid
                ' A salary id already set on the object, for example by an earlier click whose
                ' save returned False, is reused. Otherwise a new GUID becomes the id that every
                ' blank grid row below copies.
                If ObjSalaryRevised.Salaryid = "" Then
                    ObjSalaryRevised.Salaryid = System.Guid.NewGuid().ToString()
                End If
                ' Looks the id up in EmployeesalaryDetails, not in the revised table.
                Dim ExistingSalaryid As String = GetScalarValue("select salaryid from EmployeesalaryDetails where salaryid = '" & ObjSalaryRevised.Salaryid & "'")
                Dim actualSlno As Double
                ' Or evaluates both tests, and both branches compute the same number, so the
                ' lookup above does not change it. RowNo becomes the largest RowNo in
                ' EmployeesalaryDetailsRevised plus one. Example: a maximum of 41 gives 42. When
                ' the table is empty, the returned value has a length below 1, which is treated as
                ' 0, so numbering starts at 1.
                If Not IsNothing(ExistingSalaryid) Or Len(ExistingSalaryid) > 0 Then
                    Dim NewSalaryid As String = GetScalarValue("SELECT max(EmployeesalaryDetailsRevised.RowNo) FROM EmployeesalaryDetailsRevised")
                    ' The Integer sum is stored back into the String NewSalaryid and then
                    ' converted to the Double actualSlno, which the insert writes to RowNo.
                    NewSalaryid = CInt(IIf(Len(NewSalaryid) < 1, 0, NewSalaryid)) + 1
                    actualSlno = NewSalaryid
                Else
                    Dim NewSalaryid As String = GetScalarValue("SELECT max(EmployeesalaryDetailsRevised.RowNo) FROM EmployeesalaryDetailsRevised")
                    NewSalaryid = CInt(IIf(Len(NewSalaryid) < 1, 0, NewSalaryid)) + 1
                    actualSlno = NewSalaryid
                End If

                Dim i As Integer
                ' Same key filling as on the update path. New rows have no keys yet, and the
                ' inserts call .ToString on every key cell.
                For i = 0 To DGVAllowances.RowCount - 1
                    If Convert.ToString(DGVAllowances.Rows(i).Cells("Orgid").Value) = "" Then
                        DGVAllowances.Rows(i).Cells("Orgid").Value = Orgid
                    End If
                    If Convert.ToString(DGVAllowances.Rows(i).Cells("Salaryid").Value) = "" Then
                        DGVAllowances.Rows(i).Cells("Salaryid").Value = ObjSalaryRevised.Salaryid
                    End If
                    If Convert.ToString(DGVAllowances.Rows(i).Cells("Rowid").Value) = "" Then
                        DGVAllowances.Rows(i).Cells("Rowid").Value = System.Guid.NewGuid().ToString()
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
                        DgvChapterVIA80C.Rows(i).Cells("ColumnSalaryid80C").Value = ObjSalaryRevised.Salaryid
                    End If
                    If Convert.ToString(DgvChapterVIA80C.Rows(i).Cells("ColumnRowid80C").Value) = "" Then
                        DgvChapterVIA80C.Rows(i).Cells("ColumnRowid80C").Value = System.Guid.NewGuid().ToString()
                    End If
                Next

                For i = 0 To DgvChapterVIAOthers.RowCount - 1
                    If Convert.ToString(DgvChapterVIAOthers.Rows(i).Cells("ColumnOrgIDOther").Value) = "" Then
                        DgvChapterVIAOthers.Rows(i).Cells("ColumnOrgIDOther").Value = Orgid
                    End If
                    If Convert.ToString(DgvChapterVIAOthers.Rows(i).Cells("ColumnSalaryidOther").Value) = "" Then
                        DgvChapterVIAOthers.Rows(i).Cells("ColumnSalaryidOther").Value = ObjSalaryRevised.Salaryid
                    End If
                    If Convert.ToString(DgvChapterVIAOthers.Rows(i).Cells("ColumnRowidOther").Value) = "" Then
                        DgvChapterVIAOthers.Rows(i).Cells("ColumnRowidOther").Value = System.Guid.NewGuid().ToString()
                    End If
                    ' Same Others default as on the update path, so rows with a blank section are
                    ' still saved.
                    If Convert.ToString(DgvChapterVIAOthers.Rows(i).Cells("ColumnSectionOther").Value) = "" Then
                        DgvChapterVIAOthers.Rows(i).Cells("ColumnSectionOther").Value = "Others"
                    End If
                Next
                For i = 0 To DgvLandLord.RowCount - 1
                    If Convert.ToString(DgvLandLord.Rows(i).Cells("Orgid").Value) = "" Then
                        DgvLandLord.Rows(i).Cells("Orgid").Value = Orgid
                    End If
                    If Convert.ToString(DgvLandLord.Rows(i).Cells("Salaryid").Value) = "" Then
                        DgvLandLord.Rows(i).Cells("Salaryid").Value = ObjSalaryRevised.Salaryid
                    End If
                    If Convert.ToString(DgvLandLord.Rows(i).Cells("Finyear").Value) = "" Then
                        DgvLandLord.Rows(i).Cells("Finyear").Value = gCurrentFinyear
                    End If
                    If Convert.ToString(DgvLandLord.Rows(i).Cells("Rowid").Value) = "" Then
                        DgvLandLord.Rows(i).Cells("Rowid").Value = System.Guid.NewGuid().ToString()
                    End If
                Next
                For i = 0 To DgvLender.RowCount - 1
                    If Convert.ToString(DgvLender.Rows(i).Cells("Orgid").Value) = "" Then
                        DgvLender.Rows(i).Cells("Orgid").Value = Orgid
                    End If
                    If Convert.ToString(DgvLender.Rows(i).Cells("Salaryid").Value) = "" Then
                        DgvLender.Rows(i).Cells("Salaryid").Value = ObjSalaryRevised.Salaryid
                    End If
                    If Convert.ToString(DgvLender.Rows(i).Cells("Finyear").Value) = "" Then
                        DgvLender.Rows(i).Cells("Finyear").Value = gCurrentFinyear
                    End If
                    If Convert.ToString(DgvLender.Rows(i).Cells("Rowid").Value) = "" Then
                        DgvLender.Rows(i).Cells("Rowid").Value = System.Guid.NewGuid().ToString()
                    End If
                Next

                For i = 0 To DgvSuperannuation.RowCount - 1
                    If Convert.ToString(DgvSuperannuation.Rows(i).Cells("Orgid").Value) = "" Then
                        DgvSuperannuation.Rows(i).Cells("Orgid").Value = Orgid
                    End If
                    If Convert.ToString(DgvSuperannuation.Rows(i).Cells("Salaryid").Value) = "" Then
                        DgvSuperannuation.Rows(i).Cells("Salaryid").Value = ObjSalaryRevised.Salaryid
                    End If
                    If Convert.ToString(DgvSuperannuation.Rows(i).Cells("Finyear").Value) = "" Then
                        DgvSuperannuation.Rows(i).Cells("Finyear").Value = gCurrentFinyear
                    End If
                    If Convert.ToString(DgvSuperannuation.Rows(i).Cells("Rowid").Value) = "" Then
                        DgvSuperannuation.Rows(i).Cells("Rowid").Value = System.Guid.NewGuid().ToString()
                    End If
                Next


                Dim aList As New ArrayList
                Dim strSql As String = ""
                ' Same year-dependent regime mapping as on the update path.
                Dim NewResLogic As String = IIf(CmbIsNewResimeYesNo.SelectedIndex = 0, "Y", "N")
                If gCurrentFinyear >= 2023 Then
                    NewResLogic = IIf(CmbIsNewResimeYesNo.SelectedIndex = 0, "N", "Y")
                ElseIf gCurrentFinyear >= 2020 And gCurrentFinyear <= 2022 Then
                    NewResLogic = IIf(CmbIsNewResimeYesNo.SelectedIndex = 1, "N", "Y")
                End If

                ' The column list and the Values list must stay in the same order. Here Fld388A
                ' comes before regime115BAC, while the update statement writes regime115BAC first;
                ' each statement is consistent with itself.
                strSql = "insert into EmployeesalaryDetailsRevised (Orgid, Empid, SalaryId, Finyear, fld1a, fld1b, fld1c, fld2, fld4b, fld4c, fld6, fld7, "
                strSql += " fld8, fld10, fld11, fld12, surcharge, Ecess, SHEC, fld13III, fld15, fld16, fld17, fld16Edit, CreatedBy, CreatedOn, LastUpdatedby, "
                strSql += " LastUpdatedon, [RowNo],Rebate87A,PrvEmpAmt,TotTaxDed,PrvTaxDed,PanFur,fld337A,RecordFlag,IsStandardDeduction ,HPIncome,OtherSource1922B,Fld388A,regime115BAC) Values ( "
                strSql += " '" & Orgid.ToString & "' , "
                strSql += " '" & empid.ToString & "' , "
                ' The header takes its salary id from ObjSalaryRevised, the same value the blank
                ' grid rows were given, which ties the child rows to this header.
                strSql += " '" & ObjSalaryRevised.Salaryid & "' , "
                ' Finyear comes from gCurrentFinyear, while allowance rows with a blank FinYear
                ' were given finy.
                strSql += " " & gCurrentFinyear & " , "
                strSql += " " & Val(TxtFld1a.Text) & " , "
                strSql += " " & Val(TxtFld1b.Text) & " , "
                strSql += " " & Val(TxtFld1c.Text) & " , "
                strSql += " " & Val(TxtFld2.Text) & " , "
                strSql += " " & Val(TxtFld4b.Text) & " , "
                strSql += " " & Val(TxtFld4c.Text) & " , "
                strSql += " " & Val(TxtFld6.Text) & " , "
                strSql += " " & Val(TxtFld7.Text) & " , "
                strSql += " " & Val(TxtFld8.Text) & " , "
                strSql += " " & Val(TxtFld10.Text) & " , "
                strSql += " " & Val(TxtFld11.Text) & " , "
                ' Same rule as the update: years above 2017 store the after-rebate amount in
                ' fld12.
                strSql += " " & IIf(gCurrentFinyear > 2017, Val(txtAftRebate.Text), Val(TxtFld12.Text)) & " , "
                strSql += " " & Val(TxtSurcharge.Text) & " , "
                strSql += " " & Val(TxtEcess.Text) & " , "
                strSql += " " & Val(TxtSHEC.Text) & " , "
                strSql += " " & Val(TxtFld13III.Text) & " , "
                strSql += " " & Val(TxtFld15.Text) & " , "
                strSql += " " & Val(TxtFld16.Text) & " , "
                strSql += " " & Val(TxtFld17.Text) & " , "
                strSql += " " & Val(txtFld16Edit.Text) & " , "
                ' CreatedBy and LastUpdatedby both record the current user from My.Settings. Both
                ' dates are today's date passed through ConvertDateForSQL; Now.Date drops the time
                ' of day.
                strSql += " '" & My.Settings.gCurrentUserID & "' , "
                strSql += " '" & ConvertDateForSQL(Now.Date.ToShortDateString) & "' , "
                strSql += " '" & My.Settings.gCurrentUserID & "' , "
                strSql += " '" & ConvertDateForSQL(Now.Date.ToShortDateString) & "' , "
                ' RowNo takes the number worked out from the current maximum.
                strSql += " " & actualSlno & " , "
                strSql += " " & Val(TxtRebate.Text) & " , "
                strSql += " " & Val(txtTaxSal.Text) & " , "
                strSql += " " & Val(txtWholeTax.Text) & " , "
                strSql += " " & Val(txtTaxDed.Text) & " , "
                ' Same PanFur rule as on the update path: only index 1 gives 'N'.
                strSql += " '" & IIf(CmbYesNo.SelectedIndex = 1, "N", "Y") & "' , "
                strSql += " " & Val(TxtFld337A.Text) & " , "
                ' A newly saved header always starts with flag 'A', which sends a later update
                ' down the 'A' case unless SalaryRecordFlag says otherwise.
                strSql += " 'A'  ,"
                strSql += " " & IIf(ChkStandarddeduction.Checked = True, 1, 0) & " ,"
                strSql += " " & Val(txtHPIncome.Text) & ","
                strSql += " " & Val(txtOtherSource1922B.Text) & ", "
                strSql += " " & Val(TxtFld388A.Text) & ", "
                strSql += " '" & NewResLogic & "')"

                ' The header insert is queued first, ahead of its child rows.
                aList.Add(strSql)
                Dim j As Integer
                ' On this path, allowance and Chapter VI-A rows are inserted without a delete
                ' beforehand. Landlord, lender and superannuation rows below are cleared for the
                ' salary id first.
                For j = 0 To DGVAllowances.Rows.Count() - 1
                    strSql = "Insert into EmployeeAllowancesRevised ("
                    strSql += "Orgid,SalaryID,[RowID],Finyear,ExemptSection,[Section],AllDesc,AllAmt,RecordFlag )"
                    strSql += " values("
                    strSql += " '" & DGVAllowances.Rows(j).Cells("Orgid").Value.ToString & "' ,"
                    strSql += " '" & DGVAllowances.Rows(j).Cells("SalaryID").Value.ToString & "' , "
                    strSql += " '" & DGVAllowances.Rows(j).Cells("Rowid").Value.ToString & "' , "
                    strSql += " " & CInt(DGVAllowances.Rows(j).Cells("FinYear").Value.ToString) & " , "
                    strSql += " '" & DGVAllowances.Rows(j).Cells("ExemptSection").Value.ToString.Replace("'", "''") & "' , "
                    strSql += " '" & DGVAllowances.Rows(j).Cells("Section").Value.ToString.Replace("'", "''") & "' , "
                    strSql += " '" & DGVAllowances.Rows(j).Cells("AllDesc").Value.ToString.Replace("'", "''") & "' , "
                    strSql += " " & CDbl(IIf(IsDBNull(DGVAllowances.Rows(j).Cells("AllAmt").Value), 0, DGVAllowances.Rows(j).Cells("AllAmt").Value.ToString)) & " , "
                    strSql += " 'A' )"
                    aList.Add(strSql)
                Next
                ' Same Section split as on the update path: this grid writes its rows that are not
                ' Others, and the next loop writes the Others grid's Others rows, both into
                ' EmployeeChapVIADetailsRevised.
                For j = 0 To DgvChapterVIA80C.Rows.Count() - 1
                    If DgvChapterVIA80C.Rows(j).Cells("ColumnSection80C").Value.ToString() <> "Others" Then '''for saving only "80C","80CCC","80CCD(1)"
                        strSql = "Insert into EmployeeChapVIADetailsRevised ("
                        strSql += "Orgid,SalaryID,[RowID],GrossAmt,DeductibleAmt,QualifyingAmt,[Section],Description,RecordFlag )"
                        strSql += " values("
                        strSql += " '" & DgvChapterVIA80C.Rows(j).Cells("ColumnOrgID80C").Value.ToString & "' ,"
                        strSql += " '" & DgvChapterVIA80C.Rows(j).Cells("ColumnSalaryid80C").Value.ToString & "' , "
                        strSql += " '" & DgvChapterVIA80C.Rows(j).Cells("ColumnRowid80C").Value.ToString & "' , "
                        strSql += " " & CDbl(IIf(IsDBNull(DgvChapterVIA80C.Rows(j).Cells("ColumnGrossAmt80C").Value), 0, DgvChapterVIA80C.Rows(j).Cells("ColumnGrossAmt80C").Value.ToString)) & " , "
                        strSql += " " & CDbl(IIf(IsDBNull(DgvChapterVIA80C.Rows(j).Cells("ColumnDeductibleAmt80C").Value), 0, DgvChapterVIA80C.Rows(j).Cells("ColumnDeductibleAmt80C").Value.ToString)) & " , "
                        strSql += " " & CDbl(IIf(IsDBNull(DgvChapterVIA80C.Rows(j).Cells("ColumnQualifyingAmt80C").Value), 0, DgvChapterVIA80C.Rows(j).Cells("ColumnQualifyingAmt80C").Value.ToString)) & " , "
                        strSql += " '" & DgvChapterVIA80C.Rows(j).Cells("ColumnSection80C").Value.ToString.Replace("'", "''") & "' , "
                        strSql += " '" & DgvChapterVIA80C.Rows(j).Cells("ColumnDescription80C").Value.ToString.Replace("'", "''") & "' , "
                        strSql += " 'A' )"
                        aList.Add(strSql)
                    End If
                Next
                ' Rows of the Others grid whose section is anything but Others are not written.
                For j = 0 To DgvChapterVIAOthers.Rows.Count() - 1
                    If DgvChapterVIAOthers.Rows(j).Cells("ColumnSectionOther").Value.ToString() = "Others" Then ''for saving only "Others"
                        strSql = "Insert into EmployeeChapVIADetailsRevised ("
                        strSql += "Orgid,SalaryID,[RowID],GrossAmt,DeductibleAmt,QualifyingAmt,[Section],Description,RecordFlag )"
                        strSql += " values("
                        strSql += " '" & DgvChapterVIAOthers.Rows(j).Cells("ColumnOrgIDOther").Value.ToString & "' ,"
                        strSql += " '" & DgvChapterVIAOthers.Rows(j).Cells("ColumnSalaryidOther").Value.ToString & "' , "
                        strSql += " '" & DgvChapterVIAOthers.Rows(j).Cells("ColumnRowidOther").Value.ToString & "' , "
                        strSql += " " & CDbl(IIf(IsDBNull(DgvChapterVIAOthers.Rows(j).Cells("ColumnGrossAmtOther").Value), 0, DgvChapterVIAOthers.Rows(j).Cells("ColumnGrossAmtOther").Value.ToString)) & " , "
                        strSql += " " & CDbl(IIf(IsDBNull(DgvChapterVIAOthers.Rows(j).Cells("ColumnDeductibleAmtOther").Value), 0, DgvChapterVIAOthers.Rows(j).Cells("ColumnDeductibleAmtOther").Value.ToString)) & " , "
                        strSql += " " & CDbl(IIf(IsDBNull(DgvChapterVIAOthers.Rows(j).Cells("ColumnQualifyingAmtOther").Value), 0, DgvChapterVIAOthers.Rows(j).Cells("ColumnQualifyingAmtOther").Value.ToString)) & " , "
                        strSql += " '" & DgvChapterVIAOthers.Rows(j).Cells("ColumnSectionOther").Value.ToString & "' , "
                        strSql += " '" & DgvChapterVIAOthers.Rows(j).Cells("ColumnDescriptionOther").Value.ToString.Replace("'", "''") & "' , "
                        strSql += " 'A' )"
                        aList.Add(strSql)
                    End If
                Next

                ' Clearing first means a salary id reused from an earlier attempt does not end up
                ' holding two copies of the same landlord rows.
                strSql = " Delete from EmployeeHRAWithLandLordPANRevised where salaryid='" & ObjSalaryRevised.Salaryid.ToString() & "' "
                aList.Add(strSql)
                For j = 0 To DgvLandLord.Rows.Count() - 1
                    strSql = "Insert into EmployeeHRAWithLandLordPANRevised ("
                    strSql += "Orgid,SalaryID,[RowID],Finyear,LandLordPAN,LandLordName)"
                    strSql += " values("
                    strSql += " '" & DgvLandLord.Rows(j).Cells("Orgid").Value.ToString & "' ,"
                    strSql += " '" & DgvLandLord.Rows(j).Cells("SalaryID").Value.ToString & "' , "
                    strSql += " '" & DgvLandLord.Rows(j).Cells("Rowid").Value.ToString & "' , "
                    strSql += " " & CInt(DgvLandLord.Rows(j).Cells("FinYear").Value.ToString) & " , "
                    strSql += " '" & DgvLandLord.Rows(j).Cells("LandLordPan").Value.ToString.Replace("'", "''") & "' , "
                    strSql += " '" & DgvLandLord.Rows(j).Cells("LandLordName").Value.ToString.Replace("'", "''") & "' )"
                    aList.Add(strSql)
                Next

                ' Lender rows are cleared and rewritten the same way.
                strSql = " Delete from EmployeeHousePropertyLenderPANRevised where salaryid='" & ObjSalaryRevised.Salaryid.ToString() & "' "
                aList.Add(strSql)
                For j = 0 To DgvLender.Rows.Count() - 1
                    strSql = "Insert into EmployeeHousePropertyLenderPANRevised ("
                    strSql += "Orgid,SalaryID,[RowID],Finyear,LenderPAN,LenderName)"
                    strSql += " values("
                    strSql += " '" & DgvLender.Rows(j).Cells("Orgid").Value.ToString & "' ,"
                    strSql += " '" & DgvLender.Rows(j).Cells("SalaryID").Value.ToString & "' , "
                    strSql += " '" & DgvLender.Rows(j).Cells("Rowid").Value.ToString & "' , "
                    strSql += " " & CInt(DgvLender.Rows(j).Cells("FinYear").Value.ToString) & " , "
                    strSql += " '" & DgvLender.Rows(j).Cells("LenderPan").Value.ToString.Replace("'", "''") & "' , "
                    strSql += " '" & DgvLender.Rows(j).Cells("LenderName").Value.ToString.Replace("'", "''") & "' )"
                    aList.Add(strSql)
                Next

                ' Superannuation rows are cleared, then rewritten with values read by cell
                ' position.
                strSql = " Delete from EmployeeSuperAnnuationAdditionalRevised where salaryid='" & ObjSalaryRevised.Salaryid.ToString() & "' "
                aList.Add(strSql)
                For j = 0 To DgvSuperannuation.Rows.Count() - 1
                    strSql = "Insert into EmployeeSuperAnnuationAdditionalRevised ("
                    strSql += "Orgid,SalaryID,[RowID],Finyear,NameSuperannuationFund,Datefrom,DateTo,"
                    strSql += " AmtPrincipalSuper,AvgRateTaxProceedingThreeYrs,AmtDeductionSuper,GrossTotIncome)"
                    strSql += " values("
                    strSql += " '" & DgvSuperannuation.Rows(j).Cells("Orgid").Value.ToString & "' ,"
                    strSql += " '" & DgvSuperannuation.Rows(j).Cells("SalaryID").Value.ToString & "' , "
                    strSql += " '" & DgvSuperannuation.Rows(j).Cells("Rowid").Value.ToString & "' , "
                    strSql += " " & CInt(DgvSuperannuation.Rows(j).Cells("FinYear").Value.ToString) & " , "
                    strSql += " '" & DgvSuperannuation.Rows(j).Cells(5).Value.ToString.Replace("'", "''") & "' , "
                    strSql += " '" & Format(DgvSuperannuation.Rows(j).Cells(6).Value, "dd-MMM-yyyy") & "' , "
                    strSql += " '" & Format(DgvSuperannuation.Rows(j).Cells(7).Value, "dd-MMM-yyyy") & "' , "
                    strSql += " " & CDbl(IIf(IsDBNull(DgvSuperannuation.Rows(j).Cells(8).Value), 0, DgvSuperannuation.Rows(j).Cells(8).Value.ToString)) & " , "
                    strSql += " " & CDbl(IIf(IsDBNull(DgvSuperannuation.Rows(j).Cells(9).Value), 0, DgvSuperannuation.Rows(j).Cells(9).Value.ToString)) & " , "
                    strSql += " " & CDbl(IIf(IsDBNull(DgvSuperannuation.Rows(j).Cells(10).Value), 0, DgvSuperannuation.Rows(j).Cells(10).Value.ToString)) & " , "
                    strSql += " " & CDbl(IIf(IsDBNull(DgvSuperannuation.Rows(j).Cells(11).Value), 0, DgvSuperannuation.Rows(j).Cells(11).Value.ToString)) & " )"
                    aList.Add(strSql)
                Next

                Dim blnIsDataSaved As Boolean
                ' Same single call as on the update path; only True leads to the success message,
                ' the clearing and the closing.
                blnIsDataSaved = DataAccessLayer.ClsDLDataManager.executeTransaction(aList)
                If blnIsDataSaved = True Then
                    ShowMessage("Record Saved Successfully..", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    ClearTextField()
                    Me.Close()
                End If

        End Select
    End Sub

End Class

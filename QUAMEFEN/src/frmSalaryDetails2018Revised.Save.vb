' Saves one employee's revised salary and tax figures, together with the rows of the allowance,
' Chapter VIA, landlord, lender and superannuation grids, when Button1 is clicked. The handler
' first stops if a detail panel is still open, or if a placeholder PAN is paired with No in the
' Yes/No combo. The button caption then picks the path: one path updates an existing
' EmployeesalaryDetailsRevised row and the other inserts a new one. In both paths the missing ids
' in each grid row are filled in first, and then every SQL statement is collected in order in one
' ArrayList. That list is passed to ClsDLDataManager.executeTransaction in a single call, and the
' form is cleared and closed only when that call returns True.
Option Compare Text

Imports DataAccessLayer

Partial Public Class FrmSalaryDetails2018Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Handles the single save/update button. A check that fails before the caption switch returns
    ''' without changing the grids or the database. After the switch, grid cells may already carry
    ''' newly stamped ids even if the later database call does not return True, so a second click
    ''' reuses those same ids.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        ' An open ChapterVIA or allowances panel blocks the save. The grids below are read exactly
        ' as they stand, so the panel's own save has to run first. Or evaluates all three
        ' visibility checks, which is harmless because they are plain property reads.
        If PnlChapVIA80C.Visible = True Or PnlChapterVIAOthers.Visible = True Or PnlAllowances.Visible = True Then
            ShowMessage("First save the ChapterVIA and Allowances detail to Save the salary Details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        ' Option Compare Text at the top makes Select Case and = on strings ignore case, so the
        ' ToUpper calls here and below do not change which case matches. Trim drops surrounding
        ' spaces, so " panapplied " still hits this case.
        Select Case Trim(TxtPAN.Text).ToString.ToUpper
            Case "PANINVALID", "PANNOTAVBL", "PANAPPLIED"
                ' Only the text No, in any case, blocks the save. An empty combo text passes,
                ' because "" does not equal "NO". Focus moves to the combo so the user can change
                ' it directly.
                If Trim(CmbYesNo.Text).ToString.ToUpper = "NO".ToUpper Then
                    ShowMessage("Select Yes in case of invalid PAN ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    CmbYesNo.Focus()
                    Exit Sub
                End If

        End Select

        ' The caption decides the path: "update" rewrites an existing record and "save" inserts a
        ' new one. Any other caption matches neither case, so the click does nothing after the
        ' checks above. Because of ToLower and Option Compare Text, "Update" or "SAVE" also match.
        Select Case Button1.Text.ToLower
            Case "update"

                ' The update path works on the id held in SalaryidRevised. It and SalaryRecordFlag
                ' are copied onto ObjSalaryRevised, whose Salaryid is then written into blank grid
                ' cells and into every WHERE clause below. RecordFlag is upper-cased later, so
                ' SalaryRecordFlag must not be Nothing.
                ObjSalaryRevised.Orgid = Orgid
                ObjSalaryRevised.Salaryid = SalaryidRevised
                ObjSalaryRevised.RecordFlag = SalaryRecordFlag

                Dim i As Integer
                Dim sSqlLst As ArrayList
                Dim sSql As String


                ' Stamping pass: each allowance row gets the organisation, the salary id, a fresh
                ' GUID row id and finy as its year, but only where the cell is blank.
                ' Convert.ToString returns "" for both Nothing and DBNull, so either kind of blank
                ' cell is filled. Rows that already carry a Rowid keep it, so later saves
                ' re-insert the same row ids after the deletes below.
                For i = 0 To DGVAllowances.RowCount - 1
                    If Convert.ToString(DGVAllowances.Rows(i).Cells("Orgid").Value) = ("") Then DGVAllowances.Rows(i).Cells("Orgid").Value = Orgid
                    If Convert.ToString(DGVAllowances.Rows(i).Cells("Salaryid").Value) = ("") Then DGVAllowances.Rows(i).Cells("Salaryid").Value = ObjSalaryRevised.Salaryid
                    ' Each blank row gets its own GUID. For example, two newly added rows get two
                    ' different ids, so no two rows ever share a Rowid.
                    If Convert.ToString(DGVAllowances.Rows(i).Cells("Rowid").Value) = ("") Then DGVAllowances.Rows(i).Cells("Rowid").Value = System.Guid.NewGuid.ToString()
                    ' Allowance rows take their year from finy, while the landlord, lender and
                    ' superannuation loops below take gCurrentFinyear.
                    If Convert.ToString(DGVAllowances.Rows(i).Cells("FinYear").Value) = ("") Then DGVAllowances.Rows(i).Cells("FinYear").Value = finy
                Next

                ' The 80C grid gets no year, which matches the EmployeeChapVIADetailsRevised
                ' insert: its column list has no Finyear.
                For i = 0 To DgvChapterVIA80C.RowCount - 1
                    If Convert.ToString(DgvChapterVIA80C.Rows(i).Cells("ColumnOrgID80C").Value) = ("") Then DgvChapterVIA80C.Rows(i).Cells("ColumnOrgID80C").Value = Orgid
                    If Convert.ToString(DgvChapterVIA80C.Rows(i).Cells("ColumnSalaryid80C").Value) = ("") Then DgvChapterVIA80C.Rows(i).Cells("ColumnSalaryid80C").Value = ObjSalaryRevised.Salaryid
                    If Convert.ToString(DgvChapterVIA80C.Rows(i).Cells("ColumnRowid80C").Value) = ("") Then DgvChapterVIA80C.Rows(i).Cells("ColumnRowid80C").Value = System.Guid.NewGuid.ToString()
                Next


                ' Same stamping for the second Chapter VIA grid, which uses its own column names.
                For i = 0 To DgvChapterVIAOthers.RowCount - 1
                    If Convert.ToString(DgvChapterVIAOthers.Rows(i).Cells("ColumnOrgIDOther").Value) = ("") Then DgvChapterVIAOthers.Rows(i).Cells("ColumnOrgIDOther").Value = Orgid
                    If Convert.ToString(DgvChapterVIAOthers.Rows(i).Cells("ColumnSalaryidOther").Value) = ("") Then DgvChapterVIAOthers.Rows(i).Cells("ColumnSalaryidOther").Value = ObjSalaryRevised.Salaryid
                    If Convert.ToString(DgvChapterVIAOthers.Rows(i).Cells("ColumnRowidOther").Value) = ("") Then DgvChapterVIAOthers.Rows(i).Cells("ColumnRowidOther").Value = System.Guid.NewGuid.ToString()
                    ' A blank section becomes "Others". This lets a freshly added row pass the
                    ' Section = "Others" test in the insert loop; without it, the row would be
                    ' left out of the save.
                    If Convert.ToString(DgvChapterVIAOthers.Rows(i).Cells("ColumnSectionOther").Value) = ("") Then DgvChapterVIAOthers.Rows(i).Cells("ColumnSectionOther").Value = "Others"
                Next


                ' Landlord rows take gCurrentFinyear when their year is blank, along with the same
                ' org, salary id and GUID defaults.
                For i = 0 To DgvLandLord.RowCount - 1
                    If Convert.ToString(DgvLandLord.Rows(i).Cells("Orgid").Value) = ("") Then DgvLandLord.Rows(i).Cells("Orgid").Value = Orgid
                    If Convert.ToString(DgvLandLord.Rows(i).Cells("Salaryid").Value) = ("") Then DgvLandLord.Rows(i).Cells("Salaryid").Value = ObjSalaryRevised.Salaryid
                    ' This is the current year, not finy, so landlord rows can carry a different
                    ' year from allowance rows if the two values differ.
                    If Convert.ToString(DgvLandLord.Rows(i).Cells("Finyear").Value) = ("") Then DgvLandLord.Rows(i).Cells("Finyear").Value = gCurrentFinyear
                    If Convert.ToString(DgvLandLord.Rows(i).Cells("Rowid").Value) = ("") Then DgvLandLord.Rows(i).Cells("Rowid").Value = System.Guid.NewGuid.ToString()
                Next

                ' Lender rows get the same four defaults as the landlord rows.
                For i = 0 To DgvLender.RowCount - 1
                    If Convert.ToString(DgvLender.Rows(i).Cells("Orgid").Value) = ("") Then DgvLender.Rows(i).Cells("Orgid").Value = Orgid
                    If Convert.ToString(DgvLender.Rows(i).Cells("Salaryid").Value) = ("") Then DgvLender.Rows(i).Cells("Salaryid").Value = ObjSalaryRevised.Salaryid
                    If Convert.ToString(DgvLender.Rows(i).Cells("Finyear").Value) = ("") Then DgvLender.Rows(i).Cells("Finyear").Value = gCurrentFinyear
                    If Convert.ToString(DgvLender.Rows(i).Cells("Rowid").Value) = ("") Then DgvLender.Rows(i).Cells("Rowid").Value = System.Guid.NewGuid.ToString()
                Next


                ' Superannuation rows get the same four defaults. The insert below reads columns 5
                ' to 11 by position, and this loop does not touch them.
                For i = 0 To DgvSuperannuation.RowCount - 1
                    If Convert.ToString(DgvSuperannuation.Rows(i).Cells("Orgid").Value) = ("") Then DgvSuperannuation.Rows(i).Cells("Orgid").Value = Orgid
                    If Convert.ToString(DgvSuperannuation.Rows(i).Cells("Salaryid").Value) = ("") Then DgvSuperannuation.Rows(i).Cells("Salaryid").Value = ObjSalaryRevised.Salaryid
                    If Convert.ToString(DgvSuperannuation.Rows(i).Cells("Finyear").Value) = ("") Then DgvSuperannuation.Rows(i).Cells("Finyear").Value = gCurrentFinyear
                    If Convert.ToString(DgvSuperannuation.Rows(i).Cells("Rowid").Value) = ("") Then DgvSuperannuation.Rows(i).Cells("Rowid").Value = System.Guid.NewGuid.ToString()
                Next


                ' sSqlLst collects every statement in the order it must run. Nothing reaches the
                ' database until the list is handed over at the end, so an exception while
                ' building a statement leaves the stored data unchanged.
                sSqlLst = New ArrayList
                sSql = ""

                ' gsCommand holds the Y/N value written to regime115BAC. By default index 0 maps
                ' to Y, and anything else maps to N, including -1 when nothing is selected.
                Dim gsCommand As String = IIf(CmbIsNewResimeYesNo.SelectedIndex = 0, "Y", "N")

                ' The mapping depends on the year. Worked example with nothing selected (index
                ' -1): 2019 keeps N from the default, while 2021 and 2024 both give Y. With index
                ' 0: 2019 gives Y, 2021 gives Y and 2024 gives N. With index 1: 2019 gives N, 2021
                ' gives N and 2024 gives Y.
                If gCurrentFinyear >= 2023 Then
                    'For Finyear 2023-2024 or greater CmbIsNewResimeYesNo.SelectedIndex == 0/New Regime == "N" not 0/New Regime == "Y"
                    gsCommand = IIf(CmbIsNewResimeYesNo.SelectedIndex = 0, "N", "Y")
                ElseIf (gCurrentFinyear >= 2020 And gCurrentFinyear <= 2022) Then
                    'For Finyear 2020-2021 to 2022-2023 CmbIsNewResimeYesNo.SelectedIndex == 0/New Regime == "Y"
                    gsCommand = IIf(CmbIsNewResimeYesNo.SelectedIndex = 1, "N", "Y")

                End If
                ' The stored flag picks between two near-identical batches. A record flagged A, in
                ' any case, keeps A on itself and on its allowance and Chapter VIA rows. Any other
                ' flag, including an empty one, writes U everywhere and also flags the non-revised
                ' tables. Both batches must be changed together when a column is added.
                Select Case ObjSalaryRevised.RecordFlag.ToUpper
                    Case "A"
                        ' The UPDATE sets every computed amount from its textbox. It leaves Orgid,
                        ' Empid, Finyear, RowNo and the created/updated columns as they were.
                        sSql = "Update EmployeesalaryDetailsRevised Set  "
                        ' Val reads the leading number and ignores the rest of the text. So ""
                        ' gives 0, "1500.50" gives 1500.5, and "1,500" gives 1 because Val stops
                        ' at the comma. The resulting Double is joined into the SQL text without
                        ' quotes.
                        sSql = sSql & " fld1a = " & Val(TxtFld1a.Text) & " , "
                        sSql = sSql & " fld1b = " & Val(TxtFld1b.Text) & " , "
                        sSql = sSql & " fld1c = " & Val(TxtFld1c.Text) & " , "
                        sSql = sSql & " fld2 = " & Val(TxtFld2.Text) & " , "
                        sSql = sSql & " fld4b = " & Val(TxtFld4b.Text) & " , "
                        sSql = sSql & " fld4c = " & Val(TxtFld4c.Text) & " , "
                        sSql = sSql & " fld6 = " & Val(TxtFld6.Text) & " , "
                        sSql = sSql & " fld7 = " & Val(TxtFld7.Text) & " , "
                        sSql = sSql & " fld8 = " & Val(TxtFld8.Text) & " , "
                        sSql = sSql & " fld10 = " & Val(TxtFld10.Text) & " , "
                        sSql = sSql & " fld11 = " & Val(TxtFld11.Text) & " , "
                        ' fld12 takes the after-rebate figure for years after 2017 and the fld12
                        ' textbox otherwise. For example, 2018 uses txtAftRebate and 2017 uses
                        ' TxtFld12. IIf evaluates both Val calls either way, and CDbl converts
                        ' only the one that is chosen.
                        sSql = sSql & " fld12 = " & CDbl(IIf(gCurrentFinyear > 2017, Val(txtAftRebate.Text), Val(TxtFld12.Text))) & " , "
                        sSql = sSql & " surcharge = " & Val(TxtSurcharge.Text) & " , "
                        sSql = sSql & " Ecess = " & Val(TxtEcess.Text) & " , "
                        sSql = sSql & " SHEC = " & Val(TxtSHEC.Text) & " , "
                        sSql = sSql & " fld13III = " & Val(TxtFld13III.Text) & " , "
                        sSql = sSql & " fld15 = " & Val(TxtFld15.Text) & " , "
                        sSql = sSql & " fld16 = " & Val(TxtFld16.Text) & " , "
                        sSql = sSql & " fld17 = " & Val(TxtFld17.Text) & " , "
                        sSql = sSql & " fld16Edit = " & Val(txtFld16Edit.Text) & " , "
                        sSql = sSql & " Rebate87A = " & Val(TxtRebate.Text) & " , "
                        sSql = sSql & " PrvEmpAmt = " & Val(txtTaxSal.Text) & " , "
                        sSql = sSql & " TotTaxDed = " & Val(txtWholeTax.Text) & " , "
                        sSql = sSql & " PrvTaxDed = " & Val(txtTaxDed.Text) & " , "
                        ' PanFur is N only when the second item (index 1) is selected; index 0 or
                        ' no selection (-1) gives Y. The insert path uses the same mapping.
                        sSql = sSql & " PanFur = '" & IIf(CmbYesNo.SelectedIndex = 1, "N", "Y") & "' , "
                        sSql = sSql & " fld337A = " & Val(TxtFld337A.Text) & " , "
                        ' This branch writes A back, so a record that has only ever been added
                        ' keeps that flag through later edits.
                        sSql = sSql & " RecordFlag = 'A' ,"
                        ' Convert.ToInt32 turns the check box state into 1 for checked and 0 for
                        ' unchecked.
                        sSql = sSql & " IsStandardDeduction = " & Convert.ToInt32(ChkStandarddeduction.Checked) & " ,"
                        sSql = sSql & " HPIncome = " & Val(txtHPIncome.Text) & ","
                        sSql = sSql & " OtherSource1922B = " & Val(txtOtherSource1922B.Text) & ", "
                        sSql = sSql & " regime115BAC = '" & gsCommand & "' "
                        ' The WHERE clause limits the change to this one salary id. If no row
                        ' matches, the UPDATE affects nothing and raises no SQL error.
                        sSql = sSql & " where salaryid='" & ObjSalaryRevised.Salaryid & "' "

                        sSqlLst.Add(sSql)

                        ' Child tables are replaced as a whole: delete every row for this salary
                        ' id, then insert one row per grid row. The delete has to come before the
                        ' inserts in the list, otherwise re-used Rowids would sit beside their old
                        ' copies. An empty grid therefore leaves no rows for this salary.
                        sSql = " Delete from EmployeeAllowancesRevised where salaryid='" & ObjSalaryRevised.Salaryid.ToString & "' "
                        sSqlLst.Add(sSql)


                        ' Text values are quoted with single quotes doubled, so a description such
                        ' as O'Neil is stored as typed. ExemptSection, Section and AllDesc are not
                        ' stamped above, so those cells must hold a value; Value.ToString on a
                        ' Nothing cell throws before anything is executed.
                        For i = 0 To DGVAllowances.Rows.Count - 1

                            sSql = "Insert into EmployeeAllowancesRevised ("
                            sSql = sSql & "Orgid,SalaryID,[RowID],Finyear,ExemptSection,[Section],AllDesc,AllAmt,RecordFlag )"
                            sSql = sSql & " values("
                            sSql = sSql & " '" & DGVAllowances.Rows(i).Cells("Orgid").Value.ToString.Replace("'", "''") & "' ,"
                            sSql = sSql & " '" & DGVAllowances.Rows(i).Cells("SalaryID").Value.ToString.Replace("'", "''") & "' , "
                            sSql = sSql & " '" & DGVAllowances.Rows(i).Cells("Rowid").Value.ToString.Replace("'", "''") & "' , "
                            ' FinYear is written unquoted as a whole number; for example, a cell
                            ' holding 2023 becomes CInt("2023") = 2023.
                            sSql = sSql & " " & CInt(DGVAllowances.Rows(i).Cells("FinYear").Value.ToString) & " , "
                            sSql = sSql & " '" & DGVAllowances.Rows(i).Cells("ExemptSection").Value.ToString.Replace("'", "''") & "' , "
                            sSql = sSql & " '" & DGVAllowances.Rows(i).Cells("Section").Value.ToString.Replace("'", "''") & "' , "
                            sSql = sSql & " '" & DGVAllowances.Rows(i).Cells("AllDesc").Value.ToString.Replace("'", "''") & "' , "
                            ' IIf evaluates both branches, so Value.ToString runs even for DBNull,
                            ' which yields ""; the DBNull test then picks 0. A cell holding 2500
                            ' becomes 2500. The cell must not be Nothing, and an empty text that
                            ' is not DBNull would make CDbl fail.
                            sSql = sSql & " " & CDbl(IIf(IsDBNull(DGVAllowances.Rows(i).Cells("AllAmt").Value) = True, 0, DGVAllowances.Rows(i).Cells("AllAmt").Value.ToString)) & " , "
                            sSql = sSql & " 'A' )"

                            sSqlLst.Add(sSql)


                        Next

                        ' Both Chapter VIA grids share one table and are told apart by Section.
                        ' This delete clears every row except the Others rows, and the loop that
                        ' follows writes only the non-Others rows of the 80C grid.
                        sSql = " Delete from EmployeeChapVIADetailsRevised where salaryid='" & ObjSalaryRevised.Salaryid.ToString & "' and [Section]<>'Others' "
                        sSqlLst.Add(sSql)


                        ' Gross, deductible and qualifying amounts follow the same DBNull-to-0
                        ' rule as the allowance amount.
                        For i = 0 To DgvChapterVIA80C.Rows.Count - 1
                            ' Under Option Compare Text this test ignores case, so a row whose
                            ' section reads "others" is skipped too. Such a row in the 80C grid is
                            ' saved by neither loop, because the next loop reads only the Others
                            ' grid.
                            If Not DgvChapterVIA80C.Rows(i).Cells("ColumnSection80C").Value.ToString = "Others" Then

                                sSql = "Insert into EmployeeChapVIADetailsRevised ("
                                sSql = sSql & "Orgid,SalaryID,[RowID],GrossAmt,DeductibleAmt,QualifyingAmt,[Section],Description,RecordFlag )"
                                sSql = sSql & " values("
                                sSql = sSql & " '" & DgvChapterVIA80C.Rows(i).Cells("ColumnOrgID80C").Value.ToString.Replace("'", "''") & "' ,"
                                sSql = sSql & " '" & DgvChapterVIA80C.Rows(i).Cells("ColumnSalaryid80C").Value.ToString.Replace("'", "''") & "' , "
                                sSql = sSql & " '" & DgvChapterVIA80C.Rows(i).Cells("ColumnRowid80C").Value.ToString.Replace("'", "''") & "' , "
                                sSql = sSql & " " & CDbl(IIf(IsDBNull(DgvChapterVIA80C.Rows(i).Cells("ColumnGrossAmt80C").Value) = True, 0, DgvChapterVIA80C.Rows(i).Cells("ColumnGrossAmt80C").Value.ToString)) & " , "
                                sSql = sSql & " " & CDbl(IIf(IsDBNull(DgvChapterVIA80C.Rows(i).Cells("ColumnDeductibleAmt80C").Value) = True, 0, DgvChapterVIA80C.Rows(i).Cells("ColumnDeductibleAmt80C").Value.ToString)) & " , "
                                sSql = sSql & " " & CDbl(IIf(IsDBNull(DgvChapterVIA80C.Rows(i).Cells("ColumnQualifyingAmt80C").Value) = True, 0, DgvChapterVIA80C.Rows(i).Cells("ColumnQualifyingAmt80C").Value.ToString)) & " , "
                                sSql = sSql & " '" & DgvChapterVIA80C.Rows(i).Cells("ColumnSection80C").Value.ToString.Replace("'", "''") & "' , "
                                sSql = sSql & " '" & DgvChapterVIA80C.Rows(i).Cells("ColumnDescription80C").Value.ToString.Replace("'", "''") & "' , "
                                sSql = sSql & " 'A' )"

                                sSqlLst.Add(sSql)


                            End If

                        Next


                        ' Second half of the shared table: removes the Others rows so that the
                        ' Others grid can insert them again. The two Section filters are
                        ' complementary, so these two deletes never remove the same row.
                        sSql = " Delete from EmployeeChapVIADetailsRevised where salaryid='" & ObjSalaryRevised.Salaryid.ToString & "' and [Section]='Others' "
                        sSqlLst.Add(sSql)


                        ' Only the Others grid feeds this insert, so the Others rows stored for
                        ' this salary always equal what that grid shows.
                        For i = 0 To DgvChapterVIAOthers.Rows.Count - 1
                            ' Only rows whose section is Others, in any case, are written. The
                            ' stamping pass has already set blank sections to Others, so newly
                            ' added rows pass.
                            If DgvChapterVIAOthers.Rows(i).Cells("ColumnSectionOther").Value.ToString = "Others" Then

                                sSql = "Insert into EmployeeChapVIADetailsRevised ("
                                sSql = sSql & "Orgid,SalaryID,[RowID],GrossAmt,DeductibleAmt,QualifyingAmt,[Section],Description,RecordFlag )"
                                sSql = sSql & " values("
                                sSql = sSql & " '" & DgvChapterVIAOthers.Rows(i).Cells("ColumnOrgIDOther").Value.ToString.Replace("'", "''") & "' ,"
                                sSql = sSql & " '" & DgvChapterVIAOthers.Rows(i).Cells("ColumnSalaryidOther").Value.ToString.Replace("'", "''") & "' , "
                                sSql = sSql & " '" & DgvChapterVIAOthers.Rows(i).Cells("ColumnRowidOther").Value.ToString.Replace("'", "''") & "' , "
                                sSql = sSql & " " & CDbl(IIf(IsDBNull(DgvChapterVIAOthers.Rows(i).Cells("ColumnGrossAmtOther").Value) = True, 0, DgvChapterVIAOthers.Rows(i).Cells("ColumnGrossAmtOther").Value.ToString)) & " , "
                                sSql = sSql & " " & CDbl(IIf(IsDBNull(DgvChapterVIAOthers.Rows(i).Cells("ColumnDeductibleAmtOther").Value) = True, 0, DgvChapterVIAOthers.Rows(i).Cells("ColumnDeductibleAmtOther").Value.ToString)) & " , "
                                sSql = sSql & " " & CDbl(IIf(IsDBNull(DgvChapterVIAOthers.Rows(i).Cells("ColumnQualifyingAmtOther").Value) = True, 0, DgvChapterVIAOthers.Rows(i).Cells("ColumnQualifyingAmtOther").Value.ToString)) & " , "
                                sSql = sSql & " '" & DgvChapterVIAOthers.Rows(i).Cells("ColumnSectionOther").Value.ToString.Replace("'", "''") & "' , "
                                sSql = sSql & " '" & DgvChapterVIAOthers.Rows(i).Cells("ColumnDescriptionOther").Value.ToString.Replace("'", "''") & "' , "
                                sSql = sSql & " 'A' )"

                                sSqlLst.Add(sSql)


                            End If

                        Next

                        ' Landlord rows are replaced by the same delete-then-insert pair. This
                        ' table has no RecordFlag column, so both flag branches write identical
                        ' statements for it.
                        sSql = " Delete from EmployeeHRAWithLandLordPANRevised where salaryid='" & ObjSalaryRevised.Salaryid.ToString & "' "
                        sSqlLst.Add(sSql)


                        For i = 0 To DgvLandLord.Rows.Count - 1

                            ' Landlord PAN and name are quoted and escaped like other text; both
                            ' cells must hold a value, as they are not stamped.
                            sSql = "Insert into EmployeeHRAWithLandLordPANRevised ("
                            sSql = sSql & "Orgid,SalaryID,[RowID],Finyear,LandLordPAN,LandLordName)"
                            sSql = sSql & " values("
                            sSql = sSql & " '" & DgvLandLord.Rows(i).Cells("Orgid").Value.ToString.Replace("'", "''") & "' ,"
                            sSql = sSql & " '" & DgvLandLord.Rows(i).Cells("SalaryID").Value.ToString.Replace("'", "''") & "' , "
                            sSql = sSql & " '" & DgvLandLord.Rows(i).Cells("Rowid").Value.ToString.Replace("'", "''") & "' , "
                            sSql = sSql & " " & CInt(DgvLandLord.Rows(i).Cells("FinYear").Value.ToString) & " , "
                            sSql = sSql & " '" & DgvLandLord.Rows(i).Cells("LandLordPan").Value.ToString.Replace("'", "''") & "' , "
                            sSql = sSql & " '" & DgvLandLord.Rows(i).Cells("LandLordName").Value.ToString.Replace("'", "''") & "' )"

                            sSqlLst.Add(sSql)
                        Next

                        ' Lender rows are replaced the same way, with no RecordFlag column.
                        sSql = " Delete from EmployeeHousePropertyLenderPANRevised where salaryid='" & ObjSalaryRevised.Salaryid.ToString & "' "
                        sSqlLst.Add(sSql)


                        For i = 0 To DgvLender.Rows.Count - 1

                            sSql = "Insert into EmployeeHousePropertyLenderPANRevised ("
                            sSql = sSql & "Orgid,SalaryID,[RowID],Finyear,LenderPAN,LenderName)"
                            sSql = sSql & " values("
                            sSql = sSql & " '" & DgvLender.Rows(i).Cells("Orgid").Value.ToString.Replace("'", "''") & "' ,"
                            sSql = sSql & " '" & DgvLender.Rows(i).Cells("SalaryID").Value.ToString.Replace("'", "''") & "' , "
                            sSql = sSql & " '" & DgvLender.Rows(i).Cells("Rowid").Value.ToString.Replace("'", "''") & "' , "
                            sSql = sSql & " " & CInt(DgvLender.Rows(i).Cells("FinYear").Value.ToString) & " , "
                            sSql = sSql & " '" & DgvLender.Rows(i).Cells("LenderPan").Value.ToString.Replace("'", "''") & "' , "
                            sSql = sSql & " '" & DgvLender.Rows(i).Cells("LenderName").Value.ToString.Replace("'", "''") & "' )"

                            sSqlLst.Add(sSql)
                        Next

                        ' Superannuation rows are replaced the same way, with no RecordFlag
                        ' column.
                        sSql = " Delete from EmployeeSuperAnnuationAdditionalRevised where salaryid='" & ObjSalaryRevised.Salaryid.ToString & "' "
                        sSqlLst.Add(sSql)


                        For i = 0 To DgvSuperannuation.Rows.Count - 1

                            sSql = "Insert into EmployeeSuperAnnuationAdditionalRevised ("
                            sSql = sSql & "Orgid,SalaryID,[RowID],Finyear,NameSuperannuationFund,Datefrom,DateTo,"
                            sSql = sSql & " AmtPrincipalSuper,AvgRateTaxProceedingThreeYrs,AmtDeductionSuper,GrossTotIncome)"
                            sSql = sSql & " values("

                            ' The first four values are read by column name and were stamped
                            ' above, so they are never blank at this point.
                            sSql = sSql & " '" & DgvSuperannuation.Rows(i).Cells("Orgid").Value.ToString.Replace("'", "''") & "' ,"
                            sSql = sSql & " '" & DgvSuperannuation.Rows(i).Cells("SalaryID").Value.ToString.Replace("'", "''") & "' , "
                            sSql = sSql & " '" & DgvSuperannuation.Rows(i).Cells("Rowid").Value.ToString.Replace("'", "''") & "' , "
                            sSql = sSql & " " & CInt(DgvSuperannuation.Rows(i).Cells("FinYear").Value.ToString) & " , "
                            ' Cells 5 to 11 are read by position, not by name, so they must stay
                            ' in this order: fund name, from date, to date, principal amount,
                            ' average rate, deduction amount, gross total income. Moving a grid
                            ' column would write values into the wrong fields.
                            sSql = sSql & " '" & DgvSuperannuation.Rows(i).Cells(5).Value.ToString.Replace("'", "''") & "' , "
                            ' Format with dd-MMM-yyyy gives text such as 05-Mar-2021, which is
                            ' quoted for the database to convert. The month abbreviation follows
                            ' the current culture.
                            sSql = sSql & " '" & Format(DgvSuperannuation.Rows(i).Cells(6).Value, "dd-MMM-yyyy").Replace("'", "''") & "' , "
                            sSql = sSql & " '" & Format(DgvSuperannuation.Rows(i).Cells(7).Value, "dd-MMM-yyyy").Replace("'", "''") & "' , "
                            ' Amounts in cells 8 to 11 use the DBNull-to-0 rule; for example, an
                            ' empty principal cell stored as DBNull becomes 0.
                            sSql = sSql & " " & CDbl(IIf(IsDBNull(DgvSuperannuation.Rows(i).Cells(8).Value) = True, 0, DgvSuperannuation.Rows(i).Cells(8).Value.ToString)) & " , "
                            sSql = sSql & " " & CDbl(IIf(IsDBNull(DgvSuperannuation.Rows(i).Cells(9).Value) = True, 0, DgvSuperannuation.Rows(i).Cells(9).Value.ToString)) & " , "
                            sSql = sSql & " " & CDbl(IIf(IsDBNull(DgvSuperannuation.Rows(i).Cells(10).Value) = True, 0, DgvSuperannuation.Rows(i).Cells(10).Value.ToString)) & " , "
                            sSql = sSql & " " & CDbl(IIf(IsDBNull(DgvSuperannuation.Rows(i).Cells(11).Value) = True, 0, DgvSuperannuation.Rows(i).Cells(11).Value.ToString)) & " )"

                            sSqlLst.Add(sSql)

                        Next
                    ' Any flag other than A builds the same statements as above, but writes U on
                    ' the salary row and on the allowance and Chapter VIA rows, then adds two
                    ' updates on the non-revised tables.
                    Case Else

                        sSql = "Update EmployeesalaryDetailsRevised Set  "
                        sSql = sSql & " fld1a = " & Val(TxtFld1a.Text) & " , "
                        sSql = sSql & " fld1b = " & Val(TxtFld1b.Text) & " , "
                        sSql = sSql & " fld1c = " & Val(TxtFld1c.Text) & " , "
                        sSql = sSql & " fld2 = " & Val(TxtFld2.Text) & " , "
                        sSql = sSql & " fld4b = " & Val(TxtFld4b.Text) & " , "
                        sSql = sSql & " fld4c = " & Val(TxtFld4c.Text) & " , "
                        sSql = sSql & " fld6 = " & Val(TxtFld6.Text) & " , "
                        sSql = sSql & " fld7 = " & Val(TxtFld7.Text) & " , "
                        sSql = sSql & " fld8 = " & Val(TxtFld8.Text) & " , "
                        sSql = sSql & " fld10 = " & Val(TxtFld10.Text) & " , "
                        sSql = sSql & " fld11 = " & Val(TxtFld11.Text) & " , "
                        sSql = sSql & " fld12 = " & CDbl(IIf(gCurrentFinyear > 2017, Val(txtAftRebate.Text), Val(TxtFld12.Text))) & " , "
                        sSql = sSql & " surcharge = " & Val(TxtSurcharge.Text) & " , "
                        sSql = sSql & " Ecess = " & Val(TxtEcess.Text) & " , "
                        sSql = sSql & " SHEC = " & Val(TxtSHEC.Text) & " , "
                        sSql = sSql & " fld13III = " & Val(TxtFld13III.Text) & " , "
                        sSql = sSql & " fld15 = " & Val(TxtFld15.Text) & " , "
                        sSql = sSql & " fld16 = " & Val(TxtFld16.Text) & " , "
                        sSql = sSql & " fld17 = " & Val(TxtFld17.Text) & " , "
                        sSql = sSql & " fld16Edit = " & Val(txtFld16Edit.Text) & " , "
                        sSql = sSql & " Rebate87A = " & Val(TxtRebate.Text) & " , "
                        sSql = sSql & " PrvEmpAmt = " & Val(txtTaxSal.Text) & " , "
                        sSql = sSql & " TotTaxDed = " & Val(txtWholeTax.Text) & " , "
                        sSql = sSql & " PrvTaxDed = " & Val(txtTaxDed.Text) & " , "
                        sSql = sSql & " PanFur = '" & IIf(CmbYesNo.SelectedIndex = 1, "N", "Y") & "' , "
                        sSql = sSql & " fld337A = " & Val(TxtFld337A.Text) & " , "
                        ' U marks the revised record as changed after it was first added.
                        sSql = sSql & " RecordFlag = 'U' ,"
                        sSql = sSql & " IsStandardDeduction = " & Convert.ToInt32(ChkStandarddeduction.Checked) & " ,"
                        sSql = sSql & " HPIncome = " & Val(txtHPIncome.Text) & ","
                        sSql = sSql & " OtherSource1922B = " & Val(txtOtherSource1922B.Text) & ", "
                        sSql = sSql & " regime115BAC = '" & gsCommand & "' "
                        sSql = sSql & " where salaryid='" & ObjSalaryRevised.Salaryid & "' "


                        sSqlLst.Add(sSql)

                        ' Same delete-then-insert replacement as in the A branch, in the same
                        ' table order.
                        sSql = " Delete from EmployeeAllowancesRevised where salaryid='" & ObjSalaryRevised.Salaryid.ToString & "' "
                        sSqlLst.Add(sSql)


                        For i = 0 To DGVAllowances.Rows.Count - 1

                            sSql = "Insert into EmployeeAllowancesRevised ("
                            sSql = sSql & "Orgid,SalaryID,[RowID],Finyear,ExemptSection,[Section],AllDesc,AllAmt,RecordFlag )"
                            sSql = sSql & " values("
                            sSql = sSql & " '" & DGVAllowances.Rows(i).Cells("Orgid").Value.ToString.Replace("'", "''") & "' ,"
                            sSql = sSql & " '" & DGVAllowances.Rows(i).Cells("SalaryID").Value.ToString.Replace("'", "''") & "' , "
                            sSql = sSql & " '" & DGVAllowances.Rows(i).Cells("Rowid").Value.ToString.Replace("'", "''") & "' , "
                            sSql = sSql & " " & CInt(DGVAllowances.Rows(i).Cells("FinYear").Value.ToString) & " , "
                            sSql = sSql & " '" & DGVAllowances.Rows(i).Cells("ExemptSection").Value.ToString.Replace("'", "''") & "' , "
                            sSql = sSql & " '" & DGVAllowances.Rows(i).Cells("Section").Value.ToString.Replace("'", "''") & "' , "
                            sSql = sSql & " '" & DGVAllowances.Rows(i).Cells("AllDesc").Value.ToString.Replace("'", "''") & "' , "
                            sSql = sSql & " " & CDbl(IIf(IsDBNull(DGVAllowances.Rows(i).Cells("AllAmt").Value) = True, 0, DGVAllowances.Rows(i).Cells("AllAmt").Value.ToString)) & " , "
                            ' Re-inserted allowance rows carry U, matching the salary row's new
                            ' flag.
                            sSql = sSql & " 'U' )"

                            sSqlLst.Add(sSql)


                        Next

                        ' Same split by Section: this delete clears the non-Others rows, and the
                        ' Others rows are handled by the second pair.
                        sSql = " Delete from EmployeeChapVIADetailsRevised where salaryid='" & ObjSalaryRevised.Salaryid.ToString & "' and [Section]<>'Others' "
                        sSqlLst.Add(sSql)


                        For i = 0 To DgvChapterVIA80C.Rows.Count - 1
                            If Not DgvChapterVIA80C.Rows(i).Cells("ColumnSection80C").Value.ToString = "Others" Then

                                sSql = "Insert into EmployeeChapVIADetailsRevised ("
                                sSql = sSql & "Orgid,SalaryID,[RowID],GrossAmt,DeductibleAmt,QualifyingAmt,[Section],Description,RecordFlag )"
                                sSql = sSql & " values("
                                sSql = sSql & " '" & DgvChapterVIA80C.Rows(i).Cells("ColumnOrgID80C").Value.ToString.Replace("'", "''") & "' ,"
                                sSql = sSql & " '" & DgvChapterVIA80C.Rows(i).Cells("ColumnSalaryid80C").Value.ToString.Replace("'", "''") & "' , "
                                sSql = sSql & " '" & DgvChapterVIA80C.Rows(i).Cells("ColumnRowid80C").Value.ToString.Replace("'", "''") & "' , "
                                sSql = sSql & " " & CDbl(IIf(IsDBNull(DgvChapterVIA80C.Rows(i).Cells("ColumnGrossAmt80C").Value) = True, 0, DgvChapterVIA80C.Rows(i).Cells("ColumnGrossAmt80C").Value.ToString)) & " , "
                                sSql = sSql & " " & CDbl(IIf(IsDBNull(DgvChapterVIA80C.Rows(i).Cells("ColumnDeductibleAmt80C").Value) = True, 0, DgvChapterVIA80C.Rows(i).Cells("ColumnDeductibleAmt80C").Value.ToString)) & " , "
                                sSql = sSql & " " & CDbl(IIf(IsDBNull(DgvChapterVIA80C.Rows(i).Cells("ColumnQualifyingAmt80C").Value) = True, 0, DgvChapterVIA80C.Rows(i).Cells("ColumnQualifyingAmt80C").Value.ToString)) & " , "
                                sSql = sSql & " '" & DgvChapterVIA80C.Rows(i).Cells("ColumnSection80C").Value.ToString.Replace("'", "''") & "' , "
                                sSql = sSql & " '" & DgvChapterVIA80C.Rows(i).Cells("ColumnDescription80C").Value.ToString.Replace("'", "''") & "' , "
                                ' 80C rows also carry U in this branch.
                                sSql = sSql & " 'U' )"

                                sSqlLst.Add(sSql)


                            End If

                        Next


                        ' Clears the Others rows before the Others grid writes them back.
                        sSql = " Delete from EmployeeChapVIADetailsRevised where salaryid='" & ObjSalaryRevised.Salaryid.ToString & "' and [Section]='Others' "
                        sSqlLst.Add(sSql)


                        For i = 0 To DgvChapterVIAOthers.Rows.Count - 1
                            If DgvChapterVIAOthers.Rows(i).Cells("ColumnSectionOther").Value.ToString = "Others" Then

                                sSql = "Insert into EmployeeChapVIADetailsRevised ("
                                sSql = sSql & "Orgid,SalaryID,[RowID],GrossAmt,DeductibleAmt,QualifyingAmt,[Section],Description,RecordFlag )"
                                sSql = sSql & " values("
                                sSql = sSql & " '" & DgvChapterVIAOthers.Rows(i).Cells("ColumnOrgIDOther").Value.ToString.Replace("'", "''") & "' ,"
                                sSql = sSql & " '" & DgvChapterVIAOthers.Rows(i).Cells("ColumnSalaryidOther").Value.ToString.Replace("'", "''") & "' , "
                                sSql = sSql & " '" & DgvChapterVIAOthers.Rows(i).Cells("ColumnRowidOther").Value.ToString.Replace("'", "''") & "' , "
                                sSql = sSql & " " & CDbl(IIf(IsDBNull(DgvChapterVIAOthers.Rows(i).Cells("ColumnGrossAmtOther").Value) = True, 0, DgvChapterVIAOthers.Rows(i).Cells("ColumnGrossAmtOther").Value.ToString)) & " , "
                                sSql = sSql & " " & CDbl(IIf(IsDBNull(DgvChapterVIAOthers.Rows(i).Cells("ColumnDeductibleAmtOther").Value) = True, 0, DgvChapterVIAOthers.Rows(i).Cells("ColumnDeductibleAmtOther").Value.ToString)) & " , "
                                sSql = sSql & " " & CDbl(IIf(IsDBNull(DgvChapterVIAOthers.Rows(i).Cells("ColumnQualifyingAmtOther").Value) = True, 0, DgvChapterVIAOthers.Rows(i).Cells("ColumnQualifyingAmtOther").Value.ToString)) & " , "
                                sSql = sSql & " '" & DgvChapterVIAOthers.Rows(i).Cells("ColumnSectionOther").Value.ToString.Replace("'", "''") & "' , "
                                sSql = sSql & " '" & DgvChapterVIAOthers.Rows(i).Cells("ColumnDescriptionOther").Value.ToString.Replace("'", "''") & "' , "
                                ' Others rows carry U as well.
                                sSql = sSql & " 'U' )"

                                sSqlLst.Add(sSql)


                            End If

                        Next

                        ' Landlord, lender and superannuation statements match the A branch
                        ' exactly, because these tables have no flag column.
                        sSql = " Delete from EmployeeHRAWithLandLordPANRevised where salaryid='" & ObjSalaryRevised.Salaryid.ToString & "' "
                        sSqlLst.Add(sSql)


                        For i = 0 To DgvLandLord.Rows.Count - 1

                            sSql = "Insert into EmployeeHRAWithLandLordPANRevised ("
                            sSql = sSql & "Orgid,SalaryID,[RowID],Finyear,LandLordPAN,LandLordName)"
                            sSql = sSql & " values("
                            sSql = sSql & " '" & DgvLandLord.Rows(i).Cells("Orgid").Value.ToString.Replace("'", "''") & "' ,"
                            sSql = sSql & " '" & DgvLandLord.Rows(i).Cells("SalaryID").Value.ToString.Replace("'", "''") & "' , "
                            sSql = sSql & " '" & DgvLandLord.Rows(i).Cells("Rowid").Value.ToString.Replace("'", "''") & "' , "
                            sSql = sSql & " " & CInt(DgvLandLord.Rows(i).Cells("FinYear").Value.ToString) & " , "
                            sSql = sSql & " '" & DgvLandLord.Rows(i).Cells("LandLordPan").Value.ToString.Replace("'", "''") & "' , "
                            sSql = sSql & " '" & DgvLandLord.Rows(i).Cells("LandLordName").Value.ToString.Replace("'", "''") & "' )"

                            sSqlLst.Add(sSql)
                        Next

                        sSql = " Delete from EmployeeHousePropertyLenderPANRevised where salaryid='" & ObjSalaryRevised.Salaryid.ToString & "' "
                        sSqlLst.Add(sSql)


                        For i = 0 To DgvLender.Rows.Count - 1

                            sSql = "Insert into EmployeeHousePropertyLenderPANRevised ("
                            sSql = sSql & "Orgid,SalaryID,[RowID],Finyear,LenderPAN,LenderName)"
                            sSql = sSql & " values("
                            sSql = sSql & " '" & DgvLender.Rows(i).Cells("Orgid").Value.ToString.Replace("'", "''") & "' ,"
                            sSql = sSql & " '" & DgvLender.Rows(i).Cells("SalaryID").Value.ToString.Replace("'", "''") & "' , "
                            sSql = sSql & " '" & DgvLender.Rows(i).Cells("Rowid").Value.ToString.Replace("'", "''") & "' , "
                            sSql = sSql & " " & CInt(DgvLender.Rows(i).Cells("FinYear").Value.ToString) & " , "
                            sSql = sSql & " '" & DgvLender.Rows(i).Cells("LenderPan").Value.ToString.Replace("'", "''") & "' , "
                            sSql = sSql & " '" & DgvLender.Rows(i).Cells("LenderName").Value.ToString.Replace("'", "''") & "' )"

                            sSqlLst.Add(sSql)
                        Next

                        sSql = " Delete from EmployeeSuperAnnuationAdditionalRevised where salaryid='" & ObjSalaryRevised.Salaryid.ToString & "' "
                        sSqlLst.Add(sSql)


                        ' Same positional read of cells 5 to 11 as in the A branch, so any column
                        ' reorder has to be reflected in both places.
                        For i = 0 To DgvSuperannuation.Rows.Count - 1

                            sSql = "Insert into EmployeeSuperAnnuationAdditionalRevised ("
                            sSql = sSql & "Orgid,SalaryID,[RowID],Finyear,NameSuperannuationFund,Datefrom,DateTo,"
                            sSql = sSql & " AmtPrincipalSuper,AvgRateTaxProceedingThreeYrs,AmtDeductionSuper,GrossTotIncome)"
                            sSql = sSql & " values("

                            sSql = sSql & " '" & DgvSuperannuation.Rows(i).Cells("Orgid").Value.ToString.Replace("'", "''") & "' ,"
                            sSql = sSql & " '" & DgvSuperannuation.Rows(i).Cells("SalaryID").Value.ToString.Replace("'", "''") & "' , "
                            sSql = sSql & " '" & DgvSuperannuation.Rows(i).Cells("Rowid").Value.ToString.Replace("'", "''") & "' , "
                            sSql = sSql & " " & CInt(DgvSuperannuation.Rows(i).Cells("FinYear").Value.ToString) & " , "
                            sSql = sSql & " '" & DgvSuperannuation.Rows(i).Cells(5).Value.ToString.Replace("'", "''") & "' , "
                            sSql = sSql & " '" & Format(DgvSuperannuation.Rows(i).Cells(6).Value, "dd-MMM-yyyy").Replace("'", "''") & "' , "
                            sSql = sSql & " '" & Format(DgvSuperannuation.Rows(i).Cells(7).Value, "dd-MMM-yyyy").Replace("'", "''") & "' , "
                            sSql = sSql & " " & CDbl(IIf(IsDBNull(DgvSuperannuation.Rows(i).Cells(8).Value) = True, 0, DgvSuperannuation.Rows(i).Cells(8).Value.ToString)) & " , "
                            sSql = sSql & " " & CDbl(IIf(IsDBNull(DgvSuperannuation.Rows(i).Cells(9).Value) = True, 0, DgvSuperannuation.Rows(i).Cells(9).Value.ToString)) & " , "
                            sSql = sSql & " " & CDbl(IIf(IsDBNull(DgvSuperannuation.Rows(i).Cells(10).Value) = True, 0, DgvSuperannuation.Rows(i).Cells(10).Value.ToString)) & " , "
                            sSql = sSql & " " & CDbl(IIf(IsDBNull(DgvSuperannuation.Rows(i).Cells(11).Value) = True, 0, DgvSuperannuation.Rows(i).Cells(11).Value.ToString)) & " )"

                            sSqlLst.Add(sSql)

                        Next

                        ' Besides the revised tables, the original EmployeesalaryDetails row with
                        ' the same salary id is flagged U in the same batch. Only this branch does
                        ' this; the A branch leaves the original tables alone.
                        sSql = "Update EmployeesalaryDetails Set RecordFlag='U' where salaryid='" & ObjSalaryRevised.Salaryid & "'"

                        sSqlLst.Add(sSql)

                        ' Every original Chapter VIA row for this salary id is flagged U, whatever
                        ' its section.
                        sSql = "Update EmployeeChapVIADetails Set RecordFlag='U' where salaryid='" & ObjSalaryRevised.Salaryid & "'"

                        sSqlLst.Add(sSql)

                End Select



                ' The whole list is handed over in one call. Only a True result shows the message,
                ' clears the fields and closes the form; any other result leaves the form open
                ' with its entries.
                If (ClsDLDataManager.executeTransaction(sSqlLst) = True) Then
                    ShowMessage("Record update Successfully..", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    ClearTextField()
                    Me.Close()

                End If


            ' Insert path, used when the caption reads Save.
            Case "save"

                ' The delete button is enabled before the insert runs, even though the form closes
                ' on success.
                btnDelete.Enabled = True
                ObjSalaryRevised.Orgid = Orgid
                ' A new GUID is made only when no id is held. An id that is already present is
                ' reused, so the revised row can share the salary id used in
                ' EmployeesalaryDetails.
                If ObjSalaryRevised.Salaryid = "" Then ObjSalaryRevised.Salaryid = System.Guid.NewGuid.ToString()
                ' Looks the id up in the original EmployeesalaryDetails table, not in the revised
                ' one.
                Dim sSqlCheck As String = ClsDLDataManager.GetScalarValue("select salaryid from EmployeesalaryDetails where salaryid = '" & ObjSalaryRevised.Salaryid & "'")

                Dim SrNo As Double
                Dim i As Integer

                ' Both branches run the same query and the same arithmetic, so the lookup result
                ' never changes SrNo. The condition is true whenever the lookup returns anything
                ' other than Nothing, including an empty string.
                If IsNothing(sSqlCheck) = False Or Len(sSqlCheck) > 0 Then
                    Dim sSrNo As String
                    ' RowNo is the highest value across the whole table plus one, not a number per
                    ' employee. For example, a highest RowNo of 41 gives 42.
                    sSrNo = ClsDLDataManager.GetScalarValue("SELECT max(EmployeesalaryDetailsRevised.RowNo) FROM EmployeesalaryDetailsRevised")
                    ' On an empty table the maximum comes back blank, the Len test treats that as
                    ' 0, and SrNo becomes 1. The sum is stored back into the string and then
                    ' converted to Double for SrNo.
                    sSrNo = CInt(IIf(Len(sSrNo) < 1, 0, sSrNo)) + 1
                    SrNo = sSrNo
                Else
                    Dim sSrNo As String
                    sSrNo = ClsDLDataManager.GetScalarValue("SELECT max(EmployeesalaryDetailsRevised.RowNo) FROM EmployeesalaryDetailsRevised")
                    sSrNo = CInt(IIf(Len(sSrNo) < 1, 0, sSrNo)) + 1
                    SrNo = sSrNo
                End If

                ' Same stamping as in the update path, now with the id just created or reused, so
                ' every new child row points at this salary record.
                For i = 0 To DGVAllowances.RowCount - 1
                    If Convert.ToString(DGVAllowances.Rows(i).Cells("Orgid").Value) = ("") Then DGVAllowances.Rows(i).Cells("Orgid").Value = Orgid
                    If Convert.ToString(DGVAllowances.Rows(i).Cells("Salaryid").Value) = ("") Then DGVAllowances.Rows(i).Cells("Salaryid").Value = ObjSalaryRevised.Salaryid
                    If Convert.ToString(DGVAllowances.Rows(i).Cells("Rowid").Value) = ("") Then DGVAllowances.Rows(i).Cells("Rowid").Value = System.Guid.NewGuid.ToString()
                    ' Allowance rows again take finy as their year.
                    If Convert.ToString(DGVAllowances.Rows(i).Cells("FinYear").Value) = ("") Then DGVAllowances.Rows(i).Cells("FinYear").Value = finy
                Next

                ' 80C rows get org, salary id and row id only.
                For i = 0 To DgvChapterVIA80C.RowCount - 1
                    If Convert.ToString(DgvChapterVIA80C.Rows(i).Cells("ColumnOrgID80C").Value) = ("") Then DgvChapterVIA80C.Rows(i).Cells("ColumnOrgID80C").Value = Orgid
                    If Convert.ToString(DgvChapterVIA80C.Rows(i).Cells("ColumnSalaryid80C").Value) = ("") Then DgvChapterVIA80C.Rows(i).Cells("ColumnSalaryid80C").Value = ObjSalaryRevised.Salaryid
                    If Convert.ToString(DgvChapterVIA80C.Rows(i).Cells("ColumnRowid80C").Value) = ("") Then DgvChapterVIA80C.Rows(i).Cells("ColumnRowid80C").Value = System.Guid.NewGuid.ToString()
                Next


                ' Blank sections in the Others grid become "Others" so that those rows pass the
                ' insert filter below.
                For i = 0 To DgvChapterVIAOthers.RowCount - 1
                    If Convert.ToString(DgvChapterVIAOthers.Rows(i).Cells("ColumnOrgIDOther").Value) = ("") Then DgvChapterVIAOthers.Rows(i).Cells("ColumnOrgIDOther").Value = Orgid
                    If Convert.ToString(DgvChapterVIAOthers.Rows(i).Cells("ColumnSalaryidOther").Value) = ("") Then DgvChapterVIAOthers.Rows(i).Cells("ColumnSalaryidOther").Value = ObjSalaryRevised.Salaryid
                    If Convert.ToString(DgvChapterVIAOthers.Rows(i).Cells("ColumnRowidOther").Value) = ("") Then DgvChapterVIAOthers.Rows(i).Cells("ColumnRowidOther").Value = System.Guid.NewGuid.ToString()
                    If Convert.ToString(DgvChapterVIAOthers.Rows(i).Cells("ColumnSectionOther").Value) = ("") Then DgvChapterVIAOthers.Rows(i).Cells("ColumnSectionOther").Value = "Others"
                Next


                ' Landlord, lender and superannuation rows take gCurrentFinyear when their year is
                ' blank.
                For i = 0 To DgvLandLord.RowCount - 1
                    If Convert.ToString(DgvLandLord.Rows(i).Cells("Orgid").Value) = ("") Then DgvLandLord.Rows(i).Cells("Orgid").Value = Orgid
                    If Convert.ToString(DgvLandLord.Rows(i).Cells("Salaryid").Value) = ("") Then DgvLandLord.Rows(i).Cells("Salaryid").Value = ObjSalaryRevised.Salaryid
                    If Convert.ToString(DgvLandLord.Rows(i).Cells("Finyear").Value) = ("") Then DgvLandLord.Rows(i).Cells("Finyear").Value = gCurrentFinyear
                    If Convert.ToString(DgvLandLord.Rows(i).Cells("Rowid").Value) = ("") Then DgvLandLord.Rows(i).Cells("Rowid").Value = System.Guid.NewGuid.ToString()
                Next

                For i = 0 To DgvLender.RowCount - 1
                    If Convert.ToString(DgvLender.Rows(i).Cells("Orgid").Value) = ("") Then DgvLender.Rows(i).Cells("Orgid").Value = Orgid
                    If Convert.ToString(DgvLender.Rows(i).Cells("Salaryid").Value) = ("") Then DgvLender.Rows(i).Cells("Salaryid").Value = ObjSalaryRevised.Salaryid
                    If Convert.ToString(DgvLender.Rows(i).Cells("Finyear").Value) = ("") Then DgvLender.Rows(i).Cells("Finyear").Value = gCurrentFinyear
                    If Convert.ToString(DgvLender.Rows(i).Cells("Rowid").Value) = ("") Then DgvLender.Rows(i).Cells("Rowid").Value = System.Guid.NewGuid.ToString()
                Next


                ' Superannuation cells 5 to 11 are left as entered and read by position below.
                For i = 0 To DgvSuperannuation.RowCount - 1
                    If Convert.ToString(DgvSuperannuation.Rows(i).Cells("Orgid").Value) = ("") Then DgvSuperannuation.Rows(i).Cells("Orgid").Value = Orgid
                    If Convert.ToString(DgvSuperannuation.Rows(i).Cells("Salaryid").Value) = ("") Then DgvSuperannuation.Rows(i).Cells("Salaryid").Value = ObjSalaryRevised.Salaryid
                    If Convert.ToString(DgvSuperannuation.Rows(i).Cells("Finyear").Value) = ("") Then DgvSuperannuation.Rows(i).Cells("Finyear").Value = gCurrentFinyear
                    If Convert.ToString(DgvSuperannuation.Rows(i).Cells("Rowid").Value) = ("") Then DgvSuperannuation.Rows(i).Cells("Rowid").Value = System.Guid.NewGuid.ToString()
                Next

                ' Sqllst plays the same role as sSqlLst in the update path: statements collected
                ' in execution order and run in one call.
                Dim Sqllst As ArrayList
                Dim sqlsalary As String

                Sqllst = New ArrayList
                sqlsalary = ""

                ' Same regime mapping as gsCommand in the update path; the two must be changed
                ' together. For example, with index 0 in 2024, Commands ends as N.
                Dim Commands As String = IIf(CmbIsNewResimeYesNo.SelectedIndex = 0, "Y", "N")

                If (gCurrentFinyear >= 2023) Then
                    'For Finyear 2023-2024 or greater CmbIsNewResimeYesNo.SelectedIndex == 0/New Regime == "N" not 0/New Regime == "Y"
                    Commands = IIf(CmbIsNewResimeYesNo.SelectedIndex = 0, "N", "Y")
                ElseIf (gCurrentFinyear >= 2020) And (gCurrentFinyear <= 2022) Then
                    'For Finyear 2020-2021 to 2022-2023 CmbIsNewResimeYesNo.SelectedIndex == 0/New Regime == "Y"
                    Commands = IIf(CmbIsNewResimeYesNo.SelectedIndex = 1, "N", "Y")
                End If

                ' The insert sets every column the update sets, plus Orgid, Empid, SalaryId,
                ' Finyear, the created/updated columns and RowNo. The value list must keep exactly
                ' the order of this column list.
                sqlsalary = "insert into EmployeesalaryDetailsRevised (Orgid, Empid, SalaryId, Finyear, fld1a, fld1b, fld1c, fld2, fld4b, fld4c, fld6, fld7, "
                sqlsalary = sqlsalary & " fld8, fld10, fld11, fld12, surcharge, Ecess, SHEC, fld13III, fld15, fld16, fld17, fld16Edit, CreatedBy, CreatedOn, LastUpdatedby, "
                sqlsalary = sqlsalary & " LastUpdatedon, [RowNo],Rebate87A,PrvEmpAmt,TotTaxDed,PrvTaxDed,PanFur,fld337A,RecordFlag,IsStandardDeduction ,HPIncome,OtherSource1922B,regime115BAC) Values ( "
                sqlsalary = sqlsalary & " '" & Orgid.ToString & "' , "
                sqlsalary = sqlsalary & " '" & empid.ToString & "' , "
                sqlsalary = sqlsalary & " '" & ObjSalaryRevised.Salaryid & "' , "
                ' The year is the current one, written unquoted as a number.
                sqlsalary = sqlsalary & " " & gCurrentFinyear & " , "
                sqlsalary = sqlsalary & " " & Val(TxtFld1a.Text) & " , "
                sqlsalary = sqlsalary & " " & Val(TxtFld1b.Text) & " , "
                sqlsalary = sqlsalary & " " & Val(TxtFld1c.Text) & " , "
                sqlsalary = sqlsalary & " " & Val(TxtFld2.Text) & " , "
                sqlsalary = sqlsalary & " " & Val(TxtFld4b.Text) & " , "
                sqlsalary = sqlsalary & " " & Val(TxtFld4c.Text) & " , "
                sqlsalary = sqlsalary & " " & Val(TxtFld6.Text) & " , "
                sqlsalary = sqlsalary & " " & Val(TxtFld7.Text) & " , "
                sqlsalary = sqlsalary & " " & Val(TxtFld8.Text) & " , "
                sqlsalary = sqlsalary & " " & Val(TxtFld10.Text) & " , "
                sqlsalary = sqlsalary & " " & Val(TxtFld11.Text) & " , "
                ' Same year test as in the update path: after 2017 the after-rebate figure is
                ' stored in fld12.
                sqlsalary = sqlsalary & " " & CDbl(IIf(gCurrentFinyear > 2017, Val(txtAftRebate.Text), Val(TxtFld12.Text))) & " , "
                sqlsalary = sqlsalary & " " & Val(TxtSurcharge.Text) & " , "
                sqlsalary = sqlsalary & " " & Val(TxtEcess.Text) & " , "
                sqlsalary = sqlsalary & " " & Val(TxtSHEC.Text) & " , "
                sqlsalary = sqlsalary & " " & Val(TxtFld13III.Text) & " , "
                sqlsalary = sqlsalary & " " & Val(TxtFld15.Text) & " , "
                sqlsalary = sqlsalary & " " & Val(TxtFld16.Text) & " , "
                sqlsalary = sqlsalary & " " & Val(TxtFld17.Text) & " , "
                sqlsalary = sqlsalary & " " & Val(txtFld16Edit.Text) & " , "
                ' Created and last-updated columns get the same user and the same date, since this
                ' is the record's first write.
                sqlsalary = sqlsalary & " '" & My.Settings.gCurrentUserID & "' , "
                ' Only the date part of Now is passed, as a short date string, to
                ' ConvertDateForSQL.
                sqlsalary = sqlsalary & " '" & ConvertDateForSQL(Now.Date.ToShortDateString) & "' , "
                sqlsalary = sqlsalary & " '" & My.Settings.gCurrentUserID & "' , "
                sqlsalary = sqlsalary & " '" & ConvertDateForSQL(Now.Date.ToShortDateString) & "' , "
                ' RowNo comes from the highest-plus-one lookup above, written unquoted.
                sqlsalary = sqlsalary & " " & SrNo & " , "

                sqlsalary = sqlsalary & " " & Val(TxtRebate.Text) & " , "
                sqlsalary = sqlsalary & " " & Val(txtTaxSal.Text) & " , "
                sqlsalary = sqlsalary & " " & Val(txtWholeTax.Text) & " , "
                sqlsalary = sqlsalary & " " & Val(txtTaxDed.Text) & " , "
                ' Same PanFur mapping: only index 1 gives N.
                sqlsalary = sqlsalary & " '" & IIf(CmbYesNo.SelectedIndex = 1, "N", "Y") & "' , "

                sqlsalary = sqlsalary & " " & Val(TxtFld337A.Text) & " , "
                ' New records start with flag A, which the update path then keeps until the record
                ' is edited under another flag.
                sqlsalary = sqlsalary & " 'A'  ,"
                ' Standard deduction is stored as 1 or 0 from the check box.
                sqlsalary = sqlsalary & " " & Convert.ToInt32(ChkStandarddeduction.Checked) & " ,"

                sqlsalary = sqlsalary & " " & Val(txtHPIncome.Text) & ","
                sqlsalary = sqlsalary & " " & Val(txtOtherSource1922B.Text) & ", "
                sqlsalary = sqlsalary & " '" & Commands & "')"


                ' The salary row comes first in the list, ahead of all its child rows.
                Sqllst.Add(sqlsalary)

                Dim j As Integer

                ' Unlike the landlord, lender and superannuation tables below, the allowance and
                ' Chapter VIA tables get no delete in this path. Rows already stored for this
                ' salary id stay, and the grid rows are added beside them.
                For j = 0 To DGVAllowances.Rows.Count - 1

                    sqlsalary = "Insert into EmployeeAllowancesRevised ("
                    sqlsalary = sqlsalary & "Orgid,SalaryID,[RowID],Finyear,ExemptSection,[Section],AllDesc,AllAmt,RecordFlag )"
                    sqlsalary = sqlsalary & " values("
                    sqlsalary = sqlsalary & " '" & DGVAllowances.Rows(j).Cells("Orgid").Value.ToString.Replace("'", "''") & "' ,"
                    sqlsalary = sqlsalary & " '" & DGVAllowances.Rows(j).Cells("SalaryID").Value.ToString.Replace("'", "''") & "' , "
                    sqlsalary = sqlsalary & " '" & DGVAllowances.Rows(j).Cells("Rowid").Value.ToString.Replace("'", "''") & "' , "
                    sqlsalary = sqlsalary & " " & CInt(DGVAllowances.Rows(j).Cells("FinYear").Value.ToString) & " , "
                    sqlsalary = sqlsalary & " '" & DGVAllowances.Rows(j).Cells("ExemptSection").Value.ToString.Replace("'", "''") & "' , "
                    sqlsalary = sqlsalary & " '" & DGVAllowances.Rows(j).Cells("Section").Value.ToString.Replace("'", "''") & "' , "
                    sqlsalary = sqlsalary & " '" & DGVAllowances.Rows(j).Cells("AllDesc").Value.ToString.Replace("'", "''") & "' , "
                    sqlsalary = sqlsalary & " " & CDbl(IIf(IsDBNull(DGVAllowances.Rows(j).Cells("AllAmt").Value) = True, 0, DGVAllowances.Rows(j).Cells("AllAmt").Value.ToString)) & " , "
                    sqlsalary = sqlsalary & " 'A' )"

                    Sqllst.Add(sqlsalary)

                Next

                ' Only non-Others rows of the 80C grid are written, with flag A, under the same
                ' case-insensitive test as the update path.
                For j = 0 To DgvChapterVIA80C.Rows.Count - 1
                    If Not DgvChapterVIA80C.Rows(j).Cells("ColumnSection80C").Value.ToString = "Others" Then

                        sqlsalary = "Insert into EmployeeChapVIADetailsRevised ("
                        sqlsalary = sqlsalary & "Orgid,SalaryID,[RowID],GrossAmt,DeductibleAmt,QualifyingAmt,[Section],Description,RecordFlag )"
                        sqlsalary = sqlsalary & " values("
                        sqlsalary = sqlsalary & " '" & DgvChapterVIA80C.Rows(j).Cells("ColumnOrgID80C").Value.ToString.Replace("'", "''") & "' ,"
                        sqlsalary = sqlsalary & " '" & DgvChapterVIA80C.Rows(j).Cells("ColumnSalaryid80C").Value.ToString.Replace("'", "''") & "' , "
                        sqlsalary = sqlsalary & " '" & DgvChapterVIA80C.Rows(j).Cells("ColumnRowid80C").Value.ToString.Replace("'", "''") & "' , "
                        sqlsalary = sqlsalary & " " & CDbl(IIf(IsDBNull(DgvChapterVIA80C.Rows(j).Cells("ColumnGrossAmt80C").Value) = True, 0, DgvChapterVIA80C.Rows(j).Cells("ColumnGrossAmt80C").Value.ToString)) & " , "
                        sqlsalary = sqlsalary & " " & CDbl(IIf(IsDBNull(DgvChapterVIA80C.Rows(j).Cells("ColumnDeductibleAmt80C").Value) = True, 0, DgvChapterVIA80C.Rows(j).Cells("ColumnDeductibleAmt80C").Value.ToString)) & " , "
                        sqlsalary = sqlsalary & " " & CDbl(IIf(IsDBNull(DgvChapterVIA80C.Rows(j).Cells("ColumnQualifyingAmt80C").Value) = True, 0, DgvChapterVIA80C.Rows(j).Cells("ColumnQualifyingAmt80C").Value.ToString)) & " , "
                        sqlsalary = sqlsalary & " '" & DgvChapterVIA80C.Rows(j).Cells("ColumnSection80C").Value.ToString.Replace("'", "''") & "' , "
                        sqlsalary = sqlsalary & " '" & DgvChapterVIA80C.Rows(j).Cells("ColumnDescription80C").Value.ToString.Replace("'", "''") & "' , "
                        sqlsalary = sqlsalary & " 'A' )"

                        Sqllst.Add(sqlsalary)

                    End If

                Next

                ' Only Others rows of the Others grid are written; newly added rows qualify
                ' because their blank section was set to Others above.
                For j = 0 To DgvChapterVIAOthers.Rows.Count - 1
                    If DgvChapterVIAOthers.Rows(j).Cells("ColumnSectionOther").Value.ToString = "Others" Then

                        sqlsalary = "Insert into EmployeeChapVIADetailsRevised ("
                        sqlsalary = sqlsalary & "Orgid,SalaryID,[RowID],GrossAmt,DeductibleAmt,QualifyingAmt,[Section],Description,RecordFlag )"
                        sqlsalary = sqlsalary & " values("
                        sqlsalary = sqlsalary & " '" & DgvChapterVIAOthers.Rows(j).Cells("ColumnOrgIDOther").Value.ToString.Replace("'", "''") & "' ,"
                        sqlsalary = sqlsalary & " '" & DgvChapterVIAOthers.Rows(j).Cells("ColumnSalaryidOther").Value.ToString.Replace("'", "''") & "' , "
                        sqlsalary = sqlsalary & " '" & DgvChapterVIAOthers.Rows(j).Cells("ColumnRowidOther").Value.ToString.Replace("'", "''") & "' , "
                        sqlsalary = sqlsalary & " " & CDbl(IIf(IsDBNull(DgvChapterVIAOthers.Rows(j).Cells("ColumnGrossAmtOther").Value) = True, 0, DgvChapterVIAOthers.Rows(j).Cells("ColumnGrossAmtOther").Value.ToString)) & " , "
                        sqlsalary = sqlsalary & " " & CDbl(IIf(IsDBNull(DgvChapterVIAOthers.Rows(j).Cells("ColumnDeductibleAmtOther").Value) = True, 0, DgvChapterVIAOthers.Rows(j).Cells("ColumnDeductibleAmtOther").Value.ToString)) & " , "
                        sqlsalary = sqlsalary & " " & CDbl(IIf(IsDBNull(DgvChapterVIAOthers.Rows(j).Cells("ColumnQualifyingAmtOther").Value) = True, 0, DgvChapterVIAOthers.Rows(j).Cells("ColumnQualifyingAmtOther").Value.ToString)) & " , "
                        sqlsalary = sqlsalary & " '" & DgvChapterVIAOthers.Rows(j).Cells("ColumnSectionOther").Value.ToString.Replace("'", "''") & "' , "
                        sqlsalary = sqlsalary & " '" & DgvChapterVIAOthers.Rows(j).Cells("ColumnDescriptionOther").Value.ToString.Replace("'", "''") & "' , "
                        sqlsalary = sqlsalary & " 'A' )"

                        Sqllst.Add(sqlsalary)

                    End If

                Next

                ' Landlord rows for this salary id are cleared first, so a reused salary id
                ' replaces rather than adds to them.
                sqlsalary = " Delete from EmployeeHRAWithLandLordPANRevised where salaryid='" & ObjSalaryRevised.Salaryid.ToString & "' "
                Sqllst.Add(sqlsalary)

                For i = 0 To DgvLandLord.Rows.Count - 1

                    sqlsalary = "Insert into EmployeeHRAWithLandLordPANRevised ("
                    sqlsalary = sqlsalary & "Orgid,SalaryID,[RowID],Finyear,LandLordPAN,LandLordName)"
                    sqlsalary = sqlsalary & " values("
                    sqlsalary = sqlsalary & " '" & DgvLandLord.Rows(i).Cells("Orgid").Value.ToString.Replace("'", "''") & "' ,"
                    sqlsalary = sqlsalary & " '" & DgvLandLord.Rows(i).Cells("SalaryID").Value.ToString.Replace("'", "''") & "' , "
                    sqlsalary = sqlsalary & " '" & DgvLandLord.Rows(i).Cells("Rowid").Value.ToString.Replace("'", "''") & "' , "
                    sqlsalary = sqlsalary & " " & CInt(DgvLandLord.Rows(i).Cells("FinYear").Value.ToString) & " , "
                    sqlsalary = sqlsalary & " '" & DgvLandLord.Rows(i).Cells("LandLordPan").Value.ToString.Replace("'", "''") & "' , "
                    sqlsalary = sqlsalary & " '" & DgvLandLord.Rows(i).Cells("LandLordName").Value.ToString.Replace("'", "''") & "' )"

                    Sqllst.Add(sqlsalary)
                Next

                ' Lender rows are cleared first in the same way.
                sqlsalary = " Delete from EmployeeHousePropertyLenderPANRevised where salaryid='" & ObjSalaryRevised.Salaryid.ToString & "' "
                Sqllst.Add(sqlsalary)

                For i = 0 To DgvLender.Rows.Count - 1

                    sqlsalary = "Insert into EmployeeHousePropertyLenderPANRevised ("
                    sqlsalary = sqlsalary & "Orgid,SalaryID,[RowID],Finyear,LenderPAN,LenderName)"
                    sqlsalary = sqlsalary & " values("
                    sqlsalary = sqlsalary & " '" & DgvLender.Rows(i).Cells("Orgid").Value.ToString.Replace("'", "''") & "' ,"
                    sqlsalary = sqlsalary & " '" & DgvLender.Rows(i).Cells("SalaryID").Value.ToString.Replace("'", "''") & "' , "
                    sqlsalary = sqlsalary & " '" & DgvLender.Rows(i).Cells("Rowid").Value.ToString.Replace("'", "''") & "' , "
                    sqlsalary = sqlsalary & " " & CInt(DgvLender.Rows(i).Cells("FinYear").Value.ToString) & " , "
                    sqlsalary = sqlsalary & " '" & DgvLender.Rows(i).Cells("LenderPan").Value.ToString.Replace("'", "''") & "' , "
                    sqlsalary = sqlsalary & " '" & DgvLender.Rows(i).Cells("LenderName").Value.ToString.Replace("'", "''") & "' )"

                    Sqllst.Add(sqlsalary)
                Next

                ' Superannuation rows are cleared first in the same way.
                sqlsalary = " Delete from EmployeeSuperAnnuationAdditionalRevised where salaryid='" & ObjSalaryRevised.Salaryid.ToString & "' "
                Sqllst.Add(sqlsalary)


                ' Cells 5 to 11 are read by position in the same order as in the update path.
                For i = 0 To DgvSuperannuation.Rows.Count - 1

                    sqlsalary = "Insert into EmployeeSuperAnnuationAdditionalRevised ("
                    sqlsalary = sqlsalary & "Orgid,SalaryID,[RowID],Finyear,NameSuperannuationFund,Datefrom,DateTo,"
                    sqlsalary = sqlsalary & " AmtPrincipalSuper,AvgRateTaxProceedingThreeYrs,AmtDeductionSuper,GrossTotIncome)"
                    sqlsalary = sqlsalary & " values("

                    sqlsalary = sqlsalary & " '" & DgvSuperannuation.Rows(i).Cells("Orgid").Value.ToString.Replace("'", "''") & "' ,"
                    sqlsalary = sqlsalary & " '" & DgvSuperannuation.Rows(i).Cells("SalaryID").Value.ToString.Replace("'", "''") & "' , "
                    sqlsalary = sqlsalary & " '" & DgvSuperannuation.Rows(i).Cells("Rowid").Value.ToString.Replace("'", "''") & "' , "
                    sqlsalary = sqlsalary & " " & CInt(DgvSuperannuation.Rows(i).Cells("FinYear").Value.ToString) & " , "
                    sqlsalary = sqlsalary & " '" & DgvSuperannuation.Rows(i).Cells(5).Value.ToString.Replace("'", "''") & "' , "
                    sqlsalary = sqlsalary & " '" & Format(DgvSuperannuation.Rows(i).Cells(6).Value, "dd-MMM-yyyy").Replace("'", "''") & "' , "
                    sqlsalary = sqlsalary & " '" & Format(DgvSuperannuation.Rows(i).Cells(7).Value, "dd-MMM-yyyy").Replace("'", "''") & "' , "
                    sqlsalary = sqlsalary & " " & CDbl(IIf(IsDBNull(DgvSuperannuation.Rows(i).Cells(8).Value) = True, 0, DgvSuperannuation.Rows(i).Cells(8).Value.ToString)) & " , "
                    sqlsalary = sqlsalary & " " & CDbl(IIf(IsDBNull(DgvSuperannuation.Rows(i).Cells(9).Value) = True, 0, DgvSuperannuation.Rows(i).Cells(9).Value.ToString)) & " , "
                    sqlsalary = sqlsalary & " " & CDbl(IIf(IsDBNull(DgvSuperannuation.Rows(i).Cells(10).Value) = True, 0, DgvSuperannuation.Rows(i).Cells(10).Value.ToString)) & " , "
                    sqlsalary = sqlsalary & " " & CDbl(IIf(IsDBNull(DgvSuperannuation.Rows(i).Cells(11).Value) = True, 0, DgvSuperannuation.Rows(i).Cells(11).Value.ToString)) & " )"

                    Sqllst.Add(sqlsalary)

                Next


                ' Same completion rule as the update path: the message, clearing and closing
                ' happen only when the call returns True.
                If (ClsDLDataManager.executeTransaction(Sqllst) = True) Then
                    ShowMessage("Record Saved Successfully..", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    ClearTextField()
                    Me.Close()
                End If
        End Select

    End Sub

End Class

' Saves the revised salary form by turning its text boxes and three grids (allowances, ChapterVIA
' 80C and ChapterVIA others) into a list of SQL statements and passing the whole list to
' executeTransaction in one call. Button1's caption selects the mode. "update" rewrites the
' revised salary row named by SalaryidRevised and replaces its child rows. "save" inserts a new
' revised salary row under a fresh GUID, followed by its child rows. In both modes, blank key
' cells in the grids are filled before any SQL is built, and Option Compare Text makes every
' string comparison here, including the "Others" section checks, ignore case.
Option Compare Text

Imports System.Data.SqlClient
Imports DataAccessLayer.ClsDLDataManager
Imports GenricClass


Partial Public Class FrmSalaryDetailsRevised
    Inherits Telerik.WinControls.UI.RadForm


#Region " Buttons"

    ''' <summary>
    ''' Handles both saving and updating, depending on Button1's caption. Each branch fills missing
    ''' grid keys, queues statements into larr in a fixed order, and then runs larr once. A caption
    ''' that is neither "update" nor "save" leaves the method without doing anything.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' While any of the three detail panels is still open, their edits may not yet be in the
        ' grids, so the method stops with a message and builds no SQL.
        If PnlChapVIA80C.Visible = True Or PnlChapterVIAOthers.Visible = True Or PnlAllowances.Visible = True Then
            ShowMessage("First save the ChapterVIA and Allowances detail to Save the salary Details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub

        End If
        ' The caption is lowered, so "Update", "UPDATE" and "update" all take the update branch.
        Dim lStrtext As String = Button1.Text.ToLower
        Dim Substring As String
        Dim icnt As Integer
        Dim larr As ArrayList
        Dim lStr As String

        ' Update mode works on the existing revised record. Its salary id and current record flag
        ' come from form state that is set before this click.
        If lStrtext = "update" Then

            SalaryObject.Orgid = Orgid
            SalaryObject.Salaryid = SalaryidRevised
            ' SalaryRecordFlag decides below whether rows keep the flag 'A' or switch to 'U'.
            SalaryObject.RecordFlag = SalaryRecordFlag


            ' Rows added in the grid after loading can have empty key cells. Each empty cell is
            ' filled here: Orgid from the form, Salaryid from the record being updated, Rowid with
            ' a new GUID, and FinYear from finy. Cells that already hold a value are left
            ' unchanged.
            For icnt = 0 To DGVAllowances.RowCount - 1
                If Convert.ToString(DGVAllowances.Rows(icnt).Cells("Orgid").Value) = "" Then
                    DGVAllowances.Rows(icnt).Cells("Orgid").Value = Orgid
                End If
                If Convert.ToString(DGVAllowances.Rows(icnt).Cells("Salaryid").Value) = "" Then
                    DGVAllowances.Rows(icnt).Cells("Salaryid").Value = SalaryObject.Salaryid
                End If
                If Convert.ToString(DGVAllowances.Rows(icnt).Cells("Rowid").Value) = "" Then
                    DGVAllowances.Rows(icnt).Cells("Rowid").Value = Guid.NewGuid().ToString()
                End If
                ' The INSERT below runs CInt on FinYear, so a blank cell here would fail that
                ' conversion. Filling it with finy means new rows always carry a number.
                If Convert.ToString(DGVAllowances.Rows(icnt).Cells("FinYear").Value) = "" Then
                    DGVAllowances.Rows(icnt).Cells("FinYear").Value = finy
                End If

            Next icnt

            ' This is the same key filling for the 80C grid, which has no FinYear column. Its
            ' section cell is not defaulted, so a blank section stays blank and is later treated
            ' as a non-"Others" row.
            For icnt = 0 To DgvChapterVIA80C.RowCount - 1
                If Convert.ToString(DgvChapterVIA80C.Rows(icnt).Cells("ColumnOrgID80C").Value) = "" Then
                    DgvChapterVIA80C.Rows(icnt).Cells("ColumnOrgID80C").Value = Orgid
                End If
                If Convert.ToString(DgvChapterVIA80C.Rows(icnt).Cells("ColumnSalaryid80C").Value) = "" Then
                    DgvChapterVIA80C.Rows(icnt).Cells("ColumnSalaryid80C").Value = SalaryObject.Salaryid
                End If
                If Convert.ToString(DgvChapterVIA80C.Rows(icnt).Cells("ColumnRowid80C").Value) = "" Then
                    DgvChapterVIA80C.Rows(icnt).Cells("ColumnRowid80C").Value = Guid.NewGuid().ToString()
                End If
            Next icnt

            ' This is the same key filling for the others grid. A blank section here becomes
            ' "Others", so the row passes the "= Others" filter further down and is saved.
            For icnt = 0 To DgvChapterVIAOthers.RowCount - 1
                If Convert.ToString(DgvChapterVIAOthers.Rows(icnt).Cells("ColumnOrgIDOther").Value) = "" Then
                    DgvChapterVIAOthers.Rows(icnt).Cells("ColumnOrgIDOther").Value = Orgid
                End If
                If Convert.ToString(DgvChapterVIAOthers.Rows(icnt).Cells("ColumnSalaryidOther").Value) = "" Then
                    DgvChapterVIAOthers.Rows(icnt).Cells("ColumnSalaryidOther").Value = SalaryObject.Salaryid
                End If
                If Convert.ToString(DgvChapterVIAOthers.Rows(icnt).Cells("ColumnRowidOther").Value) = "" Then
                    DgvChapterVIAOthers.Rows(icnt).Cells("ColumnRowidOther").Value = Guid.NewGuid().ToString()
                End If
                If Convert.ToString(DgvChapterVIAOthers.Rows(icnt).Cells("ColumnSectionOther").Value) = "" Then
                    DgvChapterVIAOthers.Rows(icnt).Cells("ColumnSectionOther").Value = "Others"
                End If
            Next icnt

            ' larr collects every statement in run order. Nothing touches the database until
            ' executeTransaction receives the complete list.
            larr = New ArrayList
            lStr = ""
            ' Upper-casing the flag makes "a" and "A" both pick the first case. Any other value,
            ' including an empty flag or 'U', falls to Case Else.
            Substring = SalaryObject.RecordFlag.ToUpper
            Select Case Substring
                ' For a record still flagged 'A', the header and every re-inserted child row keep
                ' 'A', and the original tables are not touched.
                Case "A"
                    lStr = "Update EmployeesalaryDetailsRevised Set  "
                    ' Val reads the leading number in the text and returns 0 when there is none.
                    ' For example, "1500" gives 1500, "12.5abc" gives 12.5 and "" gives 0, so
                    ' empty boxes are stored as 0 rather than causing an error.
                    lStr += " fld1a = " & Val(TxtFld1a.Text) & " , "
                    lStr += " fld1b = " & Val(TxtFld1b.Text) & " , "
                    lStr += " fld1c = " & Val(TxtFld1c.Text) & " , "
                    lStr += " fld2 = " & Val(TxtFld2.Text) & " , "
                    lStr += " fld4b = " & Val(TxtFld4b.Text) & " , "
                    lStr += " fld4c = " & Val(TxtFld4c.Text) & " , "
                    lStr += " fld6 = " & Val(TxtFld6.Text) & " , "
                    lStr += " fld7 = " & Val(TxtFld7.Text) & " , "
                    lStr += " fld8 = " & Val(TxtFld8.Text) & " , "
                    lStr += " fld10 = " & Val(TxtFld10.Text) & " , "
                    lStr += " fld11 = " & Val(TxtFld11.Text) & " , "
                    lStr += " fld12 = " & Val(TxtFld12.Text) & " , "
                    lStr += " surcharge = " & Val(TxtSurcharge.Text) & " , "
                    lStr += " Ecess = " & Val(TxtEcess.Text) & " , "
                    lStr += " SHEC = " & Val(TxtSHEC.Text) & " , "
                    lStr += " fld13III = " & Val(TxtFld13III.Text) & " , "
                    lStr += " fld15 = " & Val(TxtFld15.Text) & " , "
                    lStr += " fld16 = " & Val(TxtFld16.Text) & " , "
                    lStr += " fld17 = " & Val(TxtFld17.Text) & " , "
                    lStr += " fld16Edit = " & Val(txtFld16Edit.Text) & " , "
                    lStr += " RecordFlag = 'A' "
                    ' The WHERE clause is keyed only on the salary id, so exactly the row loaded
                    ' into the form is updated.
                    lStr += " where salaryid='" & SalaryObject.Salaryid & "' "
                    larr.Add(lStr)

                    ' Child rows are replaced, not merged. All allowances for this salary id are
                    ' deleted first and every grid row is inserted again. The delete must come
                    ' before the inserts, or the new rows would be removed along with the old
                    ' ones.
                    lStr = " Delete from EmployeeAllowancesRevised where salaryid='" & SalaryObject.Salaryid.ToString & "' "
                    larr.Add(lStr)

                    ' The insert loop runs over every allowances row and reads its SalaryID from
                    ' the cell, not from SalaryObject. A row that already carried a different
                    ' salary id is therefore inserted under that id.
                    For icnt = 0 To DGVAllowances.Rows.Count - 1
                        lStr = "Insert into EmployeeAllowancesRevised ("
                        lStr += "Orgid,SalaryID,[RowID],Finyear,AllDesc,AllAmt,RecordFlag )"
                        lStr += " values("
                        ' Single quotes in text are doubled so the value stays inside its SQL
                        ' literal. For example, Children's fees becomes 'Children''s fees'.
                        lStr += " '" & DGVAllowances.Rows(icnt).Cells("Orgid").Value.ToString.Replace("'", "''") & "' ,"
                        lStr += " '" & DGVAllowances.Rows(icnt).Cells("SalaryID").Value.ToString.Replace("'", "''") & "' , "
                        lStr += " '" & DGVAllowances.Rows(icnt).Cells("Rowid").Value.ToString.Replace("'", "''") & "' , "
                        ' FinYear is written unquoted as an integer. Text that CInt cannot convert
                        ' throws an exception here, before executeTransaction is reached.
                        lStr += " " & CInt(DGVAllowances.Rows(icnt).Cells("FinYear").Value.ToString) & " , "
                        lStr += " '" & DGVAllowances.Rows(icnt).Cells("AllDesc").Value.ToString.Replace("'", "''") & "' , "
                        ' A DBNull amount is written as 0. Otherwise the cell text is converted
                        ' with CDbl and written unquoted.
                        lStr += " " & CDbl(IIf(IsDBNull(DGVAllowances.Rows(icnt).Cells("AllAmt").Value), 0, DGVAllowances.Rows(icnt).Cells("AllAmt").Value.ToString)) & " , "
                        lStr += " 'A' )"
                        larr.Add(lStr)
                    Next icnt

                    ' The 80C grid owns every ChapterVIA row whose section is not "Others", so
                    ' only that part of the table is cleared. The others rows are left for the
                    ' separate delete below.
                    lStr = " Delete from EmployeeChapVIADetailsRevised where salaryid='" & SalaryObject.Salaryid.ToString & "' and [Section]<>'Others' "
                    larr.Add(lStr)
                    For icnt = 0 To DgvChapterVIA80C.Rows.Count - 1

                        ' The 80C grid inserts only rows whose section is not "Others" (compared
                        ' without regard to case). A row marked "Others" in this grid is not
                        ' written by either loop.
                        If DgvChapterVIA80C.Rows(icnt).Cells("ColumnSection80C").Value.ToString <> "Others" Then
                            lStr = "Insert into EmployeeChapVIADetailsRevised ("
                            lStr += "Orgid,SalaryID,[RowID],GrossAmt,DeductibleAmt,QualifyingAmt,[Section],Description,RecordFlag )"
                            lStr += " values("
                            lStr += " '" & DgvChapterVIA80C.Rows(icnt).Cells("ColumnOrgID80C").Value.ToString.Replace("'", "''") & "' ,"
                            lStr += " '" & DgvChapterVIA80C.Rows(icnt).Cells("ColumnSalaryid80C").Value.ToString.Replace("'", "''") & "' , "
                            lStr += " '" & DgvChapterVIA80C.Rows(icnt).Cells("ColumnRowid80C").Value.ToString.Replace("'", "''") & "' , "
                            lStr += " " & CDbl(IIf(IsDBNull(DgvChapterVIA80C.Rows(icnt).Cells("ColumnGrossAmt80C").Value), 0, DgvChapterVIA80C.Rows(icnt).Cells("ColumnGrossAmt80C").Value.ToString)) & " , "
                            lStr += " " & CDbl(IIf(IsDBNull(DgvChapterVIA80C.Rows(icnt).Cells("ColumnDeductibleAmt80C").Value), 0, DgvChapterVIA80C.Rows(icnt).Cells("ColumnDeductibleAmt80C").Value.ToString)) & " , "
                            lStr += " " & CDbl(IIf(IsDBNull(DgvChapterVIA80C.Rows(icnt).Cells("ColumnQualifyingAmt80C").Value), 0, DgvChapterVIA80C.Rows(icnt).Cells("ColumnQualifyingAmt80C").Value.ToString)) & " , "
                            lStr += " '" & DgvChapterVIA80C.Rows(icnt).Cells("ColumnSection80C").Value.ToString.Replace("'", "''") & "' , "
                            lStr += " '" & DgvChapterVIA80C.Rows(icnt).Cells("ColumnDescription80C").Value.ToString.Replace("'", "''") & "' , "
                            lStr += " 'A' )"
                            larr.Add(lStr)
                        End If
                    Next icnt

                    ' The others grid owns the rows whose section is "Others". Deleting only those
                    ' keeps the 80C rows inserted just above.
                    lStr = " Delete from EmployeeChapVIADetailsRevised where salaryid='" & SalaryObject.Salaryid.ToString & "' and [Section]='Others' "
                    larr.Add(lStr)
                    For icnt = 0 To DgvChapterVIAOthers.Rows.Count - 1
                        ' Only rows whose section equals "Others" are inserted. Since blank
                        ' sections were defaulted to "Others" earlier, a row is skipped here only
                        ' if it names some other section.
                        If DgvChapterVIAOthers.Rows(icnt).Cells("ColumnSectionOther").Value.ToString = "Others" Then
                            lStr = "Insert into EmployeeChapVIADetailsRevised ("
                            lStr += "Orgid,SalaryID,[RowID],GrossAmt,DeductibleAmt,QualifyingAmt,[Section],Description,RecordFlag )"
                            lStr += " values("
                            lStr += " '" & DgvChapterVIAOthers.Rows(icnt).Cells("ColumnOrgIDOther").Value.ToString.Replace("'", "''") & "' ,"
                            lStr += " '" & DgvChapterVIAOthers.Rows(icnt).Cells("ColumnSalaryidOther").Value.ToString.Replace("'", "''") & "' , "
                            lStr += " '" & DgvChapterVIAOthers.Rows(icnt).Cells("ColumnRowidOther").Value.ToString.Replace("'", "''") & "' , "
                            lStr += " " & CDbl(IIf(IsDBNull(DgvChapterVIAOthers.Rows(icnt).Cells("ColumnGrossAmtOther").Value), 0, DgvChapterVIAOthers.Rows(icnt).Cells("ColumnGrossAmtOther").Value.ToString)) & " , "
                            lStr += " " & CDbl(IIf(IsDBNull(DgvChapterVIAOthers.Rows(icnt).Cells("ColumnDeductibleAmtOther").Value), 0, DgvChapterVIAOthers.Rows(icnt).Cells("ColumnDeductibleAmtOther").Value.ToString)) & " , "
                            lStr += " " & CDbl(IIf(IsDBNull(DgvChapterVIAOthers.Rows(icnt).Cells("ColumnQualifyingAmtOther").Value), 0, DgvChapterVIAOthers.Rows(icnt).Cells("ColumnQualifyingAmtOther").Value.ToString)) & " , "
                            lStr += " '" & DgvChapterVIAOthers.Rows(icnt).Cells("ColumnSectionOther").Value.ToString.Replace("'", "''") & "' , "
                            lStr += " '" & DgvChapterVIAOthers.Rows(icnt).Cells("ColumnDescriptionOther").Value.ToString.Replace("'", "''") & "' , "
                            lStr += " 'A' )"
                            larr.Add(lStr)
                        End If
                    Next icnt


                ' Any flag other than 'A' runs the same delete-and-insert sequence but writes 'U'
                ' on every row. It then also marks the matching rows in the original tables.
                Case Else

                    lStr = "Update EmployeesalaryDetailsRevised Set  "
                    lStr += " fld1a = " & Val(TxtFld1a.Text) & " , "
                    lStr += " fld1b = " & Val(TxtFld1b.Text) & " , "
                    lStr += " fld1c = " & Val(TxtFld1c.Text) & " , "
                    lStr += " fld2 = " & Val(TxtFld2.Text) & " , "
                    lStr += " fld4b = " & Val(TxtFld4b.Text) & " , "
                    lStr += " fld4c = " & Val(TxtFld4c.Text) & " , "
                    lStr += " fld6 = " & Val(TxtFld6.Text) & " , "
                    lStr += " fld7 = " & Val(TxtFld7.Text) & " , "
                    lStr += " fld8 = " & Val(TxtFld8.Text) & " , "
                    lStr += " fld10 = " & Val(TxtFld10.Text) & " , "
                    lStr += " fld11 = " & Val(TxtFld11.Text) & " , "
                    lStr += " fld12 = " & Val(TxtFld12.Text) & " , "
                    lStr += " surcharge = " & Val(TxtSurcharge.Text) & " , "
                    lStr += " Ecess = " & Val(TxtEcess.Text) & " , "
                    lStr += " SHEC = " & Val(TxtSHEC.Text) & " , "
                    lStr += " fld13III = " & Val(TxtFld13III.Text) & " , "
                    lStr += " fld15 = " & Val(TxtFld15.Text) & " , "
                    lStr += " fld16 = " & Val(TxtFld16.Text) & " , "
                    lStr += " fld17 = " & Val(TxtFld17.Text) & " , "
                    lStr += " fld16Edit = " & Val(txtFld16Edit.Text) & " , "
                    ' Setting the flag to 'U' on the revised header shows this record has been
                    ' updated rather than newly added.
                    lStr += " RecordFlag = 'U' "
                    lStr += " where salaryid='" & SalaryObject.Salaryid & "' "

                    larr.Add(lStr)

                    ' This is the same replace-all step as in the 'A' case. Only the RecordFlag
                    ' written on each inserted row differs.
                    lStr = " Delete from EmployeeAllowancesRevised where salaryid='" & SalaryObject.Salaryid.ToString & "' "
                    larr.Add(lStr)

                    For icnt = 0 To DGVAllowances.Rows.Count - 1
                        lStr = "Insert into EmployeeAllowancesRevised ("
                        lStr += "Orgid,SalaryID,[RowID],Finyear,AllDesc,AllAmt,RecordFlag )"
                        lStr += " values("
                        lStr += " '" & DGVAllowances.Rows(icnt).Cells("Orgid").Value.ToString.Replace("'", "''") & "' ,"
                        lStr += " '" & DGVAllowances.Rows(icnt).Cells("SalaryID").Value.ToString.Replace("'", "''") & "' , "
                        lStr += " '" & DGVAllowances.Rows(icnt).Cells("Rowid").Value.ToString.Replace("'", "''") & "' , "
                        lStr += " " & CInt(DGVAllowances.Rows(icnt).Cells("FinYear").Value.ToString) & " , "
                        lStr += " '" & DGVAllowances.Rows(icnt).Cells("AllDesc").Value.ToString.Replace("'", "''") & "' , "
                        lStr += " " & CDbl(IIf(IsDBNull(DGVAllowances.Rows(icnt).Cells("AllAmt").Value), 0, DGVAllowances.Rows(icnt).Cells("AllAmt").Value.ToString)) & " , "
                        lStr += " 'U' )"
                        larr.Add(lStr)
                    Next icnt

                    ' The same split by section as above applies here. This delete clears only the
                    ' non-"Others" rows before the 80C grid is written back.
                    lStr = " Delete from EmployeeChapVIADetailsRevised where salaryid='" & SalaryObject.Salaryid.ToString & "' and [Section]<>'Others' "
                    larr.Add(lStr)

                    For icnt = 0 To DgvChapterVIA80C.Rows.Count - 1

                        If DgvChapterVIA80C.Rows(icnt).Cells("ColumnSection80C").Value.ToString <> "Others" Then
                            lStr = "Insert into EmployeeChapVIADetailsRevised ("
                            lStr += "Orgid,SalaryID,[RowID],GrossAmt,DeductibleAmt,QualifyingAmt,[Section],Description,RecordFlag )"
                            lStr += " values("
                            lStr += " '" & DgvChapterVIA80C.Rows(icnt).Cells("ColumnOrgID80C").Value.ToString.Replace("'", "''") & "' ,"
                            lStr += " '" & DgvChapterVIA80C.Rows(icnt).Cells("ColumnSalaryid80C").Value.ToString.Replace("'", "''") & "' , "
                            lStr += " '" & DgvChapterVIA80C.Rows(icnt).Cells("ColumnRowid80C").Value.ToString.Replace("'", "''") & "' , "
                            lStr += " " & CDbl(IIf(IsDBNull(DgvChapterVIA80C.Rows(icnt).Cells("ColumnGrossAmt80C").Value), 0, DgvChapterVIA80C.Rows(icnt).Cells("ColumnGrossAmt80C").Value.ToString)) & " , "
                            lStr += " " & CDbl(IIf(IsDBNull(DgvChapterVIA80C.Rows(icnt).Cells("ColumnDeductibleAmt80C").Value), 0, DgvChapterVIA80C.Rows(icnt).Cells("ColumnDeductibleAmt80C").Value.ToString)) & " , "
                            lStr += " " & CDbl(IIf(IsDBNull(DgvChapterVIA80C.Rows(icnt).Cells("ColumnQualifyingAmt80C").Value), 0, DgvChapterVIA80C.Rows(icnt).Cells("ColumnQualifyingAmt80C").Value.ToString)) & " , "
                            lStr += " '" & DgvChapterVIA80C.Rows(icnt).Cells("ColumnSection80C").Value.ToString.Replace("'", "''") & "' , "
                            lStr += " '" & DgvChapterVIA80C.Rows(icnt).Cells("ColumnDescription80C").Value.ToString.Replace("'", "''") & "' , "
                            lStr += " 'U' )"
                            larr.Add(lStr)
                        End If
                    Next icnt

                    ' This delete clears only the "Others" rows before the others grid is written
                    ' back.
                    lStr = " Delete from EmployeeChapVIADetailsRevised where salaryid='" & SalaryObject.Salaryid.ToString & "' and [Section]='Others' "
                    larr.Add(lStr)

                    For icnt = 0 To DgvChapterVIAOthers.Rows.Count - 1
                        If DgvChapterVIAOthers.Rows(icnt).Cells("ColumnSectionOther").Value.ToString = "Others" Then
                            lStr = "Insert into EmployeeChapVIADetailsRevised ("
                            lStr += "Orgid,SalaryID,[RowID],GrossAmt,DeductibleAmt,QualifyingAmt,[Section],Description,RecordFlag )"
                            lStr += " values("
                            lStr += " '" & DgvChapterVIAOthers.Rows(icnt).Cells("ColumnOrgIDOther").Value.ToString.Replace("'", "''") & "' ,"
                            lStr += " '" & DgvChapterVIAOthers.Rows(icnt).Cells("ColumnSalaryidOther").Value.ToString.Replace("'", "''") & "' , "
                            lStr += " '" & DgvChapterVIAOthers.Rows(icnt).Cells("ColumnRowidOther").Value.ToString.Replace("'", "''") & "' , "
                            lStr += " " & CDbl(IIf(IsDBNull(DgvChapterVIAOthers.Rows(icnt).Cells("ColumnGrossAmtOther").Value), 0, DgvChapterVIAOthers.Rows(icnt).Cells("ColumnGrossAmtOther").Value.ToString)) & " , "
                            lStr += " " & CDbl(IIf(IsDBNull(DgvChapterVIAOthers.Rows(icnt).Cells("ColumnDeductibleAmtOther").Value), 0, DgvChapterVIAOthers.Rows(icnt).Cells("ColumnDeductibleAmtOther").Value.ToString)) & " , "
                            lStr += " " & CDbl(IIf(IsDBNull(DgvChapterVIAOthers.Rows(icnt).Cells("ColumnQualifyingAmtOther").Value), 0, DgvChapterVIAOthers.Rows(icnt).Cells("ColumnQualifyingAmtOther").Value.ToString)) & " , "
                            lStr += " '" & DgvChapterVIAOthers.Rows(icnt).Cells("ColumnSectionOther").Value.ToString.Replace("'", "''") & "' , "
                            lStr += " '" & DgvChapterVIAOthers.Rows(icnt).Cells("ColumnDescriptionOther").Value.ToString.Replace("'", "''") & "' , "
                            lStr += " 'U' )"
                            larr.Add(lStr)
                        End If
                    Next icnt

                    ' In the 'U' path, the non-revised EmployeesalaryDetails row with the same
                    ' salary id is also flagged 'U'. This runs in the same batch, after all the
                    ' revised-table statements.
                    lStr = "Update EmployeesalaryDetails Set RecordFlag='U' where salaryid='" & SalaryObject.Salaryid & "'"
                    larr.Add(lStr)


                    ' The non-revised EmployeeChapVIADetails rows for the salary id get the same
                    ' 'U' flag, whatever their section.
                    lStr = "Update EmployeeChapVIADetails Set RecordFlag='U' where salaryid='" & SalaryObject.Salaryid & "'"
                    larr.Add(lStr)
            End Select


            ' The success message is shown and the form cleared only when executeTransaction
            ' returns True. Otherwise the fields stay filled, and the user sees whatever that call
            ' reports.
            If executeTransaction(larr) Then
                ShowMessage("Record update Successfully..", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                ' The fields are cleared only after a successful run, so a failed update leaves
                ' the user's input in place to retry.
                ClearTextField()

            End If

        ElseIf lStrtext = "save" Then
            ' The delete button is enabled as soon as save mode starts, before the insert has been
            ' run.
            btnDelete.Enabled = True
            SalaryObject.Orgid = Orgid
            ' Each save creates a new salary id. The grid-filling loops below copy it into any
            ' empty Salaryid cell, so the child rows link to the new header.
            SalaryObject.Salaryid = System.Guid.NewGuid.ToString

            ' This looks up the newly generated id in EmployeesalaryDetails. Its result only
            ' decides whether a RowNo is computed below.
            Dim st As String = GetScalarValue("select * from EmployeesalaryDetails where salaryid='" & SalaryObject.Salaryid & "'")
            Dim rowno As Double
            ' The test passes whenever the lookup returns something other than Nothing, an empty
            ' string included. When it returns Nothing, rowno keeps its default of 0.
            If IsNothing(st) = False Or Len(st) > 0 Then
                Dim lStrSal As String = GetScalarValue("SELECT max(EmployeesalaryDetailsRevised.RowNo)FROM EmployeesalaryDetailsRevised")
                ' Len checks for an empty result, so an empty table counts as 0. For example, a
                ' current maximum of 41 gives 42, and an empty result gives 0 + 1 = 1.
                lStrSal = CInt(IIf(Len(lStrSal) < 1, 0, lStrSal)) + 1
                rowno = CDbl(lStrSal)
            Else

            End If

            ' These are the same blank-key fills as in update mode. Here the Salaryid cells
            ' receive the GUID generated above.
            For icnt = 0 To DGVAllowances.RowCount - 1
                If Convert.ToString(DGVAllowances.Rows(icnt).Cells("Orgid").Value) = "" Then
                    DGVAllowances.Rows(icnt).Cells("Orgid").Value = Orgid
                End If
                If Convert.ToString(DGVAllowances.Rows(icnt).Cells("Salaryid").Value) = "" Then
                    DGVAllowances.Rows(icnt).Cells("Salaryid").Value = SalaryObject.Salaryid
                End If
                If Convert.ToString(DGVAllowances.Rows(icnt).Cells("Rowid").Value) = "" Then
                    DGVAllowances.Rows(icnt).Cells("Rowid").Value = Guid.NewGuid().ToString()
                End If
                If Convert.ToString(DGVAllowances.Rows(icnt).Cells("FinYear").Value) = "" Then
                    DGVAllowances.Rows(icnt).Cells("FinYear").Value = finy
                End If

            Next icnt

            ' The 80C grid gets the org, salary and row ids. As in update mode, a blank section is
            ' not defaulted.
            For icnt = 0 To DgvChapterVIA80C.RowCount - 1
                If Convert.ToString(DgvChapterVIA80C.Rows(icnt).Cells("ColumnOrgID80C").Value) = "" Then
                    DgvChapterVIA80C.Rows(icnt).Cells("ColumnOrgID80C").Value = Orgid
                End If
                If Convert.ToString(DgvChapterVIA80C.Rows(icnt).Cells("ColumnSalaryid80C").Value) = "" Then
                    DgvChapterVIA80C.Rows(icnt).Cells("ColumnSalaryid80C").Value = SalaryObject.Salaryid
                End If
                If Convert.ToString(DgvChapterVIA80C.Rows(icnt).Cells("ColumnRowid80C").Value) = "" Then
                    DgvChapterVIA80C.Rows(icnt).Cells("ColumnRowid80C").Value = Guid.NewGuid().ToString()
                End If
            Next icnt

            ' The others grid gets the same ids, and a blank section is set to "Others" so the row
            ' is kept by the insert filter.
            For icnt = 0 To DgvChapterVIAOthers.RowCount - 1
                If Convert.ToString(DgvChapterVIAOthers.Rows(icnt).Cells("ColumnOrgIDOther").Value) = "" Then
                    DgvChapterVIAOthers.Rows(icnt).Cells("ColumnOrgIDOther").Value = Orgid
                End If
                If Convert.ToString(DgvChapterVIAOthers.Rows(icnt).Cells("ColumnSalaryidOther").Value) = "" Then
                    DgvChapterVIAOthers.Rows(icnt).Cells("ColumnSalaryidOther").Value = SalaryObject.Salaryid
                End If
                If Convert.ToString(DgvChapterVIAOthers.Rows(icnt).Cells("ColumnRowidOther").Value) = "" Then
                    DgvChapterVIAOthers.Rows(icnt).Cells("ColumnRowidOther").Value = Guid.NewGuid().ToString()
                End If
                If Convert.ToString(DgvChapterVIAOthers.Rows(icnt).Cells("ColumnSectionOther").Value) = "" Then
                    DgvChapterVIAOthers.Rows(icnt).Cells("ColumnSectionOther").Value = "Others"
                End If
            Next icnt

            ' The list starts with the header insert. Child inserts follow it in the same list, so
            ' executeTransaction receives the header before the rows that refer to its salary id.
            larr = New ArrayList
            lStr = ""
            ' The column list and the VALUES list below must stay in the same order, since values
            ' are matched to columns by position: 30 columns ending in RowNo and RecordFlag.
            lStr = "insert into EmployeesalaryDetailsRevised (Orgid, Empid, SalaryId, Finyear, fld1a, fld1b, fld1c, fld2, fld4b, fld4c, fld6, fld7, "
            lStr += " fld8, fld10, fld11, fld12, surcharge, Ecess, SHEC, fld13III, fld15, fld16, fld17, fld16Edit, CreatedBy, CreatedOn, LastUpdatedby, "
            lStr += " LastUpdatedon, [RowNo],RecordFlag ) Values ( "
            lStr += " '" & Orgid.ToString & "' , "
            lStr += " '" & empid.ToString & "' , "
            lStr += " '" & SalaryObject.Salaryid & "' , "
            ' The header takes its financial year from gCurrentFinyear, while blank FinYear cells
            ' in the allowances grid were filled from finy.
            lStr += " " & gCurrentFinyear & " , "
            lStr += " " & Val(TxtFld1a.Text) & " , "
            lStr += " " & Val(TxtFld1b.Text) & " , "
            lStr += " " & Val(TxtFld1c.Text) & " , "
            lStr += " " & Val(TxtFld2.Text) & " , "
            lStr += " " & Val(TxtFld4b.Text) & " , "
            lStr += " " & Val(TxtFld4c.Text) & " , "
            lStr += " " & Val(TxtFld6.Text) & " , "
            lStr += " " & Val(TxtFld7.Text) & " , "
            lStr += " " & Val(TxtFld8.Text) & " , "
            lStr += " " & Val(TxtFld10.Text) & " , "
            lStr += " " & Val(TxtFld11.Text) & " , "
            lStr += " " & Val(TxtFld12.Text) & " , "
            lStr += " " & Val(TxtSurcharge.Text) & " , "
            lStr += " " & Val(TxtEcess.Text) & " , "
            lStr += " " & Val(TxtSHEC.Text) & " , "
            lStr += " " & Val(TxtFld13III.Text) & " , "
            lStr += " " & Val(TxtFld15.Text) & " , "
            lStr += " " & Val(TxtFld16.Text) & " , "
            lStr += " " & Val(TxtFld17.Text) & " , "
            lStr += " " & Val(txtFld16Edit.Text) & " , "
            ' The current user id is written to both CreatedBy and LastUpdatedby, so a new record
            ' begins with the same creator and last editor.
            lStr += " '" & My.Settings.gCurrentUserID & "' , "
            ' CreatedOn and LastUpdatedon both get today's date, without a time, formatted by
            ' ConvertDateForSQL.
            lStr += " '" & ConvertDateForSQL(Now.Date.ToShortDateString) & "' , "
            lStr += " '" & My.Settings.gCurrentUserID & "' , "
            lStr += " '" & ConvertDateForSQL(Now.Date.ToShortDateString) & "' , "
            ' This is the RowNo worked out above: max + 1 when the lookup returned a value, and 0
            ' otherwise.
            lStr += " " & rowno & " , "
            ' A newly saved record always starts with RecordFlag 'A', which sends a later update
            ' of it down the 'A' case.
            lStr += " 'A'  )"
            larr.Add(lStr)
            Dim intx As Integer
            ' No delete is needed before these inserts because the salary id is brand new. Every
            ' allowances row is written with flag 'A'.
            For intx = 0 To DGVAllowances.Rows.Count - 1
                lStr = "Insert into EmployeeAllowancesRevised ("
                lStr += "Orgid,SalaryID,[RowID],Finyear,AllDesc,AllAmt,RecordFlag )"
                lStr += " values("
                lStr += " '" & DGVAllowances.Rows(intx).Cells("Orgid").Value.ToString.Replace("'", "''") & "' ,"
                lStr += " '" & DGVAllowances.Rows(intx).Cells("SalaryID").Value.ToString.Replace("'", "''") & "' , "
                lStr += " '" & DGVAllowances.Rows(intx).Cells("Rowid").Value.ToString.Replace("'", "''") & "' , "
                lStr += " " & CInt(DGVAllowances.Rows(intx).Cells("FinYear").Value.ToString) & " , "
                lStr += " '" & DGVAllowances.Rows(intx).Cells("AllDesc").Value.ToString.Replace("'", "''") & "' , "
                lStr += " " & CDbl(IIf(IsDBNull(DGVAllowances.Rows(intx).Cells("AllAmt").Value), 0, DGVAllowances.Rows(intx).Cells("AllAmt").Value.ToString)) & " , "
                lStr += " 'A' )"
                larr.Add(lStr)
            Next intx

            ' The 80C rows are inserted with the same non-"Others" filter as in update mode, so
            ' they later fall inside that mode's matching delete.
            For intx = 0 To DgvChapterVIA80C.Rows.Count - 1
                If DgvChapterVIA80C.Rows(intx).Cells("ColumnSection80C").Value.ToString <> "Others" Then
                    lStr = "Insert into EmployeeChapVIADetailsRevised ("
                    lStr += "Orgid,SalaryID,[RowID],GrossAmt,DeductibleAmt,QualifyingAmt,[Section],Description,RecordFlag )"
                    lStr += " values("
                    lStr += " '" & DgvChapterVIA80C.Rows(intx).Cells("ColumnOrgID80C").Value.ToString.Replace("'", "''") & "' ,"
                    lStr += " '" & DgvChapterVIA80C.Rows(intx).Cells("ColumnSalaryid80C").Value.ToString.Replace("'", "''") & "' , "
                    lStr += " '" & DgvChapterVIA80C.Rows(intx).Cells("ColumnRowid80C").Value.ToString.Replace("'", "''") & "' , "
                    lStr += " " & CDbl(IIf(IsDBNull(DgvChapterVIA80C.Rows(intx).Cells("ColumnGrossAmt80C").Value), 0, DgvChapterVIA80C.Rows(intx).Cells("ColumnGrossAmt80C").Value.ToString)) & " , "
                    lStr += " " & CDbl(IIf(IsDBNull(DgvChapterVIA80C.Rows(intx).Cells("ColumnDeductibleAmt80C").Value), 0, DgvChapterVIA80C.Rows(intx).Cells("ColumnDeductibleAmt80C").Value.ToString)) & " , "
                    lStr += " " & CDbl(IIf(IsDBNull(DgvChapterVIA80C.Rows(intx).Cells("ColumnQualifyingAmt80C").Value), 0, DgvChapterVIA80C.Rows(intx).Cells("ColumnQualifyingAmt80C").Value.ToString)) & " , "
                    lStr += " '" & DgvChapterVIA80C.Rows(intx).Cells("ColumnSection80C").Value.ToString.Replace("'", "''") & "' , "
                    lStr += " '" & DgvChapterVIA80C.Rows(intx).Cells("ColumnDescription80C").Value.ToString.Replace("'", "''") & "' , "
                    lStr += " 'A' )"
                    larr.Add(lStr)
                End If
            Next intx

            ' The others rows are inserted with the "Others" filter. This matches the
            ' section-based split the update path uses when it replaces them.
            For intx = 0 To DgvChapterVIAOthers.Rows.Count - 1
                If DgvChapterVIAOthers.Rows(intx).Cells("ColumnSectionOther").Value.ToString = "Others" Then
                    lStr = "Insert into EmployeeChapVIADetailsRevised ("
                    lStr += "Orgid,SalaryID,[RowID],GrossAmt,DeductibleAmt,QualifyingAmt,[Section],Description,RecordFlag )"
                    lStr += " values("
                    lStr += " '" & DgvChapterVIAOthers.Rows(intx).Cells("ColumnOrgIDOther").Value.ToString.Replace("'", "''") & "' ,"
                    lStr += " '" & DgvChapterVIAOthers.Rows(intx).Cells("ColumnSalaryidOther").Value.ToString.Replace("'", "''") & "' , "
                    lStr += " '" & DgvChapterVIAOthers.Rows(intx).Cells("ColumnRowidOther").Value.ToString.Replace("'", "''") & "' , "
                    lStr += " " & CDbl(IIf(IsDBNull(DgvChapterVIAOthers.Rows(intx).Cells("ColumnGrossAmtOther").Value), 0, DgvChapterVIAOthers.Rows(intx).Cells("ColumnGrossAmtOther").Value.ToString)) & " , "
                    lStr += " " & CDbl(IIf(IsDBNull(DgvChapterVIAOthers.Rows(intx).Cells("ColumnDeductibleAmtOther").Value), 0, DgvChapterVIAOthers.Rows(intx).Cells("ColumnDeductibleAmtOther").Value.ToString)) & " , "
                    lStr += " " & CDbl(IIf(IsDBNull(DgvChapterVIAOthers.Rows(intx).Cells("ColumnQualifyingAmtOther").Value), 0, DgvChapterVIAOthers.Rows(intx).Cells("ColumnQualifyingAmtOther").Value.ToString)) & " , "
                    lStr += " '" & DgvChapterVIAOthers.Rows(intx).Cells("ColumnSectionOther").Value.ToString.Replace("'", "''") & "' , "
                    lStr += " '" & DgvChapterVIAOthers.Rows(intx).Cells("ColumnDescriptionOther").Value.ToString.Replace("'", "''") & "' , "
                    lStr += " 'A' )"
                    larr.Add(lStr)
                End If
            Next intx

            ' The header and all child inserts go through one executeTransaction call. The form is
            ' cleared only when it returns True, so a failed save leaves the entered values on
            ' screen.
            If executeTransaction(larr) Then
                ShowMessage("Record Saved Successfully..", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                ClearTextField()
            End If

        End If
    End Sub

#End Region

End Class

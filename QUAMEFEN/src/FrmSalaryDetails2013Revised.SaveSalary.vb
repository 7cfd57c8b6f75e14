' Writes the salary form's figures and its six detail grids to the database, either as a new
' record or as an update of the record whose id the form already holds. A single click handler
' does it all: it checks the form, picks a mode from the button caption, stamps keys into blank
' grid cells, turns every value into SQL text, and hands the whole list to
' ClsDLDataManager.executeTransaction. The form-level fields SalaryidRevised and SalaryRecordFlag
' link the two modes, because a successful save sets them and switches the caption so the next
' click updates the same record. Option Compare Text makes every string comparison in this file
' ignore case, including the Select Case tests and the "Others" checks.
Option Compare Text
Imports Telerik.WinControls
Imports QUAMEFEN.Classes
Imports System.Data.SqlClient
Imports System.Math
Imports GenerateSelectionQuary
Imports Newtonsoft.Json
Imports Telerik.WinControls.UI
Imports DataAccessLayer

Partial Public Class FrmSalaryDetails2013Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Saves a new salary record or updates the current one. It first checks the panels and the PAN
    ''' placeholder rule, then fills missing keys in the six grids. It then builds every statement
    ''' for the header and child tables and runs them together through executeTransaction.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Saving is refused while any of the three entry panels is still open. The user has to
        ' save and close the Chapter VI-A and allowance panels first, as the message says.
        If PnlChapVIA80C.Visible = True Or PnlChapterVIAOthers.Visible = True Or PnlAllowances.Visible = True Then
            ' After this message the outer If has nothing left to do, so the method ends without
            ' filling or writing anything, and the grids keep their unsaved edits.
            ShowMessage("First save the ChapterVIA and Allowances detail to Save the salary Details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
        Else
            ' For these three placeholder values the Yes/No choice must not be "No". Any other PAN
            ' text skips the check entirely.
            Select Case Trim(TxtPAN.Text).ToString.ToUpper
                ' Trim runs before ToUpper, so spaces around the PAN text do not stop these
                ' placeholder values from matching.
                Case "PANINVALID", "PANNOTAVBL", "PANAPPLIED"
                    ' The comparison ignores case. Only the word "No", after trimming, blocks the
                    ' save, so an empty selection passes this check.
                    If Trim(CmbYesNo.Text).ToString.ToUpper = "NO".ToUpper Then
                        ShowMessage("Select Yes in case of invalid PAN ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        ' Focus moves to the Yes/No box so the user can change the choice and
                        ' click again, and the Exit Sub below leaves every grid and table
                        ' untouched.
                        CmbYesNo.Focus()
                        Exit Sub
                    End If
                Case Else
            End Select

            ' The button caption selects the mode, in any case. A caption other than "update" or
            ' "save" does nothing at all.
            Select Case Button1.Text.ToLower
                ' "Update" is the caption that a successful save sets at the end of this method,
                ' so this case runs for the record whose id is held in SalaryidRevised.
                Case "update"
                    ' These three fields are copied from form-level state before anything else.
                    ' Salaryid keys every Update and Delete below and fills blank Salaryid cells,
                    ' and RecordFlag chooses between the two statement branches further down.
                    ObjSalaryRevised.Orgid = Orgid
                    ObjSalaryRevised.Salaryid = SalaryidRevised
                    ObjSalaryRevised.RecordFlag = SalaryRecordFlag
                    ' Blank key cells are filled before the statements are built because the
                    ' Insert loops call Value.ToString on them, which needs a value.
                    ' Convert.ToString turns both Nothing and DBNull into "", so either counts as
                    ' blank. Rows that already carry ids keep them, so an existing row keeps its
                    ' RowID across the delete-and-reinsert.
                    Dim i As Integer
                    ' Cells are read by column name, so these loops depend on the allowance grid
                    ' having columns named Orgid, Salaryid, Rowid and FinYear.
                    For i = 0 To DGVAllowances.RowCount - 1
                        ' Orgid is the form-level organisation id, the same value copied into
                        ' ObjSalaryRevised above.
                        If Convert.ToString(DGVAllowances.Rows(i).Cells("Orgid").Value) = "" Then DGVAllowances.Rows(i).Cells("Orgid").Value = Orgid
                        ' New rows take the salary id of the record being updated, copied from
                        ' SalaryidRevised above.
                        If Convert.ToString(DGVAllowances.Rows(i).Cells("Salaryid").Value) = "" Then DGVAllowances.Rows(i).Cells("Salaryid").Value = ObjSalaryRevised.Salaryid
                        ' Each blank row gets its own new GUID string, so no two new rows share a
                        ' RowID within one save.
                        If Convert.ToString(DGVAllowances.Rows(i).Cells("Rowid").Value) = "" Then DGVAllowances.Rows(i).Cells("Rowid").Value = Guid.NewGuid.ToString
                        ' Allowance rows take finy, while the landlord, lender and superannuation
                        ' rows below take gCurrentFinyear, so the default year for a new row
                        ' depends on which grid it was entered in.
                        If Convert.ToString(DGVAllowances.Rows(i).Cells("FinYear").Value) = "" Then DGVAllowances.Rows(i).Cells("FinYear").Value = finy
                    Next
                    ' The 80C and Others grids get no Finyear because their Insert statement has
                    ' no Finyear column.
                    For i = 0 To DgvChapterVIA80C.RowCount - 1
                        ' The 80C grid is addressed by its designer column names, such as
                        ' ColumnOrgID80C, and not by the FieldName values that the panel-opening
                        ' handler binds to Dt80C.
                        If Convert.ToString(DgvChapterVIA80C.Rows(i).Cells("ColumnOrgID80C").Value) = "" Then DgvChapterVIA80C.Rows(i).Cells("ColumnOrgID80C").Value = Orgid
                        If Convert.ToString(DgvChapterVIA80C.Rows(i).Cells("ColumnSalaryid80C").Value) = "" Then DgvChapterVIA80C.Rows(i).Cells("ColumnSalaryid80C").Value = ObjSalaryRevised.Salaryid
                        If Convert.ToString(DgvChapterVIA80C.Rows(i).Cells("ColumnRowid80C").Value) = "" Then DgvChapterVIA80C.Rows(i).Cells("ColumnRowid80C").Value = Guid.NewGuid.ToString
                    Next

                    ' The Others grid is filled the same way as the 80C grid, with the section
                    ' default added as the last step for each row.
                    For i = 0 To DgvChapterVIAOthers.RowCount - 1
                        If Convert.ToString(DgvChapterVIAOthers.Rows(i).Cells("ColumnOrgIDOther").Value) = "" Then DgvChapterVIAOthers.Rows(i).Cells("ColumnOrgIDOther").Value = Orgid
                        If Convert.ToString(DgvChapterVIAOthers.Rows(i).Cells("ColumnSalaryidOther").Value) = "" Then DgvChapterVIAOthers.Rows(i).Cells("ColumnSalaryidOther").Value = ObjSalaryRevised.Salaryid
                        If Convert.ToString(DgvChapterVIAOthers.Rows(i).Cells("ColumnRowidOther").Value) = "" Then DgvChapterVIAOthers.Rows(i).Cells("ColumnRowidOther").Value = Guid.NewGuid.ToString
                        ' A blank section defaults to "Others" because the Others insert loop
                        ' writes only rows whose section equals "Others". Without this default, a
                        ' row left blank would be dropped without any message. Under Option
                        ' Compare Text the test ignores case.
                        If Convert.ToString(DgvChapterVIAOthers.Rows(i).Cells("ColumnSectionOther").Value) = "" Then DgvChapterVIAOthers.Rows(i).Cells("ColumnSectionOther").Value = "Others"
                    Next
                    ' Landlord, lender and superannuation rows take gCurrentFinyear when their
                    ' Finyear cell is blank.
                    For i = 0 To DgvLandLord.RowCount - 1
                        ' Landlord rows use the same plain column names as the allowance grid,
                        ' plus gCurrentFinyear as the default year.
                        If Convert.ToString(DgvLandLord.Rows(i).Cells("Orgid").Value) = "" Then DgvLandLord.Rows(i).Cells("Orgid").Value = Orgid
                        If Convert.ToString(DgvLandLord.Rows(i).Cells("Salaryid").Value) = "" Then DgvLandLord.Rows(i).Cells("Salaryid").Value = ObjSalaryRevised.Salaryid
                        If Convert.ToString(DgvLandLord.Rows(i).Cells("Finyear").Value) = "" Then DgvLandLord.Rows(i).Cells("Finyear").Value = gCurrentFinyear
                        If Convert.ToString(DgvLandLord.Rows(i).Cells("Rowid").Value) = "" Then DgvLandLord.Rows(i).Cells("Rowid").Value = Guid.NewGuid.ToString
                    Next
                    ' Lender rows get the same four keys as the landlord rows, again with
                    ' gCurrentFinyear as the default year.
                    For i = 0 To DgvLender.RowCount - 1
                        If Convert.ToString(DgvLender.Rows(i).Cells("Orgid").Value) = "" Then DgvLender.Rows(i).Cells("Orgid").Value = Orgid
                        If Convert.ToString(DgvLender.Rows(i).Cells("Salaryid").Value) = "" Then DgvLender.Rows(i).Cells("Salaryid").Value = ObjSalaryRevised.Salaryid
                        If Convert.ToString(DgvLender.Rows(i).Cells("Finyear").Value) = "" Then DgvLender.Rows(i).Cells("Finyear").Value = gCurrentFinyear
                        If Convert.ToString(DgvLender.Rows(i).Cells("Rowid").Value) = "" Then DgvLender.Rows(i).Cells("Rowid").Value = Guid.NewGuid.ToString
                    Next

                    ' Only the four key columns are filled here. The fund name, dates and amounts,
                    ' which the insert later reads by position, get no defaults.
                    For i = 0 To DgvSuperannuation.RowCount - 1
                        If Convert.ToString(DgvSuperannuation.Rows(i).Cells("Orgid").Value) = "" Then DgvSuperannuation.Rows(i).Cells("Orgid").Value = Orgid
                        If Convert.ToString(DgvSuperannuation.Rows(i).Cells("Salaryid").Value) = "" Then DgvSuperannuation.Rows(i).Cells("Salaryid").Value = ObjSalaryRevised.Salaryid
                        If Convert.ToString(DgvSuperannuation.Rows(i).Cells("Finyear").Value) = "" Then DgvSuperannuation.Rows(i).Cells("Finyear").Value = gCurrentFinyear

                        If Convert.ToString(DgvSuperannuation.Rows(i).Cells("Rowid").Value) = "" Then DgvSuperannuation.Rows(i).Cells("Rowid").Value = Guid.NewGuid.ToString
                    Next

                    ' Every statement is built into this list before anything is run. A conversion
                    ' error while building, such as CInt on a non-numeric FinYear, therefore
                    ' throws before any row is changed. The finished list is then handed to
                    ' executeTransaction as one batch.
                    Dim Oblist As New ArrayList
                    ' q is reassigned at the start of every statement and added to the list once
                    ' it is complete, so each list entry holds exactly one SQL statement.
                    Dim q As String = ""
                    ' SalaryRecordFlag must not be Nothing, since ToUpper is called on it. A
                    ' record flagged 'A' stays 'A' and writes 'A' on every child row. Any other
                    ' flag, blank included, takes the Case Else branch and writes 'U' instead.
                    Select Case ObjSalaryRevised.RecordFlag.ToUpper
                        ' 'A' is the flag that the save path writes on a new header, and this
                        ' branch keeps it on the header and on the allowance and Chapter VI-A
                        ' rows.
                        Case "A"
                            ' Only the columns set below are changed. Orgid, Empid, Finyear, RowNo
                            ' and the created and last-updated audit columns keep their stored
                            ' values. Every assignment ends with a comma except the last one
                            ' before the WHERE clause, which the SET list needs in order to parse.
                            q = "Update EmployeesalaryDetailsRevised Set  "
                            ' Val reads only the leading numeric part and returns 0 for blank
                            ' text. For example "1250.50" writes 1250.5, "12,500" writes 12, and
                            ' "" writes 0.
                            q = q + " fld1a = " & Val(TxtFld1a.Text) & " , "
                            q = q + " fld1b = " & Val(TxtFld1b.Text) & " , "
                            q = q + " fld1c = " & Val(TxtFld1c.Text) & " , "

                            q = q + " fld2 = " & Val(TxtFld2.Text) & " , "
                            q = q + " fld4b = " & Val(TxtFld4b.Text) & " , "
                            q = q + " fld4c = " & Val(TxtFld4c.Text) & " , "
                            ' fld6, fld8, fld10 and fld11 are read from boxes that the form's
                            ' TextChanged handler fills. They therefore store whatever that
                            ' handler last computed, including any rounding to tens applied to
                            ' TxtFld11.
                            q = q + " fld6 = " & Val(TxtFld6.Text) & " , "
                            q = q + " fld7 = " & Val(TxtFld7.Text) & " , "
                            q = q + " fld8 = " & Val(TxtFld8.Text) & " , "
                            q = q + " fld10 = " & Val(TxtFld10.Text) & " , "
                            q = q + " fld11 = " & Val(TxtFld11.Text) & " , "
                            ' fld12 comes from TxtFld12, which the TextChanged handler reads to
                            ' fill txtAftRebate but never writes.
                            q = q + " fld12 = " & Val(TxtFld12.Text) & " , "
                            ' Surcharge, Ecess and SHEC are taken straight from their boxes, and
                            ' nothing in this method checks them against the other totals.
                            q = q + " surcharge = " & Val(TxtSurcharge.Text) & " , "
                            q = q + " Ecess = " & Val(TxtEcess.Text) & " , "
                            q = q + " SHEC = " & Val(TxtSHEC.Text) & " , "
                            ' fld13III and fld15 to fld17 each come from their own box. Of these
                            ' boxes, only TxtFld13III is among those that raise the TextChanged
                            ' handler.
                            q = q + " fld13III = " & Val(TxtFld13III.Text) & " , "
                            q = q + " fld15 = " & Val(TxtFld15.Text) & " , "
                            q = q + " fld16 = " & Val(TxtFld16.Text) & " , "
                            q = q + " fld17 = " & Val(TxtFld17.Text) & " , "
                            ' fld16Edit comes from txtFld16Edit, a separate box from the TxtFld16
                            ' written just above, so the two columns can hold different numbers.
                            q = q + " fld16Edit = " & Val(txtFld16Edit.Text) & " , "
                            ' Rebate87A comes from TxtRebate. The after-rebate amount that the
                            ' handler shows in txtAftRebate is not written by this statement.
                            q = q + " Rebate87A = " & Val(TxtRebate.Text) & " , "
                            ' PrvEmpAmt comes from txtTaxSal, which the TextChanged handler also
                            ' adds into TxtFld6 and txtTotalSal.
                            q = q + " PrvEmpAmt = " & Val(txtTaxSal.Text) & " , "
                            q = q + " TotTaxDed = " & Val(txtWholeTax.Text) & " , "
                            q = q + " PrvTaxDed = " & Val(txtTaxDed.Text) & " , "
                            ' SelectedIndex 1 writes 'N'. Every other index, including -1 when
                            ' nothing is selected, writes 'Y'.
                            q = q + " PanFur = '" & IIf(CmbYesNo.SelectedIndex = 1, "N", "Y") & "' , "
                            ' fld337A reads TxtFld337A and not txt337Total. The TextChanged
                            ' handler fills txt337Total with the three salary parts minus TxtFld2.
                            q = q + " fld337A = " & Val(TxtFld337A.Text) & " , "
                            ' The flag is written as a literal here. RecordFlag on
                            ' ObjSalaryRevised is used only to choose this branch.
                            q = q & " RecordFlag = 'A' ,"
                            ' Concatenating the Boolean writes the text True or False into this
                            ' column.
                            q = q + " IsStandardDeduction = '" & ChkStandarddeduction.Checked & "' "
                            ' The same salary id appears in every WHERE clause of this batch, so
                            ' the header and all child tables are matched on one key.
                            q = q + " where salaryid='" & ObjSalaryRevised.Salaryid & "' "
                            ' The list keeps insertion order, and that order is the sequence
                            ' executeTransaction receives: the header first, then each table's
                            ' Delete followed by its Inserts.
                            Oblist.Add(q)

                            ' Each child table is replaced wholesale. Its Delete is queued before
                            ' its Inserts so that it does not remove the rows just added. Keep
                            ' this order when adding another table.
                            q = " Delete from EmployeeAllowancesRevised where salaryid='" & ObjSalaryRevised.Salaryid.ToString & "' "
                            ' There is no organisation or year filter, so every allowance row
                            ' stored under this salary id is removed before the grid's rows are
                            ' written back.
                            Oblist.Add(q)


                            Dim m As Integer
                            ' An empty grid skips this loop entirely, and the Delete above then
                            ' leaves the table with no allowance rows for this salary id.
                            For m = 0 To DGVAllowances.Rows.Count - 1
                                ' The column list and the value list that follows must stay in the
                                ' same order, seven columns ending with RecordFlag, because values
                                ' are matched to columns by position.
                                q = "Insert into EmployeeAllowancesRevised ("
                                q = q + "Orgid,SalaryID,[RowID],Finyear,AllDesc,AllAmt,RecordFlag )"
                                q = q + " values("
                                ' Replace doubles each apostrophe, so text such as A'B is written
                                ' as 'A''B' and stays a single SQL string literal.
                                q = q + " '" + DGVAllowances.Rows(m).Cells("Orgid").Value.ToString.Replace("'", "''") + "' ,"
                                q = q + " '" + DGVAllowances.Rows(m).Cells("SalaryID").Value.ToString.Replace("'", "''") + "' , "
                                q = q + " '" + DGVAllowances.Rows(m).Cells("Rowid").Value.ToString.Replace("'", "''") + "' , "
                                ' The year filled in above parses as an integer. Any other
                                ' non-integer text in this cell makes CInt throw.
                                q = q + " " & CInt(DGVAllowances.Rows(m).Cells("FinYear").Value.ToString) & " , "
                                ' AllDesc is not filled in above, so each allowance row must
                                ' already hold a description before saving.
                                q = q + " '" + DGVAllowances.Rows(m).Cells("AllDesc").Value.ToString.Replace("'", "''") + "' , "
                                ' IIf evaluates both branches, so ToString runs on the cell even
                                ' when it holds DBNull. A DBNull amount is written as 0. Any other
                                ' value must be text that parses as a number, or CDbl throws.
                                q = q + " " & CDbl(IIf(IsDBNull(DGVAllowances.Rows(m).Cells("AllAmt").Value), 0, DGVAllowances.Rows(m).Cells("AllAmt").Value.ToString)) & " , "
                                ' The trailing 'A' fills RecordFlag and matches the flag on the
                                ' header written at the top of this branch.
                                q = q + " 'A' )"
                                Oblist.Add(CStr(q))
                            Next


                            ' Both Chapter VI-A grids write into the same table and are told apart
                            ' by [Section]. Each Delete removes only its own half, so saving the
                            ' 80C rows never wipes the Others rows, and the reverse.
                            q = " Delete from EmployeeChapVIADetailsRevised where salaryid='" & ObjSalaryRevised.Salaryid.ToString & "' and [Section]<>'Others' "
                            Oblist.Add(q)
                            For m = 0 To DgvChapterVIA80C.Rows.Count - 1
                                ' Rows whose section is "Others" are skipped here because they are
                                ' written only from the Others grid further down. Writing them
                                ' from both grids would store them twice.
                                If DgvChapterVIA80C.Rows(m).Cells("ColumnSection80C").Value.ToString = "Others" Then
                                Else

                                    ' Nine columns are listed and nine values follow: three quoted
                                    ' keys, three unquoted amounts, then section, description and
                                    ' the flag.
                                    q = "Insert into EmployeeChapVIADetailsRevised ("
                                    q = q + "Orgid,SalaryID,[RowID],GrossAmt,DeductibleAmt,QualifyingAmt,[Section],Description,RecordFlag )"
                                    q = q + " values("
                                    ' The three key cells of each 80C row were filled above when
                                    ' blank. Like every text value here, they are quoted with
                                    ' apostrophes doubled.
                                    q = q + " '" + DgvChapterVIA80C.Rows(m).Cells("ColumnOrgID80C").Value.ToString.Replace("'", "''") + "' ,"
                                    q = q + " '" + DgvChapterVIA80C.Rows(m).Cells("ColumnSalaryid80C").Value.ToString.Replace("'", "''") + "' , "
                                    q = q + " '" + DgvChapterVIA80C.Rows(m).Cells("ColumnRowid80C").Value.ToString.Replace("'", "''") + "' , "
                                    ' Each amount goes through CDbl and is written without quotes.
                                    ' A cell holding empty text, which is not DBNull, would make
                                    ' CDbl throw while the list is still being built, before
                                    ' anything runs.
                                    q = q + " " & CDbl(IIf(IsDBNull(DgvChapterVIA80C.Rows(m).Cells("ColumnGrossAmt80C").Value), 0, DgvChapterVIA80C.Rows(m).Cells("ColumnGrossAmt80C").Value.ToString)) & " , "
                                    q = q + " " & CDbl(IIf(IsDBNull(DgvChapterVIA80C.Rows(m).Cells("ColumnDeductibleAmt80C").Value), 0, DgvChapterVIA80C.Rows(m).Cells("ColumnDeductibleAmt80C").Value.ToString)) & " , "
                                    q = q + " " & CDbl(IIf(IsDBNull(DgvChapterVIA80C.Rows(m).Cells("ColumnQualifyingAmt80C").Value), 0, DgvChapterVIA80C.Rows(m).Cells("ColumnQualifyingAmt80C").Value.ToString)) & " , "
                                    ' The section text written here is what the two Deletes test
                                    ' on the next save, so a row stays in the 80C half as long as
                                    ' its section is anything other than "Others".
                                    q = q + " '" + DgvChapterVIA80C.Rows(m).Cells("ColumnSection80C").Value.ToString.Replace("'", "''") + "' , "
                                    q = q + " '" + DgvChapterVIA80C.Rows(m).Cells("ColumnDescription80C").Value.ToString.Replace("'", "''") + "' , "
                                    q = q + " 'A' )"
                                    Oblist.Add(CStr(q))
                                End If
                            Next

                            ' This second Delete clears only the rows the first one kept, so
                            ' together the two remove every Chapter VI-A row for this salary id.
                            q = " Delete from EmployeeChapVIADetailsRevised where salaryid='" & ObjSalaryRevised.Salaryid.ToString & "' and [Section]='Others' "
                            Oblist.Add(q)
                            For m = 0 To DgvChapterVIAOthers.Rows.Count - 1
                                ' Only rows whose section is "Others" are written from this grid.
                                ' A row in it carrying any other section is not saved.
                                If DgvChapterVIAOthers.Rows(m).Cells("ColumnSectionOther").Value.ToString = "Others" Then

                                    ' This is the same nine-column insert as the 80C loop, fed
                                    ' from the Others grid's column names.
                                    q = "Insert into EmployeeChapVIADetailsRevised ("
                                    q = q + "Orgid,SalaryID,[RowID],GrossAmt,DeductibleAmt,QualifyingAmt,[Section],Description,RecordFlag )"
                                    q = q + " values("
                                    ' The key cells come from the Others grid's own columns,
                                    ' filled above earlier in the same click.
                                    q = q + " '" + DgvChapterVIAOthers.Rows(m).Cells("ColumnOrgIDOther").Value.ToString.Replace("'", "''") + "' ,"
                                    q = q + " '" + DgvChapterVIAOthers.Rows(m).Cells("ColumnSalaryidOther").Value.ToString.Replace("'", "''") + "' , "
                                    q = q + " '" + DgvChapterVIAOthers.Rows(m).Cells("ColumnRowidOther").Value.ToString.Replace("'", "''") + "' , "
                                    q = q + " " & CDbl(IIf(IsDBNull(DgvChapterVIAOthers.Rows(m).Cells("ColumnGrossAmtOther").Value), 0, DgvChapterVIAOthers.Rows(m).Cells("ColumnGrossAmtOther").Value.ToString)) & " , "
                                    q = q + " " & CDbl(IIf(IsDBNull(DgvChapterVIAOthers.Rows(m).Cells("ColumnDeductibleAmtOther").Value), 0, DgvChapterVIAOthers.Rows(m).Cells("ColumnDeductibleAmtOther").Value.ToString)) & " , "
                                    q = q + " " & CDbl(IIf(IsDBNull(DgvChapterVIAOthers.Rows(m).Cells("ColumnQualifyingAmtOther").Value), 0, DgvChapterVIAOthers.Rows(m).Cells("ColumnQualifyingAmtOther").Value.ToString)) & " , "
                                    ' The section written is the cell's own text, so it keeps
                                    ' whatever case the cell holds, since the test above ignores
                                    ' case.
                                    q = q + " '" + DgvChapterVIAOthers.Rows(m).Cells("ColumnSectionOther").Value.ToString.Replace("'", "''") + "' , "
                                    q = q + " '" + DgvChapterVIAOthers.Rows(m).Cells("ColumnDescriptionOther").Value.ToString.Replace("'", "''") + "' , "
                                    q = q + " 'A' )"
                                    Oblist.Add(CStr(q))
                                End If
                            Next

                            ' The landlord, lender and superannuation inserts below list no
                            ' RecordFlag column, so those rows are written the same way in either
                            ' branch.
                            q = " Delete from EmployeeHRAWithLandLordPANRevised where salaryid='" & ObjSalaryRevised.Salaryid.ToString & "' "
                            Oblist.Add(q)
                            For m = 0 To DgvLandLord.Rows.Count - 1
                                q = "Insert into EmployeeHRAWithLandLordPANRevised ("
                                ' Six columns and no flag. LandLordPAN and LandLordName are text
                                ' and are quoted with apostrophes doubled, like the keys.
                                q = q + "Orgid,SalaryID,[RowID],Finyear,LandLordPAN,LandLordName)"
                                q = q + " values("
                                q = q + " '" + DgvLandLord.Rows(m).Cells("Orgid").Value.ToString.Replace("'", "''") + "' ,"
                                q = q + " '" + DgvLandLord.Rows(m).Cells("SalaryID").Value.ToString.Replace("'", "''") + "' , "
                                q = q + " '" + DgvLandLord.Rows(m).Cells("Rowid").Value.ToString.Replace("'", "''") + "' , "
                                ' Finyear is written unquoted as an integer, so the cell must hold
                                ' whole-number text.
                                q = q + " " & CInt(DgvLandLord.Rows(m).Cells("FinYear").Value.ToString) & " , "
                                ' The landlord cells are read as LandLordPan and LandLordName, so
                                ' the grid must expose columns with those names.
                                q = q + " '" + DgvLandLord.Rows(m).Cells("LandLordPan").Value.ToString.Replace("'", "''") + "' , "
                                q = q + " '" + DgvLandLord.Rows(m).Cells("LandLordName").Value.ToString.Replace("'", "''") + "' )"
                                Oblist.Add(CStr(q))
                            Next

                            ' Lender rows are replaced wholesale the same way: the Delete first,
                            ' then one Insert per grid row.
                            q = " Delete from EmployeeHousePropertyLenderPANRevised where salaryid='" & ObjSalaryRevised.Salaryid.ToString & "' "
                            Oblist.Add(q)
                            For m = 0 To DgvLender.Rows.Count - 1
                                q = "Insert into EmployeeHousePropertyLenderPANRevised ("
                                q = q + "Orgid,SalaryID,[RowID],Finyear,LenderPAN,LenderName)"
                                q = q + " values("
                                q = q + " '" + DgvLender.Rows(m).Cells("Orgid").Value.ToString.Replace("'", "''") + "' ,"
                                q = q + " '" + DgvLender.Rows(m).Cells("SalaryID").Value.ToString.Replace("'", "''") + "' , "
                                q = q + " '" + DgvLender.Rows(m).Cells("Rowid").Value.ToString.Replace("'", "''") + "' , "
                                q = q + " " & CInt(DgvLender.Rows(m).Cells("FinYear").Value.ToString) & " , "
                                ' LenderPan and LenderName are text columns and, like the landlord
                                ' fields, are quoted with apostrophes doubled.
                                q = q + " '" + DgvLender.Rows(m).Cells("LenderPan").Value.ToString.Replace("'", "''") + "' , "
                                q = q + " '" + DgvLender.Rows(m).Cells("LenderName").Value.ToString.Replace("'", "''") + "' )"
                                Oblist.Add(CStr(q))
                            Next

                            q = " Delete from EmployeeSuperAnnuationAdditionalRevised where salaryid='" & ObjSalaryRevised.Salaryid.ToString & "' "
                            Oblist.Add(q)

                            For m = 0 To DgvSuperannuation.Rows.Count - 1
                                q = "Insert into EmployeeSuperAnnuationAdditionalRevised ("
                                ' Eleven columns are listed across these two lines, and the eleven
                                ' values below fill them in order: four keys, the fund name, two
                                ' dates and four amounts.
                                q = q + "Orgid,SalaryID,[RowID],Finyear,NameSuperannuationFund,Datefrom,DateTo,"
                                q = q + " AmtPrincipalSuper,AvgRateTaxProceedingThreeYrs,AmtDeductionSuper,GrossTotIncome)"
                                q = q + " values("
                                q = q + " '" + DgvSuperannuation.Rows(m).Cells("Orgid").Value.ToString.Replace("'", "''") + "' ,"
                                q = q + " '" + DgvSuperannuation.Rows(m).Cells("SalaryID").Value.ToString.Replace("'", "''") + "' , "
                                q = q + " '" + DgvSuperannuation.Rows(m).Cells("Rowid").Value.ToString.Replace("'", "''") + "' , "
                                q = q + " " & CInt(DgvSuperannuation.Rows(m).Cells("FinYear").Value.ToString) & " , "
                                ' The superannuation fields after FinYear are read by column
                                ' position, 5 to 11, not by name. Reordering the grid's columns
                                ' changes which value lands in which database field.
                                q = q + " '" + DgvSuperannuation.Rows(m).Cells(5).Value.ToString.Replace("'", "''") + "' , "
                                ' The dd-MMM-yyyy format writes the month as an abbreviated name,
                                ' so the server cannot read day and month the wrong way round.
                                q = q + " '" + Format(DgvSuperannuation.Rows(m).Cells(6).Value, "dd-MMM-yyyy") + "' , "
                                ' DateTo is formatted with the same dd-MMM-yyyy pattern as
                                ' Datefrom.
                                q = q + " '" + Format(DgvSuperannuation.Rows(m).Cells(7).Value, "dd-MMM-yyyy") + "' , "
                                ' Cells 8 to 11 fill AmtPrincipalSuper,
                                ' AvgRateTaxProceedingThreeYrs, AmtDeductionSuper and
                                ' GrossTotIncome in that order, and a DBNull cell becomes 0.
                                q = q + " " & CDbl(IIf(IsDBNull(DgvSuperannuation.Rows(m).Cells(8).Value), 0, DgvSuperannuation.Rows(m).Cells(8).Value.ToString)) & " , "
                                q = q + " " & CDbl(IIf(IsDBNull(DgvSuperannuation.Rows(m).Cells(9).Value), 0, DgvSuperannuation.Rows(m).Cells(9).Value.ToString)) & " , "
                                q = q + " " & CDbl(IIf(IsDBNull(DgvSuperannuation.Rows(m).Cells(10).Value), 0, DgvSuperannuation.Rows(m).Cells(10).Value.ToString)) & " , "
                                q = q + " " & CDbl(IIf(IsDBNull(DgvSuperannuation.Rows(m).Cells(11).Value), 0, DgvSuperannuation.Rows(m).Cells(11).Value.ToString)) & " )"
                                Oblist.Add(CStr(q))
                            Next

                        ' Any flag other than 'A', including 'U' or blank, comes here. The
                        ' statements match the 'A' branch except for the flags written and the two
                        ' extra Updates at the end.
                        Case Else
                            ' The SET list mirrors the 'A' branch column for column, so a column
                            ' added to one branch must also be added to the other.
                            q = "Update EmployeesalaryDetailsRevised Set  "
                            q = q + " fld1a = " & Val(TxtFld1a.Text) & " , "
                            q = q + " fld1b = " & Val(TxtFld1b.Text) & " , "
                            q = q + " fld1c = " & Val(TxtFld1c.Text) & " , "
                            q = q + " fld2 = " & Val(TxtFld2.Text) & " , "
                            q = q + " fld4b = " & Val(TxtFld4b.Text) & " , "
                            q = q + " fld4c = " & Val(TxtFld4c.Text) & " , "
                            q = q + " fld6 = " & Val(TxtFld6.Text) & " , "
                            q = q + " fld7 = " & Val(TxtFld7.Text) & " , "
                            q = q + " fld8 = " & Val(TxtFld8.Text) & " , "
                            q = q + " fld10 = " & Val(TxtFld10.Text) & " , "
                            q = q + " fld11 = " & Val(TxtFld11.Text) & " , "
                            q = q + " fld12 = " & Val(TxtFld12.Text) & " , "
                            q = q + " surcharge = " & Val(TxtSurcharge.Text) & " , "
                            q = q + " Ecess = " & Val(TxtEcess.Text) & " , "
                            q = q + " SHEC = " & Val(TxtSHEC.Text) & " , "
                            q = q + " fld13III = " & Val(TxtFld13III.Text) & " , "

                            q = q + " fld15 = " & Val(TxtFld15.Text) & " , "
                            q = q + " fld16 = " & Val(TxtFld16.Text) & " , "
                            q = q + " fld17 = " & Val(TxtFld17.Text) & " , "
                            q = q + " fld16Edit = " & Val(txtFld16Edit.Text) & " , "
                            q = q + " Rebate87A = " & Val(TxtRebate.Text) & " , "
                            q = q + " PrvEmpAmt = " & Val(txtTaxSal.Text) & " , "
                            q = q + " TotTaxDed = " & Val(txtWholeTax.Text) & " , "
                            q = q + " PrvTaxDed = " & Val(txtTaxDed.Text) & " , "
                            q = q + " PanFur = '" & IIf(CmbYesNo.SelectedIndex = 1, "N", "Y") & "' , "
                            q = q + " fld337A = " & Val(TxtFld337A.Text) & " , "
                            ' From here on the header carries 'U', and the allowance and Chapter
                            ' VI-A rows below are written with 'U' to match.
                            q = q & " RecordFlag = 'U' ,"
                            ' CInt(True) is -1 in Visual Basic, so a checked box writes -1 and an
                            ' unchecked box writes 0.
                            q = q + " IsStandardDeduction = '" & CInt(ChkStandarddeduction.Checked) & "' "
                            q = q + " where salaryid='" & ObjSalaryRevised.Salaryid & "' "
                            Oblist.Add(q)

                            ' The child-table work repeats the 'A' branch step for step, with each
                            ' table's Delete queued before its Inserts.
                            q = " Delete from EmployeeAllowancesRevised where salaryid='" & ObjSalaryRevised.Salaryid.ToString & "' "
                            Oblist.Add(q)


                            Dim m As Integer
                            For m = 0 To DGVAllowances.Rows.Count - 1
                                q = "Insert into EmployeeAllowancesRevised ("
                                q = q + "Orgid,SalaryID,[RowID],Finyear,AllDesc,AllAmt,RecordFlag )"
                                q = q + " values("
                                q = q + " '" + DGVAllowances.Rows(m).Cells("Orgid").Value.ToString.Replace("'", "''") + "' ,"
                                q = q + " '" + DGVAllowances.Rows(m).Cells("SalaryID").Value.ToString.Replace("'", "''") + "' , "
                                q = q + " '" + DGVAllowances.Rows(m).Cells("Rowid").Value.ToString.Replace("'", "''") + "' , "
                                q = q + " " & CInt(DGVAllowances.Rows(m).Cells("FinYear").Value.ToString) & " , "
                                q = q + " '" + DGVAllowances.Rows(m).Cells("AllDesc").Value.ToString.Replace("'", "''") + "' , "
                                q = q + " " & CDbl(IIf(IsDBNull(DGVAllowances.Rows(m).Cells("AllAmt").Value), 0, DGVAllowances.Rows(m).Cells("AllAmt").Value.ToString)) & " , "
                                ' The 'U' flag here matches the flag written on the salary header
                                ' above.
                                q = q + " 'U' )"
                                Oblist.Add(CStr(q))
                            Next

                            ' This branch splits the Chapter VI-A table the same way: the 80C half
                            ' first, then the Others half.
                            q = " Delete from EmployeeChapVIADetailsRevised where salaryid='" & ObjSalaryRevised.Salaryid.ToString & "' and [Section]<>'Others' "
                            Oblist.Add(q)
                            For m = 0 To DgvChapterVIA80C.Rows.Count - 1
                                If DgvChapterVIA80C.Rows(m).Cells("ColumnSection80C").Value.ToString = "Others" Then
                                Else

                                    q = "Insert into EmployeeChapVIADetailsRevised ("
                                    q = q + "Orgid,SalaryID,[RowID],GrossAmt,DeductibleAmt,QualifyingAmt,[Section],Description,RecordFlag )"
                                    q = q + " values("
                                    q = q + " '" + DgvChapterVIA80C.Rows(m).Cells("ColumnOrgID80C").Value.ToString.Replace("'", "''") + "' ,"
                                    q = q + " '" + DgvChapterVIA80C.Rows(m).Cells("ColumnSalaryid80C").Value.ToString.Replace("'", "''") + "' , "
                                    q = q + " '" + DgvChapterVIA80C.Rows(m).Cells("ColumnRowid80C").Value.ToString.Replace("'", "''") + "' , "
                                    q = q + " " & CDbl(IIf(IsDBNull(DgvChapterVIA80C.Rows(m).Cells("ColumnGrossAmt80C").Value), 0, DgvChapterVIA80C.Rows(m).Cells("ColumnGrossAmt80C").Value.ToString)) & " , "
                                    q = q + " " & CDbl(IIf(IsDBNull(DgvChapterVIA80C.Rows(m).Cells("ColumnDeductibleAmt80C").Value), 0, DgvChapterVIA80C.Rows(m).Cells("ColumnDeductibleAmt80C").Value.ToString)) & " , "
                                    q = q + " " & CDbl(IIf(IsDBNull(DgvChapterVIA80C.Rows(m).Cells("ColumnQualifyingAmt80C").Value), 0, DgvChapterVIA80C.Rows(m).Cells("ColumnQualifyingAmt80C").Value.ToString)) & " , "
                                    q = q + " '" + DgvChapterVIA80C.Rows(m).Cells("ColumnSection80C").Value.ToString.Replace("'", "''") + "' , "
                                    q = q + " '" + DgvChapterVIA80C.Rows(m).Cells("ColumnDescription80C").Value.ToString.Replace("'", "''") + "' , "
                                    ' Chapter VI-A rows from the 80C grid are also flagged 'U' in
                                    ' this branch.
                                    q = q + " 'U' )"
                                    Oblist.Add(CStr(q))
                                End If
                            Next

                            q = " Delete from EmployeeChapVIADetailsRevised where salaryid='" & ObjSalaryRevised.Salaryid.ToString & "' and [Section]='Others' "
                            Oblist.Add(q)
                            For m = 0 To DgvChapterVIAOthers.Rows.Count - 1
                                If DgvChapterVIAOthers.Rows(m).Cells("ColumnSectionOther").Value.ToString = "Others" Then

                                    q = "Insert into EmployeeChapVIADetailsRevised ("
                                    q = q + "Orgid,SalaryID,[RowID],GrossAmt,DeductibleAmt,QualifyingAmt,[Section],Description,RecordFlag )"
                                    q = q + " values("
                                    q = q + " '" + DgvChapterVIAOthers.Rows(m).Cells("ColumnOrgIDOther").Value.ToString.Replace("'", "''") + "' ,"
                                    q = q + " '" + DgvChapterVIAOthers.Rows(m).Cells("ColumnSalaryidOther").Value.ToString.Replace("'", "''") + "' , "
                                    q = q + " '" + DgvChapterVIAOthers.Rows(m).Cells("ColumnRowidOther").Value.ToString.Replace("'", "''") + "' , "
                                    q = q + " " & CDbl(IIf(IsDBNull(DgvChapterVIAOthers.Rows(m).Cells("ColumnGrossAmtOther").Value), 0, DgvChapterVIAOthers.Rows(m).Cells("ColumnGrossAmtOther").Value.ToString)) & " , "
                                    q = q + " " & CDbl(IIf(IsDBNull(DgvChapterVIAOthers.Rows(m).Cells("ColumnDeductibleAmtOther").Value), 0, DgvChapterVIAOthers.Rows(m).Cells("ColumnDeductibleAmtOther").Value.ToString)) & " , "
                                    q = q + " " & CDbl(IIf(IsDBNull(DgvChapterVIAOthers.Rows(m).Cells("ColumnQualifyingAmtOther").Value), 0, DgvChapterVIAOthers.Rows(m).Cells("ColumnQualifyingAmtOther").Value.ToString)) & " , "
                                    q = q + " '" + DgvChapterVIAOthers.Rows(m).Cells("ColumnSectionOther").Value.ToString.Replace("'", "''") + "' , "
                                    q = q + " '" + DgvChapterVIAOthers.Rows(m).Cells("ColumnDescriptionOther").Value.ToString.Replace("'", "''") + "' , "
                                    ' Others rows get 'U' as well, so after the batch runs every
                                    ' Chapter VI-A row for this salary id carries the same flag.
                                    q = q + " 'U' )"
                                    Oblist.Add(CStr(q))
                                End If
                            Next

                            ' Landlord rows are rebuilt exactly as in the 'A' branch, with no flag
                            ' column.
                            q = " Delete from EmployeeHRAWithLandLordPANRevised where salaryid='" & ObjSalaryRevised.Salaryid.ToString & "' "
                            Oblist.Add(q)
                            For m = 0 To DgvLandLord.Rows.Count - 1
                                q = "Insert into EmployeeHRAWithLandLordPANRevised ("
                                q = q + "Orgid,SalaryID,[RowID],Finyear,LandLordPAN,LandLordName)"
                                q = q + " values("
                                q = q + " '" + DgvLandLord.Rows(m).Cells("Orgid").Value.ToString.Replace("'", "''") + "' ,"
                                q = q + " '" + DgvLandLord.Rows(m).Cells("SalaryID").Value.ToString.Replace("'", "''") + "' , "
                                q = q + " '" + DgvLandLord.Rows(m).Cells("Rowid").Value.ToString.Replace("'", "''") + "' , "
                                q = q + " " & CInt(DgvLandLord.Rows(m).Cells("FinYear").Value.ToString) & " , "
                                q = q + " '" + DgvLandLord.Rows(m).Cells("LandLordPan").Value.ToString.Replace("'", "''") + "' , "
                                q = q + " '" + DgvLandLord.Rows(m).Cells("LandLordName").Value.ToString.Replace("'", "''") + "' )"
                                Oblist.Add(CStr(q))
                            Next
                            ' Lender rows are cleared and rewritten the same way as in the 'A'
                            ' branch.
                            q = " Delete from EmployeeHousePropertyLenderPANRevised where salaryid='" & ObjSalaryRevised.Salaryid.ToString & "' "
                            Oblist.Add(q)
                            For m = 0 To DgvLender.Rows.Count - 1
                                q = "Insert into EmployeeHousePropertyLenderPANRevised ("
                                q = q + "Orgid,SalaryID,[RowID],Finyear,LenderPAN,LenderName)"
                                q = q + " values("
                                q = q + " '" + DgvLender.Rows(m).Cells("Orgid").Value.ToString.Replace("'", "''") + "' ,"
                                q = q + " '" + DgvLender.Rows(m).Cells("SalaryID").Value.ToString.Replace("'", "''") + "' , "
                                q = q + " '" + DgvLender.Rows(m).Cells("Rowid").Value.ToString.Replace("'", "''") + "' , "
                                q = q + " " & CInt(DgvLender.Rows(m).Cells("FinYear").Value.ToString) & " , "
                                q = q + " '" + DgvLender.Rows(m).Cells("LenderPan").Value.ToString.Replace("'", "''") + "' , "
                                q = q + " '" + DgvLender.Rows(m).Cells("LenderName").Value.ToString.Replace("'", "''") + "' )"
                                Oblist.Add(CStr(q))
                            Next
                            ' Superannuation rows are cleared and rewritten last among the child
                            ' tables, just before the two extra flag updates.
                            q = " Delete from EmployeeSuperAnnuationAdditionalRevised where salaryid='" & ObjSalaryRevised.Salaryid.ToString & "' "
                            Oblist.Add(q)

                            ' Positions 5 to 11 again supply the fund name, dates and amounts, so
                            ' this loop shares the column-order dependency of the 'A' branch.
                            For m = 0 To DgvSuperannuation.Rows.Count - 1
                                q = "Insert into EmployeeSuperAnnuationAdditionalRevised ("
                                q = q + "Orgid,SalaryID,[RowID],Finyear,NameSuperannuationFund,Datefrom,DateTo,"
                                q = q + " AmtPrincipalSuper,AvgRateTaxProceedingThreeYrs,AmtDeductionSuper,GrossTotIncome)"
                                q = q + " values("
                                q = q + " '" + DgvSuperannuation.Rows(m).Cells("Orgid").Value.ToString.Replace("'", "''") + "' ,"
                                q = q + " '" + DgvSuperannuation.Rows(m).Cells("SalaryID").Value.ToString.Replace("'", "''") + "' , "
                                q = q + " '" + DgvSuperannuation.Rows(m).Cells("Rowid").Value.ToString.Replace("'", "''") + "' , "
                                q = q + " " & CInt(DgvSuperannuation.Rows(m).Cells("FinYear").Value.ToString) & " , "
                                q = q + " '" + DgvSuperannuation.Rows(m).Cells(5).Value.ToString.Replace("'", "''") + "' , "
                                q = q + " '" + Format(DgvSuperannuation.Rows(m).Cells(6).Value, "dd-MMM-yyyy") + "' , "
                                q = q + " '" + Format(DgvSuperannuation.Rows(m).Cells(7).Value, "dd-MMM-yyyy") + "' , "
                                q = q + " " & CDbl(IIf(IsDBNull(DgvSuperannuation.Rows(m).Cells(8).Value), 0, DgvSuperannuation.Rows(m).Cells(8).Value.ToString)) & " , "
                                q = q + " " & CDbl(IIf(IsDBNull(DgvSuperannuation.Rows(m).Cells(9).Value), 0, DgvSuperannuation.Rows(m).Cells(9).Value.ToString)) & " , "
                                q = q + " " & CDbl(IIf(IsDBNull(DgvSuperannuation.Rows(m).Cells(10).Value), 0, DgvSuperannuation.Rows(m).Cells(10).Value.ToString)) & " , "
                                q = q + " " & CDbl(IIf(IsDBNull(DgvSuperannuation.Rows(m).Cells(11).Value), 0, DgvSuperannuation.Rows(m).Cells(11).Value.ToString)) & " )"
                                Oblist.Add(CStr(q))
                            Next

                            ' Only the non-'A' branch also flags the matching rows in
                            ' EmployeesalaryDetails and EmployeeChapVIADetails as 'U'. The 'A'
                            ' branch leaves those two tables untouched.
                            q = "Update EmployeesalaryDetails Set RecordFlag='U' where salaryid='" & ObjSalaryRevised.Salaryid & "'"
                            ' These two Updates touch the tables without the Revised suffix and
                            ' change only RecordFlag, leaving their other columns as stored.
                            Oblist.Add(q)

                            q = "Update EmployeeChapVIADetails Set RecordFlag='U' where salaryid='" & ObjSalaryRevised.Salaryid & "'"
                            Oblist.Add(q)
                    End Select

                    ' The success message appears only when executeTransaction returns True.
                    ' Nothing else in this method reports a failure.
                    If ClsDLDataManager.executeTransaction(Oblist) = True Then
                        ' The message is the only change on success. The caption, SalaryidRevised
                        ' and SalaryRecordFlag stay as they were, so further clicks keep updating
                        ' the same id.
                        ShowMessage("Record update Successfully..", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    End If
                ' The caption is compared after ToLower, so "Save" and "SAVE" both reach here.
                ' This branch ends by switching the caption to "Update" once the batch succeeds.
                Case "save"
                    ' The delete button is enabled as soon as this branch starts, before the batch
                    ' runs, so it stays enabled even if executeTransaction does not return True.
                    btnDelete.Enabled = True
                    ObjSalaryRevised.Orgid = Orgid
                    ' A freshly generated GUID becomes the salary id shared by the header and
                    ' every child row. Blank Salaryid cells in the grids below are filled from it.
                    ObjSalaryRevised.Salaryid = Guid.NewGuid.ToString

                    Dim rowno As String, count As Double
                    ' The newly generated id is looked up in EmployeesalaryDetails, the table
                    ' without the Revised suffix, before the RowNo is worked out.
                    Dim str As String = ClsDLDataManager.GetScalarValue("select salaryid from EmployeesalaryDetails where salaryid = '" & ObjSalaryRevised.Salaryid & "'")

                    If IsNothing(str) = False Or Len(str) > 0 Then
                        ' The maximum is taken over the whole EmployeesalaryDetailsRevised table
                        ' with no WHERE clause, so RowNo keeps counting across every organisation
                        ' and employee.
                        rowno = ClsDLDataManager.GetScalarValue("SELECT max(EmployeesalaryDetailsRevised.RowNo) FROM EmployeesalaryDetailsRevised")

                        ' The next RowNo is the current maximum plus one. A maximum of 41 gives
                        ' 42. An empty table returns a blank or Nothing result, whose Len is 0,
                        ' and gives 1.
                        rowno = CStr(CInt(IIf((Len(rowno) < 1), 0, rowno)) + 1)
                        ' count holds the same number as a Double for the header insert. A maximum
                        ' that is not whole-number text makes CInt throw before any statement is
                        ' built.
                        count = CDbl(rowno)


                    Else
                        rowno = ClsDLDataManager.GetScalarValue("SELECT max(EmployeesalaryDetailsRevised.RowNo) FROM EmployeesalaryDetailsRevised")

                        rowno = CStr(CInt(IIf((Len(rowno) < 1), 0, rowno)) + 1)
                        count = CDbl(rowno)

                    End If

                    ' This is the same key filling as in the update path, except that blank
                    ' Salaryid cells receive the id generated above. Rows whose Salaryid is
                    ' already filled keep their old id and are inserted under it.
                    Dim i As Integer
                    For i = 0 To DGVAllowances.RowCount - 1
                        If Convert.ToString(DGVAllowances.Rows(i).Cells("Orgid").Value) = "" Then DGVAllowances.Rows(i).Cells("Orgid").Value = Orgid
                        If Convert.ToString(DGVAllowances.Rows(i).Cells("Salaryid").Value) = "" Then DGVAllowances.Rows(i).Cells("Salaryid").Value = ObjSalaryRevised.Salaryid
                        If Convert.ToString(DGVAllowances.Rows(i).Cells("Rowid").Value) = "" Then DGVAllowances.Rows(i).Cells("Rowid").Value = Guid.NewGuid.ToString
                        If Convert.ToString(DGVAllowances.Rows(i).Cells("FinYear").Value) = "" Then DGVAllowances.Rows(i).Cells("FinYear").Value = finy
                    Next
                    For i = 0 To DgvChapterVIA80C.RowCount - 1
                        If Convert.ToString(DgvChapterVIA80C.Rows(i).Cells("ColumnOrgID80C").Value) = "" Then DgvChapterVIA80C.Rows(i).Cells("ColumnOrgID80C").Value = Orgid
                        If Convert.ToString(DgvChapterVIA80C.Rows(i).Cells("ColumnSalaryid80C").Value) = "" Then DgvChapterVIA80C.Rows(i).Cells("ColumnSalaryid80C").Value = ObjSalaryRevised.Salaryid
                        If Convert.ToString(DgvChapterVIA80C.Rows(i).Cells("ColumnRowid80C").Value) = "" Then DgvChapterVIA80C.Rows(i).Cells("ColumnRowid80C").Value = Guid.NewGuid.ToString
                    Next

                    For i = 0 To DgvChapterVIAOthers.RowCount - 1
                        If Convert.ToString(DgvChapterVIAOthers.Rows(i).Cells("ColumnOrgIDOther").Value) = "" Then DgvChapterVIAOthers.Rows(i).Cells("ColumnOrgIDOther").Value = Orgid
                        If Convert.ToString(DgvChapterVIAOthers.Rows(i).Cells("ColumnSalaryidOther").Value) = "" Then DgvChapterVIAOthers.Rows(i).Cells("ColumnSalaryidOther").Value = ObjSalaryRevised.Salaryid
                        If Convert.ToString(DgvChapterVIAOthers.Rows(i).Cells("ColumnRowidOther").Value) = "" Then DgvChapterVIAOthers.Rows(i).Cells("ColumnRowidOther").Value = Guid.NewGuid.ToString
                        If Convert.ToString(DgvChapterVIAOthers.Rows(i).Cells("ColumnSectionOther").Value) = "" Then DgvChapterVIAOthers.Rows(i).Cells("ColumnSectionOther").Value = "Others"
                    Next

                    For i = 0 To DgvLandLord.RowCount - 1
                        If Convert.ToString(DgvLandLord.Rows(i).Cells("Orgid").Value) = "" Then DgvLandLord.Rows(i).Cells("Orgid").Value = Orgid
                        If Convert.ToString(DgvLandLord.Rows(i).Cells("Salaryid").Value) = "" Then DgvLandLord.Rows(i).Cells("Salaryid").Value = ObjSalaryRevised.Salaryid
                        If Convert.ToString(DgvLandLord.Rows(i).Cells("Finyear").Value) = "" Then DgvLandLord.Rows(i).Cells("Finyear").Value = gCurrentFinyear
                        If Convert.ToString(DgvLandLord.Rows(i).Cells("Rowid").Value) = "" Then DgvLandLord.Rows(i).Cells("Rowid").Value = Guid.NewGuid.ToString
                    Next
                    For i = 0 To DgvLender.RowCount - 1
                        If Convert.ToString(DgvLender.Rows(i).Cells("Orgid").Value) = "" Then DgvLender.Rows(i).Cells("Orgid").Value = Orgid
                        If Convert.ToString(DgvLender.Rows(i).Cells("Salaryid").Value) = "" Then DgvLender.Rows(i).Cells("Salaryid").Value = ObjSalaryRevised.Salaryid
                        If Convert.ToString(DgvLender.Rows(i).Cells("Finyear").Value) = "" Then DgvLender.Rows(i).Cells("Finyear").Value = gCurrentFinyear
                        If Convert.ToString(DgvLender.Rows(i).Cells("Rowid").Value) = "" Then DgvLender.Rows(i).Cells("Rowid").Value = Guid.NewGuid.ToString
                    Next
                    For i = 0 To DgvSuperannuation.RowCount - 1
                        If Convert.ToString(DgvSuperannuation.Rows(i).Cells("Orgid").Value) = "" Then DgvSuperannuation.Rows(i).Cells("Orgid").Value = Orgid
                        If Convert.ToString(DgvSuperannuation.Rows(i).Cells("Salaryid").Value) = "" Then DgvSuperannuation.Rows(i).Cells("Salaryid").Value = ObjSalaryRevised.Salaryid
                        If Convert.ToString(DgvSuperannuation.Rows(i).Cells("Finyear").Value) = "" Then DgvSuperannuation.Rows(i).Cells("Finyear").Value = gCurrentFinyear
                        If Convert.ToString(DgvSuperannuation.Rows(i).Cells("Rowid").Value) = "" Then DgvSuperannuation.Rows(i).Cells("Rowid").Value = Guid.NewGuid.ToString
                    Next

                    ' This list belongs only to the save branch. It is built the same way as the
                    ' update list and passed to executeTransaction at the end.
                    Dim oblist As New ArrayList
                    Dim q As String = ""
                    q = ""

                    ' The header insert names 37 columns across these three lines. The values
                    ' below must follow the same order: four keys, twenty amounts, four audit
                    ' fields, RowNo, four more amounts, PanFur, fld337A, RecordFlag and
                    ' IsStandardDeduction.
                    q = "insert into EmployeesalaryDetailsRevised (Orgid, Empid, SalaryId, Finyear, fld1a, fld1b, fld1c, fld2, fld4b, fld4c, fld6, fld7, "
                    q = q & " fld8, fld10, fld11, fld12, surcharge, Ecess, SHEC, fld13III, fld15, fld16, fld17, fld16Edit, CreatedBy, CreatedOn, LastUpdatedby, "
                    q = q & " LastUpdatedon, [RowNo],Rebate87A,PrvEmpAmt,TotTaxDed,PrvTaxDed,PanFur,fld337A,RecordFlag,IsStandardDeduction ) Values ( "

                    ' Orgid, empid and the new salary id are written as quoted text. empid is a
                    ' form-level value that this method reads but never sets.
                    q = q + " '" + Orgid.ToString + "' , "
                    q = q + " '" + empid.ToString + "' , "
                    q = q + " '" + ObjSalaryRevised.Salaryid + "' , "
                    ' gCurrentFinyear goes in unquoted, so it must hold number text for the
                    ' statement to parse.
                    q = q + " " & gCurrentFinyear & " , "

                    ' The twenty amounts come from the same boxes as the update SET list, in
                    ' column order from fld1a to fld16Edit.
                    q = q + " " & Val(TxtFld1a.Text) & " , "
                    q = q + " " & Val(TxtFld1b.Text) & " , "
                    q = q + " " & Val(TxtFld1c.Text) & " , "
                    q = q + " " & Val(TxtFld2.Text) & " , "
                    q = q + " " & Val(TxtFld4b.Text) & " , "
                    q = q + " " & Val(TxtFld4c.Text) & " , "
                    q = q + " " & Val(TxtFld6.Text) & " , "
                    q = q + " " & Val(TxtFld7.Text) & " , "
                    q = q + " " & Val(TxtFld8.Text) & " , "
                    q = q + " " & Val(TxtFld10.Text) & " , "
                    q = q + " " & Val(TxtFld11.Text) & " , "
                    q = q + " " & Val(TxtFld12.Text) & " , "
                    q = q + " " & Val(TxtSurcharge.Text) & " , "
                    q = q + " " & Val(TxtEcess.Text) & " , "
                    q = q + " " & Val(TxtSHEC.Text) & " , "
                    q = q + " " & Val(TxtFld13III.Text) & " , "
                    q = q + " " & Val(TxtFld15.Text) & " , "
                    q = q + " " & Val(TxtFld16.Text) & " , "
                    q = q + " " & Val(TxtFld17.Text) & " , "
                    q = q + " " & Val(txtFld16Edit.Text) & " , "
                    ' On a new record the creating user is also recorded as the last updater.
                    q = q + " '" & My.MySettings.[Default].gCurrentUserID & "' , "
                    ' Now.Date drops the time of day, so CreatedOn and LastUpdatedon both receive
                    ' today's date with no time part.
                    q = q + " '" & ConvertDateForSQL(Now.Date.ToShortDateString) & "' , "
                    q = q + " '" & My.MySettings.[Default].gCurrentUserID & "' , "
                    q = q + " '" & ConvertDateForSQL(Now.Date.ToShortDateString) & "' , "
                    ' count holds the RowNo worked out above from the current maximum.
                    q = q + " " & count & " , "
                    ' These four amounts fill Rebate87A, PrvEmpAmt, TotTaxDed and PrvTaxDed, in
                    ' the same order as the column list.
                    q = q + " " & Val(TxtRebate.Text) & " , "
                    q = q + " " & Val(txtTaxSal.Text) & " , "
                    q = q + " " & Val(txtWholeTax.Text) & " , "
                    q = q + " " & Val(txtTaxDed.Text) & " , "
                    ' PanFur follows the same rule as the update branches: index 1 writes 'N' and
                    ' anything else writes 'Y'.
                    q = q + " '" & IIf(CmbYesNo.SelectedIndex = 1, "N", "Y") & "' , "
                    q = q + " " & Val(TxtFld337A.Text) & " , "
                    ' A new record always starts with the flag 'A', matching its child rows below.
                    q = q & " 'A'  ,"
                    ' Here IsStandardDeduction gets CInt of the checkbox without quotes, so it is
                    ' written as the number -1 or 0, while the update branches quote what they
                    ' write.
                    q = q + " " & CInt(ChkStandarddeduction.Checked) & " )"
                    ' The header insert is the first statement in the list, ahead of every child
                    ' insert.
                    oblist.Add(q)

                    Dim m As Integer
                    ' The allowance inserts are queued with no Delete before them, unlike in the
                    ' update path.
                    For m = 0 To DGVAllowances.Rows.Count - 1
                        q = "Insert into EmployeeAllowancesRevised ("
                        q = q + "Orgid,SalaryID,[RowID],Finyear,AllDesc,AllAmt,RecordFlag )"
                        q = q + " values("
                        q = q + " '" + DGVAllowances.Rows(m).Cells("Orgid").Value.ToString.Replace("'", "''") + "' ,"
                        q = q + " '" + DGVAllowances.Rows(m).Cells("SalaryID").Value.ToString.Replace("'", "''") + "' , "
                        q = q + " '" + DGVAllowances.Rows(m).Cells("Rowid").Value.ToString.Replace("'", "''") + "' , "
                        q = q + " " & CInt(DGVAllowances.Rows(m).Cells("FinYear").Value.ToString) & " , "
                        q = q + " '" + DGVAllowances.Rows(m).Cells("AllDesc").Value.ToString.Replace("'", "''") + "' , "
                        q = q + " " & CDbl(IIf(IsDBNull(DGVAllowances.Rows(m).Cells("AllAmt").Value), 0, DGVAllowances.Rows(m).Cells("AllAmt").Value.ToString)) & " , "
                        q = q + " 'A' )"
                        oblist.Add(CStr(q))
                    Next
                    ' 80C rows are inserted as in the update path, skipping any row whose section
                    ' is "Others".
                    For m = 0 To DgvChapterVIA80C.Rows.Count - 1
                        If DgvChapterVIA80C.Rows(m).Cells("ColumnSection80C").Value.ToString = "Others" Then
                        Else

                            q = "Insert into EmployeeChapVIADetailsRevised ("
                            q = q + "Orgid,SalaryID,[RowID],GrossAmt,DeductibleAmt,QualifyingAmt,[Section],Description,RecordFlag )"
                            q = q + " values("
                            q = q + " '" + DgvChapterVIA80C.Rows(m).Cells("ColumnOrgID80C").Value.ToString.Replace("'", "''") + "' ,"
                            q = q + " '" + DgvChapterVIA80C.Rows(m).Cells("ColumnSalaryid80C").Value.ToString.Replace("'", "''") + "' , "
                            q = q + " '" + DgvChapterVIA80C.Rows(m).Cells("ColumnRowid80C").Value.ToString.Replace("'", "''") + "' , "
                            q = q + " " & CDbl(IIf(IsDBNull(DgvChapterVIA80C.Rows(m).Cells("ColumnGrossAmt80C").Value), 0, DgvChapterVIA80C.Rows(m).Cells("ColumnGrossAmt80C").Value.ToString)) & " , "
                            q = q + " " & CDbl(IIf(IsDBNull(DgvChapterVIA80C.Rows(m).Cells("ColumnDeductibleAmt80C").Value), 0, DgvChapterVIA80C.Rows(m).Cells("ColumnDeductibleAmt80C").Value.ToString)) & " , "
                            q = q + " " & CDbl(IIf(IsDBNull(DgvChapterVIA80C.Rows(m).Cells("ColumnQualifyingAmt80C").Value), 0, DgvChapterVIA80C.Rows(m).Cells("ColumnQualifyingAmt80C").Value.ToString)) & " , "
                            q = q + " '" + DgvChapterVIA80C.Rows(m).Cells("ColumnSection80C").Value.ToString.Replace("'", "''") + "' , "
                            q = q + " '" + DgvChapterVIA80C.Rows(m).Cells("ColumnDescription80C").Value.ToString.Replace("'", "''") + "' , "
                            q = q + " 'A' )"
                            oblist.Add(CStr(q))
                        End If
                    Next

                    ' Others rows follow the 80C rows, and together the two loops write the
                    ' Chapter VI-A table for the new id.
                    For m = 0 To DgvChapterVIAOthers.Rows.Count - 1
                        If DgvChapterVIAOthers.Rows(m).Cells("ColumnSectionOther").Value.ToString = "Others" Then
                            q = "Insert into EmployeeChapVIADetailsRevised ("
                            q = q + "Orgid,SalaryID,[RowID],GrossAmt,DeductibleAmt,QualifyingAmt,[Section],Description,RecordFlag )"
                            q = q + " values("
                            q = q + " '" + DgvChapterVIAOthers.Rows(m).Cells("ColumnOrgIDOther").Value.ToString.Replace("'", "''") + "' ,"
                            q = q + " '" + DgvChapterVIAOthers.Rows(m).Cells("ColumnSalaryidOther").Value.ToString.Replace("'", "''") + "' , "
                            q = q + " '" + DgvChapterVIAOthers.Rows(m).Cells("ColumnRowidOther").Value.ToString.Replace("'", "''") + "' , "
                            q = q + " " & CDbl(IIf(IsDBNull(DgvChapterVIAOthers.Rows(m).Cells("ColumnGrossAmtOther").Value), 0, DgvChapterVIAOthers.Rows(m).Cells("ColumnGrossAmtOther").Value.ToString)) & " , "
                            q = q + " " & CDbl(IIf(IsDBNull(DgvChapterVIAOthers.Rows(m).Cells("ColumnDeductibleAmtOther").Value), 0, DgvChapterVIAOthers.Rows(m).Cells("ColumnDeductibleAmtOther").Value.ToString)) & " , "
                            q = q + " " & CDbl(IIf(IsDBNull(DgvChapterVIAOthers.Rows(m).Cells("ColumnQualifyingAmtOther").Value), 0, DgvChapterVIAOthers.Rows(m).Cells("ColumnQualifyingAmtOther").Value.ToString)) & " , "
                            q = q + " '" + DgvChapterVIAOthers.Rows(m).Cells("ColumnSectionOther").Value.ToString.Replace("'", "''") + "' , "
                            q = q + " '" + DgvChapterVIAOthers.Rows(m).Cells("ColumnDescriptionOther").Value.ToString.Replace("'", "''") + "' , "
                            q = q + " 'A' )"
                            oblist.Add(CStr(q))
                        End If
                    Next
                    ' The landlord, lender and superannuation tables each get a Delete keyed on
                    ' the new salary id before their inserts, matching the update path.
                    q = " Delete from EmployeeHRAWithLandLordPANRevised where salaryid='" & ObjSalaryRevised.Salaryid.ToString & "' "
                    oblist.Add(q)
                    For m = 0 To DgvLandLord.Rows.Count - 1
                        q = "Insert into EmployeeHRAWithLandLordPANRevised ("
                        q = q + "Orgid,SalaryID,[RowID],Finyear,LandLordPAN,LandLordName)"
                        q = q + " values("
                        q = q + " '" + DgvLandLord.Rows(m).Cells("Orgid").Value.ToString.Replace("'", "''") + "' ,"
                        q = q + " '" + DgvLandLord.Rows(m).Cells("SalaryID").Value.ToString.Replace("'", "''") + "' , "
                        q = q + " '" + DgvLandLord.Rows(m).Cells("Rowid").Value.ToString.Replace("'", "''") + "' , "
                        q = q + " " & CInt(DgvLandLord.Rows(m).Cells("FinYear").Value.ToString) & " , "
                        q = q + " '" + DgvLandLord.Rows(m).Cells("LandLordPan").Value.ToString.Replace("'", "''") + "' , "
                        q = q + " '" + DgvLandLord.Rows(m).Cells("LandLordName").Value.ToString.Replace("'", "''") + "' )"
                        oblist.Add(CStr(q))
                    Next

                    q = " Delete from EmployeeHousePropertyLenderPANRevised where salaryid='" & ObjSalaryRevised.Salaryid.ToString & "' "
                    oblist.Add(q)
                    For m = 0 To DgvLender.Rows.Count - 1
                        q = "Insert into EmployeeHousePropertyLenderPANRevised ("
                        q = q + "Orgid,SalaryID,[RowID],Finyear,LenderPAN,LenderName)"
                        q = q + " values("
                        q = q + " '" + DgvLender.Rows(m).Cells("Orgid").Value.ToString.Replace("'", "''") + "' ,"
                        q = q + " '" + DgvLender.Rows(m).Cells("SalaryID").Value.ToString.Replace("'", "''") + "' , "
                        q = q + " '" + DgvLender.Rows(m).Cells("Rowid").Value.ToString.Replace("'", "''") + "' , "
                        q = q + " " & CInt(DgvLender.Rows(m).Cells("FinYear").Value.ToString) & " , "
                        q = q + " '" + DgvLender.Rows(m).Cells("LenderPan").Value.ToString.Replace("'", "''") + "' , "
                        q = q + " '" + DgvLender.Rows(m).Cells("LenderName").Value.ToString.Replace("'", "''") + "' )"
                        oblist.Add(CStr(q))
                    Next
                    q = " Delete from EmployeeSuperAnnuationAdditionalRevised where salaryid='" & ObjSalaryRevised.Salaryid.ToString & "' "
                    oblist.Add(q)

                    ' Superannuation rows are read by position here too, with cells 6 and 7
                    ' formatted as dates.
                    For m = 0 To DgvSuperannuation.Rows.Count - 1
                        q = "Insert into EmployeeSuperAnnuationAdditionalRevised ("
                        q = q + "Orgid,SalaryID,[RowID],Finyear,NameSuperannuationFund,Datefrom,DateTo,"
                        q = q + " AmtPrincipalSuper,AvgRateTaxProceedingThreeYrs,AmtDeductionSuper,GrossTotIncome)"
                        q = q + " values("
                        q = q + " '" + DgvSuperannuation.Rows(m).Cells("Orgid").Value.ToString.Replace("'", "''") + "' ,"
                        q = q + " '" + DgvSuperannuation.Rows(m).Cells("SalaryID").Value.ToString.Replace("'", "''") + "' , "
                        q = q + " '" + DgvSuperannuation.Rows(m).Cells("Rowid").Value.ToString.Replace("'", "''") + "' , "
                        q = q + " " & CInt(DgvSuperannuation.Rows(m).Cells("FinYear").Value.ToString) & " , "
                        q = q + " '" + DgvSuperannuation.Rows(m).Cells(5).Value.ToString.Replace("'", "''") + "' , "
                        q = q + " '" + Format(DgvSuperannuation.Rows(m).Cells(6).Value, "dd-MMM-yyyy") + "' , "
                        q = q + " '" + Format(DgvSuperannuation.Rows(m).Cells(7).Value, "dd-MMM-yyyy") + "' , "
                        q = q + " " & CDbl(IIf(IsDBNull(DgvSuperannuation.Rows(m).Cells(8).Value), 0, DgvSuperannuation.Rows(m).Cells(8).Value.ToString)) & " , "
                        q = q + " " & CDbl(IIf(IsDBNull(DgvSuperannuation.Rows(m).Cells(9).Value), 0, DgvSuperannuation.Rows(m).Cells(9).Value.ToString)) & " , "
                        q = q + " " & CDbl(IIf(IsDBNull(DgvSuperannuation.Rows(m).Cells(10).Value), 0, DgvSuperannuation.Rows(m).Cells(10).Value.ToString)) & " , "
                        q = q + " " & CDbl(IIf(IsDBNull(DgvSuperannuation.Rows(m).Cells(11).Value), 0, DgvSuperannuation.Rows(m).Cells(11).Value.ToString)) & " )"
                        oblist.Add(CStr(q))
                    Next

                    ' The form changes state only when this returns True. Otherwise the caption
                    ' stays on save, and the next click generates a fresh salary id and RowNo.
                    If ClsDLDataManager.executeTransaction(oblist) = True Then
                        ShowMessage("Record Saved Successfully..", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        ' SalaryidRevised now holds the id just written, which the update case
                        ' copies back into ObjSalaryRevised.Salaryid on the next click.
                        SalaryidRevised = ObjSalaryRevised.Salaryid
                        ' The form flag becomes "A" to match the header just inserted, so the next
                        ' update click takes the 'A' branch.
                        SalaryRecordFlag = "A"
                        ' The new caption makes the next click match the "update" case, since the
                        ' Select compares the lowercased text.
                        Button1.Text = "Update"
                        ' txtName is disabled once the record exists, and nothing in this method
                        ' enables it again.
                        txtName.Enabled = False
                    End If

            End Select
        End If
    End Sub


End Class 'FrmSalaryDetails2013Revised

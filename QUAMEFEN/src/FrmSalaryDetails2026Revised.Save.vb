' Saves a new revised salary record for an employee, or updates an existing one, when Button1 is
' clicked. It first refuses to continue while a detail panel is open, or while an invalid-PAN
' marker is paired with No. Both paths fill missing key cells in seven detail grids, then turn the
' form's fields and those grids into SQL text queued in one ArrayList. The update path rewrites
' the main row and deletes and re-inserts the child tables for the salary id. The save path
' inserts a new main row with a computed RowNo. The queue goes to
' ClsDLDataManager.executeTransaction in one call, and only a True result leads to the success
' message, clearing and closing. Option Compare Text makes every = and Select Case string
' comparison below ignore case.
Option Compare Text

Imports System.Net.NetworkInformation
Imports DataAccessLayer
Partial Public Class FrmSalaryDetails2026Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Writes the form to the revised salary tables. Every SQL statement is collected in ar, in
    ''' execution order, and passed to executeTransaction as one batch. If it returns True, a
    ''' message is shown and the form is cleared and closed.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Saving is refused while any of the four detail panels is still open. The user must first
        ' close them through their own save.
        If (PnlChapVIA80C.Visible = True) Or (PnlChapterVIAOthers.Visible = True) Or _
            (PnlAllowances.Visible = True) Or (pnlGrauity.Visible) Then
            ' The message uses sProdName as its caption. The Exit Sub that follows returns before
            ' any grid cell is filled or any statement is queued, so a refused click leaves both
            ' the form and the database exactly as they were.
            ShowMessage("First save the ChapterVIA and Allowances detail to Save the salary Details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        ' These three values mark a PAN that is invalid, not available or applied for. With any of
        ' them, CmbYesNo must read Yes. Under Option Compare Text the comparisons ignore case, so
        ' the ToUpper calls do not change the result.
        Dim st As String = Trim(TxtPAN.Text).ToString.ToUpper
        ' Trim removes surrounding spaces before the test, so an entry of " PanApplied " matches
        ' as well. Or evaluates all three comparisons instead of stopping at the first true one,
        ' but the outcome is the same because none has side effects.
        If st = "PANINVALID" Or st = "PANNOTAVBL" Or st = "PANAPPLIED" Then
            ' Only the answer No is refused, in any case and with surrounding spaces trimmed. A
            ' blank CmbYesNo, or any other text, passes this check, so the guard stops just an
            ' explicit No and does not force a selection.
            If Trim(CmbYesNo.Text).ToString.ToUpper = "NO".ToUpper Then
                ShowMessage("Select Yes in case of invalid PAN ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                ' Focus moves to the combo so the user can change the answer straight away and
                ' press the button again. No other state has changed by this point.
                CmbYesNo.Focus()
                Exit Sub
            End If
        End If

        ' The caption picks the path. "update" rewrites an existing revised record and "save"
        ' inserts a new one. Any other caption does nothing.
        Select Case Button1.Text.ToLower
            ' The caption is lowered first, so "Update" or "UPDATE" reaches this case. Under
            ' Option Compare Text, Select Case would already match regardless of case.
            Case "update"
                ' ll is the row index shared by every fill loop on this path, and each For resets
                ' it to 0. It is declared inside this Case block, so the save path needs its own
                ' copy.
                Dim ll As Integer = 0

                ' The form-level Orgid is copied to the object here. The fill loops below write
                ' the same form-level Orgid into blank grid cells directly, rather than reading it
                ' back from the object.
                ObjSalaryRevised.Orgid = Orgid
                ' If the form's id was never set but the loaded object carries one, that id is
                ' reused so the update targets the loaded record. Otherwise SalaryidRevised, even
                ' when blank, overwrites the object's id. Every WHERE salaryid clause below uses
                ' the resulting value.
                If SalaryidRevised = "" And ObjSalaryRevised.Salaryid <> "" Then
                    SalaryidRevised = ObjSalaryRevised.Salaryid
                End If
                ObjSalaryRevised.Salaryid = SalaryidRevised
                ' RecordFlag chooses between the "A" branch and Case Else below.
                ObjSalaryRevised.RecordFlag = SalaryRecordFlag
                ' The key columns that the insert statements read are filled before any statement
                ' is built. The inserts call .Value.ToString on these cells, and rows added in the
                ' grid may not yet have an Orgid, Salaryid, Rowid or FinYear. Convert.ToString
                ' turns both Nothing and DBNull into "", so either counts as blank. An existing
                ' Rowid is kept, so a row keeps its id across the delete and re-insert. Allowance
                ' and gratuity rows take FinYear from finy.
                For ll = 0 To DGVAllowances.RowCount - 1
                    ' RowCount - 1 as the upper bound means an empty grid runs this loop zero
                    ' times. Only blank cells are written, so a row loaded earlier keeps its
                    ' stored Orgid and Salaryid even if they differ from the form's current
                    ' values.
                    If Convert.ToString(DGVAllowances.Rows(ll).Cells("Orgid").Value) = "" Then
                        DGVAllowances.Rows(ll).Cells("Orgid").Value = Orgid
                    End If
                    If Convert.ToString(DGVAllowances.Rows(ll).Cells("Salaryid").Value) = "" Then
                        DGVAllowances.Rows(ll).Cells("Salaryid").Value = ObjSalaryRevised.Salaryid
                    End If
                    If Convert.ToString(DGVAllowances.Rows(ll).Cells("Rowid").Value) = "" Then
                        ' Guid.NewGuid.ToString gives a 36-character hyphenated id, for example in
                        ' the pattern 8-4-4-4-12 hex digits. The insert later writes it in quotes
                        ' as the row's [RowID].
                        DGVAllowances.Rows(ll).Cells("Rowid").Value = Guid.NewGuid.ToString
                    End If
                    If Convert.ToString(DGVAllowances.Rows(ll).Cells("FinYear").Value) = "" Then
                        ' finy is placed in the cell as it stands. The insert later passes this
                        ' cell through CInt, so finy must hold something CInt can read as a whole
                        ' number, or the method stops before anything is written.
                        DGVAllowances.Rows(ll).Cells("FinYear").Value = finy
                    End If
                Next ll
                ' Gratuity rows get the same four keys as allowance rows, from the same sources:
                ' the form's Orgid, the object's Salaryid, a fresh GUID and finy.
                For ll = 0 To DGVGratuity.RowCount - 1
                    If Convert.ToString(DGVGratuity.Rows(ll).Cells("Orgid").Value) = "" Then
                        DGVGratuity.Rows(ll).Cells("Orgid").Value = Orgid
                    End If
                    If Convert.ToString(DGVGratuity.Rows(ll).Cells("Salaryid").Value) = "" Then
                        DGVGratuity.Rows(ll).Cells("Salaryid").Value = ObjSalaryRevised.Salaryid
                    End If
                    If Convert.ToString(DGVGratuity.Rows(ll).Cells("Rowid").Value) = "" Then
                        DGVGratuity.Rows(ll).Cells("Rowid").Value = Guid.NewGuid.ToString
                    End If
                    If Convert.ToString(DGVGratuity.Rows(ll).Cells("FinYear").Value) = "" Then
                        DGVGratuity.Rows(ll).Cells("FinYear").Value = finy
                    End If
                Next ll

                ' The two Chapter VIA grids get no year here, and their insert statements write no
                ' Finyear column.
                For ll = 0 To DgvChapterVIA80C.RowCount - 1
                    ' The Chapter VIA grids name their key columns with an 80C or Other suffix.
                    ' This is why each grid needs its own fill loop, even though both grids feed
                    ' the same table.
                    If Convert.ToString(DgvChapterVIA80C.Rows(ll).Cells("ColumnOrgID80C").Value) = "" Then
                        DgvChapterVIA80C.Rows(ll).Cells("ColumnOrgID80C").Value = Orgid
                    End If
                    If Convert.ToString(DgvChapterVIA80C.Rows(ll).Cells("ColumnSalaryid80C").Value) = "" Then
                        DgvChapterVIA80C.Rows(ll).Cells("ColumnSalaryid80C").Value = ObjSalaryRevised.Salaryid
                    End If
                    If Convert.ToString(DgvChapterVIA80C.Rows(ll).Cells("ColumnRowid80C").Value) = "" Then
                        DgvChapterVIA80C.Rows(ll).Cells("ColumnRowid80C").Value = Guid.NewGuid.ToString
                    End If
                Next ll

                ' Unlike the 80C loop, this loop also fills the section. Without that default, the
                ' Others insert loop would skip a new row whose section was never chosen.
                For ll = 0 To DgvChapterVIAOthers.RowCount - 1
                    If Convert.ToString(DgvChapterVIAOthers.Rows(ll).Cells("ColumnOrgIDOther").Value) = "" Then
                        DgvChapterVIAOthers.Rows(ll).Cells("ColumnOrgIDOther").Value = Orgid
                    End If
                    If Convert.ToString(DgvChapterVIAOthers.Rows(ll).Cells("ColumnSalaryidOther").Value) = "" Then
                        DgvChapterVIAOthers.Rows(ll).Cells("ColumnSalaryidOther").Value = ObjSalaryRevised.Salaryid
                    End If
                    If Convert.ToString(DgvChapterVIAOthers.Rows(ll).Cells("ColumnRowidOther").Value) = "" Then
                        DgvChapterVIAOthers.Rows(ll).Cells("ColumnRowidOther").Value = Guid.NewGuid.ToString
                    End If
                    ' A blank section defaults to "Others" because the insert loop writes only
                    ' rows whose section equals "Others". Without this default, a new row with no
                    ' section would never be saved.
                    If Convert.ToString(DgvChapterVIAOthers.Rows(ll).Cells("ColumnSectionOther").Value) = "" Then
                        DgvChapterVIAOthers.Rows(ll).Cells("ColumnSectionOther").Value = "Others"
                    End If
                Next ll

                ' Landlord, lender and superannuation rows take Finyear from gCurrentFinyear, not
                ' finy.
                For ll = 0 To DgvLandLord.RowCount - 1
                    If Convert.ToString(DgvLandLord.Rows(ll).Cells("Orgid").Value) = "" Then
                        DgvLandLord.Rows(ll).Cells("Orgid").Value = Orgid
                    End If
                    If Convert.ToString(DgvLandLord.Rows(ll).Cells("Salaryid").Value) = "" Then
                        DgvLandLord.Rows(ll).Cells("Salaryid").Value = ObjSalaryRevised.Salaryid
                    End If
                    ' In these three loops the year is checked before Rowid, the reverse of the
                    ' allowance order. The four checks are independent, so their order has no
                    ' effect on the result.
                    If Convert.ToString(DgvLandLord.Rows(ll).Cells("Finyear").Value) = "" Then
                        DgvLandLord.Rows(ll).Cells("Finyear").Value = gCurrentFinyear
                    End If
                    If Convert.ToString(DgvLandLord.Rows(ll).Cells("Rowid").Value) = "" Then
                        DgvLandLord.Rows(ll).Cells("Rowid").Value = Guid.NewGuid.ToString
                    End If
                Next ll
                For ll = 0 To DgvLender.RowCount - 1
                    If Convert.ToString(DgvLender.Rows(ll).Cells("Orgid").Value) = "" Then
                        DgvLender.Rows(ll).Cells("Orgid").Value = Orgid
                    End If
                    If Convert.ToString(DgvLender.Rows(ll).Cells("Salaryid").Value) = "" Then
                        DgvLender.Rows(ll).Cells("Salaryid").Value = ObjSalaryRevised.Salaryid
                    End If
                    If Convert.ToString(DgvLender.Rows(ll).Cells("Finyear").Value) = "" Then
                        DgvLender.Rows(ll).Cells("Finyear").Value = gCurrentFinyear
                    End If
                    If Convert.ToString(DgvLender.Rows(ll).Cells("Rowid").Value) = "" Then
                        DgvLender.Rows(ll).Cells("Rowid").Value = Guid.NewGuid.ToString
                    End If
                Next ll

                ' Superannuation rows get the same keys and year source as landlord and lender
                ' rows. Their remaining cells are read by position when the insert is built.
                For ll = 0 To DgvSuperannuation.RowCount - 1
                    If Convert.ToString(DgvSuperannuation.Rows(ll).Cells("Orgid").Value) = "" Then
                        DgvSuperannuation.Rows(ll).Cells("Orgid").Value = Orgid
                    End If
                    If Convert.ToString(DgvSuperannuation.Rows(ll).Cells("Salaryid").Value) = "" Then
                        DgvSuperannuation.Rows(ll).Cells("Salaryid").Value = ObjSalaryRevised.Salaryid
                    End If
                    If Convert.ToString(DgvSuperannuation.Rows(ll).Cells("Finyear").Value) = "" Then
                        DgvSuperannuation.Rows(ll).Cells("Finyear").Value = gCurrentFinyear
                    End If
                    If Convert.ToString(DgvSuperannuation.Rows(ll).Cells("Rowid").Value) = "" Then
                        DgvSuperannuation.Rows(ll).Cells("Rowid").Value = Guid.NewGuid.ToString
                    End If
                Next ll

                ' ar holds the statements as strings, in the order they must run. The main row
                ' comes first, then each child table's delete followed by that table's inserts.
                Dim ar As New ArrayList
                Dim qry As String = ""
                ' The value stored in regime115BAC depends on the year, because each year range
                ' reads the combo's entries differently. From 2023 on, index 0 gives "N" and
                ' anything else gives "Y". For 2020 to 2022, index 1 gives "N" and anything else
                ' gives "Y". Before 2020 this first line stands: index 0 gives "Y" and anything
                ' else gives "N". Example: with index 0 selected, 2024 stores "N", 2021 stores "Y"
                ' and 2019 stores "Y". With nothing selected (index -1), 2020 onward stores "Y"
                ' and earlier years store "N".
                Dim s As String = IIf(CmbIsNewResimeYesNo.SelectedIndex = 0, "Y", "N")
                ' gCurrentFinyear is compared as a number, so the three ranges are 2023 and later,
                ' 2020 to 2022, and anything before 2020. They neither overlap nor leave a gap.
                If (gCurrentFinyear >= 2023) Then
                    s = IIf(CmbIsNewResimeYesNo.SelectedIndex = 0, "N", "Y")
                ElseIf gCurrentFinyear >= 2020 And gCurrentFinyear <= 2022 Then
                    s = IIf(CmbIsNewResimeYesNo.SelectedIndex = 1, "N", "Y")
                End If

                ' A record still flagged "A" is updated in place and keeps 'A' on the main row and
                ' on every child row. Any other flag, including "U" or blank, takes the Case Else
                ' path. That path writes 'U' and also flags the matching rows in the non-revised
                ' tables. ToUpper lets a lowercase "a" match as well.
                Select Case ObjSalaryRevised.RecordFlag.ToUpper
                    Case "A"
                        ' The Update text is built piece by piece. Every piece ends in a comma
                        ' except the Fld388A piece just before WHERE, so a new column must either
                        ' go before Fld388A or take over its trailing comma.
                        qry = "Update EmployeesalaryDetailsRevised Set  "
                        ' Val reads the leading numeric characters and ignores the rest. So ""
                        ' gives 0 and "1500abc" gives 1500, and a blank field is saved as 0 rather
                        ' than rejected.
                        qry = qry & " fld1a = " & Val(TxtFld1a.Text) & " , "
                        ' Val accepts only a period as the decimal point and stops at the first
                        ' character it cannot read. So "12.50" is stored as 12.5, and "1,500" is
                        ' stored as 1, whatever the user's regional settings.
                        qry = qry & " fld1b = " & Val(TxtFld1b.Text) & " , "
                        qry = qry & " fld1c = " & Val(TxtFld1c.Text) & " , "
                        qry = qry & " fld2 = " & Val(TxtFld2.Text) & " , "
                        qry = qry & " fld4b = " & Val(TxtFld4b.Text) & " , "
                        qry = qry & " fld4c = " & Val(TxtFld4c.Text) & " , "
                        qry = qry & " fld6 = " & Val(TxtFld6.Text) & " , "
                        qry = qry & " fld7 = " & Val(TxtFld7.Text) & " , "
                        qry = qry & " fld8 = " & Val(TxtFld8.Text) & " , "
                        qry = qry & " fld10 = " & Val(TxtFld10.Text) & " , "
                        qry = qry & " fld11 = " & Val(TxtFld11.Text) & " , "
                        ' fld12 takes txtAftRebate for any year after 2017 and TxtFld12 otherwise.
                        ' Example: 2018 stores txtAftRebate, and 2017 stores TxtFld12.
                        qry = qry & " fld12 = " & CDbl(IIf(gCurrentFinyear > 2017, Val(txtAftRebate.Text), Val(TxtFld12.Text))) & " , "
                        ' Surcharge, Ecess and SHEC follow the same Val rule as the numbered
                        ' fields, so a field left empty is written as 0 and not as NULL.
                        qry = qry & " surcharge = " & Val(TxtSurcharge.Text) & " , "
                        qry = qry & " Ecess = " & Val(TxtEcess.Text) & " , "
                        qry = qry & " SHEC = " & Val(TxtSHEC.Text) & " , "
                        qry = qry & " fld13III = " & Val(TxtFld13III.Text) & " , "
                        qry = qry & " fld15 = " & Val(TxtFld15.Text) & " , "
                        qry = qry & " fld16 = " & Val(TxtFld16.Text) & " , "
                        qry = qry & " fld17 = " & Val(TxtFld17.Text) & " , "
                        ' fld16Edit is filled from txtFld16Edit, a separate box from TxtFld16. The
                        ' two values are stored side by side, and nothing here compares them.
                        qry = qry & " fld16Edit = " & Val(txtFld16Edit.Text) & " , "
                        ' Several boxes map to columns with different names. TxtRebate goes to
                        ' Rebate87A, txtTaxSal to PrvEmpAmt, txtWholeTax to TotTaxDed and
                        ' txtTaxDed to PrvTaxDed. The save path's insert keeps the same pairing.
                        qry = qry & " Rebate87A = " & Val(TxtRebate.Text) & " , "
                        qry = qry & " PrvEmpAmt = " & Val(txtTaxSal.Text) & " , "
                        qry = qry & " TotTaxDed = " & Val(txtWholeTax.Text) & " , "
                        qry = qry & " PrvTaxDed = " & Val(txtTaxDed.Text) & " , "
                        ' PanFur is 'N' only when index 1 is selected. Index 0 or no selection
                        ' stores 'Y'.
                        qry = qry & " PanFur = '" & IIf(CmbYesNo.SelectedIndex = 1, "N", "Y") & "' , "
                        qry = qry & " fld337A = " & Val(TxtFld337A.Text) & " , "
                        ' The main row is written with 'A' again, so it stays in the state this
                        ' branch was chosen for. The Case Else path writes 'U' in the same
                        ' position.
                        qry = qry & " RecordFlag = 'A' ,"
                        ' The checkbox is stored as 1 when checked and 0 otherwise.
                        qry = qry & " IsStandardDeduction = " & If(ChkStandarddeduction.Checked, 1, 0) & " ,"
                        ' HPIncome and OtherSource1922B also pass through Val, which keeps a
                        ' leading minus sign. An entry of "-2000" is therefore stored as -2000.
                        qry = qry & " HPIncome = " & Val(txtHPIncome.Text) & ","
                        qry = qry & " OtherSource1922B = " & Val(txtOtherSource1922B.Text) & ", "
                        ' s is the one-letter value chosen above from the year and
                        ' CmbIsNewResimeYesNo, and it is written as quoted text.
                        qry = qry & " regime115BAC = '" & s & "', "
                        qry = qry & " Fld388A = " & Val(TxtFld388A.Text) & " "
                        ' Every statement on this path keys on the same ObjSalaryRevised.Salaryid
                        ' that was settled before the fill loops. The main row and all its child
                        ' rows therefore move together.
                        qry = qry & " where salaryid='" & ObjSalaryRevised.Salaryid & "' "
                        ' The main-row update is queued first, so it runs ahead of every
                        ' child-table delete and insert in the batch.
                        ar.Add(qry)

                        ' Each child table is replaced wholesale. All rows for this salaryid are
                        ' deleted, then every grid row is inserted again. The delete is queued
                        ' ahead of the inserts in ar, so a row that keeps its RowID is not written
                        ' twice. A row the user removed from the grid disappears because nothing
                        ' re-inserts it.
                        qry = " Delete from EmployeeAllowancesRevised where salaryid='" & ObjSalaryRevised.Salaryid.ToString & "' "
                        ar.Add(qry)
                        ' If the grid is empty, this loop adds nothing. The delete just queued
                        ' then leaves no allowance rows for this salaryid.
                        For i As Integer = 0 To DGVAllowances.Rows.Count - 1
                            qry = "Insert into EmployeeAllowancesRevised ("
                            qry = qry & "Orgid,SalaryID,[RowID],Finyear,ExemptSection,[Section],AllDesc,AllAmt,RecordFlag )"
                            qry = qry & " values("
                            ' The Orgid, SalaryID and Rowid cells were filled in the loops above
                            ' when blank. Reading .Value here therefore finds the values set in
                            ' this click, or those loaded earlier.
                            qry = qry & " '" & DGVAllowances.Rows(i).Cells("Orgid").Value.ToString & "' ,"
                            qry = qry & " '" & DGVAllowances.Rows(i).Cells("SalaryID").Value.ToString & "' , "
                            qry = qry & " '" & DGVAllowances.Rows(i).Cells("Rowid").Value.ToString & "' , "
                            ' FinYear was filled above when it was blank. If the cell holds
                            ' non-numeric text, CInt throws, and the method stops before
                            ' executeTransaction runs, so nothing is written.
                            qry = qry & " " & CInt(DGVAllowances.Rows(i).Cells("FinYear").Value.ToString) & " , "
                            ' Single quotes in the text are doubled so that a description
                            ' containing an apostrophe stays inside its SQL string literal.
                            qry = qry & " '" & DGVAllowances.Rows(i).Cells("ExemptSection").Value.ToString.Replace("'", "''") & "' , "
                            ' Free-text cells have their single quotes doubled. A description such
                            ' as Employer's share is placed inside the statement as 'Employer''s
                            ' share', and the database stores the single apostrophe.
                            qry = qry & " '" & DGVAllowances.Rows(i).Cells("Section").Value.ToString.Replace("'", "''") & "' , "
                            qry = qry & " '" & DGVAllowances.Rows(i).Cells("AllDesc").Value.ToString.Replace("'", "''") & "' , "
                            ' A DBNull amount is written as 0. IIf evaluates both branches, so
                            ' .ToString is still called on DBNull; it yields "", which is then
                            ' discarded.
                            qry = qry & " " & CDbl(IIf(IsDBNull(DGVAllowances.Rows(i).Cells("AllAmt").Value), "0", DGVAllowances.Rows(i).Cells("AllAmt").Value.ToString)) & " , "
                            ' On this branch each child row carries the same 'A' flag as the main
                            ' row.
                            qry = qry & " 'A' )"
                            ar.Add(qry)
                        Next

                        ' Gratuity rows are replaced the same way as allowances, with one delete
                        ' for the salaryid and then one insert per grid row, all in the same
                        ' column layout.
                        qry = " Delete from GratuityAllowancesRevised where salaryid='" & ObjSalaryRevised.Salaryid.ToString & "' "
                        ar.Add(qry)
                        For i As Integer = 0 To DGVGratuity.Rows.Count - 1
                            qry = "Insert into GratuityAllowancesRevised ("
                            qry = qry & "Orgid,SalaryID,[RowID],Finyear,ExemptSection,[Section],AllDesc,AllAmt,RecordFlag )"
                            qry = qry & " values("
                            qry = qry & " '" & DGVGratuity.Rows(i).Cells("Orgid").Value.ToString & "' ,"
                            qry = qry & " '" & DGVGratuity.Rows(i).Cells("SalaryID").Value.ToString & "' , "
                            qry = qry & " '" & DGVGratuity.Rows(i).Cells("Rowid").Value.ToString & "' , "
                            ' CInt turns the year text into an integer, so a cell holding "2024"
                            ' is written unquoted as 2024.
                            qry = qry & " " & CInt(DGVGratuity.Rows(i).Cells("FinYear").Value.ToString) & " , "
                            qry = qry & " '" & DGVGratuity.Rows(i).Cells("ExemptSection").Value.ToString.Replace("'", "''") & "' , "
                            qry = qry & " '" & DGVGratuity.Rows(i).Cells("Section").Value.ToString.Replace("'", "''") & "' , "
                            qry = qry & " '" & DGVGratuity.Rows(i).Cells("AllDesc").Value.ToString.Replace("'", "''") & "' , "
                            ' A DBNull amount becomes 0. Any other value goes through its text and
                            ' CDbl, so "1500.75" is written as 1500.75 in a culture that uses a
                            ' period as its decimal separator.
                            qry = qry & " " & CDbl(IIf(IsDBNull(DGVGratuity.Rows(i).Cells("AllAmt").Value), "0", DGVGratuity.Rows(i).Cells("AllAmt").Value.ToString)) & " , "
                            qry = qry & " 'A' )"
                            ar.Add(qry)
                        Next

                        ' The 80C grid and the Others grid share EmployeeChapVIADetailsRevised and
                        ' are told apart only by [Section]. This delete removes just the
                        ' non-Others rows, so the Others rows, which the second grid rewrites,
                        ' survive. Together, the two deletes and their loops replace the whole set
                        ' for this salaryid.
                        qry = " Delete from EmployeeChapVIADetailsRevised where salaryid='" & ObjSalaryRevised.Salaryid.ToString & "' and [Section]<>'Others' "
                        ar.Add(qry)
                        ' On this branch the 80C loop inserts every row outside section "Others".
                        ' This matches the delete just queued, which removed exactly those rows.
                        For i As Integer = 0 To DgvChapterVIA80C.Rows.Count - 1
                            ' Rows whose section reads "Others" are skipped here because that
                            ' section is written only from the Others grid. Under Option Compare
                            ' Text this comparison ignores case.
                            If (DgvChapterVIA80C.Rows(i).Cells("ColumnSection80C").Value).ToString = "Others" Then

                            Else
                                qry = "Insert into EmployeeChapVIADetailsRevised ("
                                qry = qry & "Orgid,SalaryID,[RowID],GrossAmt,DeductibleAmt,QualifyingAmt,[Section],Description,RecordFlag )"
                                qry = qry & " values("
                                qry = qry & " '" & DgvChapterVIA80C.Rows(i).Cells("ColumnOrgID80C").Value.ToString & "' ,"
                                qry = qry & " '" & DgvChapterVIA80C.Rows(i).Cells("ColumnSalaryid80C").Value.ToString & "' , "
                                qry = qry & " '" & DgvChapterVIA80C.Rows(i).Cells("ColumnRowid80C").Value.ToString & "' , "
                                ' The gross, deductible and qualifying amounts are each read
                                ' separately, with DBNull taken as 0, so one blank amount does not
                                ' affect the others. For example, gross 150000, a DBNull
                                ' deductible and qualifying 150000 are written as 150000, 0 and
                                ' 150000.
                                qry = qry & " " & CDbl(IIf(IsDBNull(DgvChapterVIA80C.Rows(i).Cells("ColumnGrossAmt80C").Value), "0", DgvChapterVIA80C.Rows(i).Cells("ColumnGrossAmt80C").Value.ToString)) & " , "
                                qry = qry & " " & CDbl(IIf(IsDBNull(DgvChapterVIA80C.Rows(i).Cells("ColumnDeductibleAmt80C").Value), "0", DgvChapterVIA80C.Rows(i).Cells("ColumnDeductibleAmt80C").Value.ToString)) & " , "
                                qry = qry & " " & CDbl(IIf(IsDBNull(DgvChapterVIA80C.Rows(i).Cells("ColumnQualifyingAmt80C").Value), "0", DgvChapterVIA80C.Rows(i).Cells("ColumnQualifyingAmt80C").Value.ToString)) & " , "
                                ' A section cell holding DBNull reads as "" here. That is not
                                ' "Others", so such a row was not skipped and is inserted with an
                                ' empty section.
                                qry = qry & " '" & DgvChapterVIA80C.Rows(i).Cells("ColumnSection80C").Value.ToString.Replace("'", "''") & "' , "
                                qry = qry & " '" & DgvChapterVIA80C.Rows(i).Cells("ColumnDescription80C").Value.ToString.Replace("'", "''") & "' , "
                                qry = qry & " 'A' )"
                                ar.Add(qry)
                            End If
                        Next

                        ' This is the counterpart of the earlier delete and clears only the Others
                        ' section. The inserts that follow come from DgvChapterVIAOthers.
                        qry = " Delete from EmployeeChapVIADetailsRevised where salaryid='" & ObjSalaryRevised.Salaryid.ToString & "' and [Section]='Others' "
                        ar.Add(qry)
                        For i As Integer = 0 To DgvChapterVIAOthers.Rows.Count - 1
                            ' Only rows whose section is "Others" are written. Blank sections were
                            ' set to "Others" in the fill loop, so a row is dropped here only if
                            ' it carries some other section text.
                            If (DgvChapterVIAOthers.Rows(i).Cells("ColumnSectionOther").Value).ToString = "Others" Then
                                qry = "Insert into EmployeeChapVIADetailsRevised ("
                                qry = qry & "Orgid,SalaryID,[RowID],GrossAmt,DeductibleAmt,QualifyingAmt,[Section],Description,RecordFlag )"
                                qry = qry & " values("
                                qry = qry & " '" & DgvChapterVIAOthers.Rows(i).Cells("ColumnOrgIDOther").Value.ToString & "' ,"
                                qry = qry & " '" & DgvChapterVIAOthers.Rows(i).Cells("ColumnSalaryidOther").Value.ToString & "' , "
                                qry = qry & " '" & DgvChapterVIAOthers.Rows(i).Cells("ColumnRowidOther").Value.ToString & "' , "
                                qry = qry & " " & CDbl(IIf(IsDBNull(DgvChapterVIAOthers.Rows(i).Cells("ColumnGrossAmtOther").Value), "0", DgvChapterVIAOthers.Rows(i).Cells("ColumnGrossAmtOther").Value.ToString)) & " , "
                                qry = qry & " " & CDbl(IIf(IsDBNull(DgvChapterVIAOthers.Rows(i).Cells("ColumnDeductibleAmtOther").Value), "0", DgvChapterVIAOthers.Rows(i).Cells("ColumnDeductibleAmtOther").Value.ToString)) & " , "
                                qry = qry & " " & CDbl(IIf(IsDBNull(DgvChapterVIAOthers.Rows(i).Cells("ColumnQualifyingAmtOther").Value), "0", DgvChapterVIAOthers.Rows(i).Cells("ColumnQualifyingAmtOther").Value.ToString)) & " , "
                                ' The section is written as the cell holds it. A row whose cell
                                ' reads "others" in lower case passes the check above under Option
                                ' Compare Text and is stored in lower case.
                                qry = qry & " '" & DgvChapterVIAOthers.Rows(i).Cells("ColumnSectionOther").Value.ToString.Replace("'", "''") & "' , "
                                qry = qry & " '" & DgvChapterVIAOthers.Rows(i).Cells("ColumnDescriptionOther").Value.ToString.Replace("'", "''") & "' , "
                                qry = qry & " 'A' )"
                                ar.Add(qry)
                            End If
                        Next

                        ' Landlord rows for this salaryid are removed in full and rebuilt from
                        ' DgvLandLord. A row deleted in the grid is therefore gone after the batch
                        ' runs.
                        qry = " Delete from EmployeeHRAWithLandLordPANRevised where salaryid='" & ObjSalaryRevised.Salaryid.ToString & "' "
                        ar.Add(qry)
                        For i As Integer = 0 To DgvLandLord.Rows.Count - 1
                            qry = "Insert into EmployeeHRAWithLandLordPANRevised ("
                            ' The landlord, lender and superannuation inserts carry no RecordFlag
                            ' column, so the A/U distinction never reaches them.
                            qry = qry & "Orgid,SalaryID,[RowID],Finyear,LandLordPAN,LandLordName)"
                            qry = qry & " values("
                            qry = qry & " '" & DgvLandLord.Rows(i).Cells("Orgid").Value.ToString & "' ,"
                            qry = qry & " '" & DgvLandLord.Rows(i).Cells("SalaryID").Value.ToString & "' , "
                            qry = qry & " '" & DgvLandLord.Rows(i).Cells("Rowid").Value.ToString & "' , "
                            ' FinYear was filled from gCurrentFinyear when blank, so CInt reads a
                            ' number unless the cell held some other text.
                            qry = qry & " " & CInt(DgvLandLord.Rows(i).Cells("FinYear").Value.ToString) & " , "
                            ' The PAN and the name are the only free-text values in this insert,
                            ' and both have their quotes doubled. The key cells are written as
                            ' they stand.
                            qry = qry & " '" & DgvLandLord.Rows(i).Cells("LandLordPan").Value.ToString.Replace("'", "''") & "' , "
                            qry = qry & " '" & DgvLandLord.Rows(i).Cells("LandLordName").Value.ToString.Replace("'", "''") & "' )"
                            ar.Add(qry)
                        Next

                        ' Lender rows are replaced the same way as landlord rows, with one delete
                        ' for the salaryid and then one insert per grid row.
                        qry = " Delete from EmployeeHousePropertyLenderPANRevised where salaryid='" & ObjSalaryRevised.Salaryid.ToString & "' "
                        ar.Add(qry)
                        For i As Integer = 0 To DgvLender.Rows.Count - 1
                            qry = "Insert into EmployeeHousePropertyLenderPANRevised ("
                            qry = qry & "Orgid,SalaryID,[RowID],Finyear,LenderPAN,LenderName)"
                            qry = qry & " values("
                            qry = qry & " '" & DgvLender.Rows(i).Cells("Orgid").Value.ToString & "' ,"
                            qry = qry & " '" & DgvLender.Rows(i).Cells("SalaryID").Value.ToString & "' , "
                            qry = qry & " '" & DgvLender.Rows(i).Cells("Rowid").Value.ToString & "' , "
                            qry = qry & " " & CInt(DgvLender.Rows(i).Cells("FinYear").Value.ToString) & " , "
                            ' The lender PAN and name get the same quote doubling as the landlord
                            ' fields.
                            qry = qry & " '" & DgvLender.Rows(i).Cells("LenderPan").Value.ToString.Replace("'", "''") & "' , "
                            qry = qry & " '" & DgvLender.Rows(i).Cells("LenderName").Value.ToString.Replace("'", "''") & "' )"
                            ar.Add(qry)
                        Next

                        ' Superannuation rows are replaced in full for this salaryid, like the
                        ' other child tables.
                        qry = " Delete from EmployeeSuperAnnuationAdditionalRevised where salaryid='" & ObjSalaryRevised.Salaryid.ToString & "' "
                        ar.Add(qry)
                        For i As Integer = 0 To DgvSuperannuation.Rows.Count - 1
                            qry = "Insert into EmployeeSuperAnnuationAdditionalRevised ("
                            ' These two lines list eleven columns. The values below must supply
                            ' eleven in the same order: the four keys, then cells 5 to 11.
                            qry = qry & "Orgid,SalaryID,[RowID],Finyear,NameSuperannuationFund,Datefrom,DateTo,"
                            qry = qry & " AmtPrincipalSuper,AvgRateTaxProceedingThreeYrs,AmtDeductionSuper,GrossTotIncome)"
                            qry = qry & " values("
                            qry = qry & " '" & DgvSuperannuation.Rows(i).Cells("Orgid").Value.ToString & "' ,"
                            qry = qry & " '" & DgvSuperannuation.Rows(i).Cells("SalaryID").Value.ToString & "' , "
                            qry = qry & " '" & DgvSuperannuation.Rows(i).Cells("Rowid").Value.ToString & "' , "
                            qry = qry & " " & CInt(DgvSuperannuation.Rows(i).Cells("FinYear").Value.ToString) & " , "
                            ' Superannuation cells after FinYear are read by position. Index 5
                            ' goes to NameSuperannuationFund, 6 and 7 to Datefrom and DateTo, and
                            ' 8 to 11 to AmtPrincipalSuper through GrossTotIncome. Moving or
                            ' inserting a grid column shifts each of these values into a different
                            ' database column.
                            qry = qry & " '" & DgvSuperannuation.Rows(i).Cells(5).Value.ToString.Replace("'", "''") & "' , "
                            ' Dates are written as text: a two-digit day, the abbreviated month
                            ' name and a four-digit year. The month name comes from the current
                            ' culture.
                            qry = qry & " '" & Format(DgvSuperannuation.Rows(i).Cells(6).Value, "dd-MMM-yyyy") & "' , "
                            ' DateTo comes from cell 7 in the same format as Datefrom. Under an
                            ' English culture, a date of 5 March 2024 is written as '05-Mar-2024'.
                            qry = qry & " '" & Format(DgvSuperannuation.Rows(i).Cells(7).Value, "dd-MMM-yyyy") & "' , "
                            ' Cells 8 to 11 follow the same rule as the other amounts, with DBNull
                            ' written as 0 and other values passed through CDbl.
                            qry = qry & " " & CDbl(IIf(IsDBNull(DgvSuperannuation.Rows(i).Cells(8).Value), "0", DgvSuperannuation.Rows(i).Cells(8).Value.ToString)) & " , "
                            qry = qry & " " & CDbl(IIf(IsDBNull(DgvSuperannuation.Rows(i).Cells(9).Value), "0", DgvSuperannuation.Rows(i).Cells(9).Value.ToString)) & " , "
                            qry = qry & " " & CDbl(IIf(IsDBNull(DgvSuperannuation.Rows(i).Cells(10).Value), "0", DgvSuperannuation.Rows(i).Cells(10).Value.ToString)) & " , "
                            ' The last amount, GrossTotIncome from cell 11, closes the VALUES
                            ' list.
                            qry = qry & " " & CDbl(IIf(IsDBNull(DgvSuperannuation.Rows(i).Cells(11).Value), "0", DgvSuperannuation.Rows(i).Cells(11).Value.ToString)) & " )"
                            ar.Add(qry)
                        Next

                    ' These statements are the same as in the "A" branch, except that every
                    ' RecordFlag becomes 'U' and two extra updates are queued at the end.
                    Case Else
                        qry = "Update EmployeesalaryDetailsRevised Set  "
                        qry = qry & " fld1a = " & Val(TxtFld1a.Text) & " , "
                        qry = qry & " fld1b = " & Val(TxtFld1b.Text) & " , "
                        qry = qry & " fld1c = " & Val(TxtFld1c.Text) & " , "
                        qry = qry & " fld2 = " & Val(TxtFld2.Text) & " , "
                        qry = qry & " fld4b = " & Val(TxtFld4b.Text) & " , "
                        qry = qry & " fld4c = " & Val(TxtFld4c.Text) & " , "
                        qry = qry & " fld6 = " & Val(TxtFld6.Text) & " , "
                        qry = qry & " fld7 = " & Val(TxtFld7.Text) & " , "
                        qry = qry & " fld8 = " & Val(TxtFld8.Text) & " , "
                        qry = qry & " fld10 = " & Val(TxtFld10.Text) & " , "
                        qry = qry & " fld11 = " & Val(TxtFld11.Text) & " , "
                        ' IIf evaluates both Val calls before it picks one. Neither call has side
                        ' effects, so only the chosen value reaches fld12.
                        qry = qry & " fld12 = " & CDbl(IIf(gCurrentFinyear > 2017, Val(txtAftRebate.Text), Val(TxtFld12.Text))) & " , "
                        qry = qry & " surcharge = " & Val(TxtSurcharge.Text) & " , "
                        qry = qry & " Ecess = " & Val(TxtEcess.Text) & " , "
                        qry = qry & " SHEC = " & Val(TxtSHEC.Text) & " , "
                        qry = qry & " fld13III = " & Val(TxtFld13III.Text) & " , "
                        qry = qry & " fld15 = " & Val(TxtFld15.Text) & " , "
                        qry = qry & " fld16 = " & Val(TxtFld16.Text) & " , "
                        qry = qry & " fld17 = " & Val(TxtFld17.Text) & " , "
                        qry = qry & " fld16Edit = " & Val(txtFld16Edit.Text) & " , "
                        qry = qry & " Rebate87A = " & Val(TxtRebate.Text) & " , "
                        qry = qry & " PrvEmpAmt = " & Val(txtTaxSal.Text) & " , "
                        qry = qry & " TotTaxDed = " & Val(txtWholeTax.Text) & " , "
                        qry = qry & " PrvTaxDed = " & Val(txtTaxDed.Text) & " , "
                        qry = qry & " PanFur = '" & IIf(CmbYesNo.SelectedIndex = 1, "N", "Y") & "' , "
                        qry = qry & " fld337A = " & Val(TxtFld337A.Text) & " , "
                        ' Here the main row is written with 'U'. The child inserts on this path
                        ' also end in 'U', apart from the three tables whose inserts have no flag
                        ' column.
                        qry = qry & " RecordFlag = 'U' ,"
                        qry = qry & " IsStandardDeduction = " & If(ChkStandarddeduction.Checked, 1, 0) & " ,"
                        qry = qry & " HPIncome = " & Val(txtHPIncome.Text) & ","
                        qry = qry & " OtherSource1922B = " & Val(txtOtherSource1922B.Text) & ", "
                        qry = qry & " regime115BAC = '" & s & "', "
                        qry = qry & " Fld388A = " & Val(TxtFld388A.Text) & " "
                        qry = qry & " where salaryid='" & ObjSalaryRevised.Salaryid & "' "
                        ar.Add(qry)

                        ' The allowance insert exists as three separate copies: this one, the one
                        ' in the "A" branch and the one on the save path. A change to its column
                        ' list must be made in all three.
                        qry = " Delete from EmployeeAllowancesRevised where salaryid='" & ObjSalaryRevised.Salaryid.ToString & "' "
                        ar.Add(qry)
                        For i As Integer = 0 To DGVAllowances.Rows.Count - 1
                            qry = "Insert into EmployeeAllowancesRevised ("
                            qry = qry & "Orgid,SalaryID,[RowID],Finyear,ExemptSection,[Section],AllDesc,AllAmt,RecordFlag )"
                            qry = qry & " values("
                            qry = qry & " '" & DGVAllowances.Rows(i).Cells("Orgid").Value.ToString & "' ,"
                            qry = qry & " '" & DGVAllowances.Rows(i).Cells("SalaryID").Value.ToString & "' , "
                            qry = qry & " '" & DGVAllowances.Rows(i).Cells("Rowid").Value.ToString & "' , "
                            qry = qry & " " & CInt(DGVAllowances.Rows(i).Cells("FinYear").Value.ToString) & " , "
                            qry = qry & " '" & DGVAllowances.Rows(i).Cells("ExemptSection").Value.ToString.Replace("'", "''") & "' , "
                            qry = qry & " '" & DGVAllowances.Rows(i).Cells("Section").Value.ToString.Replace("'", "''") & "' , "
                            qry = qry & " '" & DGVAllowances.Rows(i).Cells("AllDesc").Value.ToString.Replace("'", "''") & "' , "
                            qry = qry & " " & CDbl(IIf(IsDBNull(DGVAllowances.Rows(i).Cells("AllAmt").Value), "0", DGVAllowances.Rows(i).Cells("AllAmt").Value.ToString)) & " , "
                            qry = qry & " 'U' )"
                            ar.Add(qry)
                        Next

                        ' The three-copy rule applies equally to the gratuity insert.
                        qry = " Delete from GratuityAllowancesRevised where salaryid='" & ObjSalaryRevised.Salaryid.ToString & "' "
                        ar.Add(qry)
                        For i As Integer = 0 To DGVGratuity.Rows.Count - 1
                            qry = "Insert into GratuityAllowancesRevised ("
                            qry = qry & "Orgid,SalaryID,[RowID],Finyear,ExemptSection,[Section],AllDesc,AllAmt,RecordFlag )"
                            qry = qry & " values("
                            qry = qry & " '" & DGVGratuity.Rows(i).Cells("Orgid").Value.ToString & "' ,"
                            qry = qry & " '" & DGVGratuity.Rows(i).Cells("SalaryID").Value.ToString & "' , "
                            qry = qry & " '" & DGVGratuity.Rows(i).Cells("Rowid").Value.ToString & "' , "
                            qry = qry & " " & CInt(DGVGratuity.Rows(i).Cells("FinYear").Value.ToString) & " , "
                            qry = qry & " '" & DGVGratuity.Rows(i).Cells("ExemptSection").Value.ToString.Replace("'", "''") & "' , "
                            qry = qry & " '" & DGVGratuity.Rows(i).Cells("Section").Value.ToString.Replace("'", "''") & "' , "
                            qry = qry & " '" & DGVGratuity.Rows(i).Cells("AllDesc").Value.ToString.Replace("'", "''") & "' , "
                            qry = qry & " " & CDbl(IIf(IsDBNull(DGVGratuity.Rows(i).Cells("AllAmt").Value), "0", DGVGratuity.Rows(i).Cells("AllAmt").Value.ToString)) & " , "
                            qry = qry & " 'U' )"
                            ar.Add(qry)
                        Next

                        ' The same split by [Section] as in the "A" branch. The two deletes must
                        ' stay paired so that neither grid wipes the other's rows.
                        qry = " Delete from EmployeeChapVIADetailsRevised where salaryid='" & ObjSalaryRevised.Salaryid.ToString & "' and [Section]<>'Others' "
                        ar.Add(qry)
                        For i As Integer = 0 To DgvChapterVIA80C.Rows.Count - 1
                            ' The empty Then block is what skips "Others" rows, and all the work
                            ' happens in Else. Removing the empty block without inverting the test
                            ' would insert the wrong set of rows.
                            If (DgvChapterVIA80C.Rows(i).Cells("ColumnSection80C").Value).ToString = "Others" Then
                            Else
                                qry = "Insert into EmployeeChapVIADetailsRevised ("
                                qry = qry & "Orgid,SalaryID,[RowID],GrossAmt,DeductibleAmt,QualifyingAmt,[Section],Description,RecordFlag )"
                                qry = qry & " values("
                                qry = qry & " '" & DgvChapterVIA80C.Rows(i).Cells("ColumnOrgID80C").Value.ToString & "' ,"
                                qry = qry & " '" & DgvChapterVIA80C.Rows(i).Cells("ColumnSalaryid80C").Value.ToString & "' , "
                                qry = qry & " '" & DgvChapterVIA80C.Rows(i).Cells("ColumnRowid80C").Value.ToString & "' , "
                                qry = qry & " " & CDbl(IIf(IsDBNull(DgvChapterVIA80C.Rows(i).Cells("ColumnGrossAmt80C").Value), "0", DgvChapterVIA80C.Rows(i).Cells("ColumnGrossAmt80C").Value.ToString)) & " , "
                                qry = qry & " " & CDbl(IIf(IsDBNull(DgvChapterVIA80C.Rows(i).Cells("ColumnDeductibleAmt80C").Value), "0", DgvChapterVIA80C.Rows(i).Cells("ColumnDeductibleAmt80C").Value.ToString)) & " , "
                                qry = qry & " " & CDbl(IIf(IsDBNull(DgvChapterVIA80C.Rows(i).Cells("ColumnQualifyingAmt80C").Value), "0", DgvChapterVIA80C.Rows(i).Cells("ColumnQualifyingAmt80C").Value.ToString)) & " , "
                                qry = qry & " '" & DgvChapterVIA80C.Rows(i).Cells("ColumnSection80C").Value.ToString.Replace("'", "''") & "' , "
                                qry = qry & " '" & DgvChapterVIA80C.Rows(i).Cells("ColumnDescription80C").Value.ToString.Replace("'", "''") & "' , "
                                qry = qry & " 'U' )"
                                ar.Add(qry)
                            End If
                        Next

                        qry = " Delete from EmployeeChapVIADetailsRevised where salaryid='" & ObjSalaryRevised.Salaryid.ToString & "' and [Section]='Others' "
                        ar.Add(qry)
                        For i As Integer = 0 To DgvChapterVIAOthers.Rows.Count - 1
                            ' Only rows whose section reads "Others" reach the insert. The fill
                            ' loop already turned blank sections into "Others".
                            If (DgvChapterVIAOthers.Rows(i).Cells("ColumnSectionOther").Value).ToString = "Others" Then
                                qry = "Insert into EmployeeChapVIADetailsRevised ("
                                qry = qry & "Orgid,SalaryID,[RowID],GrossAmt,DeductibleAmt,QualifyingAmt,[Section],Description,RecordFlag )"
                                qry = qry & " values("
                                qry = qry & " '" & DgvChapterVIAOthers.Rows(i).Cells("ColumnOrgIDOther").Value.ToString & "' ,"
                                qry = qry & " '" & DgvChapterVIAOthers.Rows(i).Cells("ColumnSalaryidOther").Value.ToString & "' , "
                                qry = qry & " '" & DgvChapterVIAOthers.Rows(i).Cells("ColumnRowidOther").Value.ToString & "' , "
                                qry = qry & " " & CDbl(IIf(IsDBNull(DgvChapterVIAOthers.Rows(i).Cells("ColumnGrossAmtOther").Value), "0", DgvChapterVIAOthers.Rows(i).Cells("ColumnGrossAmtOther").Value.ToString)) & " , "
                                qry = qry & " " & CDbl(IIf(IsDBNull(DgvChapterVIAOthers.Rows(i).Cells("ColumnDeductibleAmtOther").Value), "0", DgvChapterVIAOthers.Rows(i).Cells("ColumnDeductibleAmtOther").Value.ToString)) & " , "
                                qry = qry & " " & CDbl(IIf(IsDBNull(DgvChapterVIAOthers.Rows(i).Cells("ColumnQualifyingAmtOther").Value), "0", DgvChapterVIAOthers.Rows(i).Cells("ColumnQualifyingAmtOther").Value.ToString)) & " , "
                                qry = qry & " '" & DgvChapterVIAOthers.Rows(i).Cells("ColumnSectionOther").Value.ToString.Replace("'", "''") & "' , "
                                qry = qry & " '" & DgvChapterVIAOthers.Rows(i).Cells("ColumnDescriptionOther").Value.ToString.Replace("'", "''") & "' , "
                                qry = qry & " 'U' )"
                                ar.Add(qry)
                            End If
                        Next

                        ' These deletes are queued even when the matching grid is empty. Clearing
                        ' a grid in the form therefore removes all of its rows for this salaryid
                        ' when the batch runs.
                        qry = " Delete from EmployeeHRAWithLandLordPANRevised where salaryid='" & ObjSalaryRevised.Salaryid.ToString & "' "
                        ar.Add(qry)
                        For i As Integer = 0 To DgvLandLord.Rows.Count - 1
                            qry = "Insert into EmployeeHRAWithLandLordPANRevised ("
                            qry = qry & "Orgid,SalaryID,[RowID],Finyear,LandLordPAN,LandLordName)"
                            qry = qry & " values("
                            qry = qry & " '" & DgvLandLord.Rows(i).Cells("Orgid").Value.ToString & "' ,"
                            qry = qry & " '" & DgvLandLord.Rows(i).Cells("SalaryID").Value.ToString & "' , "
                            qry = qry & " '" & DgvLandLord.Rows(i).Cells("Rowid").Value.ToString & "' , "
                            qry = qry & " " & CInt(DgvLandLord.Rows(i).Cells("FinYear").Value.ToString) & " , "
                            qry = qry & " '" & DgvLandLord.Rows(i).Cells("LandLordPan").Value.ToString.Replace("'", "''") & "' , "
                            qry = qry & " '" & DgvLandLord.Rows(i).Cells("LandLordName").Value.ToString.Replace("'", "''") & "' )"
                            ar.Add(qry)
                        Next

                        qry = " Delete from EmployeeHousePropertyLenderPANRevised where salaryid='" & ObjSalaryRevised.Salaryid.ToString & "' "
                        ar.Add(qry)
                        For i As Integer = 0 To DgvLender.Rows.Count - 1
                            qry = "Insert into EmployeeHousePropertyLenderPANRevised ("
                            qry = qry & "Orgid,SalaryID,[RowID],Finyear,LenderPAN,LenderName)"
                            qry = qry & " values("
                            qry = qry & " '" & DgvLender.Rows(i).Cells("Orgid").Value.ToString & "' ,"
                            qry = qry & " '" & DgvLender.Rows(i).Cells("SalaryID").Value.ToString & "' , "
                            qry = qry & " '" & DgvLender.Rows(i).Cells("Rowid").Value.ToString & "' , "
                            qry = qry & " " & CInt(DgvLender.Rows(i).Cells("FinYear").Value.ToString) & " , "
                            qry = qry & " '" & DgvLender.Rows(i).Cells("LenderPan").Value.ToString.Replace("'", "''") & "' , "
                            qry = qry & " '" & DgvLender.Rows(i).Cells("LenderName").Value.ToString.Replace("'", "''") & "' )"
                            ar.Add(qry)
                        Next

                        ' The superannuation delete and insert match the "A" branch, including
                        ' reading the cells by position.
                        qry = " Delete from EmployeeSuperAnnuationAdditionalRevised where salaryid='" & ObjSalaryRevised.Salaryid.ToString & "' "
                        ar.Add(qry)
                        For i As Integer = 0 To DgvSuperannuation.Rows.Count - 1
                            qry = "Insert into EmployeeSuperAnnuationAdditionalRevised ("
                            qry = qry & "Orgid,SalaryID,[RowID],Finyear,NameSuperannuationFund,Datefrom,DateTo,"
                            qry = qry & " AmtPrincipalSuper,AvgRateTaxProceedingThreeYrs,AmtDeductionSuper,GrossTotIncome)"
                            qry = qry & " values("
                            qry = qry & " '" & DgvSuperannuation.Rows(i).Cells("Orgid").Value.ToString & "' ,"
                            qry = qry & " '" & DgvSuperannuation.Rows(i).Cells("SalaryID").Value.ToString & "' , "
                            qry = qry & " '" & DgvSuperannuation.Rows(i).Cells("Rowid").Value.ToString & "' , "
                            qry = qry & " " & CInt(DgvSuperannuation.Rows(i).Cells("FinYear").Value.ToString) & " , "
                            ' Cells 5 to 11 must keep the same order as in the other two
                            ' superannuation inserts, or this path would write values into
                            ' different columns.
                            qry = qry & " '" & DgvSuperannuation.Rows(i).Cells(5).Value.ToString.Replace("'", "''") & "' , "
                            qry = qry & " '" & Format(DgvSuperannuation.Rows(i).Cells(6).Value, "dd-MMM-yyyy") & "' , "
                            qry = qry & " '" & Format(DgvSuperannuation.Rows(i).Cells(7).Value, "dd-MMM-yyyy") & "' , "
                            qry = qry & " " & CDbl(IIf(IsDBNull(DgvSuperannuation.Rows(i).Cells(8).Value), "0", DgvSuperannuation.Rows(i).Cells(8).Value.ToString)) & " , "
                            qry = qry & " " & CDbl(IIf(IsDBNull(DgvSuperannuation.Rows(i).Cells(9).Value), "0", DgvSuperannuation.Rows(i).Cells(9).Value.ToString)) & " , "
                            qry = qry & " " & CDbl(IIf(IsDBNull(DgvSuperannuation.Rows(i).Cells(10).Value), "0", DgvSuperannuation.Rows(i).Cells(10).Value.ToString)) & " , "
                            qry = qry & " " & CDbl(IIf(IsDBNull(DgvSuperannuation.Rows(i).Cells(11).Value), "0", DgvSuperannuation.Rows(i).Cells(11).Value.ToString)) & " )"
                            ar.Add(qry)
                        Next

                        ' Only this path flags EmployeesalaryDetails and EmployeeChapVIADetails,
                        ' the non-revised tables, as 'U' for the same salaryid. These updates go
                        ' into the same batch as the revised rows.
                        qry = "Update EmployeesalaryDetails Set RecordFlag='U' where salaryid='" & ObjSalaryRevised.Salaryid & "'"
                        ar.Add(qry)
                        ' The Chapter VIA flag update uses the same salaryid and also touches only
                        ' RecordFlag.
                        qry = "Update EmployeeChapVIADetails Set RecordFlag='U' where salaryid='" & ObjSalaryRevised.Salaryid & "'"
                        ar.Add(qry)

                End Select

                ' If the result is False, nothing here shows a message and the form stays open
                ' with its entries still in place.
                If ClsDLDataManager.executeTransaction(ar) Then
                    ' Success is reported only after executeTransaction returns True, so the
                    ' message never appears for a batch that failed.
                    ShowMessage("Record update Successfully..", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    ' ClearTextField runs while the form is still open, before Close.
                    ClearTextField()
                    Me.Close()
                End If

            ' This path runs when the caption reads Save in any case. Its main statement is an
            ' insert rather than an update.
            Case "save"
                ' The delete button is enabled before any database work. It stays enabled whatever
                ' executeTransaction later returns.
                btnDelete.Enabled = True
                ' The form-level Orgid goes onto the object. The main-row insert below writes
                ' Orgid from the form directly.
                ObjSalaryRevised.Orgid = Orgid
                ' A new record gets a fresh GUID as its salaryid, while an id already on the
                ' object is kept. The child rows filled below take whichever id is set.
                If ObjSalaryRevised.Salaryid = "" Then
                    ObjSalaryRevised.Salaryid = Guid.NewGuid.ToString
                End If
                ' fu is the salaryid read back from the non-revised EmployeesalaryDetails table,
                ' and it is empty when no row there matches. Its only use is to choose between the
                ' two branches below.
                Dim fu As String = ClsDLDataManager.GetScalarValue("select salaryid from EmployeesalaryDetails where salaryid = '" & ObjSalaryRevised.Salaryid & "'")
                ' acnvv holds the new RowNo as a Double so it can be joined straight into the
                ' insert text.
                Dim acnvv As Double
                ' The condition is true whenever fu holds a value. Len of Nothing is 0, so a
                ' missing row sends control to Else.
                If Not (IsNothing(fu)) Or Len(fu) > 0 Then
                    ' RowNo is the highest RowNo in EmployeesalaryDetailsRevised plus one, read before
                    ' the batch runs. If the query returns nothing, Len gives 0 and numbering
                    ' starts at 1. A maximum of 41 gives 42. Both branches compute the same value.
                    Dim acn As String = ClsDLDataManager.GetScalarValue("SELECT max(EmployeesalaryDetailsRevised.RowNo) FROM EmployeesalaryDetailsRevised")
                    ' acn is a String, so the Integer sum is turned back into text, and the
                    ' assignment below turns it into a Double again. For example, "41" becomes 42,
                    ' then "42", then 42.0.
                    acn = CInt(IIf(Len(acn) < 1, 0, acn)) + 1
                    acnvv = acn
                Else
                    Dim acn As String = ClsDLDataManager.GetScalarValue("SELECT max(EmployeesalaryDetailsRevised.RowNo) FROM EmployeesalaryDetailsRevised")
                    acn = CInt(IIf(Len(acn) < 1, 0, acn)) + 1
                    acnvv = acn
                End If


                ' ll is declared again because the update path's copy belongs to the other Case
                ' block.
                Dim ll As Integer = 0
                ' These fill loops match those on the update path. For a new record, every blank
                ' Salaryid cell takes the id just assigned, which ties all child rows to the new
                ' main row.
                For ll = 0 To DGVAllowances.RowCount - 1
                    If Convert.ToString(DGVAllowances.Rows(ll).Cells("Orgid").Value) = "" Then
                        DGVAllowances.Rows(ll).Cells("Orgid").Value = Orgid
                    End If
                    If Convert.ToString(DGVAllowances.Rows(ll).Cells("Salaryid").Value) = "" Then
                        DGVAllowances.Rows(ll).Cells("Salaryid").Value = ObjSalaryRevised.Salaryid
                    End If
                    If Convert.ToString(DGVAllowances.Rows(ll).Cells("Rowid").Value) = "" Then
                        DGVAllowances.Rows(ll).Cells("Rowid").Value = Guid.NewGuid.ToString
                    End If
                    If Convert.ToString(DGVAllowances.Rows(ll).Cells("FinYear").Value) = "" Then
                        DGVAllowances.Rows(ll).Cells("FinYear").Value = finy
                    End If
                Next ll

                ' Gratuity rows take the year from finy here too, the same source as allowance
                ' rows.
                For ll = 0 To DGVGratuity.RowCount - 1
                    If Convert.ToString(DGVGratuity.Rows(ll).Cells("Orgid").Value) = "" Then
                        DGVGratuity.Rows(ll).Cells("Orgid").Value = Orgid
                    End If
                    If Convert.ToString(DGVGratuity.Rows(ll).Cells("Salaryid").Value) = "" Then
                        DGVGratuity.Rows(ll).Cells("Salaryid").Value = ObjSalaryRevised.Salaryid
                    End If
                    If Convert.ToString(DGVGratuity.Rows(ll).Cells("Rowid").Value) = "" Then
                        DGVGratuity.Rows(ll).Cells("Rowid").Value = Guid.NewGuid.ToString
                    End If
                    If Convert.ToString(DGVGratuity.Rows(ll).Cells("FinYear").Value) = "" Then
                        DGVGratuity.Rows(ll).Cells("FinYear").Value = finy
                    End If
                Next ll

                ' This is the same fill as on the update path. The id comes from
                ' ObjSalaryRevised.Salaryid, set just above.
                For ll = 0 To DgvChapterVIA80C.RowCount - 1
                    If Convert.ToString(DgvChapterVIA80C.Rows(ll).Cells("ColumnOrgID80C").Value) = "" Then
                        DgvChapterVIA80C.Rows(ll).Cells("ColumnOrgID80C").Value = Orgid
                    End If
                    If Convert.ToString(DgvChapterVIA80C.Rows(ll).Cells("ColumnSalaryid80C").Value) = "" Then
                        DgvChapterVIA80C.Rows(ll).Cells("ColumnSalaryid80C").Value = ObjSalaryRevised.Salaryid
                    End If
                    If Convert.ToString(DgvChapterVIA80C.Rows(ll).Cells("ColumnRowid80C").Value) = "" Then
                        DgvChapterVIA80C.Rows(ll).Cells("ColumnRowid80C").Value = Guid.NewGuid.ToString
                    End If
                Next ll

                ' As on the update path, a blank section becomes "Others" so that the insert loop
                ' below writes the row.
                For ll = 0 To DgvChapterVIAOthers.RowCount - 1
                    If Convert.ToString(DgvChapterVIAOthers.Rows(ll).Cells("ColumnOrgIDOther").Value) = "" Then
                        DgvChapterVIAOthers.Rows(ll).Cells("ColumnOrgIDOther").Value = Orgid
                    End If
                    If Convert.ToString(DgvChapterVIAOthers.Rows(ll).Cells("ColumnSalaryidOther").Value) = "" Then
                        DgvChapterVIAOthers.Rows(ll).Cells("ColumnSalaryidOther").Value = ObjSalaryRevised.Salaryid
                    End If
                    If Convert.ToString(DgvChapterVIAOthers.Rows(ll).Cells("ColumnRowidOther").Value) = "" Then
                        DgvChapterVIAOthers.Rows(ll).Cells("ColumnRowidOther").Value = Guid.NewGuid.ToString
                    End If
                    If Convert.ToString(DgvChapterVIAOthers.Rows(ll).Cells("ColumnSectionOther").Value) = "" Then
                        DgvChapterVIAOthers.Rows(ll).Cells("ColumnSectionOther").Value = "Others"
                    End If
                Next ll
                ' Landlord, lender and superannuation rows take their year from gCurrentFinyear,
                ' which is also the year written on the main row.
                For ll = 0 To DgvLandLord.RowCount - 1
                    If Convert.ToString(DgvLandLord.Rows(ll).Cells("Orgid").Value) = "" Then
                        DgvLandLord.Rows(ll).Cells("Orgid").Value = Orgid
                    End If
                    If Convert.ToString(DgvLandLord.Rows(ll).Cells("Salaryid").Value) = "" Then
                        DgvLandLord.Rows(ll).Cells("Salaryid").Value = ObjSalaryRevised.Salaryid
                    End If
                    If Convert.ToString(DgvLandLord.Rows(ll).Cells("Finyear").Value) = "" Then
                        DgvLandLord.Rows(ll).Cells("Finyear").Value = gCurrentFinyear
                    End If
                    If Convert.ToString(DgvLandLord.Rows(ll).Cells("Rowid").Value) = "" Then
                        DgvLandLord.Rows(ll).Cells("Rowid").Value = Guid.NewGuid.ToString
                    End If
                Next ll

                For ll = 0 To DgvLender.RowCount - 1
                    If Convert.ToString(DgvLender.Rows(ll).Cells("Orgid").Value) = "" Then
                        DgvLender.Rows(ll).Cells("Orgid").Value = Orgid
                    End If
                    If Convert.ToString(DgvLender.Rows(ll).Cells("Salaryid").Value) = "" Then
                        DgvLender.Rows(ll).Cells("Salaryid").Value = ObjSalaryRevised.Salaryid
                    End If
                    If Convert.ToString(DgvLender.Rows(ll).Cells("Finyear").Value) = "" Then
                        DgvLender.Rows(ll).Cells("Finyear").Value = gCurrentFinyear
                    End If
                    If Convert.ToString(DgvLender.Rows(ll).Cells("Rowid").Value) = "" Then
                        DgvLender.Rows(ll).Cells("Rowid").Value = Guid.NewGuid.ToString
                    End If
                Next ll

                For ll = 0 To DgvSuperannuation.RowCount - 1
                    If Convert.ToString(DgvSuperannuation.Rows(ll).Cells("Orgid").Value) = "" Then
                        DgvSuperannuation.Rows(ll).Cells("Orgid").Value = Orgid
                    End If
                    If Convert.ToString(DgvSuperannuation.Rows(ll).Cells("Salaryid").Value) = "" Then
                        DgvSuperannuation.Rows(ll).Cells("Salaryid").Value = ObjSalaryRevised.Salaryid
                    End If
                    If Convert.ToString(DgvSuperannuation.Rows(ll).Cells("Finyear").Value) = "" Then
                        DgvSuperannuation.Rows(ll).Cells("Finyear").Value = gCurrentFinyear
                    End If
                    If Convert.ToString(DgvSuperannuation.Rows(ll).Cells("Rowid").Value) = "" Then
                        DgvSuperannuation.Rows(ll).Cells("Rowid").Value = Guid.NewGuid.ToString
                    End If
                Next ll

                ' This path builds its own ar, and as on the update path, its order is the
                ' execution order.
                Dim ar As New ArrayList
                Dim qry As String = ""
                ' This is the same year-dependent regime mapping as on the update path. Change
                ' both copies together, or a record saved here and later updated would store
                ' opposite flags for the same selection.
                Dim s As String = IIf(CmbIsNewResimeYesNo.SelectedIndex = 0, "Y", "N")
                ' The year ranges and index rules here must stay equal to the copy on the update
                ' path.
                If gCurrentFinyear >= 2023 Then
                    s = IIf(CmbIsNewResimeYesNo.SelectedIndex = 0, "N", "Y")
                ElseIf gCurrentFinyear >= 2020 And gCurrentFinyear <= 2022 Then
                    s = IIf(CmbIsNewResimeYesNo.SelectedIndex = 1, "N", "Y")
                End If
                ' The values below follow this column list one for one. Here Fld388A comes before
                ' regime115BAC, so a new column must be added at the same position in both lists.
                qry = "insert into EmployeesalaryDetailsRevised (Orgid, Empid, SalaryId, Finyear, fld1a, fld1b, fld1c, fld2, fld4b, fld4c, fld6, fld7, "
                qry = qry & " fld8, fld10, fld11, fld12, surcharge, Ecess, SHEC, fld13III, fld15, fld16, fld17, fld16Edit, CreatedBy, CreatedOn, LastUpdatedby, "
                qry = qry & " LastUpdatedon, [RowNo],Rebate87A,PrvEmpAmt,TotTaxDed,PrvTaxDed,PanFur,fld337A,RecordFlag,IsStandardDeduction ,HPIncome,OtherSource1922B,Fld388A,regime115BAC) Values ( "
                ' Orgid and empid are written as quoted text through ToString.
                qry = qry & " '" & Orgid.ToString & "' , "
                qry = qry & " '" & empid.ToString & "' , "
                qry = qry & " '" & ObjSalaryRevised.Salaryid & "' , "
                ' The year is written unquoted as the number in gCurrentFinyear. Allowance and
                ' gratuity rows may carry finy instead.
                qry = qry & " " & gCurrentFinyear & " , "

                qry = qry & " " & Val(TxtFld1a.Text) & " , "
                qry = qry & " " & Val(TxtFld1b.Text) & " , "
                qry = qry & " " & Val(TxtFld1c.Text) & " , "
                qry = qry & " " & Val(TxtFld2.Text) & " , "
                qry = qry & " " & Val(TxtFld4b.Text) & " , "
                qry = qry & " " & Val(TxtFld4c.Text) & " , "
                qry = qry & " " & Val(TxtFld6.Text) & " , "
                qry = qry & " " & Val(TxtFld7.Text) & " , "
                qry = qry & " " & Val(TxtFld8.Text) & " , "
                qry = qry & " " & Val(TxtFld10.Text) & " , "
                qry = qry & " " & Val(TxtFld11.Text) & " , "
                qry = qry & " " & CDbl(IIf(gCurrentFinyear > 2017, Val(txtAftRebate.Text), Val(TxtFld12.Text))) & " , "
                qry = qry & " " & Val(TxtSurcharge.Text) & " , "
                qry = qry & " " & Val(TxtEcess.Text) & " , "
                qry = qry & " " & Val(TxtSHEC.Text) & " , "
                qry = qry & " " & Val(TxtFld13III.Text) & " , "
                qry = qry & " " & Val(TxtFld15.Text) & " , "
                qry = qry & " " & Val(TxtFld16.Text) & " , "
                qry = qry & " " & Val(TxtFld17.Text) & " , "
                qry = qry & " " & Val(txtFld16Edit.Text) & " , "
                ' Creator and last updater are both the current user. Both dates are today's date
                ' with no time part, passed through ConvertDateForSQL.
                qry = qry & " '" & My.Settings.gCurrentUserID & "' , "
                ' Now.Date drops the time, and ToShortDateString formats the date with the current
                ' culture's short pattern before ConvertDateForSQL receives it. CreatedOn and
                ' LastUpdatedon are built the same way, so both get the same text.
                qry = qry & " '" & ConvertDateForSQL(Now.Date.ToShortDateString) & "' , "
                qry = qry & " '" & My.Settings.gCurrentUserID & "' , "
                qry = qry & " '" & ConvertDateForSQL(Now.Date.ToShortDateString) & "' , "
                ' acnvv is the RowNo computed above.
                qry = qry & " " & acnvv & " , "
                qry = qry & " " & Val(TxtRebate.Text) & " , "
                qry = qry & " " & Val(txtTaxSal.Text) & " , "
                qry = qry & " " & Val(txtWholeTax.Text) & " , "
                qry = qry & " " & Val(txtTaxDed.Text) & " , "
                ' The PAN check at the top reads CmbYesNo's text, while this value reads its
                ' selected index. The two agree only when index 1 holds the No entry.
                qry = qry & " '" & IIf(CmbYesNo.SelectedIndex = 1, "N", "Y") & "' , "
                qry = qry & " " & Val(TxtFld337A.Text) & " , "
                ' A new revised row starts with RecordFlag 'A', which later sends an update of it
                ' through the "A" branch.
                qry = qry & " 'A'  ,"
                qry = qry & " " & If(ChkStandarddeduction.Checked, 1, 0) & " ,"
                qry = qry & " " & Val(txtHPIncome.Text) & ","
                qry = qry & " " & Val(txtOtherSource1922B.Text) & ", "
                qry = qry & " " & Val(TxtFld388A.Text) & ", "
                ' s is the last value and closes the VALUES list, matching regime115BAC as the
                ' last column named.
                qry = qry & " '" & s & "')"
                ' The new main row is queued first, ahead of every child insert.
                ar.Add(qry)
                ' On the save path, the allowance, gratuity and Chapter VIA inserts run without a
                ' preceding delete. The landlord, lender and superannuation tables are cleared for
                ' this salaryid before their inserts.
                For i As Integer = 0 To DGVAllowances.Rows.Count - 1
                    qry = "Insert into EmployeeAllowancesRevised ("
                    qry = qry & "Orgid,SalaryID,[RowID],Finyear,ExemptSection,[Section],AllDesc,AllAmt,RecordFlag )"
                    qry = qry & " values("
                    qry = qry & " '" & DGVAllowances.Rows(i).Cells("Orgid").Value.ToString & "' ,"
                    qry = qry & " '" & DGVAllowances.Rows(i).Cells("SalaryID").Value.ToString & "' , "
                    qry = qry & " '" & DGVAllowances.Rows(i).Cells("Rowid").Value.ToString & "' , "
                    qry = qry & " " & CInt(DGVAllowances.Rows(i).Cells("FinYear").Value.ToString) & " , "
                    qry = qry & " '" & DGVAllowances.Rows(i).Cells("ExemptSection").Value.ToString.Replace("'", "''") & "' , "
                    qry = qry & " '" & DGVAllowances.Rows(i).Cells("Section").Value.ToString.Replace("'", "''") & "' , "
                    qry = qry & " '" & DGVAllowances.Rows(i).Cells("AllDesc").Value.ToString.Replace("'", "''") & "' , "
                    qry = qry & " " & CDbl(IIf(IsDBNull(DGVAllowances.Rows(i).Cells("AllAmt").Value), "0", DGVAllowances.Rows(i).Cells("AllAmt").Value.ToString)) & " , "
                    qry = qry & " 'A' )"
                    ar.Add(qry)
                Next

                ' Gratuity rows are inserted with 'A', like allowance rows.
                For i As Integer = 0 To DGVGratuity.Rows.Count - 1
                    qry = "Insert into GratuityAllowancesRevised ("
                    qry = qry & "Orgid,SalaryID,[RowID],Finyear,ExemptSection,[Section],AllDesc,AllAmt,RecordFlag )"
                    qry = qry & " values("
                    qry = qry & " '" & DGVGratuity.Rows(i).Cells("Orgid").Value.ToString & "' ,"
                    qry = qry & " '" & DGVGratuity.Rows(i).Cells("SalaryID").Value.ToString & "' , "
                    qry = qry & " '" & DGVGratuity.Rows(i).Cells("Rowid").Value.ToString & "' , "
                    qry = qry & " " & CInt(DGVGratuity.Rows(i).Cells("FinYear").Value.ToString) & " , "
                    qry = qry & " '" & DGVGratuity.Rows(i).Cells("ExemptSection").Value.ToString.Replace("'", "''") & "' , "
                    qry = qry & " '" & DGVGratuity.Rows(i).Cells("Section").Value.ToString.Replace("'", "''") & "' , "
                    qry = qry & " '" & DGVGratuity.Rows(i).Cells("AllDesc").Value.ToString.Replace("'", "''") & "' , "
                    qry = qry & " " & CDbl(IIf(IsDBNull(DGVGratuity.Rows(i).Cells("AllAmt").Value), "0", DGVGratuity.Rows(i).Cells("AllAmt").Value.ToString)) & " , "
                    qry = qry & " 'A' )"
                    ar.Add(qry)
                Next

                ' Every row outside section "Others" is inserted here with flag 'A'.
                For i As Integer = 0 To DgvChapterVIA80C.Rows.Count - 1
                    ' Rows in section "Others" are left to the Others grid loop below.
                    If (DgvChapterVIA80C.Rows(i).Cells("ColumnSection80C").Value).ToString = "Others" Then

                    Else
                        qry = "Insert into EmployeeChapVIADetailsRevised ("
                        qry = qry & "Orgid,SalaryID,[RowID],GrossAmt,DeductibleAmt,QualifyingAmt,[Section],Description,RecordFlag )"
                        qry = qry & " values("
                        qry = qry & " '" & DgvChapterVIA80C.Rows(i).Cells("ColumnOrgID80C").Value.ToString & "' ,"
                        qry = qry & " '" & DgvChapterVIA80C.Rows(i).Cells("ColumnSalaryid80C").Value.ToString & "' , "
                        qry = qry & " '" & DgvChapterVIA80C.Rows(i).Cells("ColumnRowid80C").Value.ToString & "' , "
                        qry = qry & " " & CDbl(IIf(IsDBNull(DgvChapterVIA80C.Rows(i).Cells("ColumnGrossAmt80C").Value), "0", DgvChapterVIA80C.Rows(i).Cells("ColumnGrossAmt80C").Value.ToString)) & " , "
                        qry = qry & " " & CDbl(IIf(IsDBNull(DgvChapterVIA80C.Rows(i).Cells("ColumnDeductibleAmt80C").Value), "0", DgvChapterVIA80C.Rows(i).Cells("ColumnDeductibleAmt80C").Value.ToString)) & " , "
                        qry = qry & " " & CDbl(IIf(IsDBNull(DgvChapterVIA80C.Rows(i).Cells("ColumnQualifyingAmt80C").Value), "0", DgvChapterVIA80C.Rows(i).Cells("ColumnQualifyingAmt80C").Value.ToString)) & " , "
                        qry = qry & " '" & DgvChapterVIA80C.Rows(i).Cells("ColumnSection80C").Value.ToString.Replace("'", "''") & "' , "
                        qry = qry & " '" & DgvChapterVIA80C.Rows(i).Cells("ColumnDescription80C").Value.ToString.Replace("'", "''") & "' , "
                        qry = qry & " 'A' )"
                        ar.Add(qry)
                    End If
                Next

                ' Only "Others" rows from this grid are inserted. Together with the loop above,
                ' this covers each Chapter VIA row once.
                For i As Integer = 0 To DgvChapterVIAOthers.Rows.Count - 1
                    If (DgvChapterVIAOthers.Rows(i).Cells("ColumnSectionOther").Value).ToString = "Others" Then
                        qry = "Insert into EmployeeChapVIADetailsRevised ("
                        qry = qry & "Orgid,SalaryID,[RowID],GrossAmt,DeductibleAmt,QualifyingAmt,[Section],Description,RecordFlag )"
                        qry = qry & " values("
                        qry = qry & " '" & DgvChapterVIAOthers.Rows(i).Cells("ColumnOrgIDOther").Value.ToString & "' ,"
                        qry = qry & " '" & DgvChapterVIAOthers.Rows(i).Cells("ColumnSalaryidOther").Value.ToString & "' , "
                        qry = qry & " '" & DgvChapterVIAOthers.Rows(i).Cells("ColumnRowidOther").Value.ToString & "' , "
                        qry = qry & " " & CDbl(IIf(IsDBNull(DgvChapterVIAOthers.Rows(i).Cells("ColumnGrossAmtOther").Value), "0", DgvChapterVIAOthers.Rows(i).Cells("ColumnGrossAmtOther").Value.ToString)) & " , "
                        qry = qry & " " & CDbl(IIf(IsDBNull(DgvChapterVIAOthers.Rows(i).Cells("ColumnDeductibleAmtOther").Value), "0", DgvChapterVIAOthers.Rows(i).Cells("ColumnDeductibleAmtOther").Value.ToString)) & " , "
                        qry = qry & " " & CDbl(IIf(IsDBNull(DgvChapterVIAOthers.Rows(i).Cells("ColumnQualifyingAmtOther").Value), "0", DgvChapterVIAOthers.Rows(i).Cells("ColumnQualifyingAmtOther").Value.ToString)) & " , "
                        qry = qry & " '" & DgvChapterVIAOthers.Rows(i).Cells("ColumnSectionOther").Value.ToString.Replace("'", "''") & "' , "
                        qry = qry & " '" & DgvChapterVIAOthers.Rows(i).Cells("ColumnDescriptionOther").Value.ToString.Replace("'", "''") & "' , "
                        qry = qry & " 'A' )"
                        ar.Add(qry)
                    End If
                Next

                ' For a brand-new salaryid this delete finds no rows. It matters when Save runs
                ' with an id that was already on the object.
                qry = " Delete from EmployeeHRAWithLandLordPANRevised where salaryid='" & ObjSalaryRevised.Salaryid.ToString & "' "
                ar.Add(qry)
                For i As Integer = 0 To DgvLandLord.Rows.Count - 1
                    qry = "Insert into EmployeeHRAWithLandLordPANRevised ("
                    qry = qry & "Orgid,SalaryID,[RowID],Finyear,LandLordPAN,LandLordName)"
                    qry = qry & " values("
                    qry = qry & " '" & DgvLandLord.Rows(i).Cells("Orgid").Value.ToString & "' ,"
                    qry = qry & " '" & DgvLandLord.Rows(i).Cells("SalaryID").Value.ToString & "' , "
                    qry = qry & " '" & DgvLandLord.Rows(i).Cells("Rowid").Value.ToString & "' , "
                    qry = qry & " " & CInt(DgvLandLord.Rows(i).Cells("FinYear").Value.ToString) & " , "
                    qry = qry & " '" & DgvLandLord.Rows(i).Cells("LandLordPan").Value.ToString.Replace("'", "''") & "' , "
                    qry = qry & " '" & DgvLandLord.Rows(i).Cells("LandLordName").Value.ToString.Replace("'", "''") & "' )"
                    ar.Add(qry)
                Next


                qry = " Delete from EmployeeHousePropertyLenderPANRevised where salaryid='" & ObjSalaryRevised.Salaryid.ToString & "' "
                ar.Add(qry)
                For i As Integer = 0 To DgvLender.Rows.Count - 1
                    qry = "Insert into EmployeeHousePropertyLenderPANRevised ("
                    qry = qry & "Orgid,SalaryID,[RowID],Finyear,LenderPAN,LenderName)"
                    qry = qry & " values("
                    qry = qry & " '" & DgvLender.Rows(i).Cells("Orgid").Value.ToString & "' ,"
                    qry = qry & " '" & DgvLender.Rows(i).Cells("SalaryID").Value.ToString & "' , "
                    qry = qry & " '" & DgvLender.Rows(i).Cells("Rowid").Value.ToString & "' , "
                    qry = qry & " " & CInt(DgvLender.Rows(i).Cells("FinYear").Value.ToString) & " , "
                    qry = qry & " '" & DgvLender.Rows(i).Cells("LenderPan").Value.ToString.Replace("'", "''") & "' , "
                    qry = qry & " '" & DgvLender.Rows(i).Cells("LenderName").Value.ToString.Replace("'", "''") & "' )"
                    ar.Add(qry)
                Next

                ' The superannuation rows are cleared for this salaryid before their inserts, like
                ' the landlord and lender rows.
                qry = " Delete from EmployeeSuperAnnuationAdditionalRevised where salaryid='" & ObjSalaryRevised.Salaryid.ToString & "' "
                ar.Add(qry)
                ' The positional cells 5 to 11 follow the same order as in the two update-path
                ' copies.
                For i As Integer = 0 To DgvSuperannuation.Rows.Count - 1
                    qry = "Insert into EmployeeSuperAnnuationAdditionalRevised ("
                    qry = qry & "Orgid,SalaryID,[RowID],Finyear,NameSuperannuationFund,Datefrom,DateTo,"
                    qry = qry & " AmtPrincipalSuper,AvgRateTaxProceedingThreeYrs,AmtDeductionSuper,GrossTotIncome)"
                    qry = qry & " values("
                    qry = qry & " '" & DgvSuperannuation.Rows(i).Cells("Orgid").Value.ToString & "' ,"
                    qry = qry & " '" & DgvSuperannuation.Rows(i).Cells("SalaryID").Value.ToString & "' , "
                    qry = qry & " '" & DgvSuperannuation.Rows(i).Cells("Rowid").Value.ToString & "' , "
                    qry = qry & " " & CInt(DgvSuperannuation.Rows(i).Cells("FinYear").Value.ToString) & " , "
                    qry = qry & " '" & DgvSuperannuation.Rows(i).Cells(5).Value.ToString.Replace("'", "''") & "' , "
                    qry = qry & " '" & Format(DgvSuperannuation.Rows(i).Cells(6).Value, "dd-MMM-yyyy") & "' , "
                    qry = qry & " '" & Format(DgvSuperannuation.Rows(i).Cells(7).Value, "dd-MMM-yyyy") & "' , "
                    qry = qry & " " & CDbl(IIf(IsDBNull(DgvSuperannuation.Rows(i).Cells(8).Value), "0", DgvSuperannuation.Rows(i).Cells(8).Value.ToString)) & " , "
                    qry = qry & " " & CDbl(IIf(IsDBNull(DgvSuperannuation.Rows(i).Cells(9).Value), "0", DgvSuperannuation.Rows(i).Cells(9).Value.ToString)) & " , "
                    qry = qry & " " & CDbl(IIf(IsDBNull(DgvSuperannuation.Rows(i).Cells(10).Value), "0", DgvSuperannuation.Rows(i).Cells(10).Value.ToString)) & " , "
                    qry = qry & " " & CDbl(IIf(IsDBNull(DgvSuperannuation.Rows(i).Cells(11).Value), "0", DgvSuperannuation.Rows(i).Cells(11).Value.ToString)) & " )"
                    ar.Add(qry)
                Next

                ' If the result is False, nothing is shown and the form stays open. A repeated
                ' click queues the statements again with the same salaryid, now set on the object,
                ' and reads a fresh RowNo.
                If ClsDLDataManager.executeTransaction(ar) Then
                    ShowMessage("Record Saved Successfully..", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    ' ClearTextField runs before Close, as on the update path.
                    ClearTextField()
                    Me.Close()
                End If
        End Select
    End Sub

End Class

' Validates an Excel workbook already loaded into DSOrg and, when it passes, writes it to the
' database. btnValidate_Click first picks a validator from the import kind in sImpType, the
' template in templateType and the financial year in gCurrentFinyear. Validators report problems
' as rows of dgvErrorList, and that grid's row count alone decides whether anything is saved. With
' no errors the method walks the tables of DSOrg and calls the DataAccessLayer saver that matches
' the import kind and year, showing progress on pbr. For ANNEXUREII templates each sheet is routed
' by its own table name; most other branches stop after their first successful save, and any
' failed save ends the whole import. Option Compare Text makes every string comparison and Select
' Case below ignore letter case.
Option Compare Text

Imports FldRight.modRegistration
Imports System.Data.SqlClient
Imports System.IO.Directory
Imports System.IO.Path
Imports System.Data.OleDb
Imports System.Math

Imports Telerik.WinControls.UI
Imports DataAccessLayer

Partial Public Class FrmImportExcel
    Inherits Telerik.WinControls.UI.RadForm

    'validate the data
    Private Sub btnValidate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnValidate.Click
        ' Only the first table's row count gates the whole process: with an empty first sheet
        ' nothing is validated or saved, even if later sheets hold rows, and the no-data message
        ' is shown instead.
        If DSOrg.Tables(0).Rows.Count > 0 Then
            ' Hidden at the start of every run and shown again only when errors remain, so it is
            ' offered only after a run that left errors.
            btnExportexcel.Visible = False
            ' The validator chosen depends on sImpType and gCurrentFinyear. Every validator writes
            ' its findings into dgvErrorList, which is the only thing read afterwards to decide
            ' whether to save.
            Select Case sImpType
                ' All four Form 15G/15H import kinds share one validator; the save loop later
                ' tells them apart by sImpType.
                Case "DEDUCTEE15G", "DEDUCTEE15H", "Form 15GH", "Form 15GH Detail"
                    ValidateExcelDataForm15GH(DSOrg, dgvErrorList)
                Case "SALARY", "ALLOWANCES"
                    ' From 2020 a salary-style template is validated as a multi-sheet Annexure II
                    ' workbook, and templateType is forced to ANNEXUREII so the save loop routes
                    ' each sheet by its table name. Example: FY 2021 with templateType SALARY
                    ' takes this path, while FY 2019 falls through to the year chain below.
                    If gCurrentFinyear >= 2020 And (templateType = "ANNEXUREII" Or templateType = "SALARY") Then
                        ValidateExcelData2020(DSOrg, dgvErrorList)
                        templateType = "ANNEXUREII"
                        ' Leaves the Select so the year chain below is skipped, because the
                        ' Annexure II validator has already checked the workbook.
                        Exit Select
                    End If
                    ' Year chain for single-sheet salary and allowance imports, newest rule first:
                    ' 2024 on, 2020 to 2023, 2018 and 2019, 2013 to 2017, then anything older.
                    ' Example: FY 2019 fails the first two tests and uses the 2018 validator.
                    If gCurrentFinyear >= 2024 Then
                        ValidateSalaryExcelData2024(DSOrg, dgvErrorList)

                    ElseIf gCurrentFinyear >= 2020 Then
                        ValidateSalaryExcelData2020(DSOrg, dgvErrorList)

                    ElseIf gCurrentFinyear >= 2018 Then
                        ValidateSalaryExcelData2018(DSOrg, dgvErrorList)
                    Else
                        ' Greater than 2012 is the same boundary as the 2013-and-later tests used
                        ' elsewhere in this method.
                        If gCurrentFinyear > 2012 Then
                            ValidateExcelData2013(DSOrg, dgvErrorList)
                        Else
                            ValidateExcelData(DSOrg, dgvErrorList)
                        End If
                    End If
                Case Else
                    ' FD users data is checked with the 2013 validator whatever the year.
                    If sImpType = "FDUSERSDATA" Then
                        ValidateExcelData2013(DSOrg, dgvErrorList)
                        ' CheckDeducteesPresent runs only on an otherwise clean sheet. Because the
                        ' error count is read after it, anything it adds to dgvErrorList still
                        ' blocks the save.
                        If dgvErrorList.RowCount = 0 Then
                            CheckDeducteesPresent()
                        End If

                    Else
                        ' A standalone ANNEXUREII import from 2020 on is handled like the salary
                        ' case above, including switching the save loop to per-sheet routing.
                        If gCurrentFinyear >= 2020 And sImpType = "ANNEXUREII" Then
                            ValidateExcelData2020(DSOrg, dgvErrorList)
                            templateType = "ANNEXUREII"

                        ElseIf gCurrentFinyear >= 2013 Then
                            ValidateExcelData2013(DSOrg, dgvErrorList)
                        Else
                        ValidateExcelData(DSOrg, dgvErrorList)
                        End If
                    End If
            End Select

            ' The count shown is the grid's row count after validation, so zero means the import
            ' goes ahead.
            Label2.Text = "Total Error(s) : " & dgvErrorList.RowCount
            Label2.Refresh()
            ' A single error row skips the whole save loop.
            If dgvErrorList.RowCount = 0 Then
                ' Compact form height for the import phase; the taller size further down is used
                ' only when errors must be shown.
                Me.Size = New System.Drawing.Size(935, 403)
                pbr.Visible = True
                pbr.Minimum = 0
                ' Every table is visited, but only ANNEXUREII mode changes what each pass does. In
                ' other modes sImpType stays fixed and every saver receives the whole DataSet, so
                ' branches end with Exit For after success to avoid saving the same data once per
                ' table.
                For Each dt As DataTable In DSOrg.Tables
                    If templateType = "ANNEXUREII" Then
                        ' Routes each sheet by its name; a table named Salary reaches the SALARY
                        ' case because comparisons ignore case. This overwrites the sImpType
                        ' field, which afterwards holds the last table's name.
                        sImpType = dt.TableName
                    End If
                    Select Case sImpType
                        Case "DEDUCTEE"
                            ' A 16-column deductee sheet carries an extra RecptType column that is
                            ' dropped so the saver receives the 15-column layout. The check and
                            ' removal act on the first table, not on dt.
                            If DSOrg.Tables(0).Columns.Count = 16 Then
                                DSOrg.Tables(0).Columns.Remove("RecptType")
                            End If
                            ' Savers take the current user and organisation IDs from settings, the
                            ' whole DataSet and pbr for progress; a False result aborts the import
                            ' with a message.
                            If DataAccessLayer.ClsDLDeductee.saveDedDataToDB(My.MySettings.Default.gCurrentUserID.ToString, My.MySettings.Default.gCurrentOrgID.ToString, DSOrg, pbr) Then
                                DataImportMsg()
                                ' In ANNEXUREII mode the loop moves on to the next sheet;
                                ' otherwise the import is complete.
                                If templateType <> "ANNEXUREII" Then
                                    Exit For
                                End If
                            Else
                                ShowMessage("Can not Import data successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                                Exit Sub
                            End If

                        Case "Others"
                            ' From 2017 the residency column is recoded before saving:
                            ' Non-resident, in any letter case, becomes Y, and every other value,
                            ' blanks included, becomes N.
                            If gCurrentFinyear >= 2017 Then
                                For index As Integer = 0 To DSOrg.Tables(0).Rows.Count - 1
                                    If DSOrg.Tables(0).Rows(index)("IsDeducteeResident").ToString = "Non-resident" Then
                                        DSOrg.Tables(0).Rows(index)("IsDeducteeResident") = "Y"
                                    Else
                                        DSOrg.Tables(0).Rows(index)("IsDeducteeResident") = "N"
                                    End If
                                Next
                                ' Commits the recoded values so the rows no longer count as
                                ' modified when the 2017 saver reads them.
                                DSOrg.Tables(0).AcceptChanges()
                                If DataAccessLayer.ClsDLDeductee.saveOtherDataToDB2017(My.MySettings.Default.gCurrentUserID.ToString, My.MySettings.Default.gCurrentOrgID.ToString, DSOrg, pbr) Then
                                    DataImportMsg()
                                    If templateType <> "ANNEXUREII" Then
                                        Exit For
                                    End If
                                Else
                                    ShowMessage("Can not Import data successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                                    Exit Sub
                                End If
                            Else
                                ' Before 2017 the residency text is passed to the saver unchanged.
                                If DataAccessLayer.ClsDLDeductee.saveOtherDataToDB(My.MySettings.Default.gCurrentUserID.ToString, My.MySettings.Default.gCurrentOrgID.ToString, DSOrg, pbr) Then
                                    DataImportMsg()
                                    If templateType <> "ANNEXUREII" Then
                                        Exit For
                                    End If
                                Else
                                    ShowMessage("Can not Import data successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                                    Exit Sub
                                End If
                            End If
                        Case "TRANSACTION"
                            ' Transactions use the 2026 saver from 2026, the 2013 saver for 2013
                            ' to 2025 and the original saver before that; all three take the year,
                            ' form code and quarter.
                            If gCurrentFinyear >= 2026 Then
                                ' Cleared before the save and reloaded from
                                ' ClsDLTransaction.ImportedTransactionIds only on success, so
                                ' after a failure it is empty rather than holding IDs from an
                                ' earlier import.
                                ImportedTransactionIds = ""
                                If DataAccessLayer.ClsDLTransaction.saveTransDataToDB2026(My.MySettings.Default.gCurrentUserID.ToString, My.MySettings.Default.gCurrentOrgID.ToString, DSOrg,
                                                            gCurrentFinyear, pbr, gCurrentFormCode, gCurrentQuarter) Then
                                    ImportedTransactionIds = ClsDLTransaction.ImportedTransactionIds
                                    DataImportMsg()
                                    ' For form 24Q a successful transaction import clears the
                                    ' iUpFlag user setting, and Save persists it so the change
                                    ' survives a restart.
                                    If gCurrentFormCode = "24Q" Then
                                        My.MySettings.Default.iUpFlag = False
                                        My.MySettings.Default.Save()
                                    End If
                                    If templateType <> "ANNEXUREII" Then
                                        Exit For
                                    End If
                                Else
                                    ShowMessage("Can not Import data successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                                    Exit Sub
                                End If
                            ElseIf gCurrentFinyear >= 2013 Then
                                ImportedTransactionIds = ""

                                If DataAccessLayer.ClsDLTransaction.saveTransDataToDB2013(My.MySettings.Default.gCurrentUserID.ToString, My.MySettings.Default.gCurrentOrgID.ToString, DSOrg,
                                                          gCurrentFinyear, pbr, gCurrentFormCode, gCurrentQuarter) Then
                                    ImportedTransactionIds = ClsDLTransaction.ImportedTransactionIds
                                    DataImportMsg()
                                    If gCurrentFormCode = "24Q" Then
                                        My.MySettings.Default.iUpFlag = False
                                        My.MySettings.Default.Save()
                                    End If
                                    If templateType <> "ANNEXUREII" Then
                                        Exit For
                                    End If
                                Else
                                    ShowMessage("Can not Import data successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                                    Exit Sub
                                End If
                            Else
                                ' The pre-2013 path neither clears nor reloads
                                ' ImportedTransactionIds, so it keeps whatever an earlier import
                                ' left there.
                                If DataAccessLayer.ClsDLTransaction.saveTransDataToDB(My.MySettings.Default.gCurrentUserID.ToString, My.MySettings.Default.gCurrentOrgID.ToString, DSOrg,
                                                            gCurrentFinyear, pbr, gCurrentFormCode, gCurrentQuarter) Then
                                    DataImportMsg()
                                    If gCurrentFormCode = "24Q" Then
                                        My.MySettings.Default.iUpFlag = False
                                        My.MySettings.Default.Save()
                                    End If
                                    If templateType <> "ANNEXUREII" Then
                                        Exit For
                                    End If
                                Else
                                    ShowMessage("Can not Import data successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                                    Exit Sub
                                End If
                            End If
                        Case "DEPOSIT"
                            ' The challan sheet is looked up by name: HeadEntryTaxDeposit2013 from
                            ' 2013 on, HeadEntryTaxDeposit before. This case reads that named
                            ' table rather than dt.
                            Dim hetead As String = ""
                            If gCurrentFinyear >= 2013 Then
                                hetead = "HeadEntryTaxDeposit2013"
                            Else
                                hetead = "HeadEntryTaxDeposit"
                            End If
                            ' updateTableColName receives the sheet and year before the
                            ' trailing-column check below.
                            updateTableColName(DSOrg.Tables(hetead), gCurrentFinyear)
                            If DSOrg.Tables(hetead).Columns.Count > 0 Then
                                ' F31 is the default name an Excel read through OLE DB gives an
                                ' untitled 31st column, so a last column with no header is dropped
                                ' before the sheet is split.
                                If DSOrg.Tables(hetead).Columns(DSOrg.Tables(hetead).Columns.Count - 1).ColumnName = "F31" Then
                                    DSOrg.Tables(hetead).Columns.Remove("F31")
                                End If
                            End If


                            Dim dtChallan As New DataTable
                            Dim dtSerial As New DataTable
                            ' Two copies of one sheet: dtChallan becomes the challan rows and
                            ' dtSerial the serial-to-challan links. Because both come from the
                            ' same table, row i in each refers to the same spreadsheet row.
                            dtChallan = DSOrg.Tables(hetead).Copy
                            dtSerial = DSOrg.Tables(hetead).Copy
                            ' The first column leaves the challan copy; dtSerial keeps it as
                            ' SerialNumber.
                            dtChallan.Columns.RemoveAt(0)
                            ' The five added columns get no values in this method itself;
                            ' AddChallanID and UpdateMonthAndBookFlag receive dtChallan only after
                            ' these columns exist.
                            dtChallan.Columns.Add(createDataColumn("ChallanID", GetType(String), False))
                            dtChallan.Columns.Add(createDataColumn("Orgid", GetType(String), False))
                            dtChallan.Columns.Add(createDataColumn("FinYear", GetType(String), False))
                            dtChallan.Columns.Add(createDataColumn("FormCode", GetType(String), False))
                            dtChallan.Columns.Add(createDataColumn("TaxActuallyDeposited", GetType(Double), False))
                            '============================================
                            AddChallanID(dtChallan)
                            '=====================================

                            dtSerial.TableName = "ChallanSerial"
                            ' The first two columns are renamed so dtSerial holds SerialNumber and
                            ' ChallnID, spelt this way.
                            dtSerial.Columns(0).ColumnName = "SerialNumber"
                            dtSerial.Columns(1).ColumnName = "ChallnID"

                            ' Strips dtSerial to its first two columns. The loop bound is fixed
                            ' when the loop starts and each pass with ind of 2 or more removes the
                            ' current last column, so N columns lose N minus 2: 30 columns give 28
                            ' removals and leave SerialNumber and ChallnID.
                            For ind As Integer = 0 To dtSerial.Columns.Count - 1
                                If ind <> 0 And ind <> 1 Then
                                    dtSerial.Columns.RemoveAt(dtSerial.Columns.Count - 1)
                                End If
                            Next

                            ' Fills the link column from challanID by row index, so challanID
                            ' needs at least one entry per row, in the same row order as
                            ' dtChallan.
                            For index As Integer = 0 To dtSerial.Rows.Count - 1
                                dtSerial.Rows(index)(1) = challanID(index)
                            Next
                            ' Runs on dtChallan only, after challan IDs are in place and before
                            ' both tables are saved together.
                            UpdateMonthAndBookFlag(dtChallan)
                            ' Challan rows and their serial links go to a single call, whose True
                            ' result lets the bank-code step run.
                            If DataAccessLayer.ClsDLChallan.saveImportChallan(dtChallan, dtSerial, "", "") Then

                                ' After a successful save, each challan's BSR code is registered
                                ' for the organisation if OrgBankDetails lacks it, with one lookup
                                ' and at most one insert per row. OrgID finds the Orgid column
                                ' added above because DataTable column lookup ignores case.
                                For ind As Integer = 0 To dtChallan.Rows.Count - 1
                                    ' Single quotes are doubled so the values stay inside the SQL
                                    ' string literals.
                                    Dim bsrCode As String = ClsDLDataManager.GetScalarValue("select BSRCode from OrgBankDetails where orgid = '" & dtChallan.Rows(ind)("OrgID").ToString.Replace("'", "''") & "' and BSRCode = '" & dtChallan.Rows(ind)("BSRCode").ToString.Replace("'", "''") & "'")

                                    ' Len gives 0 for both an empty string and Nothing, so either
                                    ' result counts as not yet registered. Two challans with the
                                    ' same new BSR code: the first inserts it and the second then
                                    ' finds it.
                                    If Len(bsrCode) < 1 Then
                                        ' Each new bank row gets a fresh GUID as its RowID.
                                        ClsDLDataManager.executequery("Insert into OrgBankDetails(OrgID,BSRCode,RowID)Values('" & dtChallan.Rows(ind)("OrgID").ToString.Replace("'", "''") & "','" & dtChallan.Rows(ind)("BSRCode").ToString.Replace("'", "''") & "','" & Guid.NewGuid().ToString & "')", True)
                                    End If
                                Next
                                ' Deposit imports confirm with DataImportMsg1 rather than
                                ' DataImportMsg.
                                DataImportMsg1()
                                If templateType <> "ANNEXUREII" Then
                                    Exit For
                                End If
                            Else
                                ShowMessage("Can not Import data successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                                Exit Sub
                            End If
                        Case "SALARY"
                            ' In ANNEXUREII mode the SALARY sheet goes to the 2020 saver with the
                            ' quarter and refreshes FrmEditSalary, and the loop then carries on
                            ' with the remaining sheets.
                            If gCurrentFinyear >= 2020 And templateType = "ANNEXUREII" Then
                                If DataAccessLayer.ClsDLTransaction.saveSalaryToDB2020(My.MySettings.Default.gCurrentUserID.ToString, My.MySettings.Default.gCurrentOrgID.ToString, DSOrg,
                               gCurrentFinyear, pbr, gCurrentFormCode, gCurrentQuarter) Then
                                    DataImportMsg()
                                    FrmEditSalary.fillgrid()
                                Else
                                    ShowMessage("Can not Import data successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                                    Exit Sub
                                End If
                            Else
                                ' Single-sheet salary imports by year: from 2020 the saver gets
                                ' the form code and quarter, while the 2018 and older savers take
                                ' templateType and the form code, with an empty string last.
                                If gCurrentFinyear >= 2020 Then
                                    If DataAccessLayer.ClsDLTransaction.saveSalaryToDB2020(My.MySettings.Default.gCurrentUserID.ToString, My.MySettings.Default.gCurrentOrgID.ToString, DSOrg,
                                                              gCurrentFinyear, pbr, gCurrentFormCode, gCurrentQuarter) Then
                                        ' Single-sheet salary imports confirm with SalaryImportMsg
                                        ' instead of DataImportMsg.
                                        SalaryImportMsg()
                                        FrmEditSalary.fillgrid()
                                        If templateType <> "ANNEXUREII" Then
                                            Exit For
                                        End If
                                    Else
                                        ShowMessage("Can not Import data successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                                        Exit Sub
                                    End If
                                ElseIf gCurrentFinyear >= 2018 Then
                                    If DataAccessLayer.ClsDLTransaction.saveSalaryToDB2018(My.MySettings.Default.gCurrentUserID.ToString, My.MySettings.Default.gCurrentOrgID.ToString, DSOrg,
                                                               gCurrentFinyear, pbr, templateType, gCurrentFormCode, "") Then
                                        SalaryImportMsg()
                                        FrmEditSalary.fillgrid()
                                        If templateType <> "ANNEXUREII" Then
                                            Exit For
                                        End If
                                    Else
                                        ShowMessage("Can not Import data successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                                        Exit Sub
                                    End If
                                Else
                                    If DataAccessLayer.ClsDLTransaction.saveSalaryToDB(My.MySettings.Default.gCurrentUserID.ToString, My.MySettings.Default.gCurrentOrgID.ToString, DSOrg,
                                                                                gCurrentFinyear, pbr, templateType, gCurrentFormCode, "") Then
                                        SalaryImportMsg()
                                        FrmEditSalary.fillgrid()
                                        If templateType <> "ANNEXUREII" Then
                                            Exit For
                                        End If
                                    Else
                                        ShowMessage("Can not Import data successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                                        Exit Sub
                                    End If
                                End If
                            End If

                        Case "ALLOWANCES"
                            ' Annexure II allowances go to saveAllowancesToDB2018 with the
                            ' quarter; on success nothing is shown for this sheet and the loop
                            ' moves on, and only a failure interrupts it.
                            If gCurrentFinyear >= 2020 And templateType = "ANNEXUREII" Then
                                If DataAccessLayer.ClsDLTransaction.saveAllowancesToDB2018(My.MySettings.Default.gCurrentUserID.ToString, My.MySettings.Default.gCurrentOrgID.ToString, DSOrg,
                                                        gCurrentFinyear, pbr, gCurrentFormCode, gCurrentQuarter) Then
                                Else
                                    ShowMessage("Can not Import data successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                                    Exit Sub
                                End If
                            Else
                                ' Outside Annexure II mode the original allowances saver is used
                                ' for every year.
                                If DataAccessLayer.ClsDLTransaction.saveAllowancesToDB(My.MySettings.Default.gCurrentUserID.ToString, My.MySettings.Default.gCurrentOrgID.ToString, DSOrg,
                                                            gCurrentFinyear, pbr, gCurrentFormCode, gCurrentQuarter) Then
                                    DataImportMsg()
                                    If templateType <> "ANNEXUREII" Then
                                        Exit For
                                    End If
                                Else
                                    ShowMessage("Can not Import data successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                                    Exit Sub
                                End If
                            End If
                        Case "LANDLORD DETAILS"
                            ' Landlord, lender, superannuation and 80C-group sheets share one
                            ' pattern: in Annexure II mode from 2020 a 2020 saver with no message,
                            ' otherwise the original saver followed by a message and Exit For.
                            If gCurrentFinyear >= 2020 And templateType = "ANNEXUREII" Then
                                If DataAccessLayer.ClsDLTransaction.saveLandlordDetailsToDB2020(My.MySettings.Default.gCurrentUserID.ToString, My.MySettings.Default.gCurrentOrgID.ToString, DSOrg,
                                                          gCurrentFinyear, pbr, gCurrentFormCode, gCurrentQuarter) Then
                                Else
                                    ShowMessage("Can not Import data successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                                    Exit Sub
                                End If
                            Else
                                If DataAccessLayer.ClsDLTransaction.saveLandlordDetailsToDB(My.MySettings.Default.gCurrentUserID.ToString, My.MySettings.Default.gCurrentOrgID.ToString, DSOrg,
                                                           gCurrentFinyear, pbr, gCurrentFormCode, gCurrentQuarter) Then
                                    DataImportMsg()
                                    If templateType <> "ANNEXUREII" Then
                                        Exit For
                                    End If
                                Else
                                    ShowMessage("Can not Import data successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                                    Exit Sub
                                End If
                            End If
                        Case "LENDER DETAILS"
                            If gCurrentFinyear >= 2020 And templateType = "ANNEXUREII" Then
                                If DataAccessLayer.ClsDLTransaction.saveLenderDetailsToDB2020(My.MySettings.Default.gCurrentUserID.ToString, My.MySettings.Default.gCurrentOrgID.ToString, DSOrg,
                                                         gCurrentFinyear, pbr, gCurrentFormCode, gCurrentQuarter) Then
                                Else
                                    ShowMessage("Can not Import data successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                                    Exit Sub
                                End If
                            Else
                                If DataAccessLayer.ClsDLTransaction.saveLenderDetailsToDB(My.MySettings.Default.gCurrentUserID.ToString, My.MySettings.Default.gCurrentOrgID.ToString, DSOrg,
                                                          gCurrentFinyear, pbr, gCurrentFormCode, gCurrentQuarter) Then
                                    DataImportMsg()
                                    If templateType <> "ANNEXUREII" Then
                                        Exit For
                                    End If
                                Else
                                    ShowMessage("Can not Import data successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                                    Exit Sub
                                End If
                            End If
                        Case "SUPERANNUATION FUND"
                            If gCurrentFinyear >= 2020 And templateType = "ANNEXUREII" Then
                                If DataAccessLayer.ClsDLTransaction.saveSuperAnnuationFundToDB2020(My.MySettings.Default.gCurrentUserID.ToString, My.MySettings.Default.gCurrentOrgID.ToString, DSOrg,
                                                               gCurrentFinyear, pbr, gCurrentFormCode, gCurrentQuarter) Then
                                Else
                                    ShowMessage("Can not Import data successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                                    Exit Sub
                                End If
                            Else
                                If DataAccessLayer.ClsDLTransaction.saveSuperAnnuationFundToDB(My.MySettings.Default.gCurrentUserID.ToString, My.MySettings.Default.gCurrentOrgID.ToString, DSOrg,
                                                                    gCurrentFinyear, pbr, gCurrentFormCode, gCurrentQuarter) Then
                                    DataImportMsg()
                                    If templateType <> "ANNEXUREII" Then
                                        Exit For
                                    End If
                                Else
                                    ShowMessage("Can not Import data successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                                    Exit Sub
                                End If
                            End If
                        ' Two spellings are accepted, with and without spaces and commas, so a
                        ' sheet named either way reaches this case.
                        Case "DEDUCTIONS VIA 80C,80CCC,80CCD", "DEDUCTIONSVIA80C80CCC80CCD"
                            If gCurrentFinyear >= 2020 And templateType = "ANNEXUREII" Then
                                If DataAccessLayer.ClsDLTransaction.saveDeductionToDB2020(My.MySettings.Default.gCurrentUserID.ToString, My.MySettings.Default.gCurrentOrgID.ToString, DSOrg,
                                                               gCurrentFinyear, pbr, gCurrentFormCode, gCurrentQuarter) Then
                                Else
                                    ShowMessage("Can not Import data successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                                    Exit Sub
                                End If
                            Else
                                If DataAccessLayer.ClsDLTransaction.saveDeductionToDB(My.MySettings.Default.gCurrentUserID.ToString, My.MySettings.Default.gCurrentOrgID.ToString, DSOrg,
                                                                     gCurrentFinyear, pbr, gCurrentFormCode, gCurrentQuarter) Then
                                    DataImportMsg()
                                    If templateType <> "ANNEXUREII" Then
                                        Exit For
                                    End If
                                Else
                                    ShowMessage("Can not Import data successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                                    Exit Sub
                                End If
                            End If
                        Case "DEDUCTIONS OTHER VIA"
                            ' The threshold here is 2019, not 2020, and both 2019-and-later
                            ' branches call saveDeductionOthToDB2020; they differ only in showing
                            ' a message outside Annexure II mode.
                            If gCurrentFinyear >= 2019 And templateType = "ANNEXUREII" Then
                                If DataAccessLayer.ClsDLTransaction.saveDeductionOthToDB2020(My.MySettings.Default.gCurrentUserID.ToString, My.MySettings.Default.gCurrentOrgID.ToString, DSOrg,
                                                               gCurrentFinyear, pbr, gCurrentFormCode, gCurrentQuarter) Then
                                Else
                                    ShowMessage("Can not Import data successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                                    Exit Sub
                                End If
                            ElseIf gCurrentFinyear >= 2019 Then
                                If DataAccessLayer.ClsDLTransaction.saveDeductionOthToDB2020(My.MySettings.Default.gCurrentUserID.ToString, My.MySettings.Default.gCurrentOrgID.ToString, DSOrg,
                                                               gCurrentFinyear, pbr, gCurrentFormCode, gCurrentQuarter) Then
                                    DataImportMsg()
                                    If templateType <> "ANNEXUREII" Then
                                        Exit For
                                    End If
                                Else
                                    ShowMessage("Can not Import data successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                                    Exit Sub
                                End If
                            Else
                                ' Before 2019 the original saver is used.
                                If DataAccessLayer.ClsDLTransaction.saveDeductionOthToDB(My.MySettings.Default.gCurrentUserID.ToString, My.MySettings.Default.gCurrentOrgID.ToString, DSOrg,
                                                                    gCurrentFinyear, pbr, gCurrentFormCode, gCurrentQuarter) Then
                                    DataImportMsg()
                                    If templateType <> "ANNEXUREII" Then
                                        Exit For
                                    End If
                                Else
                                    ShowMessage("Can not Import data successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                                    Exit Sub
                                End If
                            End If
                        Case "Form 15GH"
                            ' Form 15GH rows are saved in one call with the year, form code and
                            ' quarter.
                            If DataAccessLayer.ClsDLTransaction.saveForm15GHToDB(My.MySettings.Default.gCurrentUserID.ToString, My.MySettings.Default.gCurrentOrgID.ToString, DSOrg,
                                                             gCurrentFinyear, pbr, gCurrentFormCode, gCurrentQuarter) Then
                                DataImportMsg()
                                If templateType <> "ANNEXUREII" Then
                                    Exit For
                                End If
                            Else
                                ShowMessage("Can not Import data successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                                Exit Sub
                            End If

                        Case "Form 15GH Detail"
                            ' Before saving detail rows, new rows are numbered in SrNo so they
                            ' continue after the income-detail rows already stored for the same
                            ' deductee, identification number, year, quarter and form type.
                            If DSOrg.Tables(0).Rows.Count > 0 Then
                                ' SrNo is added before the copy is taken, so dtdetails has it too;
                                ' the numbers are written to DSOrg's first table, which is what
                                ' the saver receives.
                                DSOrg.Tables(0).Columns.Add(createDataColumn("SrNo", GetType(String), False))
                                Dim dr1() As DataRow = Nothing
                                Dim uownerid As String = ""
                                Dim uIDNumber As String = ""
                                Dim deductid As String = ""
                                Dim dtdetails As New DataTable
                                dtdetails = DSOrg.Tables(0).Copy()


                                ' Three lookups per sheet row: the deductee ID in
                                ' deducteemaster15GH by PAN in the first column, organisation and
                                ' form type; the stored identification number in TableForm15GH;
                                ' then the count of income-detail rows already saved. The quarter
                                ' is matched as Q followed by its number, so quarter 3 gives Q3.
                                For index As Integer = 0 To dtdetails.Rows.Count - 1

                                    uownerid = "Select DeducteeID from deducteemaster15GH where pan ='" & dtdetails.Rows(index)(0).ToString.Replace("'", "''") & "' and orgid = '" & My.MySettings.Default.gCurrentOrgID.ToString() & "'  and FormType='" & dtdetails.Rows(index)("Form Type").ToString().Replace("'", "''") & "' "
                                    deductid = ClsDLDataManager.GetScalarValue(uownerid)

                                    uownerid = "Select ea.UIDNumber from TableForm15GH ea where ea.DeducteeId = '" & deductid.Replace("'", "''") & "' and ea.orgid = '" & My.MySettings.Default.gCurrentOrgID.ToString() & "' and ea.UIDNumber='" & Convert.ToString(dtdetails.Rows(index)("Unique Identification No")).ToString().Replace("'", "''") & "' and ea.finyear = " & gCurrentFinyear & " and ea.Quarter='Q" & gCurrentQuarter & "' "

                                    uIDNumber = ClsDLDataManager.GetScalarValue(uownerid)


                                    Dim srddeductid As String = ClsDLDataManager.GetScalarValue("select Count(*) from IncomeDetailsForm15GH where DeducteeId = '" & deductid.Replace("'", "''") & "'  and orgid = '" & My.MySettings.Default.gCurrentOrgID.ToString() & "' and UIDNumber ='" & uIDNumber.ToString().Replace("'", "''") & "' and FinYear = " & gCurrentFinyear & " and Quarter='Q" & gCurrentQuarter & "' and FormType='" & dtdetails.Rows(index)("Form Type").ToString().Replace("'", "''") & "'")
                                    ' Picks the sheet rows whose identification number equals the
                                    ' value found in the database, trimmed of leading and trailing
                                    ' spaces.
                                    dr1 = dtdetails.Select("[Unique Identification No] = '" & LTrim(RTrim(uIDNumber)) & "' ")
                                    Dim serialnum As Integer = 1

                                    If dr1.Length > 0 Then
                                        ' Val turns an empty or non-numeric count into 0, giving
                                        ' serial 1; a count of 2 starts this row's numbering at 3.
                                        If CInt(Val(srddeductid)) > 0 Then
                                            serialnum = CInt(Val(srddeductid)) + 1
                                        Else
                                            serialnum = 1
                                        End If
                                        For ind As Integer = 0 To dr1.Length - 1
                                            For j As Integer = 0 To DSOrg.Tables(0).Rows.Count - 1
                                                ' Only rows whose eighth column is blank and whose
                                                ' identification number matches the current row get
                                                ' a number, and each assignment advances serialnum
                                                ' by one.
                                                If IsDBNull(DSOrg.Tables(0).Rows(j)(7).ToString) Or DSOrg.Tables(0).Rows(j)(7).ToString = "" Then
                                                    If DSOrg.Tables(0).Rows(j)("Unique Identification No") = dtdetails.Rows(index)("Unique Identification No").ToString Then
                                                        DSOrg.Tables(0).Rows(j)("SrNo") = CInt(serialnum)
                                                        serialnum = serialnum + 1
                                                    End If
                                                End If
                                            Next
                                        Next
                                    End If
                                Next
                            End If
                            ' The save runs after the numbering step whether or not any SrNo was
                            ' set.
                            If DataAccessLayer.ClsDLTransaction.saveIncomeDetailForm15GHToDB(My.MySettings.Default.gCurrentUserID.ToString, My.MySettings.Default.gCurrentOrgID.ToString, DSOrg,
                                                                         gCurrentFinyear, pbr, gCurrentFormCode, gCurrentQuarter) Then
                                DataImportMsg()
                                If templateType <> "ANNEXUREII" Then
                                    Exit For
                                End If
                            Else
                                ShowMessage("Can not Import data successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                                Exit Sub
                            End If

                        Case "DEDUCTEE15G", "DEDUCTEE15H"
                            ' One saver handles both forms; its last argument is 15G when sImpType
                            ' is DEDUCTEE15G and 15H otherwise.
                            If DataAccessLayer.ClsDLDeductee15GH.saveDed15GHDataToDB(My.MySettings.Default.gCurrentUserID.ToString, My.MySettings.Default.gCurrentOrgID.ToString, DSOrg, pbr, IIf(sImpType.ToUpper() = "DEDUCTEE15G", "15G", "15H")) Then
                                DataImportMsg()
                                If templateType <> "ANNEXUREII" Then
                                    Exit For
                                End If
                            Else
                                ShowMessage("Can not Import data successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                                Exit Sub
                            End If
                        Case "PERQUISITES"
                            ' Annexure II perquisites show a message and refresh FrmEditSalary
                            ' like the salary sheet, while the other Annexure II sheets save
                            ' without a message.
                            If gCurrentFinyear >= 2020 And templateType = "ANNEXUREII" Then
                                If DataAccessLayer.ClsDLTransaction.savePerquisiteToDB2020(My.MySettings.Default.gCurrentUserID.ToString, My.MySettings.Default.gCurrentOrgID.ToString, DSOrg,
                                                       gCurrentFinyear, pbr, gCurrentFormCode, gCurrentQuarter) Then
                                    DataImportMsg()
                                    FrmEditSalary.fillgrid()
                                    If templateType <> "ANNEXUREII" Then
                                        Exit For
                                    End If
                                Else
                                    ShowMessage("Can not Import data successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                                    Exit Sub
                                End If
                            Else
                                If DataAccessLayer.ClsDLTransaction.savePerquisiteToDB(My.MySettings.Default.gCurrentUserID.ToString, My.MySettings.Default.gCurrentOrgID.ToString, DSOrg,
                                                                gCurrentFinyear, pbr, gCurrentFormCode, gCurrentQuarter) Then
                                    DataImportMsg()
                                    If templateType <> "ANNEXUREII" Then
                                        Exit For
                                    End If
                                Else
                                    ShowMessage("Can not Import data successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                                    Exit Sub
                                End If
                            End If
                        Case "FDUSERSDATA"
                            ' FD users data goes to the 2020 saver whatever the year, after which
                            ' FrmFDIGrid is refreshed.
                            If DataAccessLayer.ClsDLTransaction.saveFDUsersToDB2020(My.MySettings.Default.gCurrentUserID.ToString, My.MySettings.Default.gCurrentOrgID.ToString, DSOrg,
                                                                                   gCurrentFinyear, pbr, gCurrentFormCode, gCurrentQuarter) Then
                                DataImportMsg()
                                FrmFDIGrid.fillGrid()
                            Else
                                ShowMessage("Can not Import data successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                                Exit Sub
                            End If
                    End Select
                Next
            Else
                ' Errors remain: nothing was saved, the form grows to its taller layout and the
                ' export button is shown.
                Me.Size = New System.Drawing.Size(935, 669)
                btnExportexcel.Visible = True
            End If
            ' Reached after either outcome; pbr itself stays visible once an import has been
            ' attempted.
            pbr.Minimum = 0
        Else
            ' Shown when the first table has no rows, before any validation runs.
            ShowMessage("No Data Present to Validate and Import", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
        End If
    End Sub

End Class

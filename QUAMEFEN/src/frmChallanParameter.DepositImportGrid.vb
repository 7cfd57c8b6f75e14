' Manages the deposit (challan) grid of the challan parameter form: importing deposits from Excel,
' exporting, listing challans from the server, opening a row for editing and building a pinned
' totals row. An import picks a workbook and reads it through ClsDLDataManager. It trims the extra
' sheet columns, numbers each row after the highest stored serial, hands the DataSet to
' FrmImportExcel, sets null amounts to zero and reloads the grid with fillGrid. All handlers read
' shared globals (gCurrentFinyear, gCurrentQuarter, gCurrentFormCode, My.Settings.gCurrentOrgID).
' Financial year 2013 or later switches the table, the column layout and the editing form.
Option Compare Text
Imports System.Data.OleDb
Imports DataAccessLayer.ClsDLDataManager
Imports System.Runtime.InteropServices
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports System.Data.SqlClient
Partial Public Class FrmChallanParameter
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Runs the whole import in fixed order: choose the file, read it, shape the columns, number
    ''' the rows, show the import dialog, zero-fill, refresh. Any exception not caught inside ends
    ''' here in the outer Catch, which shows the generic error and logs it.
    ''' </summary>
    Private Sub ToolStripMenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem4.Click
        Try

            Dim FileBrowser As New OpenFileDialog

            With FileBrowser
                ' Offers two filter entries, one for .xls and one for .xlsx, so either workbook
                ' type can be picked.
                .Filter = "Excel Files(*.xls)|*.xls|(*.xlsx)|*.xlsx"
                .Title = sProdName
                .FileName = "Deposit.xls"
            End With
            If FileBrowser.ShowDialog = DialogResult.OK Then
                ' The selected path must contain "Deposit" at a position after the first
                ' character. For example, "C:\Data\Deposit.xls" gives 8 and passes. String.IndexOf
                ' is case-sensitive, so "C:\Data\deposit.xls" returns -1 and falls to the
                ' wrong-file message.
                If FileBrowser.FileName.IndexOf("Deposit") >= 1 Then
                    Dim dataManager As New DataAccessLayer.ClsDLDataManager
                    Dim ChSq As String
                    Dim qtr As String = ""
                    ' Maps the quarter to its month list, e.g. quarter 2 gives "(4,5,6)". Any
                    ' quarter outside 1 to 4 leaves qtr empty.
                    Select Case gCurrentQuarter

                        Case 1
                            qtr = "(1,2,3)"
                        Case 2
                            qtr = "(4,5,6)"
                        Case 3
                            qtr = "(7,8,9)"
                        Case 4
                            qtr = "(10,11,12)"
                    End Select

                    Dim chno As String = String.Empty
                    Dim _ds As New DataSet
                    If gCurrentFinyear >= 2013 Then
                        ' Gets the highest serial number already stored for this organisation,
                        ' year, form code and quarter in the 2013 table. It becomes the starting
                        ' point for numbering the imported rows. Quotes in the organisation id and
                        ' form code are doubled so they stay inside the SQL string literals.
                        chno = DataAccessLayer.ClsDLDataManager.GetScalarValue("select max(serialnumber) from ChallanSerial inner join HeadEntryTaxDeposit2013 on HeadEntryTaxDeposit2013.challanid = ChallanSerial.ChallnID where HeadEntryTaxDeposit2013.Orgid='" & My.Settings.gCurrentOrgID.ToString.Replace("'", "''") & "' and HeadEntryTaxDeposit2013.FinYear = " & gCurrentFinyear & " and HeadEntryTaxDeposit2013.FormCode = '" & Replace(gCurrentFormCode, "'", "''") & "' and CH_Qtr = " & gCurrentQuarter & "")
                        Dim ssql As String = gCurrentFormCode & gCurrentFinyear

                        _ds = dataManager.FetchExcelData2013(FileBrowser.FileName, "Deposit", 1, gCurrentFinyear, "")
                        Dim dcName As String
                        If Not IsNothing(_ds) Then
                            If _ds.Tables.Count > 0 Then
                                ' A 31-column read is checked before the general case because 31
                                ' is also above 19. It drops the 14 columns F19 to F32, while
                                ' wider reads drop F18 to F33. DataColumnCollection.Remove throws
                                ' when a named column is absent, so a sheet that lacks any listed
                                ' column ends in the outer Catch.
                                If _ds.Tables(0).Columns.Count = 31 Then
                                    _ds.Tables(0).Columns.Remove("F19")
                                    _ds.Tables(0).Columns.Remove("F20")
                                    _ds.Tables(0).Columns.Remove("F21")
                                    _ds.Tables(0).Columns.Remove("F22")
                                    _ds.Tables(0).Columns.Remove("F23")
                                    _ds.Tables(0).Columns.Remove("F24")
                                    _ds.Tables(0).Columns.Remove("F25")
                                    _ds.Tables(0).Columns.Remove("F26")
                                    _ds.Tables(0).Columns.Remove("F27")
                                    _ds.Tables(0).Columns.Remove("F28")
                                    _ds.Tables(0).Columns.Remove("F29")
                                    _ds.Tables(0).Columns.Remove("F30")
                                    _ds.Tables(0).Columns.Remove("F31")
                                    _ds.Tables(0).Columns.Remove("F32")

                                ElseIf _ds.Tables(0).Columns.Count > 19 Then
                                    _ds.Tables(0).Columns.Remove("F18")
                                    _ds.Tables(0).Columns.Remove("F19")
                                    _ds.Tables(0).Columns.Remove("F20")
                                    _ds.Tables(0).Columns.Remove("F21")
                                    _ds.Tables(0).Columns.Remove("F22")
                                    _ds.Tables(0).Columns.Remove("F23")
                                    _ds.Tables(0).Columns.Remove("F24")
                                    _ds.Tables(0).Columns.Remove("F25")
                                    _ds.Tables(0).Columns.Remove("F26")
                                    _ds.Tables(0).Columns.Remove("F27")
                                    _ds.Tables(0).Columns.Remove("F28")
                                    _ds.Tables(0).Columns.Remove("F29")
                                    _ds.Tables(0).Columns.Remove("F30")
                                    _ds.Tables(0).Columns.Remove("F31")
                                    _ds.Tables(0).Columns.Remove("F32")
                                    _ds.Tables(0).Columns.Remove("F33")
                                End If
                            End If
                        Else
                            ' A Nothing DataSet means the workbook could not be read, so the user
                            ' is told to check the format and nothing is imported.
                            Call ShowMessage("Problem While Importing Data, Kindly check the Excel file Format", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                            Exit Sub
                        End If
                    Else
                        ' Same highest-serial lookup as for 2013 onward, but against
                        ' HeadEntryTaxDeposit for years before 2013.
                        chno = DataAccessLayer.ClsDLDataManager.GetScalarValue("select max(serialnumber) from ChallanSerial inner join HeadEntryTaxDeposit on HeadEntryTaxDeposit.challanid = ChallanSerial.ChallnID where HeadEntryTaxDeposit.Orgid='" & My.Settings.gCurrentOrgID.ToString.Replace("'", "''") & "' and HeadEntryTaxDeposit.FinYear = " & gCurrentFinyear & " and HeadEntryTaxDeposit.FormCode = '" & Replace(gCurrentFormCode, "'", "''") & "' and CH_Qtr = " & gCurrentQuarter & "")
                        _ds = dataManager.FetchExcelData(FileBrowser.FileName, "Deposit", gCurrentFinyear, 0)
                        If Not IsNothing(_ds) Then
                            If _ds.Tables.Count > 0 Then
                                ' For pre-2013 layouts, any read with more than 18 columns loses
                                ' F17 to F32, and the remaining columns are passed to the import
                                ' dialog.
                                If _ds.Tables(0).Columns.Count > 18 Then
                                    _ds.Tables(0).Columns.Remove("F17")
                                    _ds.Tables(0).Columns.Remove("F18")
                                    _ds.Tables(0).Columns.Remove("F19")
                                    _ds.Tables(0).Columns.Remove("F20")
                                    _ds.Tables(0).Columns.Remove("F21")
                                    _ds.Tables(0).Columns.Remove("F22")
                                    _ds.Tables(0).Columns.Remove("F23")
                                    _ds.Tables(0).Columns.Remove("F24")
                                    _ds.Tables(0).Columns.Remove("F25")
                                    _ds.Tables(0).Columns.Remove("F26")
                                    _ds.Tables(0).Columns.Remove("F27")
                                    _ds.Tables(0).Columns.Remove("F28")
                                    _ds.Tables(0).Columns.Remove("F29")
                                    _ds.Tables(0).Columns.Remove("F30")
                                    _ds.Tables(0).Columns.Remove("F31")
                                    _ds.Tables(0).Columns.Remove("F32")

                                End If
                            End If

                        Else
                            Call ShowMessage("Problem While Importing Data, Kindly check the Excel file Format", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                            Exit Sub
                        End If


                    End If

                    Dim i As Integer


                    If gCurrentFinyear >= 2013 Then

                        ' The 2013 layout gets both a serial column and a quarter column, while
                        ' the older layout gets only the quarter column. New columns hold DBNull
                        ' until the loop below fills them.
                        _ds.Tables(0).Columns.Add("ChSrno", GetType(Integer))
                        _ds.Tables(0).Columns.Add("Ch_qtr", GetType(Integer))
                    Else
                        _ds.Tables(0).Columns.Add("Ch_qtr", GetType(Integer))
                    End If
                    If _ds.Tables.Count > 0 Then

                        ' Numbers rows consecutively from the stored maximum. For example, with a
                        ' stored max of 5 and three rows, the rows get 6, 7 and 8. Val turns
                        ' non-numeric text into 0, so numbering then starts at 1. The number goes
                        ' into the first column of each row, and also into ChSrno for 2013 onward.
                        For i = 0 To _ds.Tables(0).Rows.Count - 1

                            ' chno is a String, so the Integer sum is converted back to text and
                            ' parsed again on the next pass.
                            chno = CInt(Val(chno)) + 1

                            _ds.Tables(0).Rows(i).Item(0) = chno
                            ' Every imported row is stamped with the quarter currently selected,
                            ' whatever the sheet contained.
                            _ds.Tables(0).Rows(i).Item("Ch_qtr") = gCurrentQuarter

                            If gCurrentFinyear >= 2013 Then
                                _ds.Tables(0).Rows(i).Item("ChSrno") = chno
                            End If

                        Next
                    End If

                    If Not IsNothing(_ds) Then
                        If gCurrentFinyear >= 2013 Then
                            ' Names the table after the database table for the current year, so
                            ' the import dialog receives the target table name with the data.
                            _ds.Tables(0).TableName = "HeadEntryTaxDeposit2013"
                        Else
                            _ds.Tables(0).TableName = "HeadEntryTaxDeposit"
                        End If

                        ' Errors from the import dialog are passed to the outer handler, so the
                        ' zero-fill and the grid refresh do not run.
                        Try
                            ' Hands the prepared DataSet to the import dialog's default instance
                            ' and shows it modally. The zero-fill and grid refresh run only after
                            ' the dialog closes.
                            FrmImportExcel.DSOrg = _ds
                            FrmImportExcel.sImpType = "DEPOSIT"
                            FrmImportExcel.ShowDialog(Me)
                        Catch ex As Exception
                            Throw
                        End Try

                        ' These updates carry no organisation, year or quarter filter, so they set
                        ' nulls to zero across every row of the table, not only the rows just
                        ' imported.
                        Try
                            If gCurrentFinyear >= 2013 Then
                                DataAccessLayer.ClsDLDataManager.executequery("Update  HeadEntryTaxDeposit2013 Set IncomeTax=0  where IncomeTax is null", True)
                                DataAccessLayer.ClsDLDataManager.executequery("Update  HeadEntryTaxDeposit2013 Set Surcharge=0  where Surcharge is null", True)
                                DataAccessLayer.ClsDLDataManager.executequery("Update  HeadEntryTaxDeposit2013 Set EducationCess=0  where EducationCess is null", True)
                                DataAccessLayer.ClsDLDataManager.executequery("Update  HeadEntryTaxDeposit2013 Set Shec=0  where Shec is null", True)
                                DataAccessLayer.ClsDLDataManager.executequery("Update  HeadEntryTaxDeposit2013 Set Interest=0  where Interest is null", True)
                                DataAccessLayer.ClsDLDataManager.executequery("Update  HeadEntryTaxDeposit2013 Set Others=0  where Others is null", True)
                                DataAccessLayer.ClsDLDataManager.executequery("Update  HeadEntryTaxDeposit2013 Set Penalty=0  where Penalty is null", True)
                                DataAccessLayer.ClsDLDataManager.executequery("Update  HeadEntryTaxDeposit2013 Set TotalAmount=0  where TotalAmount is null", True)
                                DataAccessLayer.ClsDLDataManager.executequery("Update  HeadEntryTaxDeposit2013 Set TaxActuallyDeposited=0  where TaxActuallyDeposited is null", True)
                                DataAccessLayer.ClsDLDataManager.executequery("Update  HeadEntryTaxDeposit2013 Set TaxDeductedAmount=0  where TaxDeductedAmount is null", True)
                            Else
                                DataAccessLayer.ClsDLDataManager.executequery("Update  HeadEntryTaxDeposit Set IncomeTax=0  where IncomeTax is null", True)
                                DataAccessLayer.ClsDLDataManager.executequery("Update  HeadEntryTaxDeposit Set Surcharge=0  where Surcharge is null", True)
                                DataAccessLayer.ClsDLDataManager.executequery("Update  HeadEntryTaxDeposit Set EducationCess=0  where EducationCess is null", True)
                                DataAccessLayer.ClsDLDataManager.executequery("Update  HeadEntryTaxDeposit Set Shec=0  where Shec is null", True)
                                DataAccessLayer.ClsDLDataManager.executequery("Update  HeadEntryTaxDeposit Set Interest=0  where Interest is null", True)
                                DataAccessLayer.ClsDLDataManager.executequery("Update  HeadEntryTaxDeposit Set Others=0  where Others is null", True)
                                DataAccessLayer.ClsDLDataManager.executequery("Update  HeadEntryTaxDeposit Set Penalty=0  where Penalty is null", True)
                                DataAccessLayer.ClsDLDataManager.executequery("Update  HeadEntryTaxDeposit Set TotalAmount=0  where TotalAmount is null", True)
                                DataAccessLayer.ClsDLDataManager.executequery("Update  HeadEntryTaxDeposit Set TaxActuallyDeposited=0  where TaxActuallyDeposited is null", True)
                                DataAccessLayer.ClsDLDataManager.executequery("Update  HeadEntryTaxDeposit Set TaxDeductedAmount=0  where TaxDeductedAmount is null", True)
                            End If
                        Catch ex As Exception
                            ' A failed update is only logged with a fixed message, so fillGrid
                            ' still runs after it.
                            Clslogger.LogInfo("Error in Update Query frmChallanParameter form is null value")
                        End Try
                        ' Reloads the grid so the imported challans and their summary values
                        ' appear.
                        fillGrid()
                    End If
                Else
                    ' An empty file name only restores the cursor. Any other name that failed the
                    ' "Deposit" test gets the wrong-file message.
                    If FileBrowser.FileName = "" Then
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If
                    Me.Cursor = Cursors.Default
                    Call ShowMessage("Wrong file selected, Please select Correct Deposit Excel file", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)

                End If
            End If

        Catch ex As Exception
            ' Shows the generic error and logs the exception. This also covers a failure raised
            ' inside the import dialog and rethrown above.
            Call getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub
    ''' <summary>
    ''' The export file name depends on the year. For example, form code "ABC" in 2015 gives
    ''' "DepositABC2013.xls", and any year before 2013 gives "Deposit.xls".
    ''' </summary>
    Private Sub ExportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportToolStripMenuItem.Click
        If gCurrentFinyear >= 2013 Then
            Call ExportFile("Deposit" & gCurrentFormCode & "2013.xls", gCurrentFormCode)
        Else
            Call ExportFile("Deposit.xls", gCurrentFormCode)
        End If
    End Sub

    ''' <summary>
    ''' Opens the challan list only when a connection is available; otherwise the click does
    ''' nothing.
    ''' </summary>
    Private Sub ToolStripButtonGetAllChalan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonGetAllChalan.Click

        If IsConnectionAvailable() = False Then
            Exit Sub
        End If
        Dim FrmChallanListobj As New FrmChallanList
        With FrmChallanListobj
            .TanNo = gCurrentTaNNo
            ' Builds the year text from the last two digits plus one, e.g. 2015 gives "2015-16".
            ' No zero padding is applied, so 2008 gives "2008-9".
            .FinYear = gCurrentFinyear & "-" & CInt(Strings.Right(gCurrentFinyear, 2)) + 1
            .FormCode = gCurrentFormCode
            ' Passes the distinct BSR codes registered for the current organisation so the list
            ' form has the organisation's bank codes.
            .BankDt = getTable("Select Distinct BSRCODE from OrgBankDetails where orgid='" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' ", True, False)
            .ShowDialog(Me)
        End With
    End Sub

    ''' <summary>
    ''' Closes the form and then disposes it, so this instance cannot be shown again.
    ''' </summary>
    Private Sub BtnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClose.Click
        Me.Close()
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' Opens the double-clicked challan in the editor for its year. The open-by-another-user,
    ''' summary-row and authority-level checks run before the Try, so those early exits skip the
    ''' Finally refresh. Exits inside the Try still run fillGrid.
    ''' </summary>
    Private Sub DgvOrgList_CellDoubleClick(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvOrgList.CellDoubleClick
        If ChkOpenUser(My.Settings.gCurrentOrgID.ToString, strUser, gCurrentFinyear, "Q" & gCurrentQuarter, gCurrentFormCode) = True Then
            ShowMessage("Already Open by another user", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If
        If TypeOf e.Row Is GridViewSummaryRowInfo Then
            Exit Sub
        End If
        If UserAuthLevel = 2 Then
            Exit Sub
        End If
        Try

            If DgvOrgList.CurrentRow Is Nothing Then
                Exit Sub
            End If
            If e.RowIndex = -1 Then
                Exit Sub
            End If
            ChallanEdit = True

            ' Editing starts only when the row has a Challanid, and the challan and organisation
            ' ids are copied into the shared globals the editor reads.
            If Microsoft.VisualBasic.Len(Convert.ToString(DgvOrgList.Rows(e.RowIndex).Cells("Challanid").Value)) > 0 Then
                gCurrentChallan = Convert.ToString(DgvOrgList.Rows(e.RowIndex).Cells("Challanid").Value)
                My.Settings.gCurrentOrgID = Convert.ToString(DgvOrgList.Rows(e.RowIndex).Cells("Orgid").Value)
                gCurrentFinyear = gCurrentFinyear

                ' For 2026 onward, the default instance is disposed first, so the next reference
                ' creates a fresh form with no state from a previous edit. It is embedded in
                ' FrmRegular's main panel and shown without blocking, so the Finally refresh runs
                ' straight away, not after editing.
                If gCurrentFinyear >= 2026 Then
                    If Not FrmTaxDepositTrial2026.IsDisposed Then
                        FrmTaxDepositTrial2026.Dispose()
                    End If
                    FrmTaxDepositTrial2026.Close()
                    ChallanEdit = True
                    gCurrentChallan = Convert.ToString(DgvOrgList.Rows(e.RowIndex).Cells("Challanid").Value)
                    My.Settings.gCurrentOrgID = Convert.ToString(DgvOrgList.Rows(e.RowIndex).Cells("Orgid").Value)
                    gCurrentFinyear = gCurrentFinyear
                    ChallanSection = Convert.ToString(DgvOrgList.Rows(e.RowIndex).Cells("SectionCode").Value)
                    FrmTaxDepositTrial2026.tlsBtnTaxDtOk.VisibleInStrip = False
                    FrmTaxDepositTrial2026.ShowInTaskbar = False
                    FrmTaxDepositTrial2026.TopLevel = False
                    FrmRegular.PnlMain.Controls.Add(FrmTaxDepositTrial2026)
                    FrmTaxDepositTrial2026.Dock = DockStyle.Fill
                    FrmTaxDepositTrial2026.BringToFront()
                    FrmTaxDepositTrial2026.Show()
                Else
                    ' Years up to 2012 use a modal dialog keyed by SerialNumberForEdit. Here the
                    ' Finally refresh runs only after the dialog is closed, so the grid then shows
                    ' the edits.
                    If gCurrentFinyear <= 2012 Then
                        ChallanSection = Convert.ToString(DgvOrgList.Rows(e.RowIndex).Cells("SectionCode").Value)
                        FrmTaxDepositTrial.Close()
                        FrmTaxDepositTrial.tlsBtnTaxDtOk.VisibleInStrip = False
                        FrmTaxDepositTrial.ShowInTaskbar = False

                        FrmTaxDepositTrial.SerialNumberForEdit = Convert.ToString(DgvOrgList.Rows(e.RowIndex).Cells("SerialNumber").Value)
                        FrmTaxDepositTrial.StartPosition = FormStartPosition.CenterScreen
                        FrmTaxDepositTrial.BringToFront()
                        FrmTaxDepositTrial.ShowDialog(Me)
                    Else
                        ' Years 2013 to 2025 follow the same fresh-instance, embedded,
                        ' non-blocking path as 2026 onward, but with the 2013 editor.
                        If Not FrmTaxDepositTrial2013.IsDisposed Then
                            FrmTaxDepositTrial2013.Dispose()
                        End If

                        FrmTaxDepositTrial2013.Close()
                        ChallanEdit = True
                        gCurrentChallan = Convert.ToString(DgvOrgList.Rows(e.RowIndex).Cells("Challanid").Value)
                        My.Settings.gCurrentOrgID = Convert.ToString(DgvOrgList.Rows(e.RowIndex).Cells("Orgid").Value)
                        gCurrentFinyear = gCurrentFinyear

                        ChallanSection = Convert.ToString(DgvOrgList.Rows(e.RowIndex).Cells("SectionCode").Value)


                        FrmTaxDepositTrial2013.tlsBtnTaxDtOk.VisibleInStrip = False
                        FrmTaxDepositTrial2013.ShowInTaskbar = False


                        FrmTaxDepositTrial2013.TopLevel = False
                        FrmRegular.PnlMain.Controls.Add(FrmTaxDepositTrial2013)
                        FrmTaxDepositTrial2013.Dock = DockStyle.Fill
                        FrmTaxDepositTrial2013.BringToFront()
                        FrmTaxDepositTrial2013.Show()

                    End If

                End If



            End If

        Catch ex As Exception
            Call getErrorMsg()
            Clslogger.LogInfo(ex)
        Finally
            fillGrid()

        End Try

    End Sub
    ''' <summary>
    ''' Cancels the context menu when it opens from a row header cell, leaving it available
    ''' elsewhere in the grid.
    ''' </summary>
    Private Sub DgvOrgList_ContextMenuOpening(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.ContextMenuOpeningEventArgs) Handles DgvOrgList.ContextMenuOpening
        If TypeOf e.ContextMenuProvider Is GridRowHeaderCellElement Then
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Builds the bottom summary row once, when rows exist and no bottom summary row is present.
    ''' The texts are fixed at that first binding, and later bindings leave them unchanged while the
    ''' row exists. Each FormatString holds a precomputed Summary value with no placeholder, so the
    ''' cell shows that total as literal text instead of the Avg result.
    ''' </summary>
    Private Sub DgvOrgList_DataBindingComplete(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewBindingCompleteEventArgs) Handles DgvOrgList.DataBindingComplete
        If DgvOrgList.RowCount > 0 And DgvOrgList.SummaryRowsBottom.Count = 0 Then
            Dim summaryRowItem As New GridViewSummaryRowItem()

            Dim heightItem As New GridViewSummaryItem()
            ' The third column's summary cell shows the literal label "Total".
            heightItem.Name = DgvOrgList.Columns(2).Name
            heightItem.Aggregate = GridAggregateFunction.Avg
            heightItem.FormatString = "Total"
            summaryRowItem.Add(heightItem)

            Dim widthItem As New GridViewSummaryItem()
            widthItem.Name = "Tax Actual Deposited"
            widthItem.Aggregate = GridAggregateFunction.Avg
            widthItem.FormatString = Convert.ToString(SummaryTaxActualDeposited)
            summaryRowItem.Add(widthItem)


            Dim incomeTaxItem As New GridViewSummaryItem()
            incomeTaxItem.Name = "Income Tax"
            incomeTaxItem.Aggregate = GridAggregateFunction.Avg
            incomeTaxItem.FormatString = Convert.ToString(SummaryIncomeTax)
            summaryRowItem.Add(incomeTaxItem)

            Dim surchargeItem As New GridViewSummaryItem()
            surchargeItem.Name = "Surcharge"
            surchargeItem.Aggregate = GridAggregateFunction.Avg
            surchargeItem.FormatString = Convert.ToString(SummarySurcharge)
            summaryRowItem.Add(surchargeItem)

            Dim educationcessItem As New GridViewSummaryItem()
            educationcessItem.Name = "EducationCess + SHEC"
            educationcessItem.Aggregate = GridAggregateFunction.Avg
            educationcessItem.FormatString = Convert.ToString(SummaryEducationCess)
            summaryRowItem.Add(educationcessItem)

            Dim interestItem As New GridViewSummaryItem()
            interestItem.Name = "Interest"
            interestItem.Aggregate = GridAggregateFunction.Avg
            interestItem.FormatString = Convert.ToString(SummaryInterest)
            summaryRowItem.Add(interestItem)

            ' The Fees cell is added only for 2013 onward, which matches the extra fee data of
            ' that layout.
            If gCurrentFinyear >= 2013 Then
                Dim feeItem As New GridViewSummaryItem()
                feeItem.Name = "Fees"
                feeItem.Aggregate = GridAggregateFunction.Avg
                feeItem.FormatString = Convert.ToString(SummaryFee)
                summaryRowItem.Add(feeItem)
            End If

            Dim othersItem As New GridViewSummaryItem()
            othersItem.Name = "Others"
            othersItem.Aggregate = GridAggregateFunction.Avg
            othersItem.FormatString = Convert.ToString(SummaryOthers)
            summaryRowItem.Add(othersItem)

            Dim totalamountItem As New GridViewSummaryItem()
            totalamountItem.Name = "TotalAmount"
            totalamountItem.Aggregate = GridAggregateFunction.Avg
            totalamountItem.FormatString = Convert.ToString(SummaryTotalAmount)
            summaryRowItem.Add(totalamountItem)


            ' Add the new summary row to the bottom of the grid
            DgvOrgList.SummaryRowsBottom.Add(summaryRowItem)

            ' Pin the row
            DgvOrgList.MasterView.SummaryRows(0).IsPinned = True
            ' Pins the summary row to the bottom, so it stays visible while the rows scroll.
            DgvOrgList.MasterView.SummaryRows(0).PinPosition = PinnedRowPosition.Bottom
        End If
    End Sub

    Private Sub DgvOrgList_SortChanged(sender As Object, e As GridViewCollectionChangedEventArgs) Handles DgvOrgList.SortChanged


    End Sub
End Class

' Reads a worksheet (ExcSheetName) whose column F2 tags each row's record type ('BH', 'CD', 'DD',
' 'SD', 'C6A', 'P6A') and either previews it or imports it. LoadGrids runs one query per record
' type through GetExcTable and binds each result to its own grid, then numbers the challan and
' deductee rows on the UI thread. ImportExcTds looks up the organisation by TAN and runs the Set*
' routines in a fixed order, importing only record types that are present in the sheet. It then
' saves, deletes the Excel file, repairs and reopens the database, and closes the form. Option
' Compare Text makes string tests such as SFormCode = "24Q" ignore case.
Option Compare Text

Imports System.Data.SqlClient
Imports System.Threading
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports DataAccessLayer.ClsDLDataManager
Imports Telerik.WinControls.UI
Imports Telerik.WinControls

Partial Public Class FrmFVUImport
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Each query selects columns in the same order that the HeaderText assignments below expect,
    ''' so a change to a SELECT list must be matched by a change to the header indices.
    ''' </summary>
    Private Sub LoadGrids()
        Dim mSql As String = ""
        Dim ImpTable As New DataTable
        DGVOrganization.DataSource = Nothing
        DGVOrganization.Rows.Clear()

        DGVChallan.DataSource = Nothing
        DGVChallan.Columns.Clear()
        DGVChallan.Rows.Clear()

        DataGridView3.DataSource = Nothing
        DataGridView3.Rows.Clear()
        ' The salary grid is cleared and filled only for form 24Q in quarter 4, which is the same
        ' condition used further down.
        If SFormCode = "24Q" And QuarterARR = 4 Then
            DGVSalary.DataSource = Nothing
            DGVSalary.Rows.Clear()
        End If

        ' Each step adds 10 to the progress bar, and DoEvents lets the form repaint between the
        ' blocking sheet queries.
        pbr.Value += 10
        Application.DoEvents()

        ' Challan rows ('CD'). "Fixed" formats amounts with two decimals, and SHEC is always 0.00.
        ' F18 is split as ddmmyyyy, so 15042023 becomes 15/04/2023. Challan No. is whichever of
        ' F12 and F14 is longer as text, with a null counted as empty: "123" and "00456" give
        ' "00456", and equal lengths give F14.
        mSql = "Select [F1], [F21], " &
               "Format(Val([F22]), ""Fixed""), Format(Val([F23]), ""Fixed""), " &
               "Format(Val([F24]), ""Fixed""), Format('0', ""Fixed""), " &
               "Format(Val([F25]), ""Fixed""), Format(Val([F26]), ""Fixed""), " &
               "[F36], [F16], CSTR(MID(CSTR([F18]), 1, 2) + '/' + MID(CSTR([F18]), 3, 2) + '/' + MID(CSTR([F18]), 5, 4)), " &
               "IIF(LEN(CSTR(IIF([F12] Is Null, '', [F12]))) > LEN(CSTR(IIF([F14] Is Null, '', [F14]))), CSTR(IIF([F12] Is Null, '', [F12])), CSTR(IIF([F14] Is Null, '', [F14]))) " &
               "From [" & ExcSheetName & "] Where [F2] = 'CD'"
        ImpTable = GetExcTable(mSql)

        pbr.Value += 10
        Application.DoEvents()
        DGVChallan.DataSource = ImpTable
        DGVChallan.Columns(0).HeaderText = "Serial No."
        DGVChallan.Columns(1).HeaderText = "Section Code"
        DGVChallan.Columns(2).HeaderText = "Income Tax"
        DGVChallan.Columns(3).HeaderText = "Surcharge"
        DGVChallan.Columns(4).HeaderText = "Education Cess"
        DGVChallan.Columns(5).HeaderText = "SHEC"
        DGVChallan.Columns(6).HeaderText = "Interest"
        DGVChallan.Columns(7).HeaderText = "Others"
        DGVChallan.Columns(8).HeaderText = "Cheque No."
        DGVChallan.Columns(9).HeaderText = "BSR Code"
        DGVChallan.Columns(10).HeaderText = "Date Deposit"
        DGVChallan.Columns(11).HeaderText = "Challan No."
        ImpTable = Nothing
        pbr.Value += 10
        Application.DoEvents()

        ' PutChallanSrNo, started on this thread, immediately posts itself back with BeginInvoke.
        ' The numbering therefore runs on the UI thread once it processes messages, overwriting
        ' column 0 (F1) with 1..n.
        Dim thread As New Threading.Thread(AddressOf PutChallanSrNo)
        thread.Priority = ThreadPriority.BelowNormal

        ' A failure to start the thread is only logged, and column 0 then keeps the sheet's F1
        ' values.
        Try
            thread.Start()
        Catch ex As Exception
            Clslogger.LogInfo(ex)
        End Try

        pbr.Value += 10
        Application.DoEvents()

        ' Deductee rows ('DD'). F1 is selected twice so that column 0 can be renumbered while
        ' column 1 keeps the sheet's line number. A null text field becomes '' and a null amount
        ' becomes 0.00. Book Entry is 'False' for a null or 'N' in F28 and 'True' for any other
        ' value.
        mSql = "Select [F1], [F1], [F4], [F5], [F13], IIF([F10] Is Null, '', [F10]), " &
               "IIF([F12] Is Null, '', [F12]), Format(IIF([F14] Is Null, '0', [F14]), ""Fixed""), " &
               "Format(IIF([F15] Is Null, '0', [F15]), ""Fixed""), " &
               "Format(IIF([F16] Is Null, '0', [F16]), ""Fixed""), " &
               "Format(IIF([F17] Is Null, '0', [F17]), ""Fixed""), " &
               "Format(IIF([F19] Is Null, '0', [F19]), ""Fixed""), " &
               "Format(IIF([F22] Is Null, '0', [F22]), ""Fixed""), " &
               "IIF([F23] Is Null, '', MID(CSTR([F23]), 1, 2) + '/' + MID(CSTR([F23]), 3, 2) + '/' + MID(CSTR([F23]), 5, 4)), " &
               "Format(IIF([F21] Is Null, '0', [F21]), ""Fixed""), " &
               "IIF([F28] Is Null, 'False', IIF([F28] = 'N', 'False', 'True')), [F30], "
        ' Date Of Tax Deducted comes from F24 formatted as dd/mm/yyyy. When F24 is null or empty
        ' it falls back to F23's date, and to '' if F23 is also null.
        mSql += "IIF([F24] Is Null, IIF([F23] Is Null, '', MID(CSTR([F23]), 1, 2) + '/' + MID(CSTR([F23]), 3, 2) + '/' + MID(CSTR([F23]), 5, 4)), " &
            "IIF(LEN(CSTR([F24])) = 0, IIF([F23] Is Null, '', MID(CSTR([F23]), 1, 2) + '/' + MID(CSTR([F23]), 3, 2) + '/' + MID(CSTR([F23]), 5, 4)), MID(CSTR([F24]), 1, 2) + '/' + MID(CSTR([F24]), 3, 2) + '/' + MID(CSTR([F24]), 5, 4))) "
        mSql += "From [" & ExcSheetName & "] Where [F2] = 'DD'"
        ImpTable = GetExcTable(mSql)

        pbr.Value += 10
        Application.DoEvents()
        DataGridView3.DataSource = ImpTable

        DataGridView3.Columns(0).HeaderText = "Serial No."
        DataGridView3.Columns(1).HeaderText = "DD FVU Line No."
        DataGridView3.Columns(2).HeaderText = "DD FVU Challan Seq. No."
        DataGridView3.Columns(3).HeaderText = "DD Seq. No."
        DataGridView3.Columns(4).HeaderText = "Name"
        DataGridView3.Columns(5).HeaderText = "PAN No."
        DataGridView3.Columns(6).HeaderText = "PAN Ref. No."
        DataGridView3.Columns(7).HeaderText = "TDS Amount"
        DataGridView3.Columns(8).HeaderText = "Surcharge Amount"
        DataGridView3.Columns(9).HeaderText = "Ecess Amount"
        DataGridView3.Columns(10).HeaderText = "Total Tax Deducted Or Collected"
        DataGridView3.Columns(11).HeaderText = "Total Tax Deposited"
        DataGridView3.Columns(12).HeaderText = "Payment Amount"
        DataGridView3.Columns(13).HeaderText = "Date Of Amount Paid"
        DataGridView3.Columns(14).HeaderText = "Total Value Of Purchase"
        DataGridView3.Columns(15).HeaderText = "Book Entry"
        DataGridView3.Columns(16).HeaderText = "Reason"
        DataGridView3.Columns(17).HeaderText = "Date Of Tax Deducted"
        ImpTable = Nothing
        pbr.Value += 10
        Application.DoEvents()

        ' Numbers the deductee grid in the same way as the challan grid above.
        Dim maxThread As New Threading.Thread(AddressOf PutTranSrNo)
        maxThread.Priority = ThreadPriority.BelowNormal

        Try
            maxThread.Start()
        Catch ex As Exception
            Clslogger.LogInfo(ex)
        End Try

        pbr.Value += 10
        Application.DoEvents()

        If SFormCode = "24Q" And QuarterARR = 4 Then

            ' Salary rows ('SD'). Text columns are taken as they are, and each amount goes through
            ' Val, so non-numeric text becomes 0.00.
            mSql = "Select [F9], [F10], [F7], [F8], " &
                   "Format(Val([F13]), ""Fixed""), " &
                   "Format(Val([F17]), ""Fixed""), " &
                   "Format(Val([F18]), ""Fixed""), " &
                   "Format(Val([F19]), ""Fixed""), " &
                   "Format(Val([F22]), ""Fixed""), " &
                   "Format(Val([F23]), ""Fixed""), " &
                   "Format(Val([F24]), ""Fixed""), " &
                   "Format(Val([F25]), ""Fixed""), " &
                   "Format(Val([F26]), ""Fixed""), " &
                   "Format(Val([F27]), ""Fixed""), " &
                   "Format(Val([F28]), ""Fixed""), " &
                   "Format(Val([F29]), ""Fixed""), " &
                   "Format(Val([F30]), ""Fixed"") " &
                   "From [" & ExcSheetName & "] Where [F2] = 'SD'"

            ImpTable = GetExcTable(mSql)

            pbr.Value += 10
            Application.DoEvents()

            'add new page in screen through run time
            RadPageView1.Pages.Insert(2, Me.PageSal)

            ' Binding the table generates the columns that the HeaderText assignments below rely
            ' on.
            DGVSalary.DataSource = ImpTable
            Me.DGVSalary.Columns(0).HeaderText = "Name"
            Me.DGVSalary.Columns(1).HeaderText = "Gender"
            Me.DGVSalary.Columns(2).HeaderText = "PAN No."
            Me.DGVSalary.Columns(3).HeaderText = "PAN Ref. No."
            Me.DGVSalary.Columns(4).HeaderText = "Total Amount Of Salary"
            Me.DGVSalary.Columns(5).HeaderText = "Income Chargeable Under The Head Salaries"
            Me.DGVSalary.Columns(6).HeaderText = "Income Under Any Other Head"
            Me.DGVSalary.Columns(7).HeaderText = "Gross Total Income"
            Me.DGVSalary.Columns(8).HeaderText = "Total Amount Deductable Under Chapter VI-A"
            Me.DGVSalary.Columns(9).HeaderText = "Total Taxable Income"
            Me.DGVSalary.Columns(10).HeaderText = "Total Tax"
            Me.DGVSalary.Columns(11).HeaderText = "Surchage"
            Me.DGVSalary.Columns(12).HeaderText = "Education Cess"
            Me.DGVSalary.Columns(13).HeaderText = "Income Tax Relief Under Section 89"
            Me.DGVSalary.Columns(14).HeaderText = "Net Amount Of Tax"
            Me.DGVSalary.Columns(15).HeaderText = "Total Amount Of Tax Deducted At Source For The Whole Year"
            Me.DGVSalary.Columns(16).HeaderText = "Short Fall In Tax Deduction"
            ImpTable = Nothing
            pbr.Value += 10
            Application.DoEvents()
        End If

        ' Header row ('BH'). Only the first 4 characters of F17 are kept.
        mSql = "Select [F13], MID(CSTR([F17]), 1, 4), [F18], [F19] From [" & ExcSheetName & "] Where [F2] = 'BH'"
        ImpTable = GetExcTable(mSql)

        If ImpTable.Rows.Count > 0 Then
            ' The organisation grid is filled by hand as a single row taken from the first 'BH'
            ' row only. Cells 0 to 3 receive F19, the F17 prefix, F18 and F13 in that order.
            DGVOrganization.RowCount = 1
            DGVOrganization.Rows(0).Cells(0).Value = ImpTable.Rows(0)(3).ToString
            DGVOrganization.Rows(0).Cells(1).Value = ImpTable.Rows(0)(1).ToString
            DGVOrganization.Rows(0).Cells(2).Value = ImpTable.Rows(0)(2).ToString
            DGVOrganization.Rows(0).Cells(3).Value = ImpTable.Rows(0)(0).ToString
        End If

        ImpTable = Nothing
        pbr.Value += 10
        Application.DoEvents()

        mSql = "Select [F5] From [" & ExcSheetName & "] Where [F2] = 'BH'"
        ' EmpType is 2 when the header's F5 is "24Q" (case ignored) and 1 otherwise, including
        ' when no header row exists.
        EmpType = IIf(GetExcScalarValue(mSql) = "24Q", 2, 1)
    End Sub

    ''' <summary>
    ''' Called from a worker thread, this reposts itself to the UI thread and returns. The second
    ''' call, on the UI thread, writes 1..RowCount into column 0 of the deductee grid.
    ''' </summary>
    Private Sub PutTranSrNo()
        Dim i As Integer = 0
        If Me.InvokeRequired Then
            Me.BeginInvoke(New MethodInvoker(AddressOf PutTranSrNo))
            Exit Sub
        End If
        With DataGridView3
            For i = 0 To .RowCount - 1
                .Rows(i).Cells(0).Value = i + 1
            Next
        End With
    End Sub

    ''' <summary>
    ''' Follows the same reposting pattern as PutTranSrNo, applied to the challan grid.
    ''' </summary>
    Private Sub PutChallanSrNo()
        Dim i As Integer = 0
        If Me.InvokeRequired Then
            Me.BeginInvoke(New MethodInvoker(AddressOf PutChallanSrNo))
            Exit Sub
        End If
        With DGVChallan
            For i = 0 To .RowCount - 1
                .Rows(i).Cells(0).Value = i + 1
            Next
        End With
    End Sub

    Private Sub ImportExcTds()
        Try
            CurrOrgId = ""
            StCode = ""

            pbr.Minimum = 0
            ' The bar's range is set to 1200, far above the sum of the 10-point steps, and it is
            ' forced to Maximum before the success message.
            pbr.Maximum = 1200
            pbr.Value = 0
            ' Single quotes in the TAN are doubled before the value is placed into the SQL text.
            CurrOrgId = GetScalarValue("Select Orgid from OrgTDSDetail where TAN='" & Replace(OrgTanrrr, "'", "''") & "'")
            pbr.Value += 10
            Application.DoEvents()

            close_connect(True)

            Dim bFlag As Boolean
            bFlag = False
            ' bFlag is read back after SetOrgData. True stops the import here with the bar reset
            ' and nothing else written.
            SetOrgData(CurrOrgId, bFlag)
            If bFlag = True Then
                pbr.Value = 0
                Application.DoEvents()
                Exit Sub
            End If

            ' Each section is imported only if the sheet has rows of that type. Salary and the
            ' C6A/P6A details also require quarter 4.
            If CountRecords("CD") > 0 Then
                pbr.Value += 10
                Application.DoEvents()

                SetChallanData(CurrOrgId)
            End If

            If CountRecords("DD") > 0 Then
                pbr.Value += 10
                Application.DoEvents()

                SetTransactionData(CurrOrgId, "DD")
                SetTransaction2Data(CurrOrgId)
            End If

            ' And (not AndAlso) evaluates both sides, so the sheet is counted even when the
            ' quarter is not 4.
            If CountRecords("SD") > 0 And QuarterARR = 4 Then
                SetTransactionData(CurrOrgId, "SD")
                SetSalaryData()
            End If

            If (CountRecords("C6A") > 0 Or CountRecords("P6A") > 0) And QuarterARR = 4 Then
                pbr.Value += 10
                Application.DoEvents()

                SetChapIVDetails()
            End If

            SetBSRCode()

            ' The organisation id is handed to FVUImportObj before the data is saved through
            ' savethroughOrgMaster.
            FVUImportObj.G_OrgID = CurrOrgId

            pbr.Value += 10
            Application.DoEvents()
            savethroughOrgMaster(True)

            pbr.Value += 10
            Application.DoEvents()

            SetTDSRevData()

            pbr.Value += 10
            Application.DoEvents()

            pbr.Value = pbr.Maximum
            Application.DoEvents()
            ShowMessage("File has been imported Successfully", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            pbr.Value = 0
            Application.DoEvents()

            ' The Excel connection is closed before the file is deleted.
            CloseExcConn(True)
            DeleteExcFile()


            ' Exceptions from the repair are swallowed, so a repair failure does not send the
            ' import down the cleanup path in the outer Catch.
            Try
                Me.Cursor = Cursors.WaitCursor
                Glpath = My.Application.Info.DirectoryPath
                DataAccessLayer.General.RepairWithoutmsg(Glpath, My.Settings.DBPassWord)
                Me.Cursor = Cursors.Default
            Catch ex As Exception

            End Try

            ' The main connection, closed earlier with close_connect, is reopened here so the
            ' organisation grid on fTab can be refilled.
            open_connect()

            fillRaddataGridView(fTab.DgvOrg, "", "", False, "")
            Me.Close()

        Catch ex As Exception
            ' On any failure the error is reported, the Close button is re-enabled, and the
            ' connection is reopened. CleanTDSFileDatabase is then called with the organisation,
            ' quarter, year, form, TAN and filing date, and its return value is ignored.
            getErrorMsg()
            BtnClose.Enabled = True

            'Delete entry from all tables
            Call open_connect()
            If CleanTDSFileDatabase(My.Settings.gCurrentOrgID, QuarterARR, gCurrentFinyear, SFormCode, OrgTanrrr.ToString, Trim(FormatDate_ddmmyyyy(sOFilingDate))) = True Then
            End If

        End Try

    End Sub

    ''' <summary>
    ''' Counts sheet rows whose F2 equals TranType and returns 0 when the query yields no row.
    ''' TranType goes into the SQL unescaped; the calls shown pass only literals.
    ''' </summary>
    Private Function CountRecords(ByVal TranType As String) As Long
        Dim mSql As String = ""
        mSql = "Select COUNT(*) From [" & ExcSheetName & "] Where [F2] = '" & TranType & "'"

        Dim rst As DataTable
        rst = GetExcTable(mSql)

        If rst.Rows.Count > 0 Then
            CountRecords = rst.Rows(0)(0)
        Else
            CountRecords = 0
        End If

        rst = Nothing
    End Function

    ''' <summary>
    ''' Returns MAX(ColName) + 1 from ExcMyDb.[TableName], so a maximum of 7 gives 8, and 1 when no
    ''' row matches. wClause is appended verbatim, so it must be empty or start with "Where". The
    ''' function returns 0 if the query returns no row.
    ''' </summary>
    Private Function GetMaxNum(ByVal TableName As String, ByVal ColName As String, ByVal wClause As String) As Long
        Dim mSql As String = ""
        mSql = "Select IIF(MAX([" & ColName & "]) Is Null, 1, MAX([" & ColName & "]) + 1) From " & ExcMyDb & ".[" & TableName & "] " & wClause

        Dim rst As DataTable
        rst = GetExcTable(mSql)

        If rst.Rows.Count > 0 Then
            GetMaxNum = rst.Rows(0)(0)
        Else
            GetMaxNum = 0
        End If

        rst = Nothing
    End Function

End Class

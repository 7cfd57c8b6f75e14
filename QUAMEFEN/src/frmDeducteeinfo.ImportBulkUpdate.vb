' Loads one quarter's deductee transactions into the DGDeducteeC3 grid, opens the bulk-update
' screen, and imports transaction rows from an Excel sheet. The grid query unions rows whose
' RecordFlag is not 'A' from the base tables with rows flagged 'A' from the Revised tables. The
' import tags every sheet row with that same 'A' flag before handing the data to
' FrmImportExcelRevised. That is why imported rows later show up in the second half of the grid
' query. After the import form closes, the import fills null columns of
' DeducteeTransactionsRevised with zeros, copies section codes for years before 2013, and
' refreshes the challan grid. With Option Compare Text, string comparisons made with = or <> in
' this file ignore case.
Option Compare Text

Imports DataAccessLayer
Imports DataAccessLayer.ClsDLDataManager
Imports Telerik.WinControls.UI

Partial Public Class frmDeducteeinfo
    Inherits Telerik.WinControls.UI.RadForm

    Dim secC3 As New GenricClass.C3_SectionRevised2013
    Dim sFSelDD As String = ""
    Dim DS As New DataSet
    Dim sec As New GenricClass.Section
    ''' <summary>
    ''' Replaced with a new table each time FillDeducteeGridImport runs, then filled from the query
    ''' and bound to DGDeducteeC3.
    ''' </summary>
    Dim dt As New DataTable
    Dim dt1 As New DataTable
    Dim SortBy As String = ""
    ''' <summary>
    ''' Built up piece by piece by FillDeducteeGridImport. As a field, it keeps the last query text
    ''' after the call returns.
    ''' </summary>
    Dim sSql As String = ""
    Dim DNameFlg As String = "", DTAmtFlg As String = ""
    Dim sDDTransationID As String = "", sDDID As String = "", sdtype As String = "", strNum As String = ""
    Dim DNRecordFlag As String = ""
    Dim DTARecordFlag As String = ""
    Dim sAddFag As String = "", sAddFagCH As String = ""
    Dim sPanFlag As String = "", sPan As String = ""
    Dim bfill As Boolean = False
    Public bAddNew As Boolean = False
    Public iRow As Integer = -1
    Dim pancheck As New GenricClass.PANDeductee
    Dim iCheck As Boolean = False

    Dim checkFvuMode As String = ""
    Dim tooltipNR As New ToolTip

    ''' <summary>
    ''' Builds one SQL string, runs it with getTable, renumbers rows that lack a record number, and
    ''' binds the result through DataGridFormat. The quarter comes from RevisedQtr and the form code
    ''' from StrCmbFormCode, not from the challanMonth or sForcode arguments. The table layout is
    ''' chosen by gCurrentFinyear rather than the Finyear argument.
    ''' </summary>
    Friend Sub FillDeducteeGridImport(ByVal orgid As String, ByVal challanMonth As String, ByVal Finyear As Integer, ByVal sForcode As String)
        Dim count As Integer
        ' Doubles single quotes so the value can sit inside a quoted SQL literal; for example,
        ' O'Brien becomes O''Brien.
        orgid = Replace(orgid, "'", "''")
        Dim formCode As String = Replace(StrCmbFormCode, "'", "''")
        dt = New DataTable
        ' Unbinds the grid before the new table is built, so the old rows are not shown while the
        ' query runs.
        DGDeducteeC3.DataSource = Nothing
        sSql = ""
        ' From 2013 on, the query reads the 2013-suffixed tables and also returns SectionCode and
        ' Option1. The earlier-year branch omits those two columns.
        If gCurrentFinyear >= 2013 Then

            ' Both halves of the UNION must list the same columns in the same order. The first
            ' half returns existing rows (RecordFlag <> 'A') from the base tables. The second
            ' returns added rows (RecordFlag = 'A') from the Revised tables. UNION without ALL
            ' also drops rows that are identical in every column.
            sSql = " Select * from ("
            sSql &= " SELECT DeducteeMaster.PanRefNumber,"
            ' Uses the transaction's own flag when it is present and not blank; otherwise the
            ' deductee master's flag is used.
            sSql &= " iif((isnull(DT.RecordFlag) or DT.RecordFlag=''),DeducteeMaster.RecordFlag,DT.RecordFlag) as [Record Flag], "
            ' A stored challan sequence number of 0 means none was assigned, so the challan
            ' header's rowno is shown instead.
            sSql &= " iif(DT.DD_FVU_ch_Sequenceno=0,HeadEntryTaxDeposit2013.rowno,DT.DD_FVU_ch_Sequenceno)  as [Challan No], "
            sSql &= " DT.DD_FVU_DD_Sequenceno as [DD Record No], "
            ' A name typed on the transaction wins over the master's FirstName. The master's name
            ' is used only when that field is null or blank.
            sSql &= " iif((isnull(DT.DDNameT) or DT.DDNameT=''),DeducteeMaster.FirstName,DT.DDNameT) as [Name], DeducteeMaster.PAN, "
            sSql &= " DT.DateTaxDeducted AS [Date of Deduction], DT.PaymentAmount AS [Amount Paid], DT.TDSAmtUser AS TDS, "
            sSql &= " DT.SurchargeAmtUser AS Surcharge, DT.ECAmtUser AS [Education Cess], DT.SHECAmtUser AS SHEC, "
            sSql &= " DT.TotalTaxDeductedorCollected AS TotalTaxDeducted, DT.TotalTaxdeposited AS TotalTaxDeposited, "
            sSql &= " DT.TOrgRate AS Rate, DT.ReasonforNonDeduction AS [Reason for Lower],"
            sSql &= " DT.bookentry as [Book Entry],  DT.DeducteeId, DT.Transactionid ,DeducteeMaster.DeducteeType , "
            sSql &= " DT.DateAmountPaid AS [Date of Payment] , DT.DDTypeT as RecptType ,DT.SectionCode ,DT.Option1 "
            sSql &= " FROM ((DeducteeTransactions2013 AS DT "
            sSql &= " INNER JOIN ChallanTranSerial AS cts ON DT.Transactionid = cts.TransactionID ) "
            sSql &= " INNER JOIN DeducteeMaster ON DT.DeducteeId = DeducteeMaster.DeducteeID) "
            sSql &= " INNER JOIN HeadEntryTaxDeposit2013 ON DT.Challanid = HeadEntryTaxDeposit2013.Challanid "
            ' Both the transaction and its challan header must belong to the same organization and
            ' to quarter RevisedQtr.
            sSql &= " where HeadEntryTaxDeposit2013.CH_Qtr = " & RevisedQtr & " and DT.Orgid = '" & orgid & "' "
            sSql &= " and HeadEntryTaxDeposit2013.Orgid = '" & orgid & "' and DT.Finyear = " & Finyear & "  and "
            sSql &= " DT.FormCode = '" & formCode & "' and  DT.RecordFlag <>'A' "
            sSql &= " Union"
            sSql &= " SELECT DeducteeMasterRevised.PanRefNumber,"
            sSql &= " iif((isnull(DT.RecordFlag) or DT.RecordFlag=''),DeducteeMasterRevised.RecordFlag,DT.RecordFlag) as [Record Flag], "
            sSql &= " iif(DT.DD_FVU_ch_Sequenceno=0,HeadEntryTaxDepositRevised.rowno, DT.DD_FVU_ch_Sequenceno)  as [Challan No], "
            sSql &= " DT.DD_FVU_DD_Sequenceno as [DD Record No], "
            sSql &= " iif((isnull(DT.DDNameT) or DT.DDNameT=''),DeducteeMasterRevised.FirstName,DT.DDNameT) as [Name], DeducteeMasterRevised.PAN, "
            sSql &= " DT.DateTaxDeducted AS [Date of Deduction], DT.PaymentAmount AS [Amount Paid], DT.TDSAmtUser AS TDS, "
            sSql &= " DT.SurchargeAmtUser AS Surcharge, DT.ECAmtUser AS [Education Cess], DT.SHECAmtUser AS SHEC, "
            sSql &= " DT.TotalTaxDeductedorCollected AS TotalTaxDeducted, DT.TotalTaxdeposited AS TotalTaxDeposited, "
            sSql &= " DT.TOrgRate AS Rate, DT.ReasonforNonDeduction AS [Reason for Lower],"
            sSql &= " DT.bookentry as [Book Entry],  DT.DeducteeId, DT.Transactionid ,DeducteeMasterRevised.DeducteeType , "


            sSql &= " DT.DateAmountPaid AS [Date of Payment] , DT.DDTypeT as RecptType ,DT.SectionCode ,DT.Option1 "
            sSql &= " FROM ((DeducteeTransactionsRevised AS DT "
            sSql &= " INNER JOIN ChallanTranSerialRevised AS cts ON DT.Transactionid = cts.TransactionID ) "
            sSql &= " INNER JOIN DeducteeMasterRevised ON DT.DeducteeId = DeducteeMasterRevised.DeducteeID) "
            sSql &= " INNER JOIN HeadEntryTaxDepositRevised ON DT.Challanid = HeadEntryTaxDepositRevised.Challanid "
            sSql &= " where HeadEntryTaxDepositRevised.CH_Qtr = " & RevisedQtr & " and DT.Orgid = '" & orgid & "' "
            sSql &= " and HeadEntryTaxDepositRevised.Orgid = '" & orgid & "' and DT.Finyear = " & Finyear & "  "
            ' The extra quarter test on DeducteeMasterRevised keeps only revised masters of the
            ' same quarter. This stops one transaction from appearing once per quarter copy of its
            ' deductee.
            sSql &= " and DT.FormCode = '" & formCode & "'  and DT.RecordFlag ='A' and DeducteeMasterRevised.Quarter=" & RevisedQtr & " "
            ' Sorts the combined result by record number, so rows still numbered 0 come first and
            ' are renumbered by the loop below.
            sSql &= " ) order by [DD Record No]"
        Else
            ' Same two-part shape for years before 2013, using the unsuffixed base tables.
            sSql = " Select * from ("
            sSql &= " SELECT DeducteeMaster.PanRefNumber,"
            sSql &= " iif((isnull(DT.RecordFlag) or DT.RecordFlag=''),DeducteeMaster.RecordFlag,DT.RecordFlag) as [Record Flag], "
            sSql &= " iif(DT.DD_FVU_ch_Sequenceno=0,HeadEntryTaxDeposit.rowno,DT.DD_FVU_ch_Sequenceno)  as [Challan No], "
            sSql &= " DT.DD_FVU_DD_Sequenceno as [DD Record No], "
            sSql &= " iif((isnull(DT.DDNameT) or DT.DDNameT=''),DeducteeMaster.FirstName,DT.DDNameT) as [Name], DeducteeMaster.PAN, "
            sSql &= " DT.DateTaxDeducted AS [Date of Deduction], DT.PaymentAmount AS [Amount Paid], "
            sSql &= " DT.TDSAmtUser AS TDS, "
            sSql &= " DT.SurchargeAmtUser AS Surcharge, DT.ECAmtUser AS [Education Cess], DT.SHECAmtUser AS SHEC, "
            sSql &= " DT.TotalTaxDeductedorCollected AS TotalTaxDeducted, DT.TotalTaxdeposited AS TotalTaxDeposited, "
            sSql &= " DT.TOrgRate AS Rate, DT.ReasonforNonDeduction AS [Reason for Lower],"
            sSql &= " DT.bookentry as [Book Entry],  DT.DeducteeId, DT.Transactionid ,DeducteeMaster.DeducteeType , "
            sSql &= " DT.DateAmountPaid AS [Date of Payment] , DT.DDTypeT as RecptType "
            sSql &= " FROM ((DeducteeTransactions AS DT "
            sSql &= " INNER JOIN ChallanTranSerial AS cts ON DT.Transactionid = cts.TransactionID ) "
            sSql &= " INNER JOIN DeducteeMaster ON DT.DeducteeId = DeducteeMaster.DeducteeID) "
            sSql &= " INNER JOIN HeadEntryTaxDeposit ON DT.Challanid = HeadEntryTaxDeposit.Challanid "
            sSql &= " where HeadEntryTaxDeposit.CH_Qtr = " & RevisedQtr & " "
            sSql &= " and DT.Orgid = '" & orgid & "' "
            sSql &= " and HeadEntryTaxDeposit.Orgid = '" & orgid & "' and DT.Finyear = " & Finyear & "  and "
            sSql &= " DT.FormCode = '" & formCode & "' and  DT.RecordFlag <>'A' "

            ''Union 
            sSql &= " Union"
            sSql &= " SELECT DeducteeMasterRevised.PanRefNumber,"
            sSql &= " iif((isnull(DT.RecordFlag) or DT.RecordFlag=''),DeducteeMasterRevised.RecordFlag,DT.RecordFlag) as [Record Flag], "
            sSql &= " iif(DT.DD_FVU_ch_Sequenceno=0,HeadEntryTaxDepositRevised.rowno, DT.DD_FVU_ch_Sequenceno)  as [Challan No], "
            sSql &= " DT.DD_FVU_DD_Sequenceno as [DD Record No], "
            sSql &= " iif((isnull(DT.DDNameT) or DT.DDNameT=''),DeducteeMasterRevised.FirstName,DT.DDNameT) as [Name],"
            sSql &= " DeducteeMasterRevised.PAN, "
            sSql &= " DT.DateTaxDeducted AS [Date of Deduction], DT.PaymentAmount AS [Amount Paid], "
            sSql &= " DT.TDSAmtUser AS TDS, "
            sSql &= " DT.SurchargeAmtUser AS Surcharge, DT.ECAmtUser AS [Education Cess], DT.SHECAmtUser AS SHEC, "
            sSql &= " DT.TotalTaxDeductedorCollected AS TotalTaxDeducted, DT.TotalTaxdeposited AS TotalTaxDeposited, "
            sSql &= " DT.TOrgRate AS Rate, DT.ReasonforNonDeduction AS [Reason for Lower],"
            sSql &= " DT.bookentry as [Book Entry],  DT.DeducteeId, "
            sSql &= " DT.Transactionid, DeducteeMasterRevised.DeducteeType, "
            sSql &= " DT.DateAmountPaid AS [Date of Payment] , DT.DDTypeT as RecptType "
            sSql &= " FROM ((DeducteeTransactionsRevised AS DT "
            sSql &= " INNER JOIN ChallanTranSerialRevised AS cts ON DT.Transactionid = cts.TransactionID ) "
            sSql &= " INNER JOIN DeducteeMasterRevised ON DT.DeducteeId = DeducteeMasterRevised.DeducteeID) "
            sSql &= " INNER JOIN HeadEntryTaxDepositRevised ON DT.Challanid = HeadEntryTaxDepositRevised.Challanid "
            sSql &= " where HeadEntryTaxDepositRevised.CH_Qtr = " & RevisedQtr & " "
            sSql &= " and DT.Orgid = '" & orgid & "' "
            sSql &= " and HeadEntryTaxDepositRevised.Orgid = '" & orgid & "' and DT.Finyear = " & Finyear & "  "
            sSql &= " and DT.FormCode = '" & formCode & "'  and DT.RecordFlag ='A' "
            sSql &= " and DeducteeMasterRevised.Quarter=" & RevisedQtr & " "

            sSql &= " ) order by [DD Record No]"
        End If
        Application.DoEvents()
        ' The whole union runs as one statement; the outer SELECT * exists only so the ORDER BY
        ' applies to the combined rows.
        dt = getTable(sSql, True, False)
        count = 1
        Try
            Application.DoEvents()
            If dt.Rows.Count > 0 Then
                Me.ChkSelectAll.Visible = True
                For i As Integer = 0 To dt.Rows.Count - 1
                    ' A row whose record number is 0 gets its 1-based position in the table. count
                    ' advances for every row, numbered or not. For example, record numbers 0, 0, 5
                    ' become 1, 2, 5.
                    If dt.Rows(i).Item("DD Record No") = 0 Then
                        dt.Rows(i).Item("DD Record No") = count
                    End If
                    count += 1
                Next
                Application.DoEvents()
                DataGridFormat(Me.DGDeducteeC3, dt, False)
                Application.DoEvents()
            Else
                Application.DoEvents()
                ' Removes the first column twice, because each RemoveAt(0) shifts the remaining
                ' columns left. This drops the two leading grid columns and hides Select All when
                ' nothing was found.
                If Me.DGDeducteeC3.Columns.Count > 0 Then
                    Me.DGDeducteeC3.Columns.RemoveAt(0)
                    Me.DGDeducteeC3.Columns.RemoveAt(0)
                    Me.ChkSelectAll.Visible = False
                End If
                Application.DoEvents()
                ' "No Record Found" appears only when search text was entered and the search combo
                ' is on index 1, 2 or 3.
                If Len(Me.txtDDSearch.Text) > 0 Then
                    Select Case CboDeducteeSearch.SelectedIndex
                        Case 1, 2, 3
                            ShowMessage("No Record Found !!! ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                    End Select
                End If
            End If
        Catch ex As Exception
            ' Any error in binding or renumbering is shown as a message with an empty caption and
            ' stops the fill.
            ShowMessage(ex.Message.ToString, MessageBoxButtons.OK, "", MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' Clears and disables the entry controls in GroupBox1, turns off Save and Delete, then shows
    ''' FrmBulkUpdate inside frmRevisedM's main panel as a docked child. It does not open it as a
    ''' separate window.
    ''' </summary>
    Private Sub btnBulkUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBulkUpdate.Click
        Dim frmbulkupdate As New FrmBulkUpdate
        Clearcontrol(Me.GroupBox1)
        Desablecontrol(Me.GroupBox1)
        Me.lbPan.Text = ""
        Me.btnCreateMaster.Visible = False
        Me.btnCreateMaster.Enabled = False
        Me.lstviewDeductee.Visible = False

        Me.txtDeducteeName.Visible = True
        Me.btnDelete.Enabled = False
        Me.btnSave.Enabled = False
        ' A form must have TopLevel set to False before it can be added to another control's
        ' Controls collection; WinForms rejects a top-level form there.
        frmbulkupdate.TopLevel = False

        frmRevisedM.PnlMain.Controls.Add(frmbulkupdate)
        frmbulkupdate.Dock = DockStyle.Fill
        frmbulkupdate.ShowInTaskbar = False
        frmbulkupdate.BringToFront()
        frmbulkupdate.Show()

    End Sub

    Public Sub New()
        InitializeComponent()
        ' Reads the current extended style and ORs in WS_EX_COMPOSITED, keeping the existing bits.
        ' This makes Windows paint the form and its children double-buffered, which reduces
        ' flicker while the grids redraw.
        Dim currentstyle As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        currentstyle = currentstyle Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, currentstyle)
    End Sub
    ''' <summary>
    ''' Flow: confirm the organization has deductees, pick the transaction sheet, read it into a
    ''' DataSet, and add a table of the quarter's challan serials. It then flags every sheet row 'A'
    ''' and lets FrmImportExcelRevised store the rows. After the form closes, it zero-fills nulls,
    ''' updates section codes and reloads the challan grid.
    ''' </summary>
    Private Sub ImportsDeducteeRevised()
        Dim DSExcel As New DataSet
        Try
            ' Transactions need existing deductees, so an empty deductee-code lookup for the
            ' current organization stops the import with a message.
            Dim sDedCode As String = Convert.ToString(ClsDLDataManager.GetScalarValue(ClsDLDataManager.ReturnQueryStr("DeducteeCode", "", My.Settings.gCurrentOrgID, "", "", "", False, "")))
            If Len(sDedCode) < 1 Then
                ShowMessage("There is no Deductee in this organization for which you are trying to import transaction," + vbCrLf + " Kindly create or Import Deductee First", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            Dim ofd As New OpenFileDialog
            With ofd
                .Filter = "Excel Files(*.xls)|*.xls|(*.xlsx)|*.xlsx"
                .Title = sProdName
                .FileName = "TRANSACTIONSHEET.xls"
            End With
            If ofd.ShowDialog = Windows.Forms.DialogResult.OK Then


                ' The name match ignores case. FileName is a full path, so a match is never
                ' at index 0.
                If ofd.FileName.IndexOf("TRANSACTIONSHEET", StringComparison.OrdinalIgnoreCase) < 1 Then
                    ' An empty path ends quietly; any other path without the expected name is
                    ' rejected with a message.
                    If ofd.FileName = "" Then
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    Else
                        Me.Cursor = Cursors.Default
                        ShowMessage("Wrong file selected, Please select Correct Transaction Excel file", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        Exit Sub
                    End If


                End If



                Dim objwk As New ClsDLDataManager
                Dim sMoyQuert As String = ""
                ' Maps the quarter to its three month numbers for an SQL IN list; for example,
                ' quarter 2 gives "(4,5,6)".
                Select Case gCurrentQuarter
                    Case 1
                        sMoyQuert = "(1,2,3)"
                    Case 2
                        sMoyQuert = "(4,5,6)"
                    Case 3
                        sMoyQuert = "(7,8,9)"
                    Case 4
                        sMoyQuert = "(10,11,12)"
                End Select
                ' From 2013 on, the sheet is read through FetchExcelData2013 with the year passed
                ' explicitly; earlier years use FetchExcelData.
                If gCurrentFinyear >= 2013 Then
                    DSExcel = objwk.FetchExcelData2013(ofd.FileName, "DeducteeTransactions", 1, 2013, "")

                Else

                    DSExcel = objwk.FetchExcelData(ofd.FileName, "DeducteeTransactions", 1, 0)
                End If


                ' Nothing comes back when the sheet could not be read, and the import stops there.
                If DSExcel Is Nothing Then
                    Exit Sub
                End If
                ' The RIGHT JOIN keeps every revised challan header for this organization, form,
                ' year and quarter months. Headers with no serial record appear with a null
                ' SerialNumber. The result becomes a second table in DSExcel for the import form.
                Dim strChecknullValue As String = "select ChallanSerialRevised.SerialNumber from ChallanSerialRevised right join HeadEntryTaxDepositRevised HET on HET.challanid = ChallanSerialRevised.ChallnID where HET.orgid = '" & Replace(My.Settings.gCurrentOrgID.ToString, "'", "''") & "' and FormCode = '" & Replace(gCurrentFormCode, "'", "''") & "' and FinYear = " & gCurrentFinyear & " and ChallanMonth in " & sMoyQuert & "" & ""
                If gCurrentFinyear >= 2013 Then

                    If Not IsNothing(DSExcel) Then
                        ' ReDim Preserve to index 0 leaves commonArray with exactly one element,
                        ' which is then set to "0".
                        ReDim Preserve commonArray(0)
                        commonArray(0) = "0"
                        Dim dtnullval As New DataTable
                        dtnullval = getTable(strChecknullValue, True, False)
                        ' Marks the sheet rows as unchanged before the serial table is added
                        ' beside them.
                        DSExcel.Tables(0).AcceptChanges()
                        DSExcel.Tables.Add(dtnullval)
                    End If
                Else
                    If Not IsNothing(DSExcel) Then
                        ReDim Preserve commonArray(0)
                        commonArray(0) = "0"
                        Dim dtnullval As New DataTable
                        dtnullval = getTable(strChecknullValue, True, False)
                        DSExcel.Tables(0).AcceptChanges()
                        DSExcel.Tables.Add(dtnullval)
                    End If
                End If
                ' Adds the four columns the revised table needs and flags every sheet row 'A'.
                ' That is the flag the grid query's second half selects from
                ' DeducteeTransactionsRevised.
                If DSExcel.Tables.Count > 0 Then
                    DSExcel.Tables(0).Columns.Add("RecordFlag", GetType(System.String))
                    DSExcel.Tables(0).Columns.Add("DDNameT", GetType(System.String))
                    DSExcel.Tables(0).Columns.Add("PanNoRV", GetType(System.String))
                    DSExcel.Tables(0).Columns.Add("DDTypeT", GetType(System.Int32))

                    For i = 0 To DSExcel.Tables(0).Rows.Count - 1
                        DSExcel.Tables(0).Rows(i).Item("RecordFlag") = "A"
                    Next
                End If
                If Not IsNothing(DSExcel) Then
                    ' The first table is renamed to the target table name before
                    ' FrmImportExcelRevised receives the DataSet. ShowDialog is modal, so the
                    ' updates below run only after that form closes.
                    DSExcel.Tables(0).TableName = "DeducteeTransactionsRevised"
                    FrmImportExcelRevised.DSOrg = DSExcel
                    FrmImportExcelRevised.sImpType = "TRANSACTION"
                    FrmImportExcelRevised.ShowDialog(Me)
                    Try
                        ' Each statement sets one column to its default where it is null, across
                        ' the whole revised table and not only the rows just imported. The first
                        ' failure skips the remaining statements and is logged.
                        executequery("Update  DeducteeTransactionsRevised Set RecState=0  where RecState is null", True)
                        executequery("Update  DeducteeTransactionsRevised Set RecordType=0  where RecordType is null", True)
                        ' Null posting dates get the fixed date literal '01/01/1900'.
                        executequery("Update  DeducteeTransactionsRevised Set DatePosted='01/01/1900'  where DatePosted is null", True)

                        executequery("Update  DeducteeTransactionsRevised Set TDSRateOriginal=0  where TDSRateOriginal is null", True)
                        executequery("Update  DeducteeTransactionsRevised Set SurchargeRateOriginal=0  where SurchargeRateOriginal is null", True)
                        executequery("Update  DeducteeTransactionsRevised Set ECRateOriginal=0  where ECRateOriginal is null", True)
                        executequery("Update  DeducteeTransactionsRevised Set ShecRateOriginal=0  where ShecRateOriginal is null", True)

                        executequery("Update  DeducteeTransactionsRevised Set TDSAmtoriginal=0  where TDSAmtoriginal is null", True)
                        executequery("Update  DeducteeTransactionsRevised Set SurchargeAmtOriginal=0  where SurchargeAmtOriginal is null", True)
                        executequery("Update  DeducteeTransactionsRevised Set ECAmtOriginal=0  where ECAmtOriginal is null", True)
                        executequery("Update  DeducteeTransactionsRevised Set ShecAmtOriginal=0  where ShecAmtOriginal is null", True)
                        executequery("Update  DeducteeTransactionsRevised Set TotalAmtOriginal=0  where TotalAmtOriginal is null", True)

                        executequery("Update  DeducteeTransactionsRevised Set Interest=0  where Interest is null", True)
                        executequery("Update  DeducteeTransactionsRevised Set BookEntry=0  where BookEntry is null", True)
                        executequery("Update  DeducteeTransactionsRevised Set AmtTaxDeductedPresRate=0  where AmtTaxDeductedPresRate is null", True)
                        executequery("Update  DeducteeTransactionsRevised Set AmtTaxDeductedLessPresRate=0  where AmtTaxDeductedLessPresRate is null", True)
                        executequery("Update  DeducteeTransactionsRevised Set TDSRateOrgLessPres=0  where TDSRateOrgLessPres is null", True)

                        executequery("Update  DeducteeTransactionsRevised Set SurRateOrgLessPres=0  where SurRateOrgLessPres is null", True)
                        executequery("Update  DeducteeTransactionsRevised Set ECessRateOrgLessPres=0  where ECessRateOrgLessPres is null", True)
                        executequery("Update  DeducteeTransactionsRevised Set ShecRateOrgLessPres=0  where ShecRateOrgLessPres is null", True)

                        executequery("Update  DeducteeTransactionsRevised Set TDSAmtOrgLessPres=0  where TDSAmtOrgLessPres is null", True)
                        executequery("Update  DeducteeTransactionsRevised Set SurAmtOrgLessPres=0  where SurAmtOrgLessPres is null", True)
                        executequery("Update  DeducteeTransactionsRevised Set ECessAmtOrgLessPres=0  where ECessAmtOrgLessPres is null", True)
                        executequery("Update  DeducteeTransactionsRevised Set ShecAmtOrgLessPres=0  where ShecAmtOrgLessPres is null", True)

                        executequery("Update  DeducteeTransactionsRevised Set FlagRevised=0  where FlagRevised is null", True)
                        executequery("Update  DeducteeTransactionsRevised Set FlagType=0  where FlagType is null", True)
                        executequery("Update  DeducteeTransactionsRevised Set ReportStatus=0  where ReportStatus is null", True)
                        executequery("Update  DeducteeTransactionsRevised Set AmtPaidExeedOneCrore=0  where AmtPaidExeedOneCrore is null", True)

                        executequery("Update  DeducteeTransactionsRevised Set AmtPaidExeedTwentyLakh=0  where AmtPaidExeedTwentyLakh is null", True)

                    Catch ex As Exception
                        Clslogger.LogInfo("Error in Update Query frmChallanParameter form is null value")
                    End Try

                End If
                ' The DataSet is disposed once the import form is done with it. Section codes are
                ' then updated before the challan grid reloads and its first challan is selected.
                DSExcel.Dispose()
                UpdateSectionCode()

                FillChallanGrid(GetFilterRecord())
                SelectChallan(0)
            End If
        Catch ex As Exception
            ' Any failure in the steps above shows the standard error message, logs the exception
            ' and disposes the DataSet.
            getErrorMsg()
            Clslogger.LogInfo(ex)
            DSExcel.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Runs only for years before 2013, where the earlier-year grid query returns no SectionCode.
    ''' It copies each challan header's section code onto the added ('A') revised transactions of
    ''' the current organization, form, year and quarter. Any exception is caught and dropped, so
    ''' the import continues to the grid refresh.
    ''' </summary>
    Private Sub UpdateSectionCode()
        Dim sqQuery As String = String.Empty
        Try
            If gCurrentFinyear < 2013 Then
                Dim sql As String = ""
                ' Uses the UPDATE ... FROM ... INNER JOIN form, so only transactions with a
                ' matching revised challan header are changed.
                sql = "UPDATE A SET A.SectionCode = B.SectionCode FROM DeducteeTransactionsRevised A "
                sql &= " INNER JOIN HeadEntryTaxDepositRevised B ON A.ChallanId = B.Challanid "
                sql &= " WHERE A.orgid = '" & Replace(My.Settings.gCurrentOrgID.ToString, "'", "''") & "' "
                sql &= " and A.FormCode = '" & Replace(gCurrentFormCode, "'", "''") & "' "
                sql &= " and A.FinYear = " & gCurrentFinyear & " "
                sql &= " and A.RecordFlag='A' and B.Ch_Qtr=" & gCurrentQuarter & " "
                executequery(sql, True)
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Makes the item the split button's default and shows its text on the button face, so the
    ''' button reads the same as the action it will run.
    ''' </summary>
    Private Sub SetDefaultItem(ByRef SplitButton As RadSplitButton, ByVal item As RadMenuItem)
        SplitButton.DefaultItem = item
        SplitButton.Text = item.Text
    End Sub

End Class

' Presents a menu of actions that each close this form and then launch a task: opening the challan
' entry form, adding a deductee, exporting Excel templates, or importing Deposit (challan) and
' TRANSACTIONSHEET workbooks. Both imports follow the same path. The user picks a workbook whose
' path must contain the expected name, and ClsDLDataManager reads one sheet into a DataSet. The
' rows are shaped and flagged "A", then handed through shared fields to FrmImportExcelRevised,
' shown modally. After that dialog closes, null columns are set to defaults and frmDeducteeinfo's
' grid is refreshed. The globals gCurrentFinyear, gCurrentQuarter and gCurrentFormCode and the
' setting gCurrentOrgID pick the sheet reader, column layout, queries and template names. Option
' Compare Text makes "=" string comparisons here ignore case.
Option Compare Text

Public NotInheritable Class frmAddNew

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Imports a Deposit sheet and numbers its rows so they continue after the highest challan
    ''' serial already stored for this organisation, year, form and quarter. Any exception from
    ''' picking the file onward is caught at the end, shown through getErrorMsg and logged.
    ''' </summary>
    Private Sub ImportsChallan()
        Try
            Dim ofdChallan As New OpenFileDialog

            With ofdChallan
                ' The filter holds two entries, .xls and .xlsx, and the user switches between them
                ' in the dialog.
                .Filter = "Excel Files(*.xls)|*.xls|(*.xlsx)|*.xlsx"
                .Title = sProdName
                .FileName = "Deposit.xls"
            End With

            If ofdChallan.ShowDialog() = DialogResult.OK Then
                ' IndexOf returns -1 when "Deposit" is absent and 0 when the path starts with it,
                ' so both cases are rejected. FileName is a full path starting with a drive or
                ' separator, so a genuine match sits at position 1 or later.
                If ofdChallan.FileName.IndexOf("Deposit") < 1 Then
                    ' An empty name leaves silently. Any other name that fails the check gets the
                    ' wrong-file message.
                    If ofdChallan.FileName = "" Then
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    Else
                        Me.Cursor = Cursors.Default
                        ShowMessage("Wrong file selected, Please select Correct Deposit Excel file", Windows.Forms.MessageBoxButtons.OK, sProdName, Windows.Forms.MessageBoxIcon.Information, Windows.Forms.MessageBoxDefaultButton.Button1)
                        Exit Sub
                    End If
                Else

                    Dim clsObj As New ClsDLDataManager
                    Dim ch_month As String = ""
                    ' Maps the quarter to a SQL IN list of months. For example, gCurrentQuarter =
                    ' 3 gives "(7,8,9)", so only challans of months 7 to 9 count toward the
                    ' serial.
                    Select Case gCurrentQuarter
                        Case 1 : ch_month = "(1,2,3)"
                        Case 2 : ch_month = "(4,5,6)"
                        Case 3 : ch_month = "(7,8,9)"
                        Case 4 : ch_month = "(10,11,12)"
                    End Select
                    Dim currentserial As String = String.Empty
                    Dim dssrno As New DataSet

                    ' Single quotes in the org id and form code are doubled so they stay inside
                    ' their SQL literals, while the fin year goes in as a bare number. The maximum
                    ' serial found becomes the starting point for numbering below.
                    currentserial = ClsDLDataManager.GetScalarValue("select max(serialnumber) from ChallanSerialRevised inner join HeadEntryTaxDepositRevised on HeadEntryTaxDepositRevised.challanid = ChallanSerialRevised.ChallnID where HeadEntryTaxDepositRevised.Orgid='" & Replace(My.Settings.gCurrentOrgID.ToString, "'", "''") & "' and HeadEntryTaxDepositRevised.FinYear = " & gCurrentFinyear & " and HeadEntryTaxDepositRevised.FormCode = '" & Replace(gCurrentFormCode, "'", "''") & "' and challanmonth in " & ch_month & "")

                    ' The year picks the reader. Before 2013 FetchExcelData gets the fin year as
                    ' its third argument, and from 2013 FetchExcelData2013 is used with 2013
                    ' passed explicitly.
                    If gCurrentFinyear < 2013 Then
                        dssrno = clsObj.FetchExcelData(ofdChallan.FileName, "Deposit", gCurrentFinyear, 0)
                    Else
                        dssrno = clsObj.FetchExcelData2013(ofdChallan.FileName, "Deposit", gCurrentFinyear, 2013, "")
                    End If

                    ' A Nothing result ends the import here, so every later use of dssrno can
                    ' assume it exists.
                    If IsNothing(dssrno) Then
                        ShowMessage("Problem While Importing Data, Kindly check the Excel file Format", Windows.Forms.MessageBoxButtons.OK, sProdName, Windows.Forms.MessageBoxIcon.Information, Windows.Forms.MessageBoxDefaultButton.Button1)
                        Exit Sub
                    Else
                        If dssrno.Tables.Count > 0 Then
                            If gCurrentFinyear >= 2013 Then
                                ' In the 2013 layout, a sheet wider than 17 columns has the
                                ' sixteen columns F16 to F31 dropped by name.
                                ' DataColumnCollection.Remove throws ArgumentException for a
                                ' missing name, so every one of them must exist or the outer Catch
                                ' ends the import.
                                If dssrno.Tables(0).Columns.Count > 17 Then
                                    dssrno.Tables(0).Columns.Remove("F16")
                                    dssrno.Tables(0).Columns.Remove("F17")
                                    dssrno.Tables(0).Columns.Remove("F18")
                                    dssrno.Tables(0).Columns.Remove("F19")
                                    dssrno.Tables(0).Columns.Remove("F20")
                                    dssrno.Tables(0).Columns.Remove("F21")
                                    dssrno.Tables(0).Columns.Remove("F22")
                                    dssrno.Tables(0).Columns.Remove("F23")
                                    dssrno.Tables(0).Columns.Remove("F24")
                                    dssrno.Tables(0).Columns.Remove("F25")
                                    dssrno.Tables(0).Columns.Remove("F26")
                                    dssrno.Tables(0).Columns.Remove("F27")
                                    dssrno.Tables(0).Columns.Remove("F28")
                                    dssrno.Tables(0).Columns.Remove("F29")
                                    dssrno.Tables(0).Columns.Remove("F30")
                                    dssrno.Tables(0).Columns.Remove("F31")
                                End If
                            Else
                                ' The pre-2013 layout keeps one column fewer. Past 16 columns it
                                ' drops F15 to F30, with the same rule that each name must be
                                ' present.
                                If dssrno.Tables(0).Columns.Count > 16 Then
                                    dssrno.Tables(0).Columns.Remove("F15")
                                    dssrno.Tables(0).Columns.Remove("F16")
                                    dssrno.Tables(0).Columns.Remove("F17")
                                    dssrno.Tables(0).Columns.Remove("F18")
                                    dssrno.Tables(0).Columns.Remove("F19")
                                    dssrno.Tables(0).Columns.Remove("F20")
                                    dssrno.Tables(0).Columns.Remove("F21")
                                    dssrno.Tables(0).Columns.Remove("F22")
                                    dssrno.Tables(0).Columns.Remove("F23")
                                    dssrno.Tables(0).Columns.Remove("F24")
                                    dssrno.Tables(0).Columns.Remove("F25")
                                    dssrno.Tables(0).Columns.Remove("F26")
                                    dssrno.Tables(0).Columns.Remove("F27")
                                    dssrno.Tables(0).Columns.Remove("F28")
                                    dssrno.Tables(0).Columns.Remove("F29")
                                    dssrno.Tables(0).Columns.Remove("F30")
                                End If
                            End If
                        End If
                    End If

                    If dssrno.Tables.Count > 0 Then

                        ' Adds the quarter, serial, row-number and record-flag columns that
                        ' FrmImportExcelRevised reads alongside the sheet data.
                        dssrno.Tables(0).Columns.Add("Ch_qtr", GetType(Int32))
                        dssrno.Tables(0).Columns.Add("ChSrno", GetType(Int32))
                        dssrno.Tables(0).Columns.Add("RowNo", GetType(Int32))
                        dssrno.Tables(0).Columns.Add("RecordFlag", GetType(String))

                        ' Val turns an empty or non-numeric string into 0, so with no earlier
                        ' serial the first row gets 1. For example, a stored maximum of 7 and
                        ' three rows give 8, 9 and 10. The sheet's first column, ChSrno and RowNo
                        ' all receive the same number, and the Integer is stored back into the
                        ' String variable on each pass.
                        For i As Integer = 0 To dssrno.Tables(0).Rows.Count - 1
                            currentserial = CInt(Val(currentserial)) + 1
                            dssrno.Tables(0).Rows(i).Item(0) = currentserial
                            dssrno.Tables(0).Rows(i)("Ch_qtr") = gCurrentQuarter
                            dssrno.Tables(0).Rows(i)("ChSrno") = currentserial
                            dssrno.Tables(0).Rows(i)("RowNo") = currentserial
                            dssrno.Tables(0).Rows(i)("RecordFlag") = "A"
                        Next

                    End If
                    ' dssrno is never Nothing here because of the exit above. If the reader
                    ' returned no tables, Tables(0) throws and the outer Catch reports it.
                    If Not IsNothing(dssrno) Then

                        ' The table name and the shared DSOrg and sImpType fields on the default
                        ' FrmImportExcelRevised instance must be set before ShowDialog. Because
                        ' the dialog is modal, the cleanup below waits until it closes.
                        dssrno.Tables(0).TableName = "HeadEntryTaxDepositRevised"
                        FrmImportExcelRevised.DSOrg = dssrno
                        FrmImportExcelRevised.sImpType = "DEPOSIT"
                        FrmImportExcelRevised.ShowDialog(Me)

                        ' Sets defaults for nulls left by the import. The statements have no org
                        ' or year filter, so they touch every row of HeadEntryTaxDepositRevised.
                        ' They run one by one, so the first failure skips the rest and logs only a
                        ' fixed message.
                        Try
                            ClsDLDataManager.executequery("Update  HeadEntryTaxDepositRevised Set IncomeTax=0  where IncomeTax is null", True)
                            ClsDLDataManager.executequery("Update  HeadEntryTaxDepositRevised Set Surcharge=0  where Surcharge is null", True)
                            ClsDLDataManager.executequery("Update  HeadEntryTaxDepositRevised Set EducationCess=0  where EducationCess is null", True)
                            ClsDLDataManager.executequery("Update  HeadEntryTaxDepositRevised Set Shec=0  where Shec is null", True)
                            ClsDLDataManager.executequery("Update  HeadEntryTaxDepositRevised Set Interest=0  where Interest is null", True)
                            ClsDLDataManager.executequery("Update  HeadEntryTaxDepositRevised Set Others=0  where Others is null", True)
                            ClsDLDataManager.executequery("Update  HeadEntryTaxDepositRevised Set Penalty=0  where Penalty is null", True)
                            ClsDLDataManager.executequery("Update  HeadEntryTaxDepositRevised Set TotalAmount=0  where TotalAmount is null", True)
                            ClsDLDataManager.executequery("Update  HeadEntryTaxDepositRevised Set TaxActuallyDeposited=0  where TaxActuallyDeposited is null", True)
                            ClsDLDataManager.executequery("Update  HeadEntryTaxDepositRevised Set TaxDeductedAmount=0  where TaxDeductedAmount is null", True)
                            ClsDLDataManager.executequery("Update  HeadEntryTaxDepositRevised Set RecState=0  where RecState is null", True)
                            ClsDLDataManager.executequery("Update  HeadEntryTaxDepositRevised Set RecordType=0  where RecordType is null", True)
                            ' The date default is sent as the text literal '01/01/1900', and the
                            ' database parses it.
                            ClsDLDataManager.executequery("Update  HeadEntryTaxDepositRevised Set Chequedate='01/01/1900'  where Chequedate is null", True)
                            ClsDLDataManager.executequery("Update  HeadEntryTaxDepositRevised Set CheckEmployee=0  where CheckEmployee is null", True)
                            ClsDLDataManager.executequery("Update  HeadEntryTaxDepositRevised Set Corrected=0  where Corrected is null", True)
                            ClsDLDataManager.executequery("Update  HeadEntryTaxDepositRevised Set CompanyFlag=0  where CompanyFlag is null", True)
                            ClsDLDataManager.executequery("Update  HeadEntryTaxDepositRevised Set FlagType=0  where FlagType is null", True)
                            ClsDLDataManager.executequery("Update  HeadEntryTaxDepositRevised Set FlagRevised=0  where FlagRevised is null", True)
                            ClsDLDataManager.executequery("Update  HeadEntryTaxDepositRevised Set BookEntryFlag=0  where BookEntryFlag is null", True)

                        Catch ex As Exception
                            Clslogger.LogInfo("Error in Update Query frmChallanParameter form is null value")
                        End Try

                        ' Redraws frmDeducteeinfo's challan grid with the current filter so the
                        ' new rows appear.
                        frmDeducteeinfo.FillChallanGrid(GetFilterRecord)

                    End If
                End If
            End If
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Imports a TRANSACTIONSHEET workbook of deductee transactions. It first refuses to run when
    ''' the organisation has no deductee to attach rows to. Errors are caught at the end, shown,
    ''' logged, and the DataSet is disposed.
    ''' </summary>
    Private Sub ImportsDeducteeRevised()

        Dim dstemp As New DataSet
        Try
            ' Convert.ToString turns Nothing or DBNull into an empty string, so a missing
            ' DeducteeCode gives length 0 and the message below.
            Dim lenSendcode As String = Convert.ToString(ClsDLDataManager.GetScalarValue(ClsDLDataManager.ReturnQueryStr("DeducteeCode", "", My.Settings.gCurrentOrgID, "", "", "", False, "")))
            If Len(lenSendcode) < 1 Then
                ShowMessage("There is no Deductee in this organization for which you are trying to import transaction," & vbCrLf & " Kindly create or Import Deductee First", Windows.Forms.MessageBoxButtons.OK, sProdName, Windows.Forms.MessageBoxIcon.Information, Windows.Forms.MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

            Dim ofdChallan As New OpenFileDialog

            With ofdChallan
                .Filter = "Excel Files(*.xls)|*.xls|(*.xlsx)|*.xlsx"
                .Title = sProdName
                .FileName = "TRANSACTIONSHEET.xls"
            End With

            If ofdChallan.ShowDialog() = DialogResult.OK Then
                ' Uses the same position rule as the Deposit check: the path must contain
                ' TRANSACTIONSHEET at position 1 or later.
                If ofdChallan.FileName.IndexOf("TRANSACTIONSHEET") < 1 Then
                    If ofdChallan.FileName = "" Then
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    Else
                        Me.Cursor = Cursors.Default
                        ShowMessage("Wrong file selected, Please select Correct Transaction Excel file", Windows.Forms.MessageBoxButtons.OK, sProdName, Windows.Forms.MessageBoxIcon.Information, Windows.Forms.MessageBoxDefaultButton.Button1)
                        Exit Sub
                    End If
                Else

                    Dim clsObj As New ClsDLDataManager
                    Dim ch_month As String = ""
                    Select Case gCurrentQuarter
                        Case 1 : ch_month = "(1,2,3)"
                        Case 2 : ch_month = "(4,5,6)"
                        Case 3 : ch_month = "(7,8,9)"
                        Case 4 : ch_month = "(10,11,12)"
                    End Select

                    If gCurrentFinyear < 2013 Then
                        ' Unlike the challan import, both readers receive 1 as the third argument
                        ' instead of the fin year.
                        dstemp = clsObj.FetchExcelData(ofdChallan.FileName, "DeducteeTransactions", 1, 0)
                    Else
                        dstemp = clsObj.FetchExcelData2013(ofdChallan.FileName, "DeducteeTransactions", 1, 2013, "")
                    End If

                    If IsNothing(dstemp) Then
                        ShowMessage("Problem While Importing Data, Kindly check the Excel file Format", Windows.Forms.MessageBoxButtons.OK, sProdName, Windows.Forms.MessageBoxIcon.Information, Windows.Forms.MessageBoxDefaultButton.Button1)
                        Exit Sub
                    End If

                    ' The right join returns one row per deposit header in the org, form, year and
                    ' quarter filter, with a null SerialNumber where no serial row matches.
                    Dim sqlQuery As String = "select ChallanSerialRevised.SerialNumber from ChallanSerialRevised right join HeadEntryTaxDepositRevised HET on HET.challanid = ChallanSerialRevised.ChallnID where HET.orgid = '" & Replace(My.Settings.gCurrentOrgID.ToString, "'", "''") & "' and FormCode = '" & Replace(gCurrentFormCode, "'", "''") & "' and FinYear = " & gCurrentFinyear & " and ChallanMonth in " & ch_month & ""

                    ' Both year branches do the same work. The shared commonArray is cut to one
                    ' element set to "0" before getTable runs. The sheet's rows are marked
                    ' Unchanged, and the serial list is added as the DataSet's second table for
                    ' the dialog to use.
                    Select Case gCurrentFinyear
                        Case Is >= 2013
                            If Not IsNothing(dstemp) Then
                                Dim csserialTable As New System.Data.DataTable
                                ReDim Preserve commonArray(0)
                                commonArray(0) = "0"
                                csserialTable = ClsDLDataManager.getTable(sqlQuery, True, False)
                                dstemp.Tables(0).AcceptChanges()
                                dstemp.Tables.Add(csserialTable)
                            End If
                        Case Else
                            If Not IsNothing(dstemp) Then
                                Dim csserialTable As New System.Data.DataTable
                                ReDim Preserve commonArray(0)
                                commonArray(0) = "0"
                                csserialTable = ClsDLDataManager.getTable(sqlQuery, True, False)
                                dstemp.Tables(0).AcceptChanges()
                                dstemp.Tables.Add(csserialTable)
                            End If
                    End Select


                    ' Only RecordFlag is filled. DDNameT, PanNoRV and DDTypeT start as DBNull for
                    ' the import dialog to populate or read.
                    If dstemp.Tables.Count > 0 Then
                        dstemp.Tables(0).Columns.Add("RecordFlag", GetType(String))
                        dstemp.Tables(0).Columns.Add("DDNameT", GetType(String))
                        dstemp.Tables(0).Columns.Add("PanNoRV", GetType(String))
                        dstemp.Tables(0).Columns.Add("DDTypeT", GetType(Int32))

                        For I As Integer = 0 To dstemp.Tables(0).Rows.Count - 1
                            dstemp.Tables(0).Rows(I)("RecordFlag") = "A"
                        Next
                    End If

                    If Not IsNothing(dstemp) Then
                        ' Works as in the challan import: the table name and the shared fields
                        ' must be set before the modal dialog opens.
                        dstemp.Tables(0).TableName = "DeducteeTransactionsRevised"
                        FrmImportExcelRevised.DSOrg = dstemp
                        FrmImportExcelRevised.sImpType = "TRANSACTION"
                        FrmImportExcelRevised.ShowDialog(Me)

                        ' Backfills nulls across the whole DeducteeTransactionsRevised table, not
                        ' only the new rows. A failure stops the remaining statements and is only
                        ' logged.
                        Try
                            ClsDLDataManager.executequery("Update  DeducteeTransactionsRevised Set RecState=0  where RecState is null", True)
                            ClsDLDataManager.executequery("Update  DeducteeTransactionsRevised Set RecordType=0  where RecordType is null", True)
                            ClsDLDataManager.executequery("Update  DeducteeTransactionsRevised Set DatePosted='01/01/1900'  where DatePosted is null", True)
                            ClsDLDataManager.executequery("Update  DeducteeTransactionsRevised Set TDSRateOriginal=0  where TDSRateOriginal is null", True)
                            ClsDLDataManager.executequery("Update  DeducteeTransactionsRevised Set SurchargeRateOriginal=0  where SurchargeRateOriginal is null", True)
                            ClsDLDataManager.executequery("Update  DeducteeTransactionsRevised Set ECRateOriginal=0  where ECRateOriginal is null", True)
                            ClsDLDataManager.executequery("Update  DeducteeTransactionsRevised Set ShecRateOriginal=0  where ShecRateOriginal is null", True)
                            ClsDLDataManager.executequery("Update  DeducteeTransactionsRevised Set TDSAmtoriginal=0  where TDSAmtoriginal is null", True)
                            ClsDLDataManager.executequery("Update  DeducteeTransactionsRevised Set SurchargeAmtOriginal=0  where SurchargeAmtOriginal is null", True)
                            ClsDLDataManager.executequery("Update  DeducteeTransactionsRevised Set ECAmtOriginal=0  where ECAmtOriginal is null", True)
                            ClsDLDataManager.executequery("Update  DeducteeTransactionsRevised Set ShecAmtOriginal=0  where ShecAmtOriginal is null", True)
                            ClsDLDataManager.executequery("Update  DeducteeTransactionsRevised Set TotalAmtOriginal=0  where TotalAmtOriginal is null", True)
                            ClsDLDataManager.executequery("Update  DeducteeTransactionsRevised Set Interest=0  where Interest is null", True)
                            ClsDLDataManager.executequery("Update  DeducteeTransactionsRevised Set BookEntry=0  where BookEntry is null", True)
                            ClsDLDataManager.executequery("Update  DeducteeTransactionsRevised Set AmtTaxDeductedPresRate=0  where AmtTaxDeductedPresRate is null", True)
                            ClsDLDataManager.executequery("Update  DeducteeTransactionsRevised Set AmtTaxDeductedLessPresRate=0  where AmtTaxDeductedLessPresRate is null", True)
                            ClsDLDataManager.executequery("Update  DeducteeTransactionsRevised Set TDSRateOrgLessPres=0  where TDSRateOrgLessPres is null", True)
                            ClsDLDataManager.executequery("Update  DeducteeTransactionsRevised Set SurRateOrgLessPres=0  where SurRateOrgLessPres is null", True)
                            ClsDLDataManager.executequery("Update  DeducteeTransactionsRevised Set ECessRateOrgLessPres=0  where ECessRateOrgLessPres is null", True)
                            ClsDLDataManager.executequery("Update  DeducteeTransactionsRevised Set ShecRateOrgLessPres=0  where ShecRateOrgLessPres is null", True)
                            ClsDLDataManager.executequery("Update  DeducteeTransactionsRevised Set TDSAmtOrgLessPres=0  where TDSAmtOrgLessPres is null", True)
                            ClsDLDataManager.executequery("Update  DeducteeTransactionsRevised Set SurAmtOrgLessPres=0  where SurAmtOrgLessPres is null", True)
                            ClsDLDataManager.executequery("Update  DeducteeTransactionsRevised Set ECessAmtOrgLessPres=0  where ECessAmtOrgLessPres is null", True)
                            ClsDLDataManager.executequery("Update  DeducteeTransactionsRevised Set ShecAmtOrgLessPres=0  where ShecAmtOrgLessPres is null", True)
                            ClsDLDataManager.executequery("Update  DeducteeTransactionsRevised Set FlagRevised=0  where FlagRevised is null", True)
                            ClsDLDataManager.executequery("Update  DeducteeTransactionsRevised Set FlagType=0  where FlagType is null", True)
                            ClsDLDataManager.executequery("Update  DeducteeTransactionsRevised Set ReportStatus=0  where ReportStatus is null", True)

                        Catch ex As Exception
                            Clslogger.LogInfo("Error in Update Query frmChallanParameter form is null value")
                        End Try

                    End If

                    ' Once the DataSet is released, section codes are copied from challans before
                    ' the grid reloads. SelectChallan(0) then focuses the first challan.
                    dstemp.Dispose()
                    Call UpdateSectionCode()

                    frmDeducteeinfo.FillChallanGrid(GetFilterRecord)
                    frmDeducteeinfo.SelectChallan(0)

                End If
            End If
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
            If Not IsNothing(dstemp) Then dstemp.Dispose()
        End Try
    End Sub


    Private Sub ToolStripbtnClose_Click(sender As Object, e As EventArgs) Handles ToolStripbtnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closes and disposes this menu, then prepares frmDeducteeinfo and opens the challan entry
    ''' form that matches the year. Closing and disposing the default form instance first means the
    ''' next reference through the VB default instance yields a fresh form.
    ''' </summary>
    Private Sub ToolStripbtnAddChallan_Click(sender As Object, e As EventArgs) Handles ToolStripbtnAddChallan.Click
        Me.Close()
        Me.Dispose()
        Select Case gCurrentFinyear
            Case Is >= 2013
                FrmTaxDepositTrial2013Revised.Close()
                FrmTaxDepositTrial2013Revised.Dispose()
                ' Clears and disables GroupBox1 and resets the deductee controls, so nothing left
                ' from the previous deductee stays editable behind the challan dialog.
                Clearcontrol(frmDeducteeinfo.GroupBox1)
                Desablecontrol(frmDeducteeinfo.GroupBox1)
                frmDeducteeinfo.lbPan.Text = ""
                frmDeducteeinfo.btnCreateMaster.Visible = False
                frmDeducteeinfo.btnCreateMaster.Enabled = False
                frmDeducteeinfo.lstviewDeductee.Visible = False
                frmDeducteeinfo.txtDeducteeName.Visible = True
                frmDeducteeinfo.txtDeducteeName.Width = 389
                frmDeducteeinfo.btnDelete.Enabled = False
                frmDeducteeinfo.btnSave.Enabled = False
                ' Places the challan form just below frmDeducteeinfo's top, past the master menu
                ' strip plus 20 pixels. It sits right of pnlPicRev and takes frmDeducteeinfo's
                ' height and width plus 2.
                FrmTaxDepositTrial2013Revised.Top = frmDeducteeinfo.Top + frmRevisedMaster.MenuStrip1.Height + 20
                FrmTaxDepositTrial2013Revised.Left = frmRevisedMaster.pnlPicRev.Width + 1
                FrmTaxDepositTrial2013Revised.Height = frmDeducteeinfo.Height
                FrmTaxDepositTrial2013Revised.Width = frmDeducteeinfo.Width + 2
                FrmTaxDepositTrial2013Revised.ShowInTaskbar = False
                FrmTaxDepositTrial2013Revised.formcode = gCurrentFormCode
                FrmTaxDepositTrial2013Revised.BringToFront()
                FrmTaxDepositTrial2013Revised.ShowDialog()

            ' Before 2013 the older FrmCreateChallan is reset the same way and opened with this
            ' form as owner, without the explicit positioning.
            Case Else
                FrmCreateChallan.Close()
                FrmCreateChallan.Dispose()
                Clearcontrol(frmDeducteeinfo.GroupBox1)
                Desablecontrol(frmDeducteeinfo.GroupBox1)
                frmDeducteeinfo.lbPan.Text = ""
                frmDeducteeinfo.btnCreateMaster.Visible = False
                frmDeducteeinfo.btnCreateMaster.Enabled = False
                frmDeducteeinfo.lstviewDeductee.Visible = False
                frmDeducteeinfo.txtDeducteeName.Visible = True
                frmDeducteeinfo.txtDeducteeName.Width = 389
                frmDeducteeinfo.btnDelete.Enabled = False
                frmDeducteeinfo.btnSave.Enabled = False

                FrmCreateChallan.formcode = gCurrentFormCode
                FrmCreateChallan.BringToFront()
                FrmCreateChallan.ShowDialog(Me)
        End Select
    End Sub

    ''' <summary>
    ''' Each toolbar handler closes the menu first. Its action still runs afterwards in the same
    ''' handler.
    ''' </summary>
    Private Sub ToolStripbtnImprtCh_Click(sender As Object, e As EventArgs) Handles ToolStripbtnImprtCh.Click
        Me.Close()
        ImportsChallan()
    End Sub
    Private Sub ToolStripbtnAddDeductee_Click(sender As Object, e As EventArgs) Handles ToolStripbtnAddDeductee.Click
        Me.Close()
        ' Starts adding a deductee on frmDeducteeinfo at its current row index iRow.
        frmDeducteeinfo.AddDeductee(frmDeducteeinfo.iRow)
    End Sub
    Private Sub ToolStripImportDD_Click(sender As Object, e As EventArgs) Handles ToolStripImportDD.Click
        Me.Close()
        ImportsDeducteeRevised()

    End Sub
    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs) Handles ToolStripButton4.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' From 2013 the template name includes the form code, so a form code X gives DepositX2013.xls.
    ''' Earlier years share Deposit.xls.
    ''' </summary>
    Private Sub ToolStripbtnExportexcelCh_Click(sender As Object, e As EventArgs) Handles ToolStripbtnExportexcelCh.Click
        Me.Close()
        If gCurrentFinyear >= 2013 Then
            ExportFile("Deposit" + gCurrentFormCode + "2013.xls", gCurrentFormCode)

        Else
            ExportFile("Deposit.xls", gCurrentFormCode)
        End If
    End Sub
    Private Sub ToolStripExportEcelTransaction_Click(sender As Object, e As EventArgs) Handles ToolStripExportEcelTransaction.Click
        Me.Close()

        ' Cases are tested top to bottom, so the 2025 check must come before the 2013 check. For
        ' example, 2030 gets TRANSACTIONSHEET_2025_X.xls, 2020 gets TRANSACTIONSHEETX.xls and 2010
        ' gets TRANSACTIONSHEET.xls, where X is the form code.
        Select Case gCurrentFinyear
            Case Is >= 2025
                ExportFile("TRANSACTIONSHEET_2025_" + gCurrentFormCode + ".xls", gCurrentFormCode)
            Case Is >= 2013
                ExportFile("TRANSACTIONSHEET" + gCurrentFormCode + ".xls", gCurrentFormCode)
            Case Else
                ExportFile("TRANSACTIONSHEET.xls", gCurrentFormCode)
        End Select

    End Sub

    ''' <summary>
    ''' Copies SectionCode from each challan header to its transactions, matched on ChallanId. Only
    ''' this org, form and year are affected, only rows flagged 'A', and only headers of the current
    ''' quarter. From 2013 it does nothing, and any exception is discarded without logging.
    ''' </summary>
    Private Sub UpdateSectionCode()
        Dim sqlquery As String = String.Empty

        Try
            If gCurrentFinyear < 2013 Then
                Dim strQuery As String = ""
                strQuery = " Update DeducteeTransactionsRevised A INNER JOIN HeadEntryTaxDepositRevised B ON A.ChallanId = B.Challanid  "
                strQuery = strQuery + " SET A.SectionCode = B.SectionCode "
                strQuery = strQuery + " WHERE A.orgid = '" & Replace(My.Settings.gCurrentOrgID.ToString, "'", "''") & "' "
                strQuery = strQuery + " and A.FormCode = '" & Replace(gCurrentFormCode, "'", "''") & "' "
                strQuery = strQuery + " and A.FinYear = " & gCurrentFinyear & " "
                ' Because of RecordFlag='A', only rows flagged by an import are updated.
                strQuery = strQuery + " and A.RecordFlag='A' and B.Ch_Qtr=" & gCurrentQuarter & " "
                ClsDLDataManager.executequery(strQuery, True)

            End If
        Catch ex As Exception


        End Try

    End Sub

End Class

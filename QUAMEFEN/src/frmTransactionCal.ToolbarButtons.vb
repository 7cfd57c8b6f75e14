' Option Compare Text makes string `=` comparisons in this file case-insensitive, so "92a" matches
' "92A" in the section-code check. The code loads one challan's header amounts into the form and
' works out how much of the challan is still unallocated. It also handles the toolbar buttons,
' most of which just trigger other buttons through PerformClick. The save paths depend on
' form-level flags: SaveandNext, validtranscheck and SaveSuccesfully are set here or by the OK
' handler, then read back after that handler's click returns. Save-and-next moves
' FrmTransactionParameter.currentTransIndex forward and reloads the form through fillform.
Option Compare Text
Imports DataAccessLayer
Imports GenricClass
Imports GenerateSelectionQuary
Imports Newtonsoft.Json.Linq
Imports ValrelixToOneAssessment.Util
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.UI
Imports System.Web

Imports Newtonsoft.Json
Imports System.Web.Script.Serialization
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.ComponentModel
Partial Public Class frmTransactionCal
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub challanValue()

        ' Runs only when a serial is typed or selected; otherwise no field on the form changes.
        If Len(cmbChlnSerial.Text.ToString()) > 0 Then

            Dim dtVal As New DataTable
            Dim strQuery As String

            ' The header is joined to ChallanSerial and filtered three ways: by the numeric serial
            ' (Val of the combo text), by the current organisation and by the selected challan ID.
            ' Single quotes in those values are doubled.
            strQuery = "SELECT HET.TotalAmount, HET.IncomeTax, HET.Surcharge, HET.EducationCess, HET.SHEC, " + _
                             "HET.Interest, HET.Others, HET.Penalty, HET.BSRCode, HET.ChequeNo, HET.DateDeposit, " + _
                             "HET.ChallanNo,HET.SectionCode,HET.ChallanID,HET.BookEntry " + _
                             "FROM (HeadEntryTaxDeposit AS HET INNER JOIN ChallanSerial AS CTS ON HET.Challanid = CTS.ChallnID) " + _
                             "where CTS.SerialNumber = " & Val(cmbChlnSerial.Text.ToString()) & " and HET.orgid='" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' and HET.challanID = '" & Replace("" & cmbChlnSerial.SelectedValue, "'", "''") & "'"

            dtVal = getTable(strQuery, True, False)
            ' If no row comes back, the form-level fields keep their earlier values, and the lines
            ' after End If still show them.
            If dtVal.Rows.Count > 0 Then
                ' Each column falls back to 0 when it is DBNull, so an empty column appears as 0
                ' on the form.
                TotAmount = IIf(IsDBNull(dtVal.Rows(0)("TotalAmount")), 0, dtVal.Rows(0)("TotalAmount"))
                ChTDS = IIf(IsDBNull(dtVal.Rows(0)("IncomeTax")), 0, dtVal.Rows(0)("IncomeTax"))
                ChSurcharge = IIf(IsDBNull(dtVal.Rows(0)("Surcharge")), 0, dtVal.Rows(0)("Surcharge"))
                ChEduCess = IIf(IsDBNull(dtVal.Rows(0)("EducationCess")), 0, dtVal.Rows(0)("EducationCess"))
                ChSHEC = IIf(IsDBNull(dtVal.Rows(0)("SHEC")), 0, dtVal.Rows(0)("SHEC"))
                ChInterest = IIf(IsDBNull(dtVal.Rows(0)("Interest")), 0, dtVal.Rows(0)("Interest"))
                ChOthers = IIf(IsDBNull(dtVal.Rows(0)("Others")), 0, dtVal.Rows(0)("Others"))
                ChPenalty = IIf(IsDBNull(dtVal.Rows(0)("Penalty")), 0, dtVal.Rows(0)("Penalty"))
                ChBSRCode = IIf(IsDBNull(dtVal.Rows(0)("BSRCode")), 0, dtVal.Rows(0)("BSRCode"))
                DateDeposit = IIf(IsDBNull(dtVal.Rows(0)("DateDeposit")), 0, dtVal.Rows(0)("DateDeposit"))
                chequeNum = IIf(IsDBNull(dtVal.Rows(0)("ChequeNo")), 0, dtVal.Rows(0)("ChequeNo"))
                challanNum = IIf(IsDBNull(dtVal.Rows(0)("ChallanNo")), 0, dtVal.Rows(0)("ChallanNo"))
                ' The TDS amount comes from TextBox12, not from the challan row.
                TdsAmount = Val(TextBox12.Text)

                ' A null section code becomes an empty string before it is assigned as the combo's
                ' selected value.
                cmbOtherSectionCode.SelectedValue = IIf(IsDBNull(dtVal.Rows(0)("SectionCode")), "", dtVal.Rows(0)("SectionCode"))
                bookentrygovt = CBool(dtVal.Rows(0)("Bookentry"))
            End If

            txtTotChlnAmount.Text = TotAmount

            ' Adds up TotalAmtUser for every transaction linked to the same serial, organisation
            ' and challan, which is the amount already allocated.
            Dim s As String = "select sum(TotalAmtUser) from DeducteeTransactions dt inner join ChallanTranSerial CTS on dt.transactionID = CTS.TransactionID where CTS.ChallanSerial = " & Val(cmbChlnSerial.Text.ToString()) & " and dt.orgid = '" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' and dt.challanid = '" & Replace("" & cmbChlnSerial.SelectedValue, "'", "''") & "'"
            ' Val turns a non-numeric scalar result into 0.
            TranTot = Val(GetScalarValue(s))
            ' The remaining amount is the challan total minus the allocated total; for example,
            ' 10000 - 7500 gives 2500.
            TxtChallanAmount.Text = CStr(Val((TotAmount - TranTot))).ToUpper

            txtBSR.Text = ChBSRCode
            txtDateDeposit.Text = DateDeposit
            ' Tax, surcharge, education cess and SHEC are added as numbers; for example, 1000 +
            ' 100 + 20 + 10 shows 1130.
            txtTDSDetails.Text = Val(ChTDS) + Val(ChSurcharge) + Val(ChEduCess) + Val(ChSHEC)
            txtInerest.Text = ChInterest
            txtOthers.Text = ChOthers
            txtChequeNumber.Text = chequeNum
            txtChallan.Text = challanNum

            ' Stores the remaining amount as it stood right after loading.
            challanAmountOnLoad = TxtChallanAmount.Text
        End If
    End Sub

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        tlsBtnOtherCalcNew.PerformClick()
    End Sub

    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs) Handles TlsBtnSaveNew.Click
        ' Resets the flags before the OK click; the panel OK step runs only if validtranscheck is
        ' still True after that click returns.
        SaveandNext = False
        validtranscheck = True
        Try
            ' CStr of an empty selection gives a zero-length string, so with no deductee selected
            ' the message is shown instead.
            If Len(CStr(CboDeDeducteeName.SelectedValue)) > 0 Then
                tlsBtnOtherCalcOk.PerformClick()
                If validtranscheck = True Then
                    tlsBtnPanelOk.PerformClick()
                    CmbRemarks.Text = ""
                End If
            Else
                ShowMessage("No Employee/Recipient Selected, Kindly Select Employee/Recipient to save the transaction", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            End If
        Catch ex As Exception
            ' Any exception from the chained clicks is logged and not shown to the user.
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    Private Sub ToolStripButton5_Click(sender As Object, e As EventArgs) Handles ToolStripButton5.Click
        tlsBtnOtherCalcPrint.PerformClick()
    End Sub

    Private Sub ToolStripButton6_Click(sender As Object, e As EventArgs) Handles ToolStripButton6.Click
        tlsBtnOtherCalcClose.PerformClick()
    End Sub

    Private Sub tlsBtnOtherCalcCancel_Click_1(sender As Object, e As EventArgs) Handles tlsBtnOtherCalcCancel.Click
        tlsBtnOtherCalcCancel_Click(sender, e)
    End Sub

    Private Sub BtnCreateEmp_Click(sender As Object, e As EventArgs) Handles BtnCreateEmp.Click
        ' The persisted deductee ID is cleared and saved before the master dialog opens in
        ' FromTrans mode.
        My.Settings.G_DeducteeID = ""
        My.Settings.Save()
        FrmDeducteeMaster.ShowInTaskbar = False
        FrmDeducteeMaster.FromTrans = True
        FrmDeducteeMaster.ShowDialog()

        ' Reloads the deductee list after the modal dialog closes, so a record created there can
        ' be selected.
        fillDeductee()
    End Sub

    Private Sub tlsBtnSaveClose_Click(sender As Object, e As EventArgs) Handles tlsBtnSaveClose.Click

        SaveandNext = False

        If Len(CStr(CboDeDeducteeName.SelectedValue)) > 0 Then
            tlsBtnOtherCalcOk.PerformClick()
            ' The form closes only if the OK handler reported a successful save.
            If SaveSuccesfully = True Then
                Me.Close()
            End If
        Else
            ShowMessage("No Employee/Recipient Selected, Kindly Select Employee/Recipient to save the transaction", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
        End If
    End Sub

    Private Sub tlsBtnSaveNext_Click(sender As Object, e As EventArgs) Handles tlsBtnSaveNext.Click

        SaveandNext = True
        If Len(CStr(CboDeDeducteeName.SelectedValue)) > 0 Then
            Dim dgcount As Integer = FrmTransactionParameter.Dgv_Deductee.RowCount
            Dim dgIndex As Integer = FrmTransactionParameter.currentTransIndex
            ' Saves only while the current index still lies inside the parameter grid's rows.
            If FrmTransactionParameter.Dgv_Deductee.RowCount > FrmTransactionParameter.currentTransIndex Then
                tlsBtnOtherCalcOk.PerformClick()
                If SaveSuccesfully = True Then
                    ' The transaction ID is read from the row at the index before the index is
                    ' advanced.
                    gCurrentTransaction = Convert.ToString(FrmTransactionParameter.Dgv_Deductee.Rows(FrmTransactionParameter.currentTransIndex).Cells("TransactionID").Value())
                    ' The index stops at the last row; for example, with 5 rows, index 4 stays 4,
                    ' while index 2 becomes 3.
                    If FrmTransactionParameter.Dgv_Deductee.RowCount - 1 = FrmTransactionParameter.currentTransIndex Then
                        FrmTransactionParameter.currentTransIndex = FrmTransactionParameter.Dgv_Deductee.RowCount - 1
                    Else
                        FrmTransactionParameter.currentTransIndex += 1
                    End If
                    fillform()
                End If

            End If
            ' These panels and the toolbar are re-enabled whether or not the save took place.
            pnl193OptionSelect.Visible = False
            grpOtherSectionSelection.Enabled = True
            grpOtherRateTaxDeduction.Enabled = True
            grpOtherAmtTaxDeducted.Enabled = True
            ToolStrip1.Enabled = True
            If SaveSuccesfully = True Then
                CmbRemarks.Text = ""
            End If
        Else
            ShowMessage("No Employee/Recipient Selected, Kindly Select Employee/Recipient to save the transaction", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
        End If
    End Sub

    Private Sub cmbOtherSectionCode_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbOtherSectionCode.SelectedValueChanged
        ' Picking either code disables the two rate fields; no branch here enables them again for
        ' other codes.
        If (cmbOtherSectionCode.Text = "92A" Or cmbOtherSectionCode.Text = "92B") Then
            txtOtherRateECOth.Enabled = False
            txtOtherRateSHECOth.Enabled = False
        End If
    End Sub

    Private Sub TxtTDSPres_KeyUp(sender As Object, e As KeyEventArgs) Handles TxtTDSPres.KeyUp

    End Sub

    Private Sub TxtTDSPres_Validating(sender As Object, e As CancelEventArgs) Handles TxtTDSPres.Validating
        'Validation is taken care in KeyPress Event so that "NumericUpDown" control works or not

    End Sub
    Private Sub TxtTDSPres_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtTDSPres.KeyPress

        ' DecimalValidanx runs first. The keystroke is then cancelled with Chr(0) unless
        ' CalculationActualAmtPayment returns True.
        DecimalValidanx(sender, e)
        If CalculationActualAmtPayment() = True Then
        Else
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub CboDeducteeCode_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles CboDeducteeCode.SelectedValueChanged

    End Sub

    Private Sub CboDeducteePAN_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles CboDeducteePAN.SelectedValueChanged

    End Sub

    Private Sub frmOtherSectionCalculation_LocationChanged(sender As Object, e As EventArgs) Handles Me.LocationChanged

    End Sub

    Private Sub HLP1_Click(sender As Object, e As EventArgs) Handles HLP1.Click
        ' Builds help text for the A, B, C, T and Y options, with each line ending in CR LF, then
        ' shows it modally.
        Dialog1.TextBox1.Text = "• A - If you had deducted the tax at lower than the prescribed rate of TDS, select option A" & Chr(13) & Chr(10) & _
            "" & Chr(13) & Chr(10) & "• B - If no tax has been deducted, select option B." & Chr(13) & Chr(10) & _
            "" & Chr(13) & Chr(10) & "• C - As per Section 206AA of tax deduction at source (TDS) under the Income Tax Act 1961" & Chr(13) & Chr(10) & _
            "        effective from April 1, 2010, TDS at higher of the prescribed rate or 20% will be deducted" & Chr(13) & Chr(10) & _
            "        on all transactions liable to TDS, where the Permanent Account Number (PAN) of the" & Chr(13) & Chr(10) & _
            "        deductee is not available. In this case select option C" & Chr(13) & Chr(10) & _
            "" & Chr(13) & Chr(10) & "• T - If recipient is a transport contractor and he furnishes his PAN to the deductor, no tax is" & Chr(13) & Chr(10) & _
            "        deductible with effect from 1.10.2009. Therefore if any payment is made to a transport" & Chr(13) & Chr(10) & _
            "        contractor where no tax has been deducted, select option T" & Chr(13) & Chr(10) & _
            "" & Chr(13) & Chr(10) & "• Y - It should be selected to highlight those transactions ( Under section 194, 194A, 194B," & Chr(13) & Chr(10) & _
            "        194BB, 194C, 194D, 194EE, 194G, 194H, 194I, 194J, 194LA) where TDS is not deducted" & Chr(13) & Chr(10) & _
            "        as the threshold limit for deducting tax has not exceeded."

        Dialog1.ShowDialog()
    End Sub

End Class

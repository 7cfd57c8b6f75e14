' Computes a fixed deposit's term, its maturity amount and the interest payable for the current
' financial year, then decides whether TDS applies. FDCalculation reads the dates, amount, rate,
' mode of interest and GL head from the form. Head 475 uses simple interest and head 490
' compounds. When GenerateApplicaleForThisPeriod(False) returns True, it writes the period's
' interest, adds it to TotalApplicableAmount and passes an amount to
' IsTDSApplicableAfterExemption. That method adds interest already recorded for the same customer
' and compares the sum with the exemption limit. Option Compare Text makes every string comparison
' here case-insensitive, including the mode and GL head tests.
Option Compare Text
Partial Public Class frmFDICalculation
    Inherits Telerik.WinControls.UI.RadForm

    Public Sub FDCalculation()

        ' During the first load the method returns before anything is reset or computed, so
        ' GetFillchallanamount is not called either.
        If FirstTimeLoad = True Then Exit Sub
        Try
            lblNotApplicable.Text = "Not applicable for selected period"
            ' Both results are zeroed first, so a mode or GL head with no matching branch leaves
            ' them at 0.
            txtPayablePeriod.Text = 0
            txtInterestPaid.Text = 0
            If dtMaturity.Text <> "" And dtOpening.Text <> "" Then
                ' Whole months between the dates. For 15 Jan 2020 to 10 Mar 2021 this gives 12 + 3
                ' - 1 = 14.
                Dim iMonths As Integer = (CDate(dtMaturity.Text).Year - CDate(dtOpening.Text).Year) * 12 + _
                       CDate(dtMaturity.Text).Month - CDate(dtOpening.Text).Month
                ' Steps back one month when the day of maturity falls before the day of opening.
                ' In the example, 15 Mar 2021 is after 10 Mar 2021, so the count becomes 13.
                If CDate(dtOpening.Text).AddMonths(iMonths) > CDate(dtMaturity.Text) Then iMonths -= 1
                ' Stored as months, a dot, then the remaining days padded to two digits. The
                ' example gives 15 Feb to 10 Mar 2021, which is 23 days, so the value is "13.23".
                txtFDPeriod.Value = iMonths & "." & _
                       (CDate(dtMaturity.Text) - CDate(dtOpening.Text).AddMonths(iMonths)).Days.ToString("00")
            End If
            ' Splitting on "." needs a dot in the value. With no dot, indexing part 1 throws, and
            ' the outer Catch then skips all the interest logic below.
            Label5.Text = String.Format("({0} Month, {1} Days)", txtFDPeriod.Value.ToString().Split(".")(0).ToString(), txtFDPeriod.Value.ToString().Split(".")(1).ToString())
            ' Places the label directly to the left of the period box.
            Label5.Left = txtFDPeriod.Left - Label5.Width
            ' Non-numeric amount or rate text throws here and goes to the empty Catch, so only the
            ' maturity formatting and GetFillchallanamount still run.
            Dim sFDAmount As Double = CDbl(txtFDAmount.Text)
            Dim sRateofIn As Double = CDbl(txtROIn.Text)
            Dim IntValue As Double = 0
            Dim iDegree As Long = 0
            ' A zero or negative amount or rate goes to the Else branch, which marks TDS as not
            ' applicable.
            If sFDAmount > 0 And sRateofIn > 0 Then
                If cmbModOfInt.Text = "Yearly" Then
                    If cmbGLHeadID.Text = "475" Then
                        ' Simple interest counted by calendar years only, ignoring months. For
                        ' example, 100000 at 8% from 2020 to 2023 gives 100000 + 100000 × 0.08 × 3
                        ' = 124000.
                        txtMaturityAmt.Text = sFDAmount + (sFDAmount * (sRateofIn / 100) * (CDate(dtMaturity.Text).Year - CDate(dtOpening.Text).Year))
                        If GenerateApplicaleForThisPeriod(False) = True Then
                            ' One full year's simple interest, which is 8000 in the example.
                            txtPayablePeriod.Text = (sFDAmount * sRateofIn / 100) * 1
                            txtPayablePeriod.Text = Convert.ToDecimal(txtPayablePeriod.Text).ToString("N2")
                            ' This only adds to the form-level total, so every run that reaches
                            ' this line adds the amount again.
                            TotalApplicableAmount += CDbl(txtPayablePeriod.Text)
                            txtInterestPaid.Text = txtPayablePeriod.Text
                            IsTDSApplicableAfterExemption((sFDAmount * sRateofIn / 100) * 1)
                        End If
                    ElseIf cmbGLHeadID.Text = "490" Then
                        ' Yearly compounding over the calendar-year difference. In the example,
                        ' 100000 × 1.08^3 = 125971.20.
                        txtMaturityAmt.Text = sFDAmount * (1 + (sRateofIn / 100) / 1) ^ (1 * (CDate(dtMaturity.Text).Year - CDate(dtOpening.Text).Year))
                        If GenerateApplicaleForThisPeriod(False) = True Then
                            ' iDegree holds the interest accrued up to the year before
                            ' CurrentFinyear, so only one year's growth is kept. It is a Long, so
                            ' the decimal value is rounded on assignment.
                            If (CurrentFinyear - CDate(dtOpening.Text).Year) > 1 Then
                                iDegree = Convert.ToDecimal((sFDAmount * (1 + (sRateofIn / 100) / 1) ^ (1 * (CurrentFinyear - CDate(dtOpening.Text).Year) - 1)) - sFDAmount)
                            End If
                            ' For opening 2020 and CurrentFinyear 2023 this is 25971.20 - 16640 =
                            ' 9331.20. With a one-year gap, iDegree stays 0 and the result is
                            ' 8000.
                            txtPayablePeriod.Text = (sFDAmount * (1 + (sRateofIn / 100) / 1) ^ (1 * (CurrentFinyear - CDate(dtOpening.Text).Year))) - sFDAmount - iDegree
                            txtPayablePeriod.Text = Convert.ToDecimal(txtPayablePeriod.Text).ToString("N2")
                            TotalApplicableAmount += CDbl(txtPayablePeriod.Text)
                            txtInterestPaid.Text = txtPayablePeriod.Text
                            IsTDSApplicableAfterExemption((sFDAmount * (1 + (sRateofIn / 100) / 1) ^ (1 * (CurrentFinyear - CDate(dtOpening.Text).Year))) - sFDAmount - iDegree)
                        End If
                    End If
                ElseIf cmbModOfInt.Text = "On Maturity" Then
                    ' The "On Maturity" mode has only a 490 branch, so head 475 with this mode
                    ' computes nothing.
                    If cmbGLHeadID.Text = "490" Then
                        txtMaturityAmt.Text = sFDAmount * (1 + (sRateofIn / 100) / 1) ^ (1 * (CDate(dtMaturity.Text).Year - CDate(dtOpening.Text).Year))
                        If GenerateApplicaleForThisPeriod(False) = True Then
                            If (CurrentFinyear - CDate(dtOpening.Text).Year) > 1 Then
                                iDegree = Convert.ToDecimal((sFDAmount * (1 + (sRateofIn / 100) / 1) ^ (1 * (CurrentFinyear - CDate(dtOpening.Text).Year) - 1)) - sFDAmount)
                            End If
                            txtPayablePeriod.Text = sFDAmount * (1 + (sRateofIn / 100) / 1) ^ (1 * (CurrentFinyear - CDate(dtOpening.Text).Year)) - sFDAmount - iDegree
                            txtPayablePeriod.Text = Convert.ToDecimal(txtPayablePeriod.Text).ToString("N2")
                            TotalApplicableAmount += CDbl(txtPayablePeriod.Text)
                            txtInterestPaid.Text = txtPayablePeriod.Text
                            IsTDSApplicableAfterExemption(sFDAmount * (1 + (sRateofIn / 100) / 1) ^ (1 * (CurrentFinyear - CDate(dtOpening.Text).Year)) - sFDAmount - iDegree)
                        End If
                    End If
                ElseIf cmbModOfInt.Text = "Half Yearly" Then
                    If cmbGLHeadID.Text = "475" Then
                        ' Simple interest at half the rate for twice the number of years, which
                        ' gives the same total as the yearly 475 case.
                        txtMaturityAmt.Text = sFDAmount + (sFDAmount * ((sRateofIn / 2) / 100) * (CDate(dtMaturity.Text).Year - CDate(dtOpening.Text).Year) * 2)
                        If GenerateApplicaleForThisPeriod(False) = True Then
                            txtPayablePeriod.Text = (sFDAmount * sRateofIn / 100) * 1 / 2
                            txtPayablePeriod.Text = Convert.ToDecimal(txtPayablePeriod.Text).ToString("N2")
                            TotalApplicableAmount += CDbl(txtPayablePeriod.Text)
                            txtInterestPaid.Text = txtPayablePeriod.Text
                            IsTDSApplicableAfterExemption((sFDAmount * sRateofIn / 100) * 1)
                        End If
                    ElseIf cmbGLHeadID.Text = "490" Then
                        txtMaturityAmt.Text = sFDAmount * (1 + (sRateofIn / 100) / 2) ^ (2 * (CDate(dtMaturity.Text).Year - CDate(dtOpening.Text).Year))
                        If GenerateApplicaleForThisPeriod(False) = True Then
                            ' For a one-year gap: 100000 × 1.04^2 - 100000 = 8160, divided by 2
                            ' gives 4080.
                            txtPayablePeriod.Text = ((sFDAmount * (1 + (sRateofIn / 100) / 2) ^ (2 * (CurrentFinyear - CDate(dtOpening.Text).Year))) - sFDAmount) / 2
                            txtPayablePeriod.Text = Convert.ToDecimal(txtPayablePeriod.Text).ToString("N2")
                            TotalApplicableAmount += CDbl(txtPayablePeriod.Text)
                            txtInterestPaid.Text = txtPayablePeriod.Text
                            ' iDegree is set only in the yearly and on-maturity 490 branches, so
                            ' it is still 0 here. The check receives interest compounded yearly
                            ' from opening, not the half-yearly figure just shown.
                            IsTDSApplicableAfterExemption((sFDAmount * (1 + (sRateofIn / 100) / 1) ^ (1 * (CurrentFinyear - CDate(dtOpening.Text).Year))) - sFDAmount - iDegree)
                        End If
                    End If
                ElseIf cmbModOfInt.Text = "Quarterly" Then
                    If cmbGLHeadID.Text = "475" Then
                        ' Quarterly simple interest. For whole years this gives the same maturity
                        ' as the yearly case.
                        txtMaturityAmt.Text = sFDAmount + (sFDAmount * ((sRateofIn / 4) / 100) * (CDate(dtMaturity.Text).Year - CDate(dtOpening.Text).Year) * 4)
                        If GenerateApplicaleForThisPeriod(False) = True Then
                            txtPayablePeriod.Text = (sFDAmount * sRateofIn / 100) * 1 / 4
                            txtPayablePeriod.Text = Convert.ToDecimal(txtPayablePeriod.Text).ToString("N2")
                            TotalApplicableAmount += CDbl(txtPayablePeriod.Text)
                            txtInterestPaid.Text = txtPayablePeriod.Text
                            IsTDSApplicableAfterExemption((sFDAmount * sRateofIn / 100) * 1)
                        End If
                    ElseIf cmbGLHeadID.Text = "490" Then
                        txtMaturityAmt.Text = sFDAmount * (1 + (sRateofIn / 100) / 4) ^ (4 * (CDate(dtMaturity.Text).Year - CDate(dtOpening.Text).Year))
                        If GenerateApplicaleForThisPeriod(False) = True Then
                            ' Compound interest at a quarter of the rate for 4 periods per year,
                            ' divided by 4 to give one quarter's share.
                            txtPayablePeriod.Text = ((sFDAmount * (1 + (sRateofIn / 100) / 4) ^ (4 * (CurrentFinyear - CDate(dtOpening.Text).Year))) - sFDAmount) / 4
                            txtPayablePeriod.Text = Convert.ToDecimal(txtPayablePeriod.Text).ToString("N2")
                            TotalApplicableAmount += CDbl(txtPayablePeriod.Text)
                            txtInterestPaid.Text = txtPayablePeriod.Text
                            IsTDSApplicableAfterExemption((sFDAmount * (1 + (sRateofIn / 100) / 1) ^ (1 * (CurrentFinyear - CDate(dtOpening.Text).Year))) - sFDAmount - iDegree)
                        End If
                    End If
                ElseIf cmbModOfInt.Text = "Monthly" Then
                    If cmbGLHeadID.Text = "475" Then
                        ' Monthly simple interest, using one twelfth of the rate over 12 periods
                        ' per year.
                        txtMaturityAmt.Text = sFDAmount + (sFDAmount * ((sRateofIn / 12) / 100) * (CDate(dtMaturity.Text).Year - CDate(dtOpening.Text).Year) * 12)
                        If GenerateApplicaleForThisPeriod(False) = True Then
                            txtPayablePeriod.Text = (sFDAmount * sRateofIn / 100) * 1 / 12
                            txtPayablePeriod.Text = Convert.ToDecimal(txtPayablePeriod.Text).ToString("N2")
                            TotalApplicableAmount += CDbl(txtPayablePeriod.Text)
                            txtInterestPaid.Text = txtPayablePeriod.Text
                            IsTDSApplicableAfterExemption((sFDAmount * sRateofIn / 100) * 1)
                        End If
                    ElseIf cmbGLHeadID.Text = "490" Then
                        txtMaturityAmt.Text = sFDAmount * (1 + (sRateofIn / 100) / 12) ^ (12 * (CDate(dtMaturity.Text).Year - CDate(dtOpening.Text).Year))
                        If GenerateApplicaleForThisPeriod(False) = True Then
                            ' Monthly compounding, divided by 12 to give one month's share.
                            txtPayablePeriod.Text = ((sFDAmount * (1 + (sRateofIn / 100) / 12) ^ (12 * (CurrentFinyear - CDate(dtOpening.Text).Year))) - sFDAmount) / 12
                            txtPayablePeriod.Text = Convert.ToDecimal(txtPayablePeriod.Text).ToString("N2")
                            TotalApplicableAmount += CDbl(txtPayablePeriod.Text)
                            txtInterestPaid.Text = txtPayablePeriod.Text
                            IsTDSApplicableAfterExemption((sFDAmount * (1 + (sRateofIn / 100) / 1) ^ (1 * (CurrentFinyear - CDate(dtOpening.Text).Year))) - sFDAmount - iDegree)
                        End If
                    End If
                End If
            Else
                ' TDS is set to "No" here without calling IsTDSApplicableAfterExemption.
                cmbTDSApplicable.Text = "No"
                lblNotApplicable.Visible = True
            End If
        Catch ex As Exception

        End Try
        ' Runs separately from the main Try, so the maturity box is always either formatted to two
        ' decimals or set to 0 when its text is not numeric.
        Try
            txtMaturityAmt.Text = Convert.ToDecimal(txtMaturityAmt.Text).ToString("N2")
        Catch ex As Exception
            txtMaturityAmt.Text = 0
        End Try

        GetFillchallanamount()
    End Sub
    ''' <summary>
    ''' Decides the TDS flag from the given interest plus interest already recorded for the same
    ''' customer number. The recorded rows exclude the current transaction and cover deposits
    ''' maturing in or after CurrentFinyear and not before today.
    ''' </summary>
    Private Sub IsTDSApplicableAfterExemption(ByVal ApplicableValue As Double)

        Dim lblAlreadyInterestPayment As Double = 0
        Try
            Dim strSQL As String = "SELECT Sum(InterestPayablePeriod) FROM FDInterestUserData WHERE OrgID='" & My.Settings.gCurrentOrgID.ToString & "' AND CustomerNum='" & Replace(txtCustNumb.Text, "'", "''") & "' AND ItemID<>'" & CurrentTransactionID & "' AND Year(MaturityDate) >= " & CurrentFinyear & " and CONVERT(datetime, '" & DateTime.Now.ToString("yyyy-MM-dd") & "', 120) <= MaturityDate"
            lblAlreadyInterestPayment = DataAccessLayer.ClsDLDataManager.GetScalarValue(strSQL)
        Catch ex As Exception
            ' If the query or its conversion throws, for example on a null sum, prior interest is
            ' counted as zero.
            lblAlreadyInterestPayment = 0
        End Try
        ' Rounds the value to two decimals through formatted text before the prior interest is
        ' added.
        ApplicableValue = Convert.ToDecimal(ApplicableValue).ToString("N2")
        ApplicableValue += lblAlreadyInterestPayment
        ' The limit is 50000 when IsSeniorCitizen is non-zero and 40000 otherwise. For example,
        ' 30000 plus 15000 prior gives 45000, which is "Yes" for others and "No" for a senior
        ' citizen.
        Dim exemptionlimit = 0
        If IsSeniorCitizen <> 0 Then
            exemptionlimit = 50000
        Else
            exemptionlimit = 40000
        End If
        ' Only an amount strictly above the limit makes TDS applicable; a total equal to the limit
        ' gives "No".
        If Val(ApplicableValue - exemptionlimit) > 0 Then
            cmbTDSApplicable.Text = "Yes"
            lblNotApplicable.Visible = False
        Else
            cmbTDSApplicable.Text = "No"
            lblNotApplicable.Text = "TDS is not applicable as total interest is below exemption limit."
            lblNotApplicable.Visible = True
        End If

    End Sub
    Private Sub cmbTDSApplicable_SelectedIndexChanged(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles cmbTDSApplicable.SelectedIndexChanged
        Try
            ' Val returns 0 for text that is empty or starts with a non-digit, so such a payable
            ' amount also forces "No".
            If Val(txtPayablePeriod.Text) <= 0 Then
                cmbTDSApplicable.Text = "No"
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns True when the current deductee already has a transaction for this form code,
    ''' financial year and quarter. That transaction must be linked through
    ''' FDIChallanAnnexureDetails to sChallanAttachedID.
    ''' </summary>
    Public Function IsAnnexureDetailExists() As Boolean
        Dim strsql As String = String.Empty
        strsql = "SELECT * FROM DeducteeTransactions2013 WHERE TransactionID IN(SELECT DISTINCT TransactionID FROM FDIChallanAnnexureDetails WHERE ChallanAttachedID='" & sChallanAttachedID & "' and  OrgID='" & My.Settings.gCurrentOrgID & "' AND FinYear=" & gCurrentFinyear & " AND Quarter='" & modCommon.gCurrentQuarter & "') AND Orgid = '" & My.Settings.gCurrentOrgID & "' AND DeducteeID = '" & CboDeducteeCode.SelectedValue & "' AND Finyear = " & gCurrentFinyear & " AND FormCode = '" & Replace(cmbFormCode.Text, "'", "''") & "' AND DDqtr = " & modCommon.gCurrentQuarter & ""
        Dim dt As DataTable = DataAccessLayer.ClsDLDataManager.getTable(strsql, True, False)
        If dt.Rows.Count > 0 Then
            Return True
        End If
        Return False
    End Function

    Public Function UpdateAssociatedTransactionData() As String
        Dim sSQL As String = ""

        Dim sCategory As String = ""
        Dim iAppl As Object = 0
        If sCatEmp = "G" Then

        ElseIf sCatEmp = "s" Then

        End If

        ' Work is done only when a deductee code and a challan serial are selected and TDS is
        ' marked "Yes"; otherwise the result is "".
        If CboDeducteeCode.SelectedValue <> "" And cmbChlnSerial.SelectedValue <> "" And cmbTDSApplicable.Text = "Yes" Then
            If IsAnnexureDetailExists() Then
                ' An OkOnly box returns vbOK, so when annexure entries exist the method always
                ' returns "" without generating anything.
                If MsgBox("TDS Entries already present. Please update existing data of TDS from Annexure I", MsgBoxStyle.OkOnly, modCommon.sProdName) = vbOK Then
                    Return ""
                End If
            End If
            ' The result is read from the form field cTransactionID after this call, not from a
            ' return value.
            Call GenerateApplicaleForThisPeriod(True)
            If cTransactionID <> "" Then
                Return cTransactionID
            End If
        End If
        Return ""
    End Function


    Private Sub cmbModOfInt_SelectedIndexChanged(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles cmbModOfInt.SelectedIndexChanged
        ' For GL head 490, any change of mode is forced back to the first item, "Yearly".
        If cmbGLHeadID.Text = "490" Then
            cmbModOfInt.Text = "Yearly"
            cmbModOfInt.SelectedIndex = 0
            MsgBox("Only yearly mode of interest is allowed for this GL HeadID type 490", MsgBoxStyle.OkOnly, modCommon.sProdName)
        End If
    End Sub


    Private Sub chkIsSeniorCitizen_ToggleStateChanged(ByVal sender As System.Object, ByVal args As Telerik.WinControls.UI.StateChangedEventArgs) Handles chkIsSeniorCitizen.ToggleStateChanged
        ' Recalculates at once so the TDS flag reflects the limit for the new status.
        IsSeniorCitizen = IIf(chkIsSeniorCitizen.Checked = True, 1, 0)
        FDCalculation()
    End Sub

    Private Sub txtCustNumb_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCustNumb.TextChanged
        Dim lblAlreadyInterestPayment As Double = 0
        ' The panel is hidden first and shown again only if the query below returns a number of
        ' zero or more. A failure, including a null sum that cannot convert, leaves it hidden.
        Panel10.Visible = False
        Try
            Dim strSQL As String = "SELECT Sum(InterestPayablePeriod) FROM FDInterestUserData WHERE OrgID='" & My.Settings.gCurrentOrgID.ToString & "' AND CustomerNum='" & Replace(txtCustNumb.Text, "'", "''") & "' AND ItemID<>'" & CurrentTransactionID & "' AND Year(MaturityDate) >= " & CurrentFinyear & " and " & DateTime.Now.ToString("dd/MM/yyyy") & " <= MaturityDate"
            lblAlreadyInterestPayment = DataAccessLayer.ClsDLDataManager.GetScalarValue(strSQL)
            If lblAlreadyInterestPayment >= 0 Then
                lblAlreadyExists.Text = "This '" & txtCustNumb.Text & "', is already exist. Please ensure to check all corresponding entries in earlier period for TDS deduction."
                Panel10.Visible = True
            End If
        Catch ex As Exception
            Panel10.Visible = False
        End Try
    End Sub

    Private Sub txtCustNumb_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCustNumb.KeyPress
        ' Upper-cases each typed character; text pasted into the box does not pass through
        ' KeyPress.
        e.KeyChar = UCase(e.KeyChar)
    End Sub
End Class

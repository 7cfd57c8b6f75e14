' Event handlers for the deductee and rate controls of this partial form. When a deductee is
' picked in any of the three linked combos, the matching handler refreshes the contact details,
' recipient-type label, section code and regime checkbox according to gCurrentFormCode, presses
' the panel OK button, and then recalculates. The "Act" rate boxes copy into the "Oth" boxes, and
' the "Oth" handler clamps, totals and stores the rates in ObjTransaction before calling
' Calculate. The form-level flags IsFormShown, FirstTimeLoad and AmountChangeFromPayment decide
' which of these handlers act. Option Compare Text makes every = and Select Case string test here
' case-insensitive.
Option Compare Text
Imports System.Text.RegularExpressions
Imports DataAccessLayer.ClsDLDataManager
Imports LicenseModule.ClsEncryptDecrypt
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.Data
Imports GenricClass

Partial Public Class frmOtherSectionCalculation2013
    Inherits Telerik.WinControls.UI.RadForm


    ''' <summary>
    ''' Clears BtnPanelOkClick before the shared OK routine runs, so each click starts that routine
    ''' with the flag False.
    ''' </summary>
    Private Sub tlsBtnPanelOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlsBtnPanelOk.Click
        BtnPanelOkClick = False
        PerformtlsBtnPanelOkClick()
    End Sub

    ''' <summary>
    ''' Hides the 193 option panel and gives control back to the rate group and command bar. Any
    ''' error is shown and logged, not rethrown.
    ''' </summary>
    Private Sub tlsBtnPanelClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlsBtnPanelClose.Click
        Try
            pnl193OptionSelect.Visible = False
            grpOtherRateTaxDeduction.Enabled = True
            RadCommandBar1.Enabled = True
            GroupBox1.BringToFront()


        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    ''' <summary>
    ''' A gDeducteeType of 1 forces and locks section "94P" and shows a balloon for 4000 ms at the
    ''' combo's centre. Any other type unlocks the combo.
    ''' </summary>
    Sub CheckApplicableSectionCode()
        If gDeducteeType = 1 Then
            cmbOtherSectionCode.Text = "94P"
            cmbOtherSectionCode.Enabled = False
            ToolTip1.SetToolTip(cmbOtherSectionCode, "Payment to specified senior citizen/Pensioner")
            'Show Tooltip Balloon
            ToolTip1.Show("Payment to specified senior citizen/Pensioner", cmbOtherSectionCode, cmbOtherSectionCode.Width / 2, cmbOtherSectionCode.Height / 2, 4000)


        Else
            cmbOtherSectionCode.Enabled = True
            ToolTip1.SetToolTip(cmbOtherSectionCode, "Select the Section of Payment")


        End If
    End Sub

    ''' <summary>
    ''' One handler serves the name, PAN and code combos, so a change in any of them runs the same
    ''' refresh. It does nothing until IsFormShown is set, which keeps data binding during load from
    ''' running it.
    ''' </summary>
    Private Sub CboDeDeducteeName_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CboDeDeducteeName.SelectedIndexChanged, CboDeducteePAN.SelectedIndexChanged, CboDeducteeCode.SelectedIndexChanged

        If Not IsFormShown Then Exit Sub
        TextChangeFormWise()
        SetHideBtnOtherSelectOption("")


        ' Setting the amount to 0 and then back changes its text twice, so amount-driven logic
        ' runs again for the new deductee while the value stays the same. Val turns non-numeric
        ' text into 0. This step is skipped once a payment-amount handler has set the flag.
        If AmountChangeFromPayment = False Then
            Dim a As Double = 0
            a = Val(TxtPaymentAmt.Text)
            TxtPaymentAmt.Text = 0
            TxtPaymentAmt.Text = a
        End If


        ' While the combo is still binding, SelectedValue is a DataRowView. That text is filtered
        ' out so only a real key reaches Deducteeid.
        If Convert.ToString(CboDeducteeCode.SelectedValue) <> "System.Data.DataRowView" Then
            ObjTransaction.Deducteeid = Convert.ToString(CboDeducteeCode.SelectedValue)

        End If

        If gCurrentFormCode = "27EQ" Then CheckBox1.Checked = False

        Dim LockMode As Boolean = False


        ' For 24Q the five rate texts are saved first, because the section refresh and the EC/SHEC
        ' zeroing below overwrite them. They are restored at the end of the branch, so a deductee
        ' change keeps the user's rates, although EC and SHEC stay disabled.
        If gCurrentFormCode = "24Q" Then

            Dim t1TDSValue, t1SurchargeValue, t1ECValue, t1SHECValue, t1TotalValue As String
            t1TDSValue = txtOtherRateTDSOth.Text
            t1SurchargeValue = txtOtherRateSurchargeOth.Text
            t1ECValue = txtOtherRateECOth.Text
            t1SHECValue = txtOtherRateSHECOth.Text
            t1TotalValue = txtOtherRateTotalOth.Text

            Try
                ' A Nothing SelectedValue throws here. The catch only logs a fixed message and the
                ' refresh goes on.
                If Not CboDeDeducteeName.SelectedValue.ToString() = "System.Data.DataRowView" Then
                    If Not CboDeDeducteeName.SelectedValue.ToString() = "" Then ChkReciepent()
                End If
            Catch ev As Exception

                Clslogger.LogInfo(" CboDeDeducteeName loading data frmOtherSectionCalculation2013")
            End Try
            SetSHecEcessFlag()
            cmbOtherSectionCode_SelectedIndexChanged(cmbOtherSectionCode, New System.EventArgs())
            NewEditCheck = 2
            GetEmployeeData()
            GetChallanValue()
            If gCurrentFormCode = "24Q" Then
                txtOtherRateECOth.Text = 0
                txtOtherRateECOth.Enabled = False
                txtOtherRateSHECOth.Text = 0
                txtOtherRateSHECOth.Enabled = False
                txtOtherRateTotalOth.Text = "0.0000"
            End If

            GetFillchallanamount()
            txtOtherRateTDSOth.Text = t1TDSValue

            txtOtherRateSurchargeOth.Text = t1SurchargeValue
            txtOtherRateECOth.Text = t1ECValue
            txtOtherRateSHECOth.Text = t1SHECValue
            txtOtherRateTotalOth.Text = t1TotalValue
        ElseIf gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ" Or gCurrentFormCode = "26Q" Then
            Dim PANNO_Ori As String = ""


            Try 'chk

                Dim DataRowDedCont() As System.Data.DataRow
                ' If no row matches, indexing (0) throws and the Catch clears the contact fields.
                DataRowDedCont = dttempDed.Select("[DeducteeID]=" + "'" + ObjTransaction.Deducteeid + "'")

                If DataRowDedCont(0)("DedContact").ToString = "0" Then
                    txtDedContactNo.Text = String.Empty
                Else
                    txtDedContactNo.Text = (DataRowDedCont(0)("DedContact").ToString)
                End If

                txtDedAddress.Text = (DataRowDedCont(0)("DedAddress").ToString)
                txtDedEmailId.Text = (DataRowDedCont(0)("EmailId").ToString)
                txtDedTIN.Text = (DataRowDedCont(0)("DedTIN").ToString)
                PANNO_Ori = (DataRowDedCont(0)("Pan").ToString)

            Catch ex As Exception
                Clslogger.LogInfo(ex)
                txtDedContactNo.Text = String.Empty
                txtDedAddress.Text = String.Empty
                txtDedEmailId.Text = String.Empty
                txtDedTIN.Text = String.Empty
            End Try


            Try 'chk

                If Not CboDeducteeCode.Text = "System.Data.DataRowView" And Len(CboDeducteeCode.Text) > 0 Then
                    Dim dr As Integer
                    ' Maps recpttype 2 or 9 to 1 and every other type to 2, with single quotes in
                    ' the ID doubled. For example, a recpttype of 9 gives the label "(1-Company)".
                    dr = GetScalarValue("select IIF(recpttype in(2,9),1 ,2) as [Recpt Type] from deducteemaster where deducteeid = '" & Replace(Convert.ToString(CboDeducteeCode.SelectedValue), "'", "''") & "'")

                    ChkReciepent()
                    If dr = 1 Then
                        If gCurrentFormCode = "26Q" Then lblDeducteeCode.Text = "(" & dr & "-Company)"
                        If gCurrentFormCode = "27Q" Then lblDeducteeCode.Text = "(" & dr & "-Company)"
                        If gCurrentFormCode = "27EQ" Then lblDeducteeCode.Text = "(" & dr & "-Company)"
                    ElseIf dr = 2 Then
                        If gCurrentFormCode = "26Q" Then lblDeducteeCode.Text = "(" & dr & "-Non Company)"
                        If gCurrentFormCode = "27Q" Then lblDeducteeCode.Text = "(" & dr & "-Non Company)"
                        If gCurrentFormCode = "27EQ" Then lblDeducteeCode.Text = "(" & dr & "-Non Company)"
                    End If
                Else
                    lblDeducteeCode.Text = ""
                End If
            Catch ex As Exception
                Clslogger.LogInfo(ex.Message)
            End Try
            CheckPannot_Sur_2013()
        End If
        GetCertificateNumber()

        ' From 2017, for 27EQ, an IsDeducteeResident value of "N" ticks CheckBox1. The handler is
        ' then called directly so its logic runs even when Checked did not change. This lookup has
        ' no catch, so dttempDed must contain the selected deductee.
        If gCurrentFinyear >= 2017 And gCurrentFormCode = "27EQ" Then

            If Not CboDeducteeCode.Text = "System.Data.DataRowView" And Len(CboDeducteeCode.Text) > 0 Then

                Dim DataRowDedCont() As System.Data.DataRow
                DataRowDedCont = dttempDed.Select("[DeducteeID]=" + "'" + ObjTransaction.Deducteeid + "'")

                If DataRowDedCont(0)("IsDeducteeResident").ToString = "N" Then
                    CheckBox1.Checked = True
                Else
                    CheckBox1.Checked = False
                End If

                CheckBox1_CheckedChanged(sender, e)
            End If
        End If

        ' Runs the OK click handler, which resets BtnPanelOkClick and runs
        ' PerformtlsBtnPanelOkClick after every deductee change.
        tlsBtnPanelOk.PerformClick()

        ' For these four section codes the TDS rate is forced to 0 and its boxes are locked. Every
        ' other code unlocks them again, so switching back restores editing.
        Select Case cmbOtherSectionCode.Text.Trim
            Case "194BP", "194RP", "194SP", "194BAP"
                txtOtherRateTDSAct.Text = 0
                txtOtherRateTDSOth.Text = 0
                TxtTDSPres.Text = 0
                txtOtherRateTDSOth.Enabled = False
                TxtTDSPres.Enabled = False
            Case Else
                txtOtherRateTDSOth.Enabled = True
                TxtTDSPres.Enabled = True
        End Select

        ' If the RecState lookup fails, the value stays 0, which leaves the regime checkbox hidden
        ' below.
        Dim IsNewRegime2023 As Short = 0
        Try
            IsNewRegime2023 = GetScalarValue("select RecState from deducteemaster where deducteeid = '" & Replace(Convert.ToString(CboDeducteeCode.SelectedValue), "'", "''") & "'")
        Catch ex As Exception

        End Try
        IsNewRegime27Q.Top = CboDeDeducteeName.Top + 25
        ' For 27Q or 27EQ from 2023 the checkbox starts hidden and unchecked, placed 25 px below
        ' the name combo at Left 310. It is shown ticked only for the listed recipient types when
        ' RecState is 2.
        If (gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ") And gCurrentFinyear >= 2023 Then
            IsNewRegime27Q.Visible = False
            IsNewRegime27Q.Left = 310
            IsNewRegime27Q.Checked = False
            Select Case RecptType1

                Case "Individual", "Non-Resident", "Non-Resident HUF", "HUF", "Artifical Juridical Person", "AOP (consisting companies as members)", "AOP (companies as members)", "BOI"
                    If IsNewRegime2023 = 2 Then
                        IsNewRegime27Q.Checked = True
                        IsNewRegime27Q.Visible = True
                    End If


            End Select
            ' Lets pending window messages run so the checkbox change is processed before the
            ' final refresh.
            Application.DoEvents()

        End If
        ' Runs the form-wise refresh again after every field above has changed.
        TextChangeFormWise()
    End Sub


    ''' <summary>
    ''' Copies the statutory TDS rate only while the user rate is 0, empty or non-numeric, so a rate
    ''' the user typed is never overwritten.
    ''' </summary>
    Private Sub txtOtherRateTDSAct_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOtherRateTDSAct.TextChanged
        If Val(txtOtherRateTDSOth.Text) = 0 Then
            txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
        Else

        End If
    End Sub

    Private Sub txtOtherRateSurchargeAct_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOtherRateSurchargeAct.TextChanged
        If Val(txtOtherRateSurchargeOth.Text) = 0 Then
            txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
        Else

        End If
    End Sub

    ''' <summary>
    ''' Unlike the other copy handlers, this one waits until the form is shown.
    ''' </summary>
    Private Sub txtOtherRateECAct_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOtherRateECAct.TextChanged
        If IsFormShown = True Then
            If Val(txtOtherRateECOth.Text) = 0 Then
                txtOtherRateECOth.Text = txtOtherRateECAct.Text
            Else

            End If
        End If

    End Sub
    Private Sub txtOtherRateSHECAct_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOtherRateSHECAct.TextChanged
        If Val(txtOtherRateSHECOth.Text) = 0 Then
            txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text
        Else

        End If
    End Sub

    Private Sub txtOtherRateTDSOth_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOtherRateTDSOth.KeyDown
        If IsFormShown = True Then


        End If
    End Sub

    ''' <summary>
    ''' One handler serves all four user-rate boxes. The sender is cast to RadTextBox to read the
    ''' box that changed.
    ''' </summary>
    Private Sub txtOtherRateTDSOth_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOtherRateTDSOth.TextChanged, txtOtherRateSurchargeOth.TextChanged, txtOtherRateECOth.TextChanged, txtOtherRateSHECOth.TextChanged
        Dim txtCurrentRadTextbox As RadTextBox
        txtCurrentRadTextbox = sender
        If Not FirstTimeLoad And Not txtCurrentRadTextbox.Text = "" Then
            ' Values above 100 are clamped to 100, and this pass exits. The reassignment re-enters
            ' this handler, which rebuilds the total and runs Calculate.
            If Val(txtCurrentRadTextbox.Text) > 100 Then 'Check text value is more than 100
                txtCurrentRadTextbox.Text = 100
                Exit Sub
            End If
            ' A negative entry becomes "0.0000", and the code then continues to format and total
            ' it.
            If Val(txtCurrentRadTextbox.Text) < 0 Then 'Check text value is less than 0
                txtCurrentRadTextbox.Text = "0.0000"
            End If

            ' Captures the digits after the first dot. If there are more than two, the value is
            ' reformatted to four places; for example "0.125" becomes ".1250", because ### drops
            ' the leading zero.
            Dim M1 As Match = Regex.Match(txtCurrentRadTextbox.Text, "\.(\d+)")
            If M1.Groups(1).Length > 2 Then
                txtCurrentRadTextbox.Text = Format(Val(txtCurrentRadTextbox.Text), "###.0000")
            End If
        End If
        If Not FirstTimeLoad Then
            ' For 27EQ from 2023, a ticked CheckBox1 zeroes EC and SHEC.
            If gCurrentFinyear >= 2023 And gCurrentFormCode = "27EQ" Then
                If CheckBox1.Checked = True And gCurrentFormCode = "27EQ" Then
                    txtOtherRateECOth.Text = 0
                    txtOtherRateSHECOth.Text = 0
                End If
                ' From 1 Oct 2023, with section "O", a TDS rate of 5 unticks LRS and a rate of 20
                ' or more ticks it. A rate of 0 leaves LRS unchanged.
                If DateTimePicker1.Value >= "01-Oct-2023" And ObjTransaction.SectionCode = "O" And Val(txtOtherRateTDSOth.Text) < 20 And Val(txtOtherRateTDSOth.Text) > 0 Then
                    chkLRSRemittance.Checked = False
                ElseIf DateTimePicker1.Value >= "01-Oct-2023" And ObjTransaction.SectionCode = "O" And Val(txtOtherRateTDSOth.Text) >= 20 Then
                    chkLRSRemittance.Checked = True
                End If

            Else
                If CheckBox1.Checked = True Then
                    txtOtherRateECOth.Text = 0
                    txtOtherRateSHECOth.Text = 0
                End If
            End If
            ' The total is the sum of the four rates at four decimals; for example 10 + 1 + 0.2 +
            ' 0.1 gives "11.3000". The total box is not in this handler's list, so setting it does
            ' not re-enter.
            txtOtherRateTotalOth.Text = Format((Val(txtOtherRateTDSOth.Text) + Val(txtOtherRateSurchargeOth.Text) + Val(txtOtherRateECOth.Text) + Val(txtOtherRateSHECOth.Text)), "0.0000")
            ObjTransaction.TDSRateUser = Format(Val(txtOtherRateTDSOth.Text), "0.0000")
            ObjTransaction.SurchargeRateUser = Format(Val(txtOtherRateSurchargeOth.Text), "0.0000")
            ObjTransaction.ECRateUser = Format(Val(txtOtherRateECOth.Text), "0.0000")
            ObjTransaction.SHECRateUser = Format(Val(txtOtherRateSHECOth.Text), "0.0000")
            ObjTransaction.TOrgRate = Format(Val(txtOtherRateTotalOth.Text), "0.0000")

            Calculate()
        End If
    End Sub

    ''' <summary>
    ''' Also fires when the rate handler ticks or unticks LRS, so ObjTransaction.LRSRemittance and
    ''' the calculation follow the rate.
    ''' </summary>
    Private Sub chkLRSRemittance_CheckedChanged(sender As Object, e As EventArgs) Handles chkLRSRemittance.ToggleStateChanged
        ObjTransaction.LRSRemittance = chkLRSRemittance.Checked
        SetHideBtnOtherSelectOption("")
        Calculate()
    End Sub

    ''' <summary>
    ''' Switches to the first section 195 view, records it as I195Var 1, and leaves only Increase
    ''' enabled so the buttons alternate.
    ''' </summary>
    Private Sub btnDecrease_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDecrease.Click
        Try
            RadioBFirstVisible()
            Sec195First()

            btnIncrease.Enabled = True
            btnDecrease.Enabled = False
            I195Var = 1
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Switches to the second section 195 view, records it as I195Var 2, and leaves only Decrease
    ''' enabled.
    ''' </summary>
    Private Sub btnIncrease_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIncrease.Click
        Try

            Sec195Second()
            RadioBSecondVisible()

            btnDecrease.Enabled = True
            btnIncrease.Enabled = False
            I195Var = 2
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Empty A/B boxes are set to 0 before each keystroke is validated, so later Val sums never see
    ''' blank text. The date handler then runs with the key arguments.
    ''' </summary>
    Private Sub TxtPaymentAmt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtPaymentAmt.KeyPress, TxtPaymentAmtB.KeyPress, TxtPaymentAmtA.KeyPress
        If TxtPaymentAmtA.Text = "" Then TxtPaymentAmtA.Text = 0
        If TxtPaymentAmtB.Text = "" Then TxtPaymentAmtB.Text = 0
        DecimalValidanx(sender, e)
        DateTimePicker1_ValueChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Setting AmountChangeFromPayment stops the deductee handler from re-triggering the amount.
    ''' The surcharge is ticked only when TxtPaymentAmt exceeds 10,000,000 and the checkbox is
    ''' visible; for example, 15,000,000 with a hidden box leaves it unticked.
    ''' </summary>
    Private Sub TxtPaymentAmtA_TextChanged(sender As Object, e As EventArgs) Handles TxtPaymentAmtA.TextChanged, TxtPaymentAmtB.TextChanged
        AmountChangeFromPayment = True
        If Val(TxtPaymentAmt.Text) > 10000000 Then
            If chkSurchargeCheck.Visible = True Then
                chkSurchargeCheck.Checked = True
            Else
                chkSurchargeCheck.Checked = False
            End If
        Else
            chkSurchargeCheck.Checked = False
        End If
        Budget201926Q194M194NChange()
        ' Passes the name of the box that changed, read late-bound from sender.
        SetHideBtnOtherSelectOption(sender.name)
        Calculate()
    End Sub


End Class

' Drives the deductee and rate controls of the other-section calculation form. Picking a payee
' refreshes the contact details, recipient type label, certificate, section defaults and regime
' flags. Edits to the user rate boxes put four-decimal rates into ObjTransactionRevised and rerun
' Calculate. The actual-rate boxes fill in the user-rate boxes only while those read zero, so a
' typed override survives later recalculation. The handlers share form flags: IsFormShown,
' cmboChangesReflacted, LoadType1 and FirstTimeLoad decide whether a handler does anything, and
' AmountChangeFromPayment marks that a payment-amount edit happened. Option Compare Text makes the
' string comparisons below case-insensitive.
Option Compare Text
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Telerik.WinControls
Imports DataAccessLayer

Partial Public Class frmOtherSectionCalculation2026Revised
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub tlsBtnPanelOk_Click(sender As Object, e As EventArgs) Handles tlsBtnPanelOk.Click
        ' BtnPanelOkClick is reset before the shared routine runs, and the option panel is then
        ' hidden. The payee handler calls this through PerformClick, so it also runs on every
        ' payee change.
        BtnPanelOkClick = False
        PerformtlsBtnPanelOkClick()
        pnl193OptionSelect.SendToBack()
        pnl193OptionSelect.Visible = False
    End Sub

    ''' <summary>
    ''' Re-enables the rate group and command bar as well as hiding the panel, which the OK handler
    ''' does not do.
    ''' </summary>
    Private Sub tlsBtnPanelClose_Click(sender As Object, e As EventArgs) Handles tlsBtnPanelClose.Click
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
    ''' When gDeducteeType is 1, the section is forced to "1032" and the combo is locked, with a
    ''' tooltip shown for 4000 ms at the combo's centre. Any other type only unlocks the combo and
    ''' leaves its current text as it is.
    ''' </summary>
    Sub CheckApplicableSectionCode()
        If gDeducteeType = 1 Then
            cmbOtherSectionCode.Text = "1032"
            cmbOtherSectionCode.Enabled = False
            ToolTip1.SetToolTip(cmbOtherSectionCode, "Payment to specified senior citizen/Pensioner")
            ToolTip1.Show("Payment to specified senior citizen/Pensioner", cmbOtherSectionCode, (cmbOtherSectionCode.Width / 2), (cmbOtherSectionCode.Height / 2), 4000)
        Else
            cmbOtherSectionCode.Enabled = True
            ToolTip1.SetToolTip(cmbOtherSectionCode, "Select the Section of Payment")
        End If

    End Sub
    ''' <summary>
    ''' Shared by the name, PAN and code combos. It acts only after the form is shown and while
    ''' cmboChangesReflacted is True, and it clears that flag at the end, so the sibling combos'
    ''' events from the same selection fall through.
    ''' </summary>
    Private Sub CboDeDeducteeName_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboDeDeducteeName.SelectedIndexChanged, CboDeducteePAN.SelectedIndexChanged, CboDeducteeCode.SelectedIndexChanged
        If IsFormShown = False Then Exit Sub
        If cmboChangesReflacted = True Then
            TextChangeFormWise()
            SetHideBtnOtherSelectOption("")
            Dim Amtr As Double
            If AmountChangeFromPayment = False Then
                ' Writing 0 and then the saved amount changes the text twice, so the amount box's
                ' change logic reruns for the new payee. This is skipped when an amount edit set
                ' AmountChangeFromPayment.
                Amtr = 0 : Amtr = Val(TxtPaymentAmt.Text)
                TxtPaymentAmt.Text = 0 : TxtPaymentAmt.Text = Amtr
            End If
            ' While a bound combo is still loading, SelectedValue can be the DataRowView itself,
            ' and its string form is this type name, so those events are ignored.
            If Convert.ToString(CboDeducteeCode.SelectedValue) <> "System.Data.DataRowView" Then
                ObjTransactionRevised.Deducteeid = Convert.ToString(CboDeducteeCode.SelectedValue)
                ' Single quotes are doubled so that the id stays inside the SQL string literal.
                txtEmpRefPPO.Text = ClsDLDataManager.GetScalarValue("SELECT D_EmpRefNumPPO FROM DeducteeMaster WHERE deducteeid = '" & Replace(Convert.ToString(CboDeducteeCode.SelectedValue), "'", "''") & "'")
            End If
            If gCurrentFormCode = "27EQ" Then
                CheckBox1.Checked = False
            End If
            Dim isSavedOnPanClick As Boolean = False
            ' For 24Q the five rate boxes are saved first because the routines below can overwrite
            ' them. They are written back at the end, so a typed TDS of 10.0000 is still 10.0000
            ' afterwards.
            If gCurrentFormCode = "24Q" Then
                Dim TDSR As String = txtOtherRateTDSOth.Text
                Dim SUR As String = txtOtherRateSurchargeOth.Text
                Dim ED As String = txtOtherRateECOth.Text
                Dim she As String = txtOtherRateSHECOth.Text
                Dim TAMT As String = txtOtherRateTotalOth.Text
                Try
                    ' ChkReciepent runs only for a real, non-empty name value. Any failure is
                    ' logged with a fixed message and the rest of the flow continues.
                    If CboDeDeducteeName.SelectedValue.ToString <> "System.Data.DataRowView" Then
                        If CboDeDeducteeName.SelectedValue.ToString <> "" Then
                            ChkReciepent()
                        End If
                    End If
                Catch ex As Exception
                    Clslogger.LogInfo(" CboDeDeducteeName loading data frmOtherSectionCalculation2026")
                End Try
                SetSHecEcessFlag()

                ' Re-applies the section rules for the new payee by calling the section combo's
                ' handler directly.
                Call cmbOtherSectionCode_SelectedIndexChanged(cmbOtherSectionCode, New EventArgs)
                NewEditCheck = 2

                GetEmployeeData()
                GetChallanValue()
                If gCurrentFormCode = "24Q" Then
                    ' EC and SHEC are zeroed and locked before the challan amount is filled. The
                    ' saved values are then restored into them.
                    txtOtherRateECOth.Text = 0 : txtOtherRateECOth.Enabled = False

                    txtOtherRateSHECOth.Text = 0 : txtOtherRateSHECOth.Enabled = False

                    txtOtherRateTotalOth.Text = "0.0000"
                End If
                GetFillchallanamount()
                txtOtherRateTDSOth.Text = TDSR
                txtOtherRateSurchargeOth.Text = SUR
                txtOtherRateECOth.Text = ED
                txtOtherRateSHECOth.Text = she
                txtOtherRateTotalOth.Text = TAMT
            ElseIf gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ" Or gCurrentFormCode = "26Q" Then
                Dim DedPan As String = ""
                Try
                    Dim dRow As DataRow()
                    ' Index 0 throws when the payee is not in dttempDed, and the Catch then
                    ' clears the contact fields.
                    dRow = dttempDed.Select("[DeducteeID]='" & ObjTransactionRevised.Deducteeid & "'")
                    ' A stored contact of "0" means no number, so the box is cleared. Otherwise
                    ' the ISD code and number are joined, so "44" and "12345" give "44-12345".
                    If dRow(0)("DedContact").ToString = "0" Then
                        txtDedContactNo.Text = String.Empty
                    Else
                        txtDedContactNo.Text = dRow(0)("DedISDCode").ToString + "-" + dRow(0)("DedContact").ToString
                    End If
                    txtDedAddress.Text = dRow(0)("DedAddress").ToString()
                    txtDedEmailId.Text = dRow(0)("EmailId").ToString()
                    txtDedTIN.Text = dRow(0)("DedTIN").ToString()
                    DedPan = dRow(0)("Pan").ToString()
                Catch ex As Exception
                    Clslogger.LogInfo(ex)
                    txtDedContactNo.Text = String.Empty
                    txtDedAddress.Text = String.Empty
                    txtDedEmailId.Text = String.Empty
                    txtDedTIN.Text = String.Empty
                End Try
                Try
                    Dim dR As Integer
                    If Not CboDeducteeCode.Text = "System.Data.DataRowView" And Len(CboDeducteeCode.Text) > 0 Then
                        ' The query maps recpttype 2 or 9 to 1 and every other type to 2. Each
                        ' form then shows "(1-Company)" or "(2-Non Company)", and an empty code
                        ' clears the label.
                        dR = ClsDLDataManager.GetScalarValue("select IIF(recpttype in(2,9),1 ,2) as [Recpt Type] from DeducteeMaster where deducteeid = '" & Replace(Convert.ToString(CboDeducteeCode.SelectedValue), "'", "''") & "'")
                        Call ChkReciepent()
                        If dR = 1 Then
                            If gCurrentFormCode = "26Q" Then
                                lblDeducteeCode.Text = "(" & dR & "-Company)"
                            ElseIf gCurrentFormCode = "27Q" Then
                                lblDeducteeCode.Text = "(" & dR & "-Company)"
                            ElseIf gCurrentFormCode = "27EQ" Then
                                lblDeducteeCode.Text = "(" & dR & "-Company)"
                            End If
                        ElseIf dR = 2 Then
                            If gCurrentFormCode = "26Q" Then
                                lblDeducteeCode.Text = "(" & dR & "-Non Company)"
                            ElseIf gCurrentFormCode = "27Q" Then
                                lblDeducteeCode.Text = "(" & dR & "-Non Company)"
                            ElseIf gCurrentFormCode = "27EQ" Then
                                lblDeducteeCode.Text = "(" & dR & "-Non Company)"
                            End If
                        End If
                    Else
                        lblDeducteeCode.Text = ""
                    End If
                Catch ex As Exception
                    Clslogger.LogInfo(ex.Message)
                End Try
                ' Runs for 26Q, 27Q and 27EQ after the recipient type has been worked out.
                CheckPannot_Sur_2013()

            End If
            GetCertificateNumber()
            ' For 27EQ from 2017, CheckBox1 follows the payee's residency, ticked when
            ' IsDeducteeResident is "N". Its handler is called explicitly so the dependent logic
            ' runs even when the checked value did not change.
            If gCurrentFinyear >= 2017 And gCurrentFormCode = "27EQ" Then
                If Not CboDeducteeCode.Text = "System.Data.DataRowView" And Len(CboDeducteeCode.Text) > 0 Then
                    Dim drRelative As DataRow()
                    drRelative = dttempDed.Select("[DeducteeID]='" & ObjTransactionRevised.Deducteeid & "'")
                    If drRelative(0)("IsDeducteeResident").ToString = "N" Then
                        CheckBox1.Checked = True
                    Else
                        CheckBox1.Checked = False
                    End If
                    Call CheckBox1_CheckedChanged(sender, e)
                End If
            End If

            ' Hides the option panel through the OK handler.
            tlsBtnPanelOk.PerformClick()
            Select Case cmbOtherSectionCode.Text.Trim
                ' These four section codes have no TDS, so the present TDS is set to 0 and both
                ' TDS boxes are locked. Every other code unlocks them.
                Case "393(3)-1-Note 2", "393(1)-8(iv)-Note 6", "393(1)-8(vi)-Note 6", "393(3)-2-Note 2"
                    TxtTDSPres.Text = 0
                    txtOtherRateTDSOth.Enabled = False
                    TxtTDSPres.Enabled = False
                Case Else
                    txtOtherRateTDSOth.Enabled = True
                    TxtTDSPres.Enabled = True
            End Select
            Dim intStateToCheck As Int16 = 0
            Try
                ' If the lookup fails, intStateToCheck stays 0, which keeps the new-regime box
                ' hidden below.
                intStateToCheck = ClsDLDataManager.GetScalarValue("select RecState from DeducteeMaster where deducteeid = '" & Replace(Convert.ToString(CboDeducteeCode.SelectedValue), "'", "''") & "'")
            Catch ex As Exception

            End Try
            IsNewRegime27Q.Top = CboDeDeducteeName.Top + 25
            ' For 27Q and 27EQ from 2023 the new-regime box starts hidden and unchecked. It is
            ' shown ticked only for the listed individual-like recipient types whose RecState is
            ' 2. chkIsGrossedUp is placed right after it, and DoEvents lets the moved controls
            ' repaint.
            If (gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ") And gCurrentFinyear >= 2023 Then
                IsNewRegime27Q.Visible = False
                IsNewRegime27Q.Left = 110
                chkIsGrossedUp.Left = IsNewRegime27Q.Left + IsNewRegime27Q.Width
                IsNewRegime27Q.Checked = False
                Select Case RecptType1
                    Case "Individual", "Non-Resident", "Non-Resident HUF", "HUF", "Artifical Juridical Person", "AOP (consisting companies as members)", "AOP (companies as members)", "BOI"
                        If intStateToCheck = 2 Then
                            IsNewRegime27Q.Checked = True
                            IsNewRegime27Q.Visible = True
                        End If
                End Select
                System.Windows.Forms.Application.DoEvents()
            End If
            TextChangeFormWise()
            GlobalRevisedFunction.ChangeLabelStyle(Me)
            cmboChangesReflacted = False
        End If
    End Sub

    Private Sub txtOtherRateTDSAct_TextChanged(sender As Object, e As EventArgs) Handles txtOtherRateTDSAct.TextChanged
        ' Val returns 0 for empty or non-numeric text, so a blank user box also takes the actual
        ' rate. A non-zero typed rate is kept.
        If Val(txtOtherRateTDSOth.Text) = 0 Then txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
    End Sub

    Private Sub txtOtherRateSurchargeAct_TextChanged(sender As Object, e As EventArgs) Handles txtOtherRateSurchargeAct.TextChanged
        If Val(txtOtherRateSurchargeOth.Text) = 0 Then txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
    End Sub

    Private Sub txtOtherRateECAct_TextChanged(sender As Object, e As EventArgs) Handles txtOtherRateECAct.TextChanged
        ' Unlike the other three actual-rate boxes, the EC copy waits until the form is shown.
        If IsFormShown = False Then Exit Sub
        If Val(txtOtherRateECOth.Text) = 0 Then txtOtherRateECOth.Text = txtOtherRateECAct.Text
    End Sub

    Private Sub txtOtherRateSHECAct_TextChanged(sender As Object, e As EventArgs) Handles txtOtherRateSHECAct.TextChanged
        If Val(txtOtherRateSHECOth.Text) = 0 Then txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text
    End Sub

    Private Sub txtOtherRateTDSOth_KeyDown(sender As Object, e As KeyEventArgs) Handles txtOtherRateTDSOth.KeyDown
    End Sub
    ''' <summary>
    ''' Shared by all four user-rate boxes. Rewriting a box's text re-enters this handler, so a
    ''' clamped value is recalculated on the second pass.
    ''' </summary>
    Private Sub txtOtherRateTDSOth_TextChanged(sender As Object, e As EventArgs) Handles txtOtherRateSHECOth.TextChanged, txtOtherRateTDSOth.TextChanged, txtOtherRateSurchargeOth.TextChanged, txtOtherRateECOth.TextChanged
        If LoadType1 Then Exit Sub
        Dim TxtboxType As Telerik.WinControls.UI.RadTextBox
        TxtboxType = sender
        Dim DeductRateTDS As Double
        If FirstTimeLoad = False And TxtboxType.Text <> "" Then
            ' Rates are percentages capped at 100. Typing 150 sets the box to 100 and exits, and
            ' the re-entered pass then totals with 100.
            If Val(TxtboxType.Text) > 100 Then
                TxtboxType.Text = 100
                Exit Sub
            End If
            DeductRateTDS = Val(TxtboxType.Text) : If DeductRateTDS < 0 Then TxtboxType.Text = "0.0000"
            Dim strInputString As String = TxtboxType.Text
            ' Counts the digits after the first decimal point. More than two are reformatted to
            ' four places, so 12.345 becomes 12.3450.
            Dim decimalCount As Integer = System.Text.RegularExpressions.Regex.Match(strInputString, "\.(\d+)").Groups(1).Length
            If decimalCount > 2 Then
                TxtboxType.Text = Format(Val(TxtboxType.Text), "###.0000")
            End If
        End If

        If FirstTimeLoad = False Then
            If gCurrentFinyear >= 2023 And gCurrentFormCode = "27EQ" Then
                ' A ticked CheckBox1 zeroes EC and SHEC in both branches, since those cesses are
                ' not applied then.
                If CheckBox1.Checked = True And gCurrentFormCode = "27EQ" Then
                    txtOtherRateECOth.Text = 0
                    txtOtherRateSHECOth.Text = 0
                End If
                ' For section 1088 on or after the cutoff date, a TDS rate of 20 or more ticks the
                ' remittance box and a rate above 0 but below 20 clears it. A rate of 0 leaves the
                ' box as it is.
                If DateTimePicker1.Value >= CDate("01-Oct-2023") And ObjTransactionRevised.SectionCode = "1088" And Val(txtOtherRateTDSOth.Text) < 20 And Val(txtOtherRateTDSOth.Text) > 0 Then
                    chkLRSRemittance.Checked = False

                ElseIf DateTimePicker1.Value >= CDate("01-Oct-2023") And ObjTransactionRevised.SectionCode = "1088" And Val(txtOtherRateTDSOth.Text) >= 20 Then
                    chkLRSRemittance.Checked = True
                End If
            Else
                If CheckBox1.Checked = True Then
                    txtOtherRateECOth.Text = 0
                    txtOtherRateSHECOth.Text = 0
                End If
            End If


            ' The total is the sum of the four boxes, so 10 + 1 + 0.4 + 0.2 gives "11.6000". Each
            ' rate is stored on the transaction at four decimals before Calculate runs.
            txtOtherRateTotalOth.Text = Format(Val(txtOtherRateTDSOth.Text) + Val(txtOtherRateSurchargeOth.Text) + Val(txtOtherRateECOth.Text) + Val(txtOtherRateSHECOth.Text), "0.0000")
            ObjTransactionRevised.TDSRateUser = Format(Val(txtOtherRateTDSOth.Text), "0.0000")
            ObjTransactionRevised.SurchargeRateUser = Format(Val(txtOtherRateSurchargeOth.Text), "0.0000")
            ObjTransactionRevised.ECRateUser = Format(Val(txtOtherRateECOth.Text), "0.0000")
            ObjTransactionRevised.SHECRateUser = Format(Val(txtOtherRateSHECOth.Text), "0.0000")
            ObjTransactionRevised.TOrgRate = Format(Val(txtOtherRateTotalOth.Text), "0.0000")
            Calculate()
        End If
    End Sub

    Private Sub chkLRSRemittance_CheckedChanged(sender As Object, e As EventArgs) Handles chkLRSRemittance.ToggleStateChanged
        ' Stores the flag on the transaction before the recalculation, so Calculate reads the new
        ' value.
        ObjTransactionRevised.LRSRemittance = chkLRSRemittance.Checked
        SetHideBtnOtherSelectOption("")
        Calculate()
    End Sub

    ''' <summary>
    ''' Switches to the first section 195 view. I195Var records which view is active (1 here, 2 for
    ''' the other button), and only the opposite button stays enabled.
    ''' </summary>
    Private Sub btnDecrease_Click(sender As Object, e As EventArgs) Handles btnDecrease.Click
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

    Private Sub btnIncrease_Click(sender As Object, e As EventArgs) Handles btnIncrease.Click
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

    Private Sub TxtPaymentAmt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtPaymentAmt.KeyPress, TxtPaymentAmtA.KeyPress, TxtPaymentAmtB.KeyPress
        ' Blank A and B boxes are set to 0 before the keystroke is filtered, so later Val sums
        ' never see empty text.
        If TxtPaymentAmtA.Text = "" Then TxtPaymentAmtA.Text = 0
        If TxtPaymentAmtB.Text = "" Then TxtPaymentAmtB.Text = 0
        DecimalValidanx(sender, e)
    End Sub
    Private Sub TxtPaymentAmtA_TextChanged(sender As Object, e As EventArgs) Handles TxtPaymentAmtA.TextChanged, TxtPaymentAmtB.TextChanged
        ' Marks that the amount came from a payment edit, so the payee handler will not rewrite
        ' TxtPaymentAmt.
        AmountChangeFromPayment = True
        ' Reads the combined TxtPaymentAmt, not the edited box. For example, 12000000 ticks the
        ' surcharge check when it is visible, and any amount up to 10000000 clears it.
        If Val(TxtPaymentAmt.Text) > 10000000 Then
            If chkSurchargeCheck.Visible Then chkSurchargeCheck.Checked = True Else chkSurchargeCheck.Checked = False
        Else
            chkSurchargeCheck.Checked = False
        End If
        Budget201926Q194M194NChange()
        SetHideBtnOtherSelectOption(sender.name)

        Call Calculate()
    End Sub

End Class

' Keeps the deductee choice and the user-entered rates of a tax-deduction calculation screen in
' step with ObjTransactionRevised and the running calculation. A change of deductee reloads the
' recipient type, contact fields, company label, residency tick, certificate number and regime
' tick, then clicks the panel OK button. Edits to the four "Oth" rate boxes are clamped, summed
' into the total, copied into ObjTransactionRevised and passed to Calculate. Edits to the split
' payment boxes set the surcharge tick from the main amount and recalculate. Option Compare Text
' makes every string comparison here case-insensitive, including the "System.Data.DataRowView"
' checks.
Option Compare Text
Imports System.Data.SqlClient
Imports Telerik.WinControls.UI
Imports DataAccessLayer.ClsDLTransaction
Imports DataAccessLayer.ClsDLCompany
Imports DataAccessLayer.ClsDLDataManager
Imports DataAccessLayer.ClsDLGeneric
Imports VB = Microsoft.VisualBasic
Imports Telerik.WinControls
Imports E_Tds


Partial Public Class frmOtherSectionCalculation2013Revised
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub tlsBtnPanelOk_Click(sender As Object, e As EventArgs) Handles tlsBtnPanelOk.Click
        ' The flag is cleared before the shared OK routine runs, both on a real click and when the
        ' deductee handler fires this button through PerformClick.
        BtnPanelOkClick = False
        PerformtlsBtnPanelOkClick()
    End Sub


    Private Sub tlsBtnPanelClose_Click(sender As Object, e As EventArgs) Handles tlsBtnPanelClose.Click
        Try
            ' Hides the option panel, re-enables the rate group and command bar, and brings
            ' GroupBox1 to the front.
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
    ''' The name, PAN and code combos share this handler, so changing any one runs the whole
    ''' refresh; LoadType stops it while the form is loading.
    ''' </summary>
    Private Sub CboDeDeducteeName_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboDeDeducteeName.SelectedIndexChanged, CboDeducteePAN.SelectedIndexChanged, CboDeducteeCode.SelectedIndexChanged
        If LoadType Then Exit Sub
        SetHideBtnOtherSelectOption()

        ' Setting the payment text to 0 and back (for example 5000 → "0" → "5000") raises its
        ' TextChanged twice, so amount-driven logic reruns for the new deductee; the A/B payment
        ' handlers set AmountChangeFromPayment to skip this.
        If AmountChangeFromPayment = False Then
            Dim TempPaymentAmt As Double = 0
            TempPaymentAmt = Val(Me.TxtPaymentAmt.Text)
            Me.TxtPaymentAmt.Text = 0
            Me.TxtPaymentAmt.Text = TempPaymentAmt
        End If

        ' While the combo is still binding, SelectedValue can be the row object, whose text is its
        ' type name; that value is not copied into Deducteeid.
        If Not Convert.ToString(CboDeducteeCode.SelectedValue) = "System.Data.DataRowView" Then ObjTransactionRevised.Deducteeid = Convert.ToString(CboDeducteeCode.SelectedValue)

        If gCurrentFormCode = "24Q" Then

            ' The user's "Oth" rates are saved here because the section-code handler, the employee
            ' and challan loads and the zeroing below can overwrite them; they are put back after
            ' GetFillchallanamount.
            Dim OthTDSCopy As String = txtOtherRateTDSOth.Text
            Dim OthSurCopy As String = txtOtherRateSurchargeOth.Text
            Dim OthECCopy As String = txtOtherRateECOth.Text
            Dim OthSHECCopy As String = txtOtherRateSHECOth.Text
            Dim OthTotalCopy As String = txtOtherRateTotalOth.Text
            Try
                If CboDeDeducteeName.SelectedValue.ToString <> "System.Data.DataRowView" Then
                    If Not CboDeDeducteeName.SelectedValue.ToString = "" Then
                        ' Val turns the selected key into a number for the lookup; an empty
                        ' selection gives an empty recipient type.
                        RecptType1 = RepientType.GetRecptType(Val(CboDeDeducteeName.SelectedValue.ToString))
                    Else
                        RecptType1 = ""
                    End If
                End If
            Catch ex As Exception
                Clslogger.LogInfo(" CboDeDeducteeName loading data frmOtherSectionCalculation2013Revised")
            End Try
            SetSHecEcessFlag()
            cmbOtherSectionCode_SelectedIndexChanged(cmbOtherSectionCode, New EventArgs)
            NewEditCheck = 2
            GetEmployeeData()
            GetChallanValue()

            ' The restore below puts the saved EC and SHEC text back, so only the disabled state
            ' of these two boxes remains.
            If gCurrentFormCode = "24Q" Then
                txtOtherRateECOth.Text = 0
                txtOtherRateECOth.Enabled = False
                txtOtherRateSHECOth.Text = 0
                txtOtherRateSHECOth.Enabled = False
                txtOtherRateTotalOth.Text = "0.0000"
            End If

            GetFillchallanamount()


            txtOtherRateTDSOth.Text = OthTDSCopy
            txtOtherRateSurchargeOth.Text = OthSurCopy
            txtOtherRateECOth.Text = OthECCopy
            txtOtherRateSHECOth.Text = OthSHECCopy
            txtOtherRateTotalOth.Text = OthTotalCopy
        ElseIf gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ" Or gCurrentFormCode = "26Q" Then
            Try
                If CboDeDeducteeName.SelectedValue.ToString = "System.Data.DataRowView" Then
                Else
                    If Not CboDeDeducteeName.SelectedValue.ToString = "" Then
                        RecptType1 = RepientType.GetRecptType(Val(CboDeDeducteeName.SelectedValue.ToString))
                    Else
                        RecptType1 = ""
                    End If
                End If
            Catch ex As Exception
                Clslogger.LogInfo(" CboDeDeducteeName loading data frmOtherSectionCalculation2013Revised")
            End Try
            Try
                ' Reads the deductee's row from dttempDed; if no row matches, indexing element 0
                ' throws and the empty catch leaves the contact fields as they were.
                Dim ArrDedStateType() As DataRow = dttempDed.Select("[DeducteeID]='" & ObjTransactionRevised.Deducteeid & "'")
                txtDedContactNo.Text = ArrDedStateType(0)("DedContact").ToString
                txtDedAddress.Text = ArrDedStateType(0)("DedAddress").ToString
                txtDedEmailId.Text = ArrDedStateType(0)("EmailId").ToString
                txtDedTIN.Text = ArrDedStateType(0)("DedTIN").ToString
            Catch ex As Exception
            End Try

            Try

                If Not CboDeducteeCode.Text = "System.Data.DataRowView" And Len(CboDeducteeCode.Text) > 0 Then
                    ' The query maps recpttype 2 or 9 to 1, shown as Company, and any other value
                    ' to 2, shown as Non Company; single quotes in the id are doubled to keep the
                    ' SQL literal intact.
                    Dim Deducteedetype As Integer = GetScalarValue("select IIF(recpttype in(2,9),1 ,2) as [Recpt Type] from deducteemaster where deducteeid = '" & Convert.ToString(CboDeducteeCode.SelectedValue).Replace("'", "''") & "'")
                    If Deducteedetype = 1 Then
                        If gCurrentFormCode = "26Q" Then
                            lblDeducteeCode.Text = "(" & Deducteedetype & "-Company)"
                        ElseIf gCurrentFormCode = "27Q" Then
                            lblDeducteeCode.Text = "(" & Deducteedetype & "-Company)"
                        ElseIf gCurrentFormCode = "27EQ" Then
                            lblDeducteeCode.Text = "(" & Deducteedetype & "-Company)"
                        End If
                    ElseIf Deducteedetype = 2 Then
                        If gCurrentFormCode = "26Q" Then
                            lblDeducteeCode.Text = "(" & Deducteedetype & "-Non Company)"
                        ElseIf gCurrentFormCode = "27Q" Then
                            lblDeducteeCode.Text = "(" & Deducteedetype & "-Non Company)"
                        ElseIf gCurrentFormCode = "27EQ" Then
                            lblDeducteeCode.Text = "(" & Deducteedetype & "-Non Company)"
                        End If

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
        ' From finyear 2017 on 27EQ, CheckBox1 is ticked only when the deductee's
        ' IsDeducteeResident is "N"; its handler is then called directly, because CheckedChanged
        ' does not fire if the value is unchanged.
        If gCurrentFinyear >= 2017 And gCurrentFormCode = "27EQ" Then
            If Not CboDeducteeCode.Text = "System.Data.DataRowView" And Len(CboDeducteeCode.Text) > 0 Then
                Dim ArrDedStateType() As DataRow = dttempDed.Select("[DeducteeID]='" & ObjTransactionRevised.Deducteeid & "'")
                If ArrDedStateType(0)("IsDeducteeResident").ToString = "N" Then
                    CheckBox1.Checked = True
                Else
                    CheckBox1.Checked = False
                End If
                CheckBox1_CheckedChanged(sender, e)
            End If

        End If
        ' Runs the OK button's click handler in code, so everything that handler does also follows
        ' a deductee change.
        tlsBtnPanelOk.PerformClick()

        ' For these four section codes the rates and TxtTDSPres are forced to 0 and locked; any
        ' other code unlocks them.
        Select Case cmbOtherSectionCode.Text.Trim
            Case "194BP", "194BAP", "194RP", "194SP"
                txtOtherRateTDSAct.Text = 0
                txtOtherRateTDSOth.Text = 0
                TxtTDSPres.Text = 0
                txtOtherRateTDSOth.Enabled = False
                TxtTDSPres.Enabled = False
            Case Else
                txtOtherRateTDSOth.Enabled = True
                TxtTDSPres.Enabled = True
        End Select

        ' If the lookup fails or returns nothing convertible, the empty catch leaves resistatus at
        ' 0.
        Dim resistatus As Short = 0
        Try
            resistatus = CShort(ClsDLDataManager.GetScalarValue("select RecState from deducteemaster where deducteeid = '" & Convert.ToString(CboDeducteeCode.SelectedValue).Replace("'", "''") & "'"))

        Catch ex As Exception

        End Try

        ' Keeps the regime tick 25 pixels below the name combo, whatever the form code.
        IsNewRegime27Q.Top = CboDeDeducteeName.Top + 25
        If (gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ") And gCurrentFinyear >= 2023 Then
            IsNewRegime27Q.Visible = False
            IsNewRegime27Q.Left = 310
            IsNewRegime27Q.Checked = False
            IsNewRegime27Q.Checked = False
            ' An unticked CheckBox1 forces resistatus 2, so from 2023 on 27Q/27EQ the regime box
            ' is shown and ticked for the listed recipient types when CheckBox1 is clear or
            ' RecState is 2; otherwise it stays hidden and clear.
            If Not CheckBox1.Checked Then resistatus = 2

            If resistatus = 2 Then
                Select Case RecptType1
                    ' These texts are matched against RecptType1 exactly as spelled, apart from
                    ' case.
                    Case "Individual",
                         "Non-Resident",
                          "Non-Resident HUF",
                          "HUF",
                          "Artifical Juridical Person",
                          "AOP (consisting companies as members)",
                          "AOP (companies as members)",
                          "BOI"
                        IsNewRegime27Q.Checked = True
                        IsNewRegime27Q.Visible = True
                End Select
            End If
            ' Lets pending UI messages run so the moved or shown box repaints.
            Application.DoEvents()

        End If
    End Sub

    ''' <summary>
    ''' Copies the statutory rate into the user rate only while the user box reads 0, blank or
    ''' non-numeric, since Val gives 0 for all of them; Oth "0" with Act "10" becomes "10", while
    ''' Oth "7.5" is kept.
    ''' </summary>
    Private Sub txtOtherRateTDSAct_TextChanged(sender As Object, e As EventArgs) Handles txtOtherRateTDSAct.TextChanged
        If Val(txtOtherRateTDSOth.Text) = 0 Then
            txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
            Exit Sub
        End If
    End Sub
    Private Sub txtOtherRateSurchargeAct_TextChanged(sender As Object, e As EventArgs) Handles txtOtherRateSurchargeAct.TextChanged
        If Val(txtOtherRateSurchargeOth.Text) = 0 Then
            txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
            Exit Sub
        End If
    End Sub
    Private Sub txtOtherRateECAct_TextChanged(sender As Object, e As EventArgs) Handles txtOtherRateECAct.TextChanged
        If Val(txtOtherRateECOth.Text) = 0 Then
            txtOtherRateECOth.Text = txtOtherRateECAct.Text
            Exit Sub
        End If
    End Sub
    Private Sub txtOtherRateSHECAct_TextChanged(sender As Object, e As EventArgs) Handles txtOtherRateSHECAct.TextChanged
        If Val(txtOtherRateSHECOth.Text) = 0 Then
            txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text
            Exit Sub
        End If
    End Sub
    Private Sub txtOtherRateTDSOth_KeyDown(sender As Object, e As KeyEventArgs) Handles txtOtherRateTDSOth.KeyDown


    End Sub
    ''' <summary>
    ''' One handler for all four user rate boxes; values of 100 or more become "100", negatives
    ''' become "0.0000", and text with more than two decimals is reformatted to four, so "12.345"
    ''' becomes "12.3450".
    ''' </summary>
    Private Sub txtOtherRateTDSOth_TextChanged(sender As Object, e As EventArgs) Handles txtOtherRateTDSOth.TextChanged, txtOtherRateSurchargeOth.TextChanged, txtOtherRateECOth.TextChanged, txtOtherRateSHECOth.TextChanged
        Dim txtOtherRate As RadTextBox = DirectCast(sender, RadTextBox)

        If Val(txtOtherRate.Text) >= 100 Then
            txtOtherRate.Text = Val("100")
        End If

        If Val(txtOtherRate.Text) < 0 Then
            txtOtherRate.Text = "0.0000"
        End If

        Dim decimalPlaces As Integer = System.Text.RegularExpressions.Regex.Match(txtOtherRate.Text, "\.(\d+)").Groups(1).Length

        If decimalPlaces > 2 Then
            txtOtherRate.Text = Format(Val(txtOtherRate.Text), "###.0000")

        End If


        ' FirstTimeLoad blocks the zeroing, the object update and Calculate while the form is
        ' first filling its boxes.
        If FirstTimeLoad = False Then
            If gCurrentFinyear >= 2023 And gCurrentFormCode = "27EQ" Then
                If CheckBox1.Checked = True And gCurrentFormCode = "27EQ" Then
                    txtOtherRateECOth.Text = 0
                    txtOtherRateSHECOth.Text = 0
                End If

                ' From 1 Oct 2023 with section code "O", a user rate from 20 up ticks LRS
                ' remittance and one between 0 and 20 clears it; a rate of 0 leaves the tick as it
                ' was.
                If DateTimePicker1.Value >= "01-Oct-2023" And ObjTransactionRevised.SectionCode = "O" And Val(txtOtherRateTDSOth.Text) < 20 And Val(txtOtherRateTDSOth.Text) > 0 Then
                    chkLRSRemittance.Checked = False
                ElseIf DateTimePicker1.Value >= "01-Oct-2023" And ObjTransactionRevised.SectionCode = "O" And Val(txtOtherRateTDSOth.Text) >= 20 Then
                    chkLRSRemittance.Checked = True
                End If
            Else
                If CheckBox1.Checked Then
                    txtOtherRateECOth.Text = 0
                    txtOtherRateSHECOth.Text = 0
                End If
            End If


            ' The total is the plain sum, so 10 + 1 + 0 + 0 gives "11.0000"; each part is stored
            ' on ObjTransactionRevised as a four-decimal string before Calculate runs.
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
        ' The tick is stored on the transaction first so that the button visibility and Calculate
        ' both see the new value.
        ObjTransactionRevised.LRSRemittance = chkLRSRemittance.Checked
        SetHideBtnOtherSelectOption()
        Calculate()
    End Sub


    Private Sub btnDecrease_Click(sender As Object, e As EventArgs) Handles btnDecrease.Click
        Try
            ' Decrease and Increase switch between two views; I195Var records which one is showing
            ' (1 or 2), and only the opposite button stays enabled.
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
        ' Marks that the main amount box was typed in, then DecimalValidanx checks the key for any
        ' of the three amount boxes.
        If sender.name = "TxtPaymentAmt" Then IsTxtPaymentAmt = True
        DecimalValidanx(sender, e)



    End Sub
    Private Sub TxtPaymentAmtA_TextChanged(sender As Object, e As EventArgs) Handles TxtPaymentAmtA.TextChanged
        ' Marks the change as coming from a payment box, so the deductee handler skips its reset;
        ' the surcharge threshold tests the main amount, not this box: 15,000,000 with the tick
        ' visible checks it, while 9,000,000 clears it.
        AmountChangeFromPayment = True
        If Val(Me.TxtPaymentAmt.Text) > 10000000 Then
            If chkSurchargeCheck.Visible = True Then
                chkSurchargeCheck.Checked = True
            Else
                chkSurchargeCheck.Checked = False
            End If
        Else
            chkSurchargeCheck.Checked = False
        End If

        Budget201926Q194M194NChangeRevised()
        Calculate()

    End Sub

    Private Sub TxtPaymentAmtB_TextChanged(sender As Object, e As EventArgs) Handles TxtPaymentAmtB.TextChanged
        ' Same rules as the A box: the surcharge tick follows the main amount and visibility, then
        ' the budget adjustment and Calculate run in that order.
        AmountChangeFromPayment = True
        If Val(Me.TxtPaymentAmt.Text) > 10000000 Then
            If chkSurchargeCheck.Visible = True Then
                chkSurchargeCheck.Checked = True
            Else
                chkSurchargeCheck.Checked = False
            End If

        Else
            chkSurchargeCheck.Checked = False
        End If
        Budget201926Q194M194NChangeRevised()
        Calculate()
    End Sub


End Class

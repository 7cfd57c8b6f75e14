' Drives the tax-calculation part of the form: it enables or zeroes the cess and surcharge inputs
' by year, form code, section and recipient type, and labels the selected deductee from a database
' lookup. It also blocks typing into the payment amount until a required option is chosen, and
' computes TDS, surcharge and cess amounts as a percentage of an amount. Option Compare Text makes
' every string comparison here ignore case, so "24q" matches "24Q" and recipient types match in
' any case. setShecEcessFlag decides which inputs are editable, and Calculate and
' CalculateLessThenPres then fill the amount boxes from those rates.
Option Compare Text

Imports System.Data.SqlClient
Imports Telerik.WinControls.UI
Imports System.ComponentModel
Imports System.Web.Script.Serialization

Partial Public Class frmOtherSectionCalculation
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Changes nothing when FinY is below 2009. The first block sets the cess flags and fields. The
    ''' second block runs after it and has the final say on the surcharge fields, so the Enabled
    ''' values set in the first block can be overridden here.
    ''' </summary>
    Private Sub setShecEcessFlag()
        If FinY >= 2009 Then
            ' Cess fields are opened for form 24Q, form 27EQ or section 195. Any other case zeroes
            ' and locks them, so old cess rates cannot feed Calculate.
            If formcode = "24Q" Or cmbOtherSectionCode.Text = "195" Or formcode = "27EQ" Then
                SHECFlag = True
                EcessFlag = True
                txtOtherRateECOth.Enabled = True
                txtOtherRateECOth.ReadOnly = False
                TextBox16.ReadOnly = False
                TextBox19.ReadOnly = False
                TextBox23.ReadOnly = False
                TextBox20.ReadOnly = False
                txtOtherRateSHECOth.Enabled = True

                TxtECessPres.Enabled = True
                TxtSHECPres.Enabled = True
                ' These surcharge settings do not always stick: for 24Q the block below disables
                ' and zeroes the same fields again, leaving only the ReadOnly=False settings in
                ' effect.
                txtOtherRateSurchargeOth.ReadOnly = False
                txtOtherRateSurchargeOth.Enabled = True
                TxtSurPres.ReadOnly = False
                TxtSurPres.Enabled = True
            Else
                SHECFlag = False
                EcessFlag = False
                ' Assigning the integer 0 to Text is converted implicitly and displays "0".
                txtOtherRateECOth.Text = 0
                txtOtherRateSHECOth.Text = 0
                txtOtherRateECOth.Enabled = False

                txtOtherRateECOth.ReadOnly = True
                TextBox16.ReadOnly = True
                TextBox19.ReadOnly = True
                TextBox23.ReadOnly = True
                TextBox20.ReadOnly = True
                txtOtherRateSHECOth.Enabled = False
                txtOtherRateECOth.ReadOnly = True
                TxtECessPres.Text = 0
                TxtSHECPres.Text = 0
                TxtECessPres.Enabled = False
                TxtSHECPres.Enabled = False
            End If

            ' Surcharge is offered only for section 195 outside 24Q and for one of the four listed
            ' recipient types. The checkbox is shown but reset to unchecked, and both surcharge
            ' values restart at 0. The And operators do not short-circuit, so all three tests are
            ' always evaluated.
            If formcode <> "24Q" And (RecptType1 = "Non-Domestic Company" Or RecptType1 = "Foreign Institution" Or RecptType1 = "Offshore Fund" Or RecptType1 = "Banking/Financial Institution") And cmbOtherSectionCode.Text = "195" Then
                chkSurchargeCheck.Checked = False
                chkSurchargeCheck.Visible = True
                txtOtherRateSurchargeOth.Enabled = True
                TxtSurPres.Enabled = True
                TextBox22.Enabled = True
                TextBox18.Enabled = True
                txtOtherRateSurchargeOth.Text = 0
                TxtSurPres.Text = 0
            ElseIf formcode = "24Q" Then
                chkSurchargeCheck.Checked = False

                chkSurchargeCheck.Visible = False
                txtOtherRateSurchargeOth.Enabled = False
                TxtSurPres.Enabled = False
                TextBox22.Enabled = False
                TextBox18.Enabled = False
                txtOtherRateSurchargeOth.Text = 0
                TxtSurPres.Text = 0

            Else
                chkSurchargeCheck.Checked = False

                chkSurchargeCheck.Visible = False
                txtOtherRateSurchargeOth.Text = 0
                TxtSurPres.Text = 0
                txtOtherRateSurchargeOth.Enabled = False
                TxtSurPres.Enabled = False
                TextBox22.Enabled = False
                TextBox18.Enabled = False
            End If
        End If
    End Sub
    Private Sub DedCodeSelChange()
        Dim tdsrate As String
        Dim surrate As String
        Dim ecrate As String
        Dim shecrate As String
        Dim totrate As String
        Dim DeducteeFlag As Integer
        ' LoadType suppresses all work, so a selection change raised while the combo is being
        ' filled does not run queries or overwrite rates.
        If LoadType = True Then Exit Sub
        ' While the combo is still bound to rows, SelectedValue can be a DataRowView, whose string
        ' form is its type name. That value is skipped so it is never stored as a deductee id.
        If Convert.ToString(CboDeducteeCode.SelectedValue) <> "System.Data.DataRowView" Then
            transactionObject.Deducteeid = Convert.ToString(CboDeducteeCode.SelectedValue)
        End If

        ' On 24Q the five rate texts are saved first because GetEmployeeData, challanValue and
        ' fillchallanamount run in between and the rates are zeroed before fillchallanamount. The
        ' saved texts are written back at the end, so the user's rates survive switching employee.
        If gCurrentFormCode = "24Q" Then
            tdsrate = txtOtherRateTDSOth.Text
            surrate = txtOtherRateSurchargeOth.Text
            ecrate = txtOtherRateECOth.Text
            shecrate = txtOtherRateSHECOth.Text
            totrate = txtOtherRateTotalOth.Text
            If Convert.ToString(CboDeducteeCode.SelectedValue) <> "System.Data.DataRowView" Then
                transactionObject.Deducteeid = Convert.ToString(CboDeducteeCode.SelectedValue)
            End If
            ' NewEditCheck is set to 2 before GetEmployeeData runs.
            NewEditCheck = 2
            GetEmployeeData()
            challanValue()

            If gCurrentFormCode = "24Q" Then
                txtOtherRateECOth.Text = 0
                txtOtherRateECOth.Enabled = False
                txtOtherRateSHECOth.Text = 0
                txtOtherRateSHECOth.Enabled = False
                txtOtherRateTotalOth.Text = "0.00"
            End If
            fillchallanamount()
            txtOtherRateTDSOth.Text = tdsrate
            txtOtherRateSurchargeOth.Text = surrate
            txtOtherRateECOth.Text = ecrate
            txtOtherRateSHECOth.Text = shecrate
            txtOtherRateTotalOth.Text = totrate
        Else
            Try
                ' The text check uses the combo's Text, while the query below uses SelectedValue.
                ' Empty text clears the label instead of querying.
                If Not CboDeducteeCode.Text = "System.Data.DataRowView" And Len(CboDeducteeCode.Text) > 0 Then
                    ' The query returns 1 when recpttype is 2 or 9 and 2 for anything else. Single
                    ' quotes in the id are doubled before the value is placed in the SQL string.
                    DeducteeFlag = DataAccessLayer.ClsDLDataManager.GetScalarValue("select IIF(recpttype in(2,9),1 ,2) as [Recpt Type] from deducteemaster where deducteeid = '" & Replace(Convert.ToString(CboDeducteeCode.SelectedValue), "'", "''") & "'")
                    ' Example: form 26Q with a deductee whose recpttype is 9 gives flag 1 and the
                    ' label "415  (1-Company)". A form code other than 26Q, 27Q or 27EQ leaves the
                    ' label unchanged.
                    If DeducteeFlag = 1 Then
                        If gCurrentFormCode = "26Q" Then
                            lblDeducteeCode.Text = "415  (" & DeducteeFlag & "-Company)"
                        ElseIf gCurrentFormCode = "27Q" Then
                            lblDeducteeCode.Text = "715  (" & DeducteeFlag & "-Company)"
                        ElseIf gCurrentFormCode = "27EQ" Then
                            lblDeducteeCode.Text = "655  (" & DeducteeFlag & "-Company)"
                        End If
                    ElseIf DeducteeFlag = 2 Then
                        If gCurrentFormCode = "26Q" Then
                            lblDeducteeCode.Text = "415  (" & DeducteeFlag & "-Non Company)"
                        ElseIf gCurrentFormCode = "27Q" Then
                            lblDeducteeCode.Text = "715  (" & DeducteeFlag & "-Non Company)"
                        ElseIf gCurrentFormCode = "27EQ" Then
                            lblDeducteeCode.Text = "655  (" & DeducteeFlag & "-Non Company)"
                        End If
                    End If
                Else
                    lblDeducteeCode.Text = ""
                End If
            Catch ex As Exception
                ' A failed lookup is only logged. The label keeps whatever text it had before.
                Clslogger.LogInfo(ex.Message)
            End Try
        End If


    End Sub

    Private Sub CboDeducteeCode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CboDeducteeCode.SelectedIndexChanged
        DedCodeSelChange()
    End Sub

    ''' <summary>
    ''' DecimalValidanx runs on every key first. When the option check then fails, setting KeyChar
    ''' to Chr(0) discards the key, so nothing can be typed until an option is picked.
    ''' </summary>
    Private Sub TxtPaymentAmt_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtPaymentAmt.KeyPress
        Call DecimalValidanx(sender, e)

        If CalculationActualAmtPayment() = False Then
            e.KeyChar = Chr(0)
        End If

    End Sub

    ''' <summary>
    ''' Returns True unless the section needs an option, no option is selected and SectionFromEdit
    ''' is False. A failure shows a message, resets the payment amount to 0 and moves focus to the
    ''' option button. Sections with empty cases or no case at all always pass.
    ''' </summary>
    Public Function CalculationActualAmtPayment() As Boolean
        CalculationActualAmtPayment = True
        Try
            Select Case cmbOtherSectionCode.Text
                Case "193"
                    ' For section 193 the check applies only in years 2007 and 2008, and is also
                    ' skipped when bool_for_SelectOption is True.
                    If FinY = 2007 Or FinY = 2008 Then
                        If RadioButton1.Checked = False And RadioButton2.Checked = False And bool_for_SelectOption = False Then
                            If SectionFromEdit = False Then
                                ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                TxtPaymentAmt.Text = 0
                                btnOtherSelOption.Focus()
                                CalculationActualAmtPayment = False
                                Exit Function
                            End If
                        End If
                    End If

                Case "194"

                Case "194A"

                Case "194C"
                    ' The string date is converted implicitly using the current culture. From that
                    ' date on in 2009+ the option is chosen automatically: SelectOption 4 for
                    ' Individual or HUF, 5 otherwise, and the option button is hidden.
                    If FinY >= 2009 And DateTimePicker1.Value >= "01-oct-2009" Then
                        btnOtherSelOption.Visible = False
                        Select Case RecptType1
                            Case "Individual", "HUF"
                                SelectOption = 4
                            Case Else
                                SelectOption = 5
                        End Select
                    Else
                        If RadioButton1.Checked = False And RadioButton2.Checked = False And RadioButton3.Checked = False Then
                            If SectionFromEdit = False Then
                                ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                TxtPaymentAmt.Text = "0"
                                btnOtherSelOption.Focus()
                                CalculationActualAmtPayment = False
                                Exit Function
                            End If
                        End If
                    End If
                Case "194D"

                Case "194H"
                Case "194I"
                    If FinY = 2007 Then

                        ' Months 4 and 5 need no option. Months 1–3 and 6–13 require RadioButton1
                        ' or RadioButton2. Any other monthcheck value skips the check.
                        Select Case monthcheck
                            Case 4, 5
                            Case 1, 2, 3, 6 To 13
                                If SectionFromEdit = False Then
                                    If RadioButton1.Checked = False And RadioButton2.Checked = False Then
                                        ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                        TxtPaymentAmt.Text = "0"
                                        btnOtherSelOption.Focus()
                                        CalculationActualAmtPayment = False
                                        Exit Function
                                    End If
                                End If
                        End Select

                    ElseIf FinY = 2008 Then
                        Select Case monthcheck
                            Case 4, 5
                            Case 1, 2, 3, 6 To 13
                                If SectionFromEdit = False Then
                                    If RadioButton1.Checked = False And RadioButton2.Checked = False Then
                                        ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                        TxtPaymentAmt.Text = "0"
                                        btnOtherSelOption.Focus()
                                        CalculationActualAmtPayment = False
                                        Exit Function
                                    End If
                                End If

                        End Select
                    ElseIf FinY >= 2009 Then

                        If SectionFromEdit = False Then
                            If RadioButton1.Checked = False And RadioButton2.Checked = False Then
                                ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                TxtPaymentAmt.Text = "0"
                                btnOtherSelOption.Focus()
                                CalculationActualAmtPayment = False
                                Exit Function
                            End If
                        End If

                    End If
                Case "194J"

                Case "195"

                    ' Section 195 passes once any one of these twenty radio buttons is checked.
                    If RadioButton1.Checked = False And RadioButton2.Checked = False And RadioButton3.Checked = False And RadioButton4.Checked = False And RadioButton5.Checked = False And RadioButton6.Checked = False And RadioButton7.Checked = False And RadioButton8.Checked = False And RadioButton9.Checked = False And RadioButton10.Checked = False And RadioButton21.Checked = False And RadioButton22.Checked = False And RadioButton23.Checked = False And RadioButton24.Checked = False And RadioButton25.Checked = False And RadioButton26.Checked = False And RadioButton27.Checked = False And RadioButton28.Checked = False And RadioButton29.Checked = False And RadioButton30.Checked = False Then
                        If SectionFromEdit = False Then
                            ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                            TxtPaymentAmt.Text = "0"
                            btnOtherSelOption.Focus()
                            CalculationActualAmtPayment = False
                            Exit Function
                        End If
                    End If
            End Select
        Catch ex As Exception
            ' An unexpected error is logged and reported as a failed check, so the keystroke is
            ' also discarded.
            Clslogger.LogInfo(ex)
            CalculationActualAmtPayment = False
        End Try

    End Function
    Private Sub Calculate()
        ' 24Q never uses this calculation. For other forms it runs only when
        ' AmountChangeFromPayment is set, and otherwise leaves the existing amounts alone.
        If formcode = "24Q" Then Exit Sub
        If AmountChangeFromPayment = True Then
            ' Each amount is TextBox7 × rate / 100. A zero or negative product gives 0. Example:
            ' 10000 at rate 2 gives 200, and at 10.3 gives 1030. Val reads only the leading
            ' number, so "1,000" counts as 1.
            TxtTDSPres.Text = IIf((Val(TextBox7.Text) * Val(txtOtherRateTDSOth.Text)) > 0, (Val(TextBox7.Text) * Val(txtOtherRateTDSOth.Text) / 100), 0)
            TxtSurPres.Text = IIf((Val(TextBox7.Text) * Val(txtOtherRateSurchargeOth.Text)) > 0, (Val(TextBox7.Text) * Val(txtOtherRateSurchargeOth.Text) / 100), 0)
            TxtECessPres.Text = IIf((Val(TextBox7.Text) * Val(txtOtherRateECOth.Text)) > 0, (Val(TextBox7.Text) * Val(txtOtherRateECOth.Text) / 100), 0)
            TxtSHECPres.Text = IIf((Val(TextBox7.Text) * Val(txtOtherRateSHECOth.Text)) > 0, (Val(TextBox7.Text) * Val(txtOtherRateSHECOth.Text) / 100), 0)
            ' roundoffanxflag rounds to whole units, otherwise to two decimals. Math.Round's
            ' default rounds midpoints to even, so 12.5 becomes 12 and 13.5 becomes 14.
            If roundoffanxflag = True Then
                TxtTDSPres.Text = Math.Round(Val(TxtTDSPres.Text), 0)
                TxtSurPres.Text = Math.Round(Val(TxtSurPres.Text), 0)
                TxtECessPres.Text = Math.Round(Val(TxtECessPres.Text), 0)
                TxtSHECPres.Text = Math.Round(Val(TxtSHECPres.Text), 0)
            Else
                TxtTDSPres.Text = Math.Round(Val(TxtTDSPres.Text), 2)
                TxtSurPres.Text = Math.Round(Val(TxtSurPres.Text), 2)
                TxtECessPres.Text = Math.Round(Val(TxtECessPres.Text), 2)
                TxtSHECPres.Text = Math.Round(Val(TxtSHECPres.Text), 2)
            End If
        End If


    End Sub


    Private Sub CalculateLessThenPres()
        ' Uses the same amount × rate / 100 rule on TextBox3, with the rates in TextBox21, 22, 23
        ' and 20 feeding TextBox17, 18, 19 and 16 in that order. These results are not rounded.
        TextBox17.Text = IIf((Val(TextBox3.Text) * Val(TextBox21.Text)) > 0, (Val(TextBox3.Text) * Val(TextBox21.Text) / 100), 0)
        TextBox18.Text = IIf((Val(TextBox3.Text) * Val(TextBox22.Text)) > 0, (Val(TextBox3.Text) * Val(TextBox22.Text) / 100), 0)
        TextBox19.Text = IIf((Val(TextBox3.Text) * Val(TextBox23.Text)) > 0, (Val(TextBox3.Text) * Val(TextBox23.Text) / 100), 0)
        TextBox16.Text = IIf((Val(TextBox3.Text) * Val(TextBox20.Text)) > 0, (Val(TextBox3.Text) * Val(TextBox20.Text) / 100), 0)

    End Sub

    ''' <summary>
    ''' Copies the actual TDS rate into the other-rate box only after the first load, when no data
    ''' fetch is running, and only while the other rate reads as zero. A blank box counts as zero,
    ''' so a rate the user has entered is never overwritten.
    ''' </summary>
    Private Sub txtOtherRateTDSAct_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOtherRateTDSAct.TextChanged
        If FirstTimeLoad = False Then
            If fetchingdata = True Then Exit Sub
            If Val(txtOtherRateTDSOth.Text) = 0 Then
                txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
            End If
        End If
    End Sub


End Class

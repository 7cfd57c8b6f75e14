' Manages part of the other-section TDS calculation form: rate lookup for one section code,
' payment-date edits, presentation-amount edits, surcharge check boxes, and the deductee and
' salary dialogs. Section194SRates reads the master tax rate, adjusts it with GetCovid19Rates
' using the date in DateTimePicker2, and fills the rate boxes. The payment-date handlers copy that
' date into DateTimePicker2 and the transaction object, so a new date reaches later rate lookups.
' IsDateChanged and AmountChangeFromPayment tell user edits apart from programmatic ones, and
' several handlers end in Calculate to refresh the totals.
Option Compare Text
Option Explicit On
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports DataAccessLayer
Imports ExcelLib
Partial Public Class frmOtherSectionCalculation2026Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Acts only for the two 393(1)-8(vi) codes; every other code leaves the rate boxes untouched.
    ''' </summary>
    Public Sub Section194SRates()
        If cmbOtherSectionCode.Text = "393(1)-8(vi)" Or cmbOtherSectionCode.Text = "393(1)-8(vi)-Note 6" Then
            ' These three PAN placeholders skip the rate master and get a flat 2 for both TDS
            ' rates.
            If CboDeducteePAN.Text = "PANNOTAVBL" Or CboDeducteePAN.Text = "PANINVALID" Or CboDeducteePAN.Text = "PANAPPLIED" Then
                txtOtherRateTDSAct.Text = 2
                txtOtherRateTDSOth.Text = 2
                SetZeroTaxRateControl()
            Else
                ' When SelectOption2 has never been set, all three options default to 1 before the
                ' lookup query is built.
                If SelectOption2 = "" Then
                    SelectOption2 = 1
                    SelectOption1 = 1
                    SelectOption = 1
                End If


                Dim RTaxRate As OleDb.OleDbDataReader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                ' Read runs before HasRows is checked, so the TaxRate, Surcharge, EducationCess
                ' and Shec fields come from the first row.
                RTaxRate.Read()
                If RTaxRate.HasRows = True Then
                    dTxRate = RTaxRate.Item("TaxRate")
                    dSurRate = RTaxRate.Item("Surcharge")
                    dECessRate = RTaxRate.Item("EducationCess")
                    dShecRate = RTaxRate.Item("Shec")
                    dTaxRateCheck = RTaxRate.Item("TaxRate")
                    txtOtherRateTDSAct.Text = RTaxRate.Item("TaxRate")
                    ' Before each later read of TaxRate, the reader is reopened and advanced if it
                    ' has been closed, so the field is never read from a closed reader.
                    If RTaxRate.IsClosed() Then
                        RTaxRate = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        RTaxRate.Read()
                    End If
                    ' The same master rate goes through GetCovid19Rates three times, for dTxRate,
                    ' dTaxRateCheck and the displayed rate, each time with the date in
                    ' DateTimePicker2.
                    dTxRate = GetCovid19Rates(Convert.ToDouble(RTaxRate.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If RTaxRate.IsClosed() Then
                        RTaxRate = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        RTaxRate.Read()
                    End If
                    dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(RTaxRate.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If RTaxRate.IsClosed() Then
                        RTaxRate = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        RTaxRate.Read()
                    End If
                    txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(RTaxRate.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If RTaxRate.IsClosed() Then
                        RTaxRate = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        RTaxRate.Read()
                    End If
                    txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text


                    ' After this call, the surcharge, education cess and SHEC boxes are filled
                    ' from OtherSC, OtherEC and OtherSHEC.
                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text), "")

                    txtOtherRateSurchargeAct.Text = OtherSC
                    txtOtherRateECAct.Text = OtherEC
                    txtOtherRateSHECAct.Text = OtherSHEC
                Else
                    ' With no rate row for the code, year and option, all five rate boxes are set
                    ' to zero.
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                    txtOtherRateTDSOth.Text = 0
                End If
                RTaxRate.Close()
            End If
        End If
    End Sub
    ''' <summary>
    ''' A mouse click arms the flag that CloseUp needs before it processes a date.
    ''' </summary>
    Private Sub DateTimePicker1_MouseClick(sender As Object, e As EventArgs) Handles DateTimePicker1.MouseClick
        IsDateChanged = True
    End Sub
    ''' <summary>
    ''' A typed date goes through the same path as a calendar pick, but only while IsDateChanged is
    ''' set.
    ''' </summary>
    Private Sub DateTimePicker1_TextChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.TextChanged
        DateTimePicker1_CloseUp(sender, e)
    End Sub
    Private Sub DateTimePicker1_CloseUp(sender As Object, e As EventArgs) Handles DateTimePicker1.CloseUp
        Try
            If IsDateChanged Then


                Try
                    ' The flag is cleared before any change. Setting DateTimePicker1.Value below
                    ' raises TextChanged again, and that nested call then does nothing. The early
                    ' Exit Sub lines leave the flag False, so only a later mouse click arms it
                    ' again.
                    IsDateChanged = False

                    If DateTimePicker1.Value > DateTimePicker1.MaxDate Then
                        Exit Sub
                    ElseIf DateTimePicker1.Value < DateTimePicker1.MinDate Then
                        Exit Sub
                    ElseIf FinY = 0 Then
                        Exit Sub
                    ElseIf DateTimePicker1.Value = "12/12/2005" Then
                        Exit Sub
                    ElseIf Convert.ToDateTime(DateTimePicker1.Value) > Convert.ToDateTime("31-03-" + (FinY + 1).ToString) Then
                    ElseIf DateTimePicker1.Value < Convert.ToDateTime("1-04-" + FinY.ToString) Then
                        ' For example, with FinY 2025, a date before 1 April 2025 is moved up to 1
                        ' April 2025.
                        DateTimePicker1.Value = Convert.ToDateTime("1-04-" + FinY.ToString)
                    End If
                    ' DateTimePicker2 feeds the date-based rate adjustment in Section194SRates,
                    ' and DateAmountPaid stores the date on the transaction.
                    DateTimePicker2.Value = DateTimePicker1.Value
                    ObjTransactionRevised.DateAmountPaid = DateTimePicker1.Value
                    monthcheck = DateTimePicker1.Value.Month


                    GetCertificateNumber()

                    ' Once the form is shown, the remarks handler runs again with its current
                    ' index, and then the OK action, so totals follow the new date.
                    If IsFormShown Then
                        Dim e1 As New Telerik.WinControls.UI.Data.PositionChangingCancelEventArgs(CmbRemarks.SelectedIndex)
                        CmbRemarks_SelectedIndexChanging(sender, e1)

                        PerformtlsBtnPanelOkClick()


                    End If

                    SetHideBtnOtherSelectOption("")

                Catch ex As Exception
                    Clslogger.LogInfo(ex)
                    Clslogger.LogInfo(ex.StackTrace)
                End Try
                ' The flag is armed again after both a normal run and a logged failure.
                IsDateChanged = True

            End If


        Catch ex As Exception
            IsDateChanged = True
        End Try

    End Sub

    ''' <summary>
    ''' A key press marks the next text change as a user edit, so the TDS rate is worked out again
    ''' from the amounts.
    ''' </summary>
    Private Sub TxtECessPres_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtSHECPres.KeyDown, TxtTDSPres.KeyDown, TxtSurPres.KeyDown, TxtECessPres.KeyDown

        AmountChangeFromPayment = False
    End Sub

    Private Sub TxtTDSPres_TextChanged(sender As Object, e As EventArgs) Handles TxtSHECPres.TextChanged, TxtTDSPres.TextChanged, TxtSurPres.TextChanged, TxtECessPres.TextChanged
        ' For form 24Q, edits only trigger Calculate. Other forms first derive the rate from the
        ' amounts.
        Select Case gCurrentFormCode
            Case "24Q"
                Calculate()


            Case Else
                If AmountChangeFromPayment = False Then

                    Dim TotalAmount As Double = Val(TxtPaymentAmt.Text)
                    Dim CurrentAmount As Double = Val(TxtTDSPres.Text)
                    ' The rate is the TDS as a percentage of the payment, for example 500 of 10000
                    ' gives 5. A zero payment gives Infinity, which becomes 0. Zero over zero
                    ' gives NaN, which the next check replaces.
                    txtOtherRateTDSOth.Text = IIf(Double.IsInfinity(Math.Round(Val(CurrentAmount / TotalAmount * 100), roundingPoints)) = True, 0, Math.Round(Val(CurrentAmount / TotalAmount * 100), roundingPoints))
                    If txtOtherRateTDSOth.Text = "NaN" Then
                        txtOtherRateTDSOth.Text = "0"
                    End If
                End If


                TxtPresChanged()
        End Select

    End Sub


    ''' <summary>
    ''' Challan amounts are refilled only once the form is shown, not while the controls are first
    ''' loaded.
    ''' </summary>
    Private Sub TextBox12_TextChanged(sender As Object, e As EventArgs) Handles TextBox12.TextChanged
        If IsFormShown Then
            GetFillchallanamount()

        End If
    End Sub

    ''' <summary>
    ''' The surcharge box is cleared first. CheckBox2 through CheckBox5 act as one exclusive group,
    ''' and unchecking the others here runs their handlers too.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2.ToggleStateChanged

        txtOtherRateSurchargeAct.Text = 0

        If CheckBox2.Checked = True Then
            CheckBox3.Checked = False
            CheckBox4.Checked = False
            CheckBox5.Checked = False
            chkSurchargeCheck.Checked = False
            ' From FinY 2017 onward, form 27EQ uses the budget rule with dTaxRateCheck, which
            ' Section194SRates sets.
            If FinY > 2016 And gCurrentFormCode = "27EQ" Then
                Budget201727EQChange(dTaxRateCheck)
            Else
                ' The amounts are worked out with the surcharge flag off, and then again with it
                ' on, so the on state decides the final surcharge fields.
                CalcSurECSHEC(txtOtherRateTDSOth.Text, "")
                chkSurchargeCheck.Checked = True
                CalcSurECSHEC(txtOtherRateTDSOth.Text, "")
            End If
        End If
        ' When no box in the group is checked, the surcharge flag is cleared and the amounts are
        ' worked out without it.
        If Not CheckBox2.Checked = True And Not CheckBox3.Checked = True And Not CheckBox4.Checked = True And Not CheckBox5.Checked = True Then
            chkSurchargeCheck.Checked = False
            If FinY > 2016 And gCurrentFormCode = "27EQ" Then
                Budget201727EQChange(dTaxRateCheck)
            Else

                CalcSurECSHEC(txtOtherRateTDSOth.Text, "")
            End If
        End If

        Calculate()
    End Sub

    ''' <summary>
    ''' Works like CheckBox2_CheckedChanged, but has no separate 27EQ branch.
    ''' </summary>
    Private Sub CheckBox3_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox3.ToggleStateChanged
        txtOtherRateSurchargeAct.Text = 0
        If CheckBox3.Checked = True Then
            CheckBox2.Checked = False
            CheckBox4.Checked = False
            CheckBox5.Checked = False
            chkSurchargeCheck.Checked = False
            CalcSurECSHEC(txtOtherRateTDSOth.Text, "")
            chkSurchargeCheck.Checked = True
            CalcSurECSHEC(txtOtherRateTDSOth.Text, "")
        End If
        If Not CheckBox2.Checked = True And Not CheckBox3.Checked = True And Not CheckBox4.Checked = True And Not CheckBox5.Checked = True Then
            chkSurchargeCheck.Checked = False
            CalcSurECSHEC(txtOtherRateTDSOth.Text, "")
        End If
        Calculate()
    End Sub

    Private Sub BtnCreateEmp_Click(sender As Object, e As EventArgs) Handles BtnCreateEmp.Click
        ' The stored deductee id is cleared so the master form opens blank. Disposing the default
        ' instance first makes ShowDialog create a fresh one.
        My.Settings.G_DeducteeID = ""
        My.Settings.Save()
        FrmDeducteeMaster.Dispose()
        FrmDeducteeMaster.ShowInTaskbar = False
        FrmDeducteeMaster.FromTrans = True
        FrmDeducteeMaster.ShowDialog(Me)
        ' The list is reloaded so a newly created deductee can be picked.
        FillDeductee()

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Try
            FromSearchDeducteeRevised = False
            ' While the search dialog is open, 24Q is shown as 24QP, and the code switches it back
            ' afterwards.
            If gCurrentFormCode = "24Q" Then
                gCurrentFormCode = "24QP"
            End If
            FrmSearchDeducteeRevised.OthSecCalRevised26 = Me
            FrmSearchDeducteeRevised.ShowDialog(Me)

            ' The search dialog reports its choice through FromSearchDeducteeRevised and the saved
            ' deductee id. The name handler then loads that deductee.
            If FromSearchDeducteeRevised = True Then
                ObjTransactionRevised.Deducteeid = My.Settings.G_DeducteeID
                CboDeducteeCode.SelectedValue = My.Settings.G_DeducteeID
                CboDeDeducteeName_SelectedIndexChanged(sender, e)


            Else

            End If
            If gCurrentFormCode = "24QP" Then
                gCurrentFormCode = "24Q"
            End If
        Catch ex As Exception

            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If Len(CboDeDeducteeName.Text) > 0 Then

        Else
            ShowMessage("Please Select Employee First", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        ' The salary form reads the selected deductee from My.Settings.G_DeducteeID.
        My.Settings.G_DeducteeID = CboDeducteeCode.SelectedValue
        ' The first matching case wins. For example, 2025 opens FrmSalaryDetails2024 and 2023
        ' opens FrmSalaryDetails2021. Each form is closed and disposed afterwards so the next open
        ' starts fresh.
        Select Case gCurrentFinyear


            Case Is >= 2026


                FrmSalaryDetails2026.ShowDialog()
                FrmSalaryDetails2026.Close()
                FrmSalaryDetails2026.Dispose()

            Case Is >= 2024


                FrmSalaryDetails2024.ShowDialog()
                FrmSalaryDetails2024.Close()
                FrmSalaryDetails2024.Dispose()

            Case Is >= 2023


                FrmSalaryDetails2021.ShowDialog()
                FrmSalaryDetails2021.Close()
                FrmSalaryDetails2021.Dispose()

            Case Is >= 2018


                FrmSalaryDetails2018.ShowDialog(Me)
                FrmSalaryDetails2018.Close()
                FrmSalaryDetails2018.Dispose()

            Case Else
                FrmSalaryDetails2013.ShowDialog(Me)
                FrmSalaryDetails2013.Close()
                FrmSalaryDetails2013.Dispose()

        End Select

        ' Employee data is reloaded after the dialog so any salary edits show on this form.
        GetEmployeeData()
    End Sub
End Class

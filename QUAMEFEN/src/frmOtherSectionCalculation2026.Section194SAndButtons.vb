' Option Compare Text makes every string comparison here case-insensitive, so section codes, PAN
' placeholders and form codes match in any letter case. Section194SRates loads a section's rate
' row, adjusts it for the payment date with GetCovid19Rates and lets CalcSurECSHEC fill the
' surcharge and cess fields. The date handler clamps the payment date to the financial year in
' FinY and copies it into DateTimePicker2, which the rate lookup reads. The
' AmountChangeFromPayment flag is cleared by key presses and read by the TextChanged handler. The
' other handlers keep the surcharge check boxes exclusive, swap gCurrentFormCode around the
' deductee search, and pick a salary form by year.
Option Compare Text

Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports GenricClass
Imports DataAccessLayer


Partial Public Class frmOtherSectionCalculation2026
    Inherits Telerik.WinControls.UI.RadForm

#Region " Section 194S "
    Public Sub Section194SRates()

        ' Only these two section codes are handled; for any other code the method changes nothing.
        If cmbOtherSectionCode.Text = "393(1)-8(vi)" Or cmbOtherSectionCode.Text = "393(1)-8(vi)-Note 6" Then
            ' A placeholder PAN gets a fixed rate of 2 in both rate boxes and skips the table
            ' lookup.
            If CboDeducteePAN.Text = "PANNOTAVBL" Or CboDeducteePAN.Text = "PANINVALID" Or CboDeducteePAN.Text = "PANAPPLIED" Then
                txtOtherRateTDSAct.Text = 2
                txtOtherRateTDSOth.Text = 2
                SetZeroTaxRateControl()

            Else
                ' An empty SelectOption2 defaults all three option values to 1, because
                ' SelectOption2 is passed into the rate query.
                If SelectOption2 = "" Then
                    SelectOption2 = 1
                    SelectOption1 = 1
                    SelectOption = 1
                End If
                Dim drTxRate As OleDb.OleDbDataReader = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                ' Read moves to the first row; if the query returned nothing, the Else branch
                ' below zeroes every rate field.
                drTxRate.Read()
                If drTxRate.HasRows = True Then
                    dTxRate = drTxRate.Item("TaxRate")
                    dSurRate = drTxRate.Item("Surcharge")
                    dECessRate = drTxRate.Item("EducationCess")
                    dShecRate = drTxRate.Item("Shec")
                    dTaxRateCheck = drTxRate.Item("TaxRate")

                    txtOtherRateTDSAct.Text = drTxRate.Item("TaxRate")
                    ' Each IsClosed guard re-runs the same query and reads again, so the next Item
                    ' call has an open reader on the first row.
                    If drTxRate.IsClosed = True Then
                        drTxRate = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        drTxRate.Read()
                    End If
                    ' dTxRate is replaced by the date-adjusted rate, so the raw table value stored
                    ' above no longer holds.
                    dTxRate = GetCovid19Rates(Convert.ToDouble(drTxRate.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)

                    If drTxRate.IsClosed = True Then
                        drTxRate = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        drTxRate.Read()
                    End If
                    dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(drTxRate.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)

                    If drTxRate.IsClosed = True Then
                        drTxRate = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        drTxRate.Read()
                    End If
                    ' The box now shows the adjusted rate, overwriting the raw rate written a few
                    ' lines earlier.
                    txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(drTxRate.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)

                    If drTxRate.IsClosed = True Then
                        drTxRate = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        drTxRate.Read()
                    End If
                    txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text

                    ' CalcSurECSHEC sets OtherSC, OtherEC and OtherSHEC from the rate, and they
                    ' are copied to the boxes straight away.
                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text), "")
                    txtOtherRateSurchargeAct.Text = OtherSC
                    txtOtherRateECAct.Text = OtherEC
                    txtOtherRateSHECAct.Text = OtherSHEC
                Else
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                    txtOtherRateTDSOth.Text = 0
                End If
                ' The reader is closed only on this branch; the placeholder-PAN branch never opens
                ' one.
                drTxRate.Close()
            End If
        End If
    End Sub

#End Region
    ''' <summary>
    ''' Despite its name, this handles ValueChanged. IsDateChanged is set False while the handler
    ''' works, so setting DateTimePicker1.Value below raises the event again but returns at once. It
    ''' is set True again at the end, even after an exception.
    ''' </summary>
    Private Sub DateTimePicker1_CloseUp(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged
        Try
            If IsDateChanged = True Then
                Try
                    IsDateChanged = False
                    If DateTimePicker1.Value > DateTimePicker1.MaxDate Then Exit Sub
                    If DateTimePicker1.Value < DateTimePicker1.MinDate Then Exit Sub
                    ' A FinY of zero means no year is loaded, so the year bounds below could not
                    ' be built.
                    If FinY = 0 Then Exit Sub

                    If DateTimePicker1.Value = "12/12/2005" Then Exit Sub
                    ' A date after 31 March of FinY+1 is left as it is, while one before 1 April
                    ' of FinY is raised to that day. With FinY 2025, 15 March 2025 becomes 1 April
                    ' 2025.
                    If DateTimePicker1.Value > Convert.ToDateTime("31-03-" & FinY + 1) Then

                    ElseIf DateTimePicker1.Value < Convert.ToDateTime("1-04-" & FinY) Then
                        DateTimePicker1.Value = Convert.ToDateTime("1-04-" & FinY)
                    End If

                    ' DateTimePicker2 must follow, because Section194SRates reads it for the
                    ' date-based rate.
                    DateTimePicker2.Value = DateTimePicker1.Value
                    ObjTransaction.DateAmountPaid = DateTimePicker1.Value
                    monthcheck = DateTimePicker1.Value.Month
                    GetCertificateNumber()
                    ' Before the form is shown, the remarks handler and the OK-click recalculation
                    ' are skipped.
                    If IsFormShown = True Then
                        CmbRemarks_SelectedIndexChanging(sender, New Telerik.WinControls.UI.Data.PositionChangingCancelEventArgs(CmbRemarks.SelectedIndex))
                        PerformtlsBtnPanelOkClick()
                    End If
                    SetHideBtnOtherSelectOption("")
                Catch ex As Exception
                    Clslogger.LogInfo(ex)
                    Clslogger.LogInfo(ex.StackTrace)
                End Try
            End If
        Catch ex As Exception
            IsDateChanged = True
        End Try
        IsDateChanged = True
    End Sub
#Region "26QB"

    ''' <summary>
    ''' A key press in any of the four boxes marks the change as typed input, so TextChanged works
    ''' the rate out again from the amounts.
    ''' </summary>
    Private Sub TxtECessPres_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtSHECPres.KeyDown, TxtTDSPres.KeyDown, TxtSurPres.KeyDown, TxtECessPres.KeyDown
        AmountChangeFromPayment = False
    End Sub

    ''' <summary>
    ''' For 24Q only Calculate runs. Otherwise, typed input sets the rate to tax divided by amount
    ''' times 100: an amount of 50000 with tax of 1000 gives 2. A zero amount gives Infinity, or NaN
    ''' when the tax is also zero, and both end up as 0.
    ''' </summary>
    Private Sub TxtTDSPres_TextChanged(sender As Object, e As EventArgs) Handles TxtSHECPres.TextChanged, TxtTDSPres.TextChanged, TxtSurPres.TextChanged, TxtECessPres.TextChanged

        Dim CurrentForm As String = gCurrentFormCode
        If CurrentForm = "24Q" Then
            Calculate()
            Exit Sub
        End If
        Dim lAmt As Double
        Dim ltax As Double
        If AmountChangeFromPayment = False Then
            lAmt = Val(TxtPaymentAmt.Text)
            ltax = Val(TxtTDSPres.Text)
            txtOtherRateTDSOth.Text = IIf(Double.IsInfinity(Math.Round(Val(ltax / lAmt * 100), roundingPoints)), 0, Math.Round(Val(ltax / lAmt * 100), roundingPoints))
            If txtOtherRateTDSOth.Text = "NaN" Then
                txtOtherRateTDSOth.Text = "0"
            End If

        End If
        TxtPresChanged()

    End Sub

    ''' <summary>
    ''' The challan amount is refreshed only once the form is shown, which skips the changes made
    ''' while it loads.
    ''' </summary>
    Private Sub TextBox12_TextChanged(sender As Object, e As EventArgs) Handles TextBox12.TextChanged
        If IsFormShown = True Then
            GetFillchallanamount()


        End If
    End Sub



    ''' <summary>
    ''' CheckBox2 to CheckBox5 act as one choice, and the surcharge box is zeroed first. For 27EQ
    ''' after 2016, Budget201727EQChange is used with dTaxRateCheck. In every other case
    ''' CalcSurECSHEC runs before and after chkSurchargeCheck is set True. When all four are clear,
    ''' the surcharge is worked out again with chkSurchargeCheck off.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2.ToggleStateChanged
        txtOtherRateSurchargeAct.Text = 0
        If CheckBox2.Checked = True Then
            CheckBox3.Checked = False
            CheckBox4.Checked = False
            CheckBox5.Checked = False
            chkSurchargeCheck.Checked = False
            If FinY > 2016 And gCurrentFormCode = "27EQ" Then
                Budget201727EQChange(dTaxRateCheck)
            Else

                CalcSurECSHEC(CDbl(txtOtherRateTDSOth.Text), "")
                chkSurchargeCheck.Checked = True
                CalcSurECSHEC(CDbl(txtOtherRateTDSOth.Text), "")
            End If
        End If
        If CheckBox2.Checked = False And CheckBox3.Checked = False And CheckBox4.Checked = False And CheckBox5.Checked = False Then
            chkSurchargeCheck.Checked = False
            If FinY > 2016 And gCurrentFormCode = "27EQ" Then
                Budget201727EQChange(dTaxRateCheck)
            Else
                CalcSurECSHEC(CDbl(txtOtherRateTDSOth.Text), "")
            End If

        End If
        Calculate()
    End Sub
    ''' <summary>
    ''' Works the same way as the CheckBox2 handler, but has no 27EQ budget branch.
    ''' </summary>
    Private Sub CheckBox3_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox3.ToggleStateChanged
        txtOtherRateSurchargeAct.Text = 0
        If CheckBox3.Checked = True Then
            CheckBox2.Checked = False
            CheckBox4.Checked = False
            CheckBox5.Checked = False
            chkSurchargeCheck.Checked = False

            CalcSurECSHEC(CDbl(txtOtherRateTDSOth.Text), "")
            chkSurchargeCheck.Checked = True
            CalcSurECSHEC(CDbl(txtOtherRateTDSOth.Text), "")
        End If

        If CheckBox2.Checked = False And CheckBox3.Checked = False And CheckBox4.Checked = False And CheckBox5.Checked = False Then
            chkSurchargeCheck.Checked = False

            CalcSurECSHEC(CDbl(txtOtherRateTDSOth.Text), "")
        End If
        Calculate()
    End Sub

#End Region

    Private Sub BtnCreateEmp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnCreateEmp.Click

        ' The stored deductee id is cleared and saved before the master dialog opens.
        My.MySettings.Default.G_DeducteeID = ""
        My.MySettings.Default.Save()

        ' Disposing the default instance first makes VB build a new form for this dialog.
        ' FillDeductee then reloads the list so it picks up any change.
        FrmDeducteeMaster.Dispose()
        FrmDeducteeMaster.ShowInTaskbar = False
        FrmDeducteeMaster.FromTrans = True
        FrmDeducteeMaster.ShowDialog(Me)
        FillDeductee()

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Try
            FromSearchDeductee = False
            ' The form code reads 24QP only while the search dialog is open, and is set back to
            ' 24Q afterwards.
            If gCurrentFormCode = "24Q" Then
                gCurrentFormCode = "24QP"
            End If
            FrmSearchDeductee.OthSecCal26 = Me
            FrmSearchDeductee.ShowDialog(Me)
            ' FromSearchDeductee is set True only by a selection in the search dialog. The chosen
            ' id from settings is then applied and the name handler runs again.
            If FromSearchDeductee = True Then
                Me.ObjTransaction.Deducteeid = My.MySettings.Default.G_DeducteeID
                CboDeducteeCode.SelectedValue = My.MySettings.Default.G_DeducteeID
                CboDeDeducteeName_SelectedIndexChanged(sender, e)
            End If
            If gCurrentFormCode = "24QP" Then
                gCurrentFormCode = "24Q"
            End If
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Without a deductee name the salary dialog is never opened.
        If Len(CboDeDeducteeName.Text) > 0 Then
        Else
            ShowMessage("Please Select Employee First", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If
        My.MySettings.Default.G_DeducteeID = CboDeducteeCode.SelectedValue
        ' The salary form is picked by the first year threshold that gCurrentFinyear reaches. For
        ' example, 2025 opens the 2024 form and 2023 opens the 2021 form.
        If gCurrentFinyear >= 2026 Then
            FrmSalaryDetails2026.ShowDialog()
            FrmSalaryDetails2026.Close()
            FrmSalaryDetails2026.Dispose()
        ElseIf gCurrentFinyear >= 2024 Then
            FrmSalaryDetails2024.ShowDialog()
            FrmSalaryDetails2024.Close()
            FrmSalaryDetails2024.Dispose()
        ElseIf gCurrentFinyear >= 2023 Then
            FrmSalaryDetails2021.ShowDialog()
            FrmSalaryDetails2021.Close()
            FrmSalaryDetails2021.Dispose()
        ElseIf gCurrentFinyear >= 2018 Then
            FrmSalaryDetails2018.ShowDialog(Me)
            FrmSalaryDetails2018.Close()
            FrmSalaryDetails2018.Dispose()
        Else
            FrmSalaryDetails2013.ShowDialog(Me)
            FrmSalaryDetails2013.Close()
            FrmSalaryDetails2013.Dispose()
        End If
        ' Employee data is reloaded after the dialog closes, so that edits made in it are shown.
        GetEmployeeData()
    End Sub
End Class

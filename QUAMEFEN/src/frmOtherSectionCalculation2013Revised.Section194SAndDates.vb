' Works out TDS rates and related values for this deduction-entry form, and keeps the payment and
' deduction dates inside the financial year held in FinY. Section194SRates looks up the master
' rate for the selected section and fills the actual rate boxes, and CalcSurECSHEC supplies the
' surcharge and cess figures. Edits to the date picker, the present-amount boxes and the surcharge
' check boxes feed into the shared transaction object and into recalculation. The button handlers
' open the deductee master, search and salary dialogs, passing the chosen deductee ID between
' forms through My.Settings.G_DeducteeID. Option Compare Text makes every string comparison here
' case-insensitive, so "194s" matches "194S".
Option Compare Text

Imports System.Data.OleDb
Imports QUAMEFEN.modCommon
Imports DataAccessLayer.ClsDLDataManager
Imports DataAccessLayer.ClsDLTransaction
Imports ExcelLib.ExcelLib.ExportLib
Imports DataAccessLayer.ClsDLtdsdeposit
Imports GenerateSelectionQuary
Imports System.Diagnostics


Partial Public Class frmOtherSectionCalculation2013Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Runs only for sections 194S and 194SP. A PAN that holds one of the three placeholder values
    ''' gets a fixed rate of 2 with no lookup. Otherwise the master row for the section and FinY
    ''' sets the rate fields, and the raw TaxRate is then replaced by what GetCovid19Rates returns
    ''' for the deduction date in DateTimePicker2.
    ''' </summary>
    Sub Section194SRates()
        If cmbOtherSectionCode.Text = "194S" Or cmbOtherSectionCode.Text = "194SP" Then
            If CboDeducteePAN.Text = "PANNOTAVBL" Or CboDeducteePAN.Text = "PANINVALID" Or CboDeducteePAN.Text = "PANAPPLIED" Then
                txtOtherRateTDSAct.Text = 2
                txtOtherRateTDSOth.Text = 2
                SetZeroTaxRateControl()
                Exit Sub
            End If
            Dim myDR As OleDbDataReader = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
            ' Read moves to the first row before HasRows is tested, so the Item reads below use
            ' that first row.
            myDR.Read()
            If myDR.HasRows Then
                dTxRate = myDR.Item("TaxRate")
                dSurRate = myDR.Item("Surcharge")
                dECessRate = myDR.Item("EducationCess")
                dShecRate = myDR.Item("Shec")
                dTaxRateCheck = myDR.Item("TaxRate")
                txtOtherRateTDSAct.Text = myDR.Item("TaxRate")
                If myDR.IsClosed Then
                    ' Each GetCovid19Rates call is preceded by a check that reopens the reader, so
                    ' the next Item read still has a current row.
                    myDR = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                    myDR.Read()
                End If

                dTxRate = GetCovid19Rates(Convert.ToDouble(myDR.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                If myDR.IsClosed Then
                    myDR = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                    myDR.Read()
                End If

                dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(myDR.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                If myDR.IsClosed Then
                    myDR = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                    myDR.Read()
                End If
                txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(myDR.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)

                If myDR.IsClosed Then
                    myDR = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                    myDR.Read()
                End If

                ' The other rate is copied from the actual rate before surcharge and cess are
                ' derived, so both boxes start from the same adjusted rate.
                txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                txtOtherRateSurchargeAct.Text = OtherSC

                txtOtherRateECAct.Text = OtherEC

                txtOtherRateSHECAct.Text = OtherSHEC
            Else
                ' When no master row exists, every actual rate box and the other TDS rate are set
                ' to zero.
                txtOtherRateTDSAct.Text = 0
                txtOtherRateSurchargeAct.Text = 0
                txtOtherRateECAct.Text = 0
                txtOtherRateSHECAct.Text = 0
                txtOtherRateTDSOth.Text = 0
            End If

            myDR.Close()
        End If
    End Sub

    ''' <summary>
    ''' Closing the drop-down runs the same date logic as a keyboard edit, because the ValueChanged
    ''' handler is actually wired to KeyUp.
    ''' </summary>
    Private Sub DateTimePicker1_CloseUp(sender As Object, e As EventArgs) Handles DateTimePicker1.CloseUp
        DateTimePicker1_ValueChanged(sender, e)
    End Sub

    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.KeyUp
        Try
            If FinY = 0 Then
                Exit Sub
            End If

            ' The picker holding this particular date ends the handler with nothing changed.
            If DateTimePicker1.Value = CDate("12/12/2005") Then
                Exit Sub
            End If

            ' The year is computed before concatenation, because & binds more loosely than +.
            ' Dates after the year end are left alone, while earlier dates are raised to the
            ' start. For example, with FinY 2023, 15-Mar-2023 becomes 1-Apr-2023.
            If Convert.ToDateTime(DateTimePicker1.Value) > Convert.ToDateTime("31-03-" & FinY + 1) Then
            ElseIf DateTimePicker1.Value < Convert.ToDateTime("1-04-" & FinY) Then
                DateTimePicker1.Value = Convert.ToDateTime("1-04-" & FinY)
            End If

            ' The deduction date always follows the payment date, and both are stored on the
            ' transaction before the certificate number is fetched.
            DateTimePicker2.Value = DateTimePicker1.Value
            ObjTransactionRevised.DateAmountPaid = DateTimePicker1.Value
            monthcheck = DateTimePicker1.Value.Month
            ObjTransactionRevised.DateTaxDeducted = DateTimePicker2.Value
            GetCertificateNumber()

            SetHideBtnOtherSelectOption()

            ' Before the form is shown, the remarks and OK-panel logic is skipped. Afterwards it
            ' is run directly, using event arguments built from the current remarks index.
            If IsFormShown = True Then
                Dim e1 As Telerik.WinControls.UI.Data.PositionChangingCancelEventArgs = New Telerik.WinControls.UI.Data.PositionChangingCancelEventArgs(CmbRemarks.SelectedIndex)
                CmbRemarks_SelectedIndexChanging(sender, e1)
                PerformtlsBtnPanelOkClick()
            End If
        Catch ex As Exception
            Clslogger.LogInfo(ex)
            Clslogger.LogInfo(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' A key press in any present-amount box marks the change as typed by the user, so the
    ''' TextChanged handler recomputes the effective rate.
    ''' </summary>
    Private Sub TxtECessPres_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtSHECPres.KeyDown, TxtTDSPres.KeyDown, TxtSurPres.KeyDown, TxtECessPres.KeyDown
        AmountChangeFromPayment = False
    End Sub

    ''' <summary>
    ''' For form 24Q a full Calculate runs instead of the rate derivation. In every other case
    ''' TxtPresChanged runs after any rate update.
    ''' </summary>
    Private Sub TxtTDSPres_TextChanged(sender As Object, e As EventArgs) Handles TxtSHECPres.TextChanged, TxtTDSPres.TextChanged, TxtSurPres.TextChanged, TxtECessPres.TextChanged
        Dim x As String
        x = gCurrentFormCode
        Select Case x
            Case "24Q"

                Calculate()

            Case Else
                If Not AmountChangeFromPayment Then
                    Dim Amount, TdsAmount As Double

                    ' Val reads the leading number and gives 0 for an empty box, so a blank
                    ' payment reaches the zero case below.
                    Amount = Val(TxtPaymentAmt.Text)
                    TdsAmount = Val(TxtTDSPres.Text)

                    ' Effective rate is TDS as a percentage of payment, to 4 places; for example,
                    ' 1000 on 50000 gives 2. A zero payment gives NaN or infinity, which is
                    ' shown as 0.
                    txtOtherRateTDSOth.Text = Math.Round(Val((TdsAmount / Amount) * 100), 4)
                    If Amount = 0 Then
                        txtOtherRateTDSOth.Text = "0"
                    End If
                End If

                TxtPresChanged()

        End Select
    End Sub

    Private Sub TextBox12_TextChanged(sender As Object, e As EventArgs) Handles TextBox12.TextChanged
        GetFillchallanamount()
    End Sub

    ''' <summary>
    ''' Surcharge options act like radio buttons: checking one clears the other three, and setting
    ''' those raises their own handlers when their state changes. The surcharge flag is cleared and
    ''' recalculated, then set and recalculated, so the final figures reflect surcharge on.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2.ToggleStateChanged
        txtOtherRateSurchargeAct.Text = 0
        If CheckBox2.Checked = True Then
            CheckBox3.Checked = False
            CheckBox4.Checked = False
            CheckBox5.Checked = False

            chkSurchargeCheck.Checked = False
            CalcSurECSHEC(txtOtherRateTDSOth.Text)

            chkSurchargeCheck.Checked = True
            CalcSurECSHEC(txtOtherRateTDSOth.Text)


        End If
        ' With all four options unchecked, the surcharge flag is turned off and the figures are
        ' recalculated without it.
        If CheckBox2.Checked = False And CheckBox3.Checked = False And CheckBox4.Checked = False And CheckBox5.Checked = False Then
            chkSurchargeCheck.Checked = False
            CalcSurECSHEC(txtOtherRateTDSOth.Text)


        End If
        Calculate()
    End Sub

    ''' <summary>
    ''' Mirrors the CheckBox2 handler, with CheckBox3 as the selected option.
    ''' </summary>
    Private Sub CheckBox3_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox3.ToggleStateChanged
        txtOtherRateSurchargeAct.Text = 0
        If CheckBox3.Checked = True Then
            CheckBox2.Checked = False
            CheckBox4.Checked = False
            CheckBox5.Checked = False

            chkSurchargeCheck.Checked = False
            CalcSurECSHEC(txtOtherRateTDSOth.Text)
            chkSurchargeCheck.Checked = True
            CalcSurECSHEC(txtOtherRateTDSOth.Text)

        End If
        If CheckBox2.Checked = False And CheckBox3.Checked = False And CheckBox4.Checked = False And CheckBox5.Checked = False Then
            chkSurchargeCheck.Checked = False
            CalcSurECSHEC(txtOtherRateTDSOth.Text)


        End If
        Calculate()
    End Sub


    Private Sub BtnCreateEmp_Click(sender As Object, e As EventArgs) Handles BtnCreateEmp.Click
        ' The shared deductee ID is blanked both before and after the master dialog, so no ID from
        ' that dialog remains set. The deductee list is then refilled.
        My.Settings.G_DeducteeID = ""
        My.Settings.Save()
        Dim frmDeduMaste As New FrmDeducteeMasterRevised
        frmDeduMaste.ShowInTaskbar = False
        frmDeduMaste.FromTransRevised = True
        frmDeduMaste.ShowDialog(Me)
        frmDeduMaste.Dispose()
        My.Settings.G_DeducteeID = ""
        My.Settings.Save()
        FillDeductee()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Try
            ' The search dialog gets a reference to this form. The selection is applied only when
            ' FromSearchDeducteeRevised is true, taking the ID the dialog left in settings.
            FrmSearchDeducteeRevised.OthSecCalRevised = Me
            FrmSearchDeducteeRevised.ShowDialog(Me)
            If FromSearchDeducteeRevised = True Then
                ObjTransactionRevised.Deducteeid = My.Settings.G_DeducteeID
                CboDeducteeCode.SelectedValue = My.Settings.G_DeducteeID
            Else
                Exit Sub
            End If
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' A deductee name must be chosen first, because its code is written to settings for the
        ' salary dialog to use.
        If Len(CboDeDeducteeName.Text) > 0 Then
        Else
            ShowMessage("Please Select Employee First", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        My.Settings.G_DeducteeID = CboDeducteeCode.SelectedValue

        ' The first matching case wins. For example, year 2025 fails the first case and matches
        ' the second, opening the 2026 form. Years 2018 to 2023 use the 2018 form and earlier
        ' years use the 2013 form.
        Select Case gCurrentFinyear
            Case Is >= 2026
                FrmSalaryDetails2026Revised.ShowDialog(Me)
                FrmSalaryDetails2026Revised.Close()
                FrmSalaryDetails2026Revised.Dispose()
            Case Is >= 2024
                FrmSalaryDetails2026Revised.ShowDialog(Me)
                FrmSalaryDetails2026Revised.Close()
                FrmSalaryDetails2026Revised.Dispose()
            Case Is >= 2018
                FrmSalaryDetails2018Revised.ShowDialog(Me)
                FrmSalaryDetails2018Revised.Close()
                FrmSalaryDetails2018Revised.Dispose()
            Case Else
                FrmSalaryDetails2013Revised.ShowDialog(Me)
                FrmSalaryDetails2013Revised.Close()
                FrmSalaryDetails2013Revised.Dispose()
        End Select

        ' Employee data is reloaded after the dialog closes, so changes made there show up on this
        ' form.
        GetEmployeeData()

    End Sub

End Class

' Sets up section 194S TDS rates, keeps the payment dates and the TDS rate in step with what the
' user enters, and handles the surcharge check boxes and the deductee and salary-detail buttons of
' this form. Rates from the master table pass through the shared fields dTxRate and dTaxRateCheck
' and through GetCovid19Rates into the rate text boxes, and CalcSurECSHEC fills the surcharge and
' cess boxes from OtherSC, OtherEC and OtherSHEC. A key press clears AmountChangeFromPayment, so
' the TextChanged that follows treats the new TDS amount as typed by the user and recomputes the
' rate from it. The deductee buttons pass the chosen ID through My.Settings.G_DeducteeID. With
' Option Compare Text, string tests such as the section and PAN codes ignore case.
Option Compare Text
Imports System.Data.OleDb

Partial Public Class frmOtherSectionCalculation2013
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Does nothing unless the section is 194S or 194SP. A deductee with no valid PAN gets a fixed
    ''' 2 percent rate and no table lookup. Otherwise the rates come from the first
    ''' MasterOtherTaxRate row for the section and financial year.
    ''' </summary>
    Sub Section194SRates()
        If (Me.cmbOtherSectionCode.Text = "194S" Or Me.cmbOtherSectionCode.Text = "194SP") Then
            If (Me.CboDeducteePAN.Text = "PANNOTAVBL" Or Me.CboDeducteePAN.Text = "PANINVALID" Or Me.CboDeducteePAN.Text = "PANAPPLIED") Then
                Me.txtOtherRateTDSAct.Text = 2.0
                Me.txtOtherRateTDSOth.Text = 2.0
                SetZeroTaxRateControl()
            Else
                Dim st As String = DataAccessLayer.ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, "")
                Dim DataReader As OleDbDataReader = DataAccessLayer.ClsDLDataManager.getDataReader(st)
                ' Read moves to the first row. HasRows says whether the query returned anything,
                ' whether or not Read found a row.
                DataReader.Read()
                If DataReader.HasRows = True Then
                    dTxRate = CDbl(DataReader.Item("TaxRate"))
                    dSurRate = CDbl(DataReader.Item("Surcharge"))
                    dECessRate = CDbl(DataReader.Item("EducationCess"))
                    dShecRate = CDbl(DataReader.Item("Shec"))
                    dTaxRateCheck = CDbl(DataReader.Item("TaxRate"))
                    Me.txtOtherRateTDSAct.Text = DataReader.Item("TaxRate")
                    ' Before each read of TaxRate, the reader is reopened and advanced if it is
                    ' closed, so every GetCovid19Rates call below has a current row to read.
                    If (DataReader.IsClosed) Then
                        DataReader = DataAccessLayer.ClsDLDataManager.getDataReader(DataAccessLayer.ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        DataReader.Read()
                    End If
                    ' GetCovid19Rates takes the table rate, the section and the payment date in
                    ' DateTimePicker2. Its result replaces dTxRate and dTaxRateCheck and becomes
                    ' the displayed rate.
                    dTxRate = GetCovid19Rates(Convert.ToDouble(DataReader.Item("TaxRate")), Me.cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)

                    If (DataReader.IsClosed) Then
                        DataReader = DataAccessLayer.ClsDLDataManager.getDataReader(DataAccessLayer.ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        DataReader.Read()
                    End If
                    dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(DataReader.Item("TaxRate")), Me.cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)
                    If (DataReader.IsClosed) Then
                        DataReader = DataAccessLayer.ClsDLDataManager.getDataReader(DataAccessLayer.ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        DataReader.Read()
                    End If

                    Me.txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(DataReader.Item("TaxRate")), Me.cmbOtherSectionCode.Text, Me.DateTimePicker2.Value)
                    If (DataReader.IsClosed) Then
                        DataReader = DataAccessLayer.ClsDLDataManager.getDataReader(DataAccessLayer.ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", Me.cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        DataReader.Read()
                    End If

                    Me.txtOtherRateTDSOth.Text = Me.txtOtherRateTDSAct.Text

                    ' Surcharge, EC and SHEC are derived from the final TDS rate, so this must run
                    ' after the rate box is set.
                    CalcSurECSHEC(Val(Me.txtOtherRateTDSAct.Text), "")
                    Me.txtOtherRateSurchargeAct.Text = OtherSC
                    Me.txtOtherRateECAct.Text = OtherEC
                    Me.txtOtherRateSHECAct.Text = OtherSHEC
                Else
                    ' With no master row, all the rate boxes are cleared to zero.
                    Me.txtOtherRateTDSAct.Text = 0.0
                    Me.txtOtherRateSurchargeAct.Text = 0.0
                    Me.txtOtherRateECAct.Text = 0.0
                    Me.txtOtherRateSHECAct.Text = 0.0
                    Me.txtOtherRateTDSOth.Text = 0.0
                End If
                DataReader.Close()
            End If
        End If
    End Sub

    Private Sub DateTimePicker1_CloseUp(sender As Object, e As EventArgs) Handles DateTimePicker1.CloseUp
        DateTimePicker1_ValueChanged(sender, e)
    End Sub

    ''' <summary>
    ''' This handles TextChanged and is also called from CloseUp. Nothing happens before the
    ''' financial year is known or while the picker holds 12/12/2005.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.TextChanged
        Try


            If FinY = Nothing Then Exit Sub
            If DateTimePicker1.Value = CDate("12/12/2005") Then Exit Sub


            ' The year bounds are built as strings, and + binds tighter than &. With FinY 2024 the
            ' bounds are 1-04-2024 and 31-03-2025. A date before the start moves to 1-04-2024,
            ' while a date after the end is left as it is.
            If Convert.ToDateTime(DateTimePicker1.Value) > Convert.ToDateTime("31-03-" & FinY + 1) Then
            ElseIf DateTimePicker1.Value < Convert.ToDateTime("1-04-" & FinY) Then
                DateTimePicker1.Value = Convert.ToDateTime("1-04-" & FinY)
            End If

            ' DateTimePicker2 gets the same date, and Section194SRates reads the payment date from
            ' it.
            DateTimePicker2.Value = DateTimePicker1.Value

            ObjTransaction.DateAmountPaid = DateTimePicker1.Value
            monthcheck = Me.DateTimePicker1.Value.Month
            GetCertificateNumber()
            ' The remarks and OK-panel handlers are replayed only once the form is shown, so
            ' loading the form does not trigger them. Errors are logged, not shown.
            If IsFormShown = True Then
                Dim n As Telerik.WinControls.UI.Data.PositionChangingCancelEventArgs = New Telerik.WinControls.UI.Data.PositionChangingCancelEventArgs(CmbRemarks.SelectedIndex)
                CmbRemarks_SelectedIndexChanging(sender, n)
                PerformtlsBtnPanelOkClick()
            End If
            SetHideBtnOtherSelectOption("")

        Catch ex As Exception
            Clslogger.LogInfo(ex)
            Clslogger.LogInfo(ex.StackTrace)
        End Try
    End Sub

    Private Sub TxtECessPres_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtSHECPres.KeyDown, TxtTDSPres.KeyDown, TxtSurPres.KeyDown, TxtECessPres.KeyDown

        ' A key press in any of the four amount boxes marks the next text change as the user's
        ' own, so TxtTDSPres_TextChanged will recompute the rate.
        AmountChangeFromPayment = False

    End Sub


    Private Sub TxtTDSPres_TextChanged(sender As Object, e As EventArgs) Handles TxtSHECPres.TextChanged, TxtTDSPres.TextChanged, TxtSurPres.TextChanged, TxtECessPres.TextChanged

        ' For 24Q only Calculate runs. For other forms, a TDS amount typed by the user sets the
        ' rate: 200 TDS on a 10000 payment gives 2.
        Select Case gCurrentFormCode
            Case "24Q"
                Calculate()
            Case Else
                If AmountChangeFromPayment = False Then
                    Dim dPaymentAmt As Double = Val(Me.TxtPaymentAmt.Text)
                    Dim dTDSPres As Double = Val(Me.TxtTDSPres.Text)
                    ' A zero payment with non-zero TDS gives Infinity, which IIf turns into 0.
                    ' Zero over zero gives NaN, which passes this test and is caught below.
                    Me.txtOtherRateTDSOth.Text = IIf(Double.IsInfinity(Math.Round(Val(dTDSPres / dPaymentAmt * 100), roundingPoints)) = True, 0, Math.Round(Val(dTDSPres / dPaymentAmt * 100), roundingPoints))
                    If Me.txtOtherRateTDSOth.Text = "NaN" Then
                        Me.txtOtherRateTDSOth.Text = "0"
                    End If
                End If
                TxtPresChanged()
        End Select
    End Sub

    Private Sub TextBox12_TextChanged(sender As Object, e As EventArgs) Handles TextBox12.TextChanged

        ' The challan amount is refilled only after the form is shown.
        If Me.IsFormShown = True Then
            GetFillchallanamount()
        End If


    End Sub

    ''' <summary>
    ''' The surcharge box is reset first. Checking this box unchecks the other three so only one
    ''' stays on. For 27EQ after 2016 the budget routine sets the rates from dTaxRateCheck.
    ''' Otherwise CalcSurECSHEC runs once with the surcharge flag off and again with it on. CDbl
    ''' needs a numeric txtOtherRateTDSOth.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2.ToggleStateChanged
        Me.txtOtherRateSurchargeAct.Text = 0
        If CheckBox2.Checked = True Then
            CheckBox3.Checked = False
            CheckBox4.Checked = False
            CheckBox5.Checked = False
            chkSurchargeCheck.Checked = False
            If FinY > 2016 And gCurrentFormCode = "27EQ" Then
                Budget201727EQChange(dTaxRateCheck)
            Else
                CalcSurECSHEC(CDbl(Me.txtOtherRateTDSOth.Text), "")


                Me.chkSurchargeCheck.Checked = True

                CalcSurECSHEC(CDbl(Me.txtOtherRateTDSOth.Text), "")
            End If

        End If

        ' When none of the four boxes is checked, the surcharge flag is cleared and the rates are
        ' recomputed without it. Calculate always runs last.
        If CheckBox2.Checked = False And CheckBox3.Checked = False And CheckBox4.Checked = False And CheckBox5.Checked = False Then
            chkSurchargeCheck.Checked = False
            If FinY > 2016 And gCurrentFormCode = "27EQ" Then
                Budget201727EQChange(dTaxRateCheck)
            Else
                CalcSurECSHEC(CDbl(Me.txtOtherRateTDSOth.Text), "")
            End If

        End If
        Calculate()
    End Sub

    ''' <summary>
    ''' Works like CheckBox2 but has no 27EQ budget branch.
    ''' </summary>
    Private Sub CheckBox3_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox3.ToggleStateChanged
        Me.txtOtherRateSurchargeAct.Text = 0
        If CheckBox3.Checked = True Then
            CheckBox2.Checked = False
            CheckBox4.Checked = False
            CheckBox5.Checked = False
            chkSurchargeCheck.Checked = False

            CalcSurECSHEC(CDbl(Me.txtOtherRateTDSOth.Text), "")
            Me.chkSurchargeCheck.Checked = True

            CalcSurECSHEC(CDbl(Me.txtOtherRateTDSOth.Text), "")
        End If

        If CheckBox2.Checked = False And CheckBox3.Checked = False And CheckBox4.Checked = False And CheckBox5.Checked = False Then
            chkSurchargeCheck.Checked = False
            CalcSurECSHEC(CDbl(Me.txtOtherRateTDSOth.Text), "")
        End If
        Calculate()
    End Sub

    Private Sub BtnCreateEmp_Click(sender As Object, e As EventArgs) Handles BtnCreateEmp.Click
        ' The stored deductee ID is cleared and the default form instance is disposed, so the
        ' master form opens empty for a new entry. The deductee list is reloaded after it closes.
        My.Settings.G_DeducteeID = ""
        My.Settings.Save()
        FrmDeducteeMaster.Dispose()
        FrmDeducteeMaster.ShowInTaskbar = False
        FrmDeducteeMaster.FromTrans = True
        FrmDeducteeMaster.ShowDialog(Me)
        FillDeductee()
    End Sub
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        Try

            FromSearchDeductee = False

            ' While the search dialog is open, 24Q is switched to 24QP, and it is switched back
            ' afterwards. The dialog receives this form through OthSecCal.
            If gCurrentFormCode = "24Q" Then
                gCurrentFormCode = "24QP"
            End If

            FrmSearchDeductee.OthSecCal = Me

            FrmSearchDeductee.ShowDialog(Me)
            ' The ID saved in settings is applied only when FromSearchDeductee is True after the
            ' dialog closes, and the name-change handler then loads that deductee.
            If FromSearchDeductee = True Then

                Me.ObjTransaction.Deducteeid = My.Settings.G_DeducteeID
                Me.CboDeducteeCode.SelectedValue = My.Settings.G_DeducteeID

                CboDeDeducteeName_SelectedIndexChanged(sender, e)
            Else

            End If

            If gCurrentFormCode = "24QP" Then
                gCurrentFormCode = "24Q"
            End If
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim msg As String
        ' A deductee must be selected first, and its ID is passed to the salary form through
        ' settings.
        If Len(Me.CboDeDeducteeName.Text) > 0 Then
        Else
            msg = "Please Select Employee First"
            ShowMessage(msg, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            Return
        End If

        My.Settings.G_DeducteeID = Me.CboDeducteeCode.SelectedValue
        ' Cases are tested in order and the first match wins. 2025 opens FrmSalaryDetails2024,
        ' 2023 opens FrmSalaryDetails2021, and years before 2018 open FrmSalaryDetails2013.
        ' Employee data is reloaded after the dialog closes.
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

        GetEmployeeData()
    End Sub

End Class

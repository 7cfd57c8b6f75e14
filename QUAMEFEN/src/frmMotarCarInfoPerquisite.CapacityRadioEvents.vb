' Keeps ten repeated car rows of the motor-car perquisite form, suffixes 3 through 12, in step
' with their capacity radio buttons and driver check box. Each row has one handler wired to three
' CheckedChanged events. The handler first enables or disables the row's driver box and three
' amount boxes. Once IsFormLoaded is true, it also stores the three flags in the
' CarInfoPerquisiteDetails collections at the control suffix minus one, passes the row's amounts
' and flags with SelectionCombination to
' PerquisiteCalculation.CalculateMotorCarWithSelectionOption, writes the returned figures back to
' the row and calls SumOnForm.
Imports DataAccessLayer
Imports GenricClass

Partial Public Class frmMotarCarInfoPerquisite
    Inherits Telerik.WinControls.UI.RadForm

#Region " ======Code for Radio Group - NC Exceeds Checked ====== "

    ''' <summary>
    ''' Handler for row 3. It is wired to three CheckedChanged events, so it runs once for each of
    ''' those controls whose state changes, and a click that flips two of them runs the body twice;
    ''' each pass recomputes from the current control values and overwrites the previous results.
    ''' </summary>
    Private Sub DNExceeRadio3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
    DNExceeRadio3.CheckedChanged, ExceedsRadio3.CheckedChanged, DriverCheckBox3.CheckedChanged
        ' The row is active when either capacity radio is checked; only when both are unchecked
        ' are the driver box and the three amount boxes locked.
        If (DNExceeRadio3.Checked Or ExceedsRadio3.Checked) Then
            DriverCheckBox3.Enabled = True
            ' EnableDisableControl takes its mode as a string, and every call in this file passes
            ' exactly "Enabled" or "Disabled".
            EnableDisableControl(txtExpendiure3, "Enabled")
            EnableDisableControl(txtOfficialExpenditure3, "Enabled")
            EnableDisableControl(txtAmountRecovered3, "Enabled")
        Else
            ' Nothing here clears DriverCheckBox3.Checked, so a tick left in a locked box is still
            ' stored and passed to the calculation below.
            DriverCheckBox3.Enabled = False
            EnableDisableControl(txtExpendiure3, "Disabled")
            EnableDisableControl(txtOfficialExpenditure3, "Disabled")
            EnableDisableControl(txtAmountRecovered3, "Disabled")
        End If

        ' The enabling and disabling above happens even while the form is loading, but storing
        ' flags, calculating and totalling wait for IsFormLoaded, so CheckedChanged events raised
        ' while controls are first filled compute nothing.
        If Me.IsFormLoaded Then
            ' Each handler stores at its control suffix minus one: row 3 writes index 2 and row 12
            ' writes index 11. Both capacity flags are written, so an unchecked radio stores False
            ' rather than keeping an old True.
            CarInfoPerquisiteDetails.IsCarCapacityNotMoreThan1Pt6(2) = DNExceeRadio3.Checked
            CarInfoPerquisiteDetails.IsCarCapacityMoreThan1Pt6(2) = ExceedsRadio3.Checked
            CarInfoPerquisiteDetails.IsDriverProvided(2) = DriverCheckBox3.Checked

            Dim fngetCarResult As New DataAccessLayer.ClsSalaryCalculation.Perquisites.PerquisiteResults
            ' Every amount box is run through modCommon.CheckNumericValue before it is passed, and
            ' the expenditure and recovered boxes are read even when they are disabled. The flags
            ' go as ExceedsRadio3, DNExceeRadio3, DriverCheckBox3, with the first two swapped
            ' relative to the writes above, so keep this argument order when editing.
            fngetCarResult = PerquisiteCalculation.CalculateMotorCarWithSelectionOption(Me.SelectionCombination, _
                                                                               modCommon.CheckNumericValue(txtCostofCar3.Text), _
                                                                               modCommon.CheckNumericValue(txtHireCharges3.Text), _
                                                                               modCommon.CheckNumericValue(txtSalaryofDriver3.Text), _
                                                                               modCommon.CheckNumericValue(txtRunAndMaintain3.Text), _
                                                                               modCommon.CheckNumericValue(txtAmountRecovered3.Text), _
                                                                               modCommon.CheckNumericValue(txtExpendiure3.Text), _
                                                                               Me.ExceedsRadio3.Checked, _
                                                                               Me.DNExceeRadio3.Checked, _
                                                                               Me.DriverCheckBox3.Checked)

            ' ExemptedAmount fills both txtWearTear3 and, two lines down, txtOfficialExpenditure3,
            ' so any figure typed into txtOfficialExpenditure3 is replaced on every recalculation.
            txtWearTear3.Text = CStr(fngetCarResult.ExemptedAmount)
            ' TaxableAmount is shown as the row's perquisite value.
            txtValueofPerquisite3.Text = CStr(fngetCarResult.TaxableAmount)
            txtOfficialExpenditure3.Text = CStr(fngetCarResult.ExemptedAmount)

            ' Totals run last, after all three result boxes for this row hold the new figures.
            SumOnForm()
        End If
    End Sub
    ''' <summary>
    ''' Handler for row 4, using the same steps as row 3 with the ...4 controls and index 3. Each of
    ''' the ten rows repeats this body instead of calling a shared routine, so a change to the flow
    ''' has to be copied into every handler.
    ''' </summary>
    Private Sub DNExceeRadio4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
    DNExceeRadio4.CheckedChanged, ExceedsRadio4.CheckedChanged, DriverCheckBox4.CheckedChanged
        ' Worked case: ExceedsRadio4 checked and DNExceeRadio4 unchecked gives True Or False =
        ' True, so DriverCheckBox4 and the expenditure, official expenditure and recovered boxes
        ' become editable.
        If (DNExceeRadio4.Checked Or ExceedsRadio4.Checked) Then
            DriverCheckBox4.Enabled = True
            EnableDisableControl(txtExpendiure4, "Enabled")
            EnableDisableControl(txtOfficialExpenditure4, "Enabled")
            EnableDisableControl(txtAmountRecovered4, "Enabled")
        Else
            ' With neither capacity radio checked, the driver box is greyed out but keeps whatever
            ' tick it had.
            DriverCheckBox4.Enabled = False
            EnableDisableControl(txtExpendiure4, "Disabled")
            EnableDisableControl(txtOfficialExpenditure4, "Disabled")
            EnableDisableControl(txtAmountRecovered4, "Disabled")
        End If

        ' No work is done during load; the lock state above is still applied.
        If Me.IsFormLoaded Then
            ' Row 4 maps to index 3 in all three collections.
            CarInfoPerquisiteDetails.IsCarCapacityNotMoreThan1Pt6(3) = DNExceeRadio4.Checked
            CarInfoPerquisiteDetails.IsCarCapacityMoreThan1Pt6(3) = ExceedsRadio4.Checked
            CarInfoPerquisiteDetails.IsDriverProvided(3) = DriverCheckBox4.Checked

            Dim fngetCarResult As New DataAccessLayer.ClsSalaryCalculation.Perquisites.PerquisiteResults
            ' Six amounts are passed from row 4 in a fixed order: cost of car, hire charges,
            ' driver salary, running and maintenance, amount recovered, expenditure. All six go
            ' through the same CheckNumericValue conversion, so swapping two of them would pass
            ' the wrong figure without any compile error.
            fngetCarResult = PerquisiteCalculation.CalculateMotorCarWithSelectionOption(Me.SelectionCombination, _
                                                                               modCommon.CheckNumericValue(txtCostofCar4.Text), _
                                                                               modCommon.CheckNumericValue(txtHireCharges4.Text), _
                                                                               modCommon.CheckNumericValue(txtSalaryofDriver4.Text), _
                                                                               modCommon.CheckNumericValue(txtRunAndMaintain4.Text), _
                                                                               modCommon.CheckNumericValue(txtAmountRecovered4.Text), _
                                                                               modCommon.CheckNumericValue(txtExpendiure4.Text), _
                                                                               Me.ExceedsRadio4.Checked, _
                                                                               Me.DNExceeRadio4.Checked, _
                                                                               Me.DriverCheckBox4.Checked)
            ' The same exempt figure is shown twice for this row, in txtWearTear4 and
            ' txtOfficialExpenditure4.
            txtWearTear4.Text = CStr(fngetCarResult.ExemptedAmount)
            txtValueofPerquisite4.Text = CStr(fngetCarResult.TaxableAmount)
            txtOfficialExpenditure4.Text = CStr(fngetCarResult.ExemptedAmount)

            ' Form totals are recalculated from the refreshed row.
            SumOnForm()
        End If
    End Sub
    ''' <summary>
    ''' Handler for row 5, index 4, triggered when DNExceeRadio5, ExceedsRadio5 or DriverCheckBox5
    ''' changes.
    ''' </summary>
    Private Sub DNExceeRadio5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
    DNExceeRadio5.CheckedChanged, ExceedsRadio5.CheckedChanged, DriverCheckBox5.CheckedChanged
        ' Editability depends only on the two capacity radios; ticking or unticking
        ' DriverCheckBox5 reruns the handler but cannot unlock the row by itself.
        If (DNExceeRadio5.Checked Or ExceedsRadio5.Checked) Then
            DriverCheckBox5.Enabled = True
            EnableDisableControl(txtExpendiure5, "Enabled")
            EnableDisableControl(txtOfficialExpenditure5, "Enabled")
            EnableDisableControl(txtAmountRecovered5, "Enabled")
        Else
            DriverCheckBox5.Enabled = False
            EnableDisableControl(txtExpendiure5, "Disabled")
            EnableDisableControl(txtOfficialExpenditure5, "Disabled")
            EnableDisableControl(txtAmountRecovered5, "Disabled")
        End If

        ' Flags and figures for row 5 are saved and recomputed only once the form has finished
        ' loading.
        If Me.IsFormLoaded Then
            ' Row 5 uses index 4.
            CarInfoPerquisiteDetails.IsCarCapacityNotMoreThan1Pt6(4) = DNExceeRadio5.Checked
            CarInfoPerquisiteDetails.IsCarCapacityMoreThan1Pt6(4) = ExceedsRadio5.Checked
            CarInfoPerquisiteDetails.IsDriverProvided(4) = DriverCheckBox5.Checked

            Dim fngetCarResult As New DataAccessLayer.ClsSalaryCalculation.Perquisites.PerquisiteResults
            ' SelectionCombination is read at call time, so the result reflects its value at the
            ' moment this row's control changed.
            fngetCarResult = PerquisiteCalculation.CalculateMotorCarWithSelectionOption(Me.SelectionCombination, _
                                                                              modCommon.CheckNumericValue(txtCostofCar5.Text), _
                                                                              modCommon.CheckNumericValue(txtHireCharges5.Text), _
                                                                              modCommon.CheckNumericValue(txtSalaryofDriver5.Text), _
                                                                              modCommon.CheckNumericValue(txtRunAndMaintain5.Text), _
                                                                              modCommon.CheckNumericValue(txtAmountRecovered5.Text), _
                                                                              modCommon.CheckNumericValue(txtExpendiure5.Text), _
                                                                              Me.ExceedsRadio5.Checked, _
                                                                              Me.DNExceeRadio5.Checked, _
                                                                              Me.DriverCheckBox5.Checked)
            txtWearTear5.Text = CStr(fngetCarResult.ExemptedAmount)
            txtValueofPerquisite5.Text = CStr(fngetCarResult.TaxableAmount)
            txtOfficialExpenditure5.Text = CStr(fngetCarResult.ExemptedAmount)
            ' Totals follow the three writes above, so they include row 5's new figures.
            SumOnForm()
        End If
    End Sub
    ''' <summary>
    ''' Handler for row 6, using the controls ending in 6 and index 5.
    ''' </summary>
    Private Sub DNExceeRadio6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
    DNExceeRadio6.CheckedChanged, ExceedsRadio6.CheckedChanged, DriverCheckBox6.CheckedChanged
        ' Example: if DNExceeRadio6 and ExceedsRadio6 are both unchecked, False Or False = False,
        ' so the Else branch locks DriverCheckBox6 and the three amount boxes.
        If (DNExceeRadio6.Checked Or ExceedsRadio6.Checked) Then
            DriverCheckBox6.Enabled = True
            EnableDisableControl(txtExpendiure6, "Enabled")
            EnableDisableControl(txtOfficialExpenditure6, "Enabled")
            EnableDisableControl(txtAmountRecovered6, "Enabled")
        Else
            DriverCheckBox6.Enabled = False
            EnableDisableControl(txtExpendiure6, "Disabled")
            EnableDisableControl(txtOfficialExpenditure6, "Disabled")
            EnableDisableControl(txtAmountRecovered6, "Disabled")
        End If

        ' Skipped during load; only the lock state above is applied then.
        If Me.IsFormLoaded Then
            ' Index 5 holds row 6 in each of the three collections.
            CarInfoPerquisiteDetails.IsCarCapacityNotMoreThan1Pt6(5) = DNExceeRadio6.Checked
            CarInfoPerquisiteDetails.IsCarCapacityMoreThan1Pt6(5) = ExceedsRadio6.Checked
            CarInfoPerquisiteDetails.IsDriverProvided(5) = DriverCheckBox6.Checked

            Dim fngetCarResult As New DataAccessLayer.ClsSalaryCalculation.Perquisites.PerquisiteResults
            ' Amounts come from the row 6 boxes after CheckNumericValue, and the flags follow as
            ' ExceedsRadio6, DNExceeRadio6, DriverCheckBox6.
            fngetCarResult = PerquisiteCalculation.CalculateMotorCarWithSelectionOption(Me.SelectionCombination, _
                                                                             modCommon.CheckNumericValue(txtCostofCar6.Text), _
                                                                             modCommon.CheckNumericValue(txtHireCharges6.Text), _
                                                                             modCommon.CheckNumericValue(txtSalaryofDriver6.Text), _
                                                                             modCommon.CheckNumericValue(txtRunAndMaintain6.Text), _
                                                                             modCommon.CheckNumericValue(txtAmountRecovered6.Text), _
                                                                             modCommon.CheckNumericValue(txtExpendiure6.Text), _
                                                                             Me.ExceedsRadio6.Checked, _
                                                                             Me.DNExceeRadio6.Checked, _
                                                                             Me.DriverCheckBox6.Checked)
            ' ExemptedAmount goes to both txtWearTear6 and txtOfficialExpenditure6; TaxableAmount
            ' goes to txtValueofPerquisite6.
            txtWearTear6.Text = CStr(fngetCarResult.ExemptedAmount)
            txtValueofPerquisite6.Text = CStr(fngetCarResult.TaxableAmount)
            txtOfficialExpenditure6.Text = CStr(fngetCarResult.ExemptedAmount)
            SumOnForm()
        End If
    End Sub
    ''' <summary>
    ''' Handler for row 7, index 6.
    ''' </summary>
    Private Sub DNExceeRadio7_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
    DNExceeRadio7.CheckedChanged, ExceedsRadio7.CheckedChanged, DriverCheckBox7.CheckedChanged
        ' Either radio checked unlocks the row, and the driver box is editable only in that case.
        If (DNExceeRadio7.Checked Or ExceedsRadio7.Checked) Then
            DriverCheckBox7.Enabled = True
            EnableDisableControl(txtExpendiure7, "Enabled")
            EnableDisableControl(txtOfficialExpenditure7, "Enabled")
            EnableDisableControl(txtAmountRecovered7, "Enabled")
        Else
            DriverCheckBox7.Enabled = False
            EnableDisableControl(txtExpendiure7, "Disabled")
            EnableDisableControl(txtOfficialExpenditure7, "Disabled")
            EnableDisableControl(txtAmountRecovered7, "Disabled")
        End If

        ' Until IsFormLoaded is set, nothing below runs, so the collections and result boxes for
        ' row 7 are left untouched.
        If Me.IsFormLoaded Then
            ' Worked case: DNExceeRadio7 checked, ExceedsRadio7 unchecked and DriverCheckBox7
            ' ticked store True, False and True at index 6 of the three collections.
            CarInfoPerquisiteDetails.IsCarCapacityNotMoreThan1Pt6(6) = DNExceeRadio7.Checked
            CarInfoPerquisiteDetails.IsCarCapacityMoreThan1Pt6(6) = ExceedsRadio7.Checked
            CarInfoPerquisiteDetails.IsDriverProvided(6) = DriverCheckBox7.Checked

            Dim fngetCarResult As New DataAccessLayer.ClsSalaryCalculation.Perquisites.PerquisiteResults
            ' The same three booleans are passed here directly from the controls rather than read
            ' back from the collections.
            fngetCarResult = PerquisiteCalculation.CalculateMotorCarWithSelectionOption(Me.SelectionCombination, _
                                                                            modCommon.CheckNumericValue(txtCostofCar7.Text), _
                                                                            modCommon.CheckNumericValue(txtHireCharges7.Text), _
                                                                            modCommon.CheckNumericValue(txtSalaryofDriver7.Text), _
                                                                            modCommon.CheckNumericValue(txtRunAndMaintain7.Text), _
                                                                            modCommon.CheckNumericValue(txtAmountRecovered7.Text), _
                                                                            modCommon.CheckNumericValue(txtExpendiure7.Text), _
                                                                            Me.ExceedsRadio7.Checked, _
                                                                            Me.DNExceeRadio7.Checked, _
                                                                            Me.DriverCheckBox7.Checked)
            txtWearTear7.Text = CStr(fngetCarResult.ExemptedAmount)
            txtValueofPerquisite7.Text = CStr(fngetCarResult.TaxableAmount)
            txtOfficialExpenditure7.Text = CStr(fngetCarResult.ExemptedAmount)
            ' Form totals are refreshed after row 7's boxes change.
            SumOnForm()
        End If
    End Sub
    ''' <summary>
    ''' Handler for row 8, index 7, with the same body as the rows before it.
    ''' </summary>
    Private Sub DNExceeRadio8_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
    DNExceeRadio8.CheckedChanged, ExceedsRadio8.CheckedChanged, DriverCheckBox8.CheckedChanged
        If (DNExceeRadio8.Checked Or ExceedsRadio8.Checked) Then
            DriverCheckBox8.Enabled = True
            EnableDisableControl(txtExpendiure8, "Enabled")
            EnableDisableControl(txtOfficialExpenditure8, "Enabled")
            EnableDisableControl(txtAmountRecovered8, "Enabled")
        Else
            DriverCheckBox8.Enabled = False
            EnableDisableControl(txtExpendiure8, "Disabled")
            EnableDisableControl(txtOfficialExpenditure8, "Disabled")
            EnableDisableControl(txtAmountRecovered8, "Disabled")
        End If

        ' The calculation is tied to the load flag, so filling the row at startup does not trigger
        ' it.
        If Me.IsFormLoaded Then
            ' Row 8 stores at index 7.
            CarInfoPerquisiteDetails.IsCarCapacityNotMoreThan1Pt6(7) = DNExceeRadio8.Checked
            CarInfoPerquisiteDetails.IsCarCapacityMoreThan1Pt6(7) = ExceedsRadio8.Checked
            CarInfoPerquisiteDetails.IsDriverProvided(7) = DriverCheckBox8.Checked

            Dim fngetCarResult As New DataAccessLayer.ClsSalaryCalculation.Perquisites.PerquisiteResults
            ' Only ExemptedAmount and TaxableAmount are used from the returned PerquisiteResults.
            fngetCarResult = PerquisiteCalculation.CalculateMotorCarWithSelectionOption(Me.SelectionCombination, _
                                                                            modCommon.CheckNumericValue(txtCostofCar8.Text), _
                                                                            modCommon.CheckNumericValue(txtHireCharges8.Text), _
                                                                            modCommon.CheckNumericValue(txtSalaryofDriver8.Text), _
                                                                            modCommon.CheckNumericValue(txtRunAndMaintain8.Text), _
                                                                            modCommon.CheckNumericValue(txtAmountRecovered8.Text), _
                                                                            modCommon.CheckNumericValue(txtExpendiure8.Text), _
                                                                            Me.ExceedsRadio8.Checked, _
                                                                            Me.DNExceeRadio8.Checked, _
                                                                            Me.DriverCheckBox8.Checked)
            ' txtWearTear8 and txtOfficialExpenditure8 both receive ExemptedAmount.
            txtWearTear8.Text = CStr(fngetCarResult.ExemptedAmount)
            txtValueofPerquisite8.Text = CStr(fngetCarResult.TaxableAmount)
            txtOfficialExpenditure8.Text = CStr(fngetCarResult.ExemptedAmount)
            ' Totals are recalculated once row 8 is updated.
            SumOnForm()
        End If
    End Sub
    ''' <summary>
    ''' Handler for row 9, index 8.
    ''' </summary>
    Private Sub DNExceeRadio9_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
    DNExceeRadio9.CheckedChanged, ExceedsRadio9.CheckedChanged, DriverCheckBox9.CheckedChanged
        ' As in every row, the Or of the two radios decides the lock state.
        If (DNExceeRadio9.Checked Or ExceedsRadio9.Checked) Then
            DriverCheckBox9.Enabled = True
            EnableDisableControl(txtExpendiure9, "Enabled")
            EnableDisableControl(txtOfficialExpenditure9, "Enabled")
            EnableDisableControl(txtAmountRecovered9, "Enabled")
        Else
            DriverCheckBox9.Enabled = False
            EnableDisableControl(txtExpendiure9, "Disabled")
            EnableDisableControl(txtOfficialExpenditure9, "Disabled")
            EnableDisableControl(txtAmountRecovered9, "Disabled")
        End If

        ' No flags are saved and nothing is calculated until the form reports it has loaded.
        If Me.IsFormLoaded Then
            ' Row 9 maps to index 8; a wrong index here would overwrite another row's flags.
            CarInfoPerquisiteDetails.IsCarCapacityNotMoreThan1Pt6(8) = DNExceeRadio9.Checked
            CarInfoPerquisiteDetails.IsCarCapacityMoreThan1Pt6(8) = ExceedsRadio9.Checked
            CarInfoPerquisiteDetails.IsDriverProvided(8) = DriverCheckBox9.Checked

            Dim fngetCarResult As New DataAccessLayer.ClsSalaryCalculation.Perquisites.PerquisiteResults
            ' Row 9's six amounts and three flags feed the shared calculation, together with
            ' SelectionCombination.
            fngetCarResult = PerquisiteCalculation.CalculateMotorCarWithSelectionOption(Me.SelectionCombination, _
                                                                            modCommon.CheckNumericValue(txtCostofCar9.Text), _
                                                                            modCommon.CheckNumericValue(txtHireCharges9.Text), _
                                                                            modCommon.CheckNumericValue(txtSalaryofDriver9.Text), _
                                                                            modCommon.CheckNumericValue(txtRunAndMaintain9.Text), _
                                                                            modCommon.CheckNumericValue(txtAmountRecovered9.Text), _
                                                                            modCommon.CheckNumericValue(txtExpendiure9.Text), _
                                                                            Me.ExceedsRadio9.Checked, _
                                                                            Me.DNExceeRadio9.Checked, _
                                                                            Me.DriverCheckBox9.Checked)
            ' The three result boxes are updated from the returned amounts before the totals.
            txtWearTear9.Text = CStr(fngetCarResult.ExemptedAmount)
            txtValueofPerquisite9.Text = CStr(fngetCarResult.TaxableAmount)
            txtOfficialExpenditure9.Text = CStr(fngetCarResult.ExemptedAmount)
            SumOnForm()
        End If
    End Sub
    ''' <summary>
    ''' Handler for row 10, index 9.
    ''' </summary>
    Private Sub DNExceeRadio10_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
    DNExceeRadio10.CheckedChanged, ExceedsRadio10.CheckedChanged, DriverCheckBox10.CheckedChanged
        If (DNExceeRadio10.Checked Or ExceedsRadio10.Checked) Then
            DriverCheckBox10.Enabled = True
            EnableDisableControl(txtExpendiure10, "Enabled")
            EnableDisableControl(txtOfficialExpenditure10, "Enabled")
            EnableDisableControl(txtAmountRecovered10, "Enabled")
        Else
            ' When the row is locked, any tick in DriverCheckBox10 is left in place.
            DriverCheckBox10.Enabled = False
            EnableDisableControl(txtExpendiure10, "Disabled")
            EnableDisableControl(txtOfficialExpenditure10, "Disabled")
            EnableDisableControl(txtAmountRecovered10, "Disabled")
        End If
        ' IsFormLoaded is checked before the shared collections are touched.
        If Me.IsFormLoaded Then
            ' Index 9 holds row 10.
            CarInfoPerquisiteDetails.IsCarCapacityNotMoreThan1Pt6(9) = DNExceeRadio10.Checked
            CarInfoPerquisiteDetails.IsCarCapacityMoreThan1Pt6(9) = ExceedsRadio10.Checked
            CarInfoPerquisiteDetails.IsDriverProvided(9) = DriverCheckBox10.Checked

            Dim fngetCarResult As New DataAccessLayer.ClsSalaryCalculation.Perquisites.PerquisiteResults
            ' Inputs come only from row 10's own boxes and radios; no other row is read.
            fngetCarResult = PerquisiteCalculation.CalculateMotorCarWithSelectionOption(Me.SelectionCombination, _
                                                                            modCommon.CheckNumericValue(txtCostofCar10.Text), _
                                                                            modCommon.CheckNumericValue(txtHireCharges10.Text), _
                                                                            modCommon.CheckNumericValue(txtSalaryofDriver10.Text), _
                                                                            modCommon.CheckNumericValue(txtRunAndMaintain10.Text), _
                                                                            modCommon.CheckNumericValue(txtAmountRecovered10.Text), _
                                                                            modCommon.CheckNumericValue(txtExpendiure10.Text), _
                                                                            Me.ExceedsRadio10.Checked, _
                                                                            Me.DNExceeRadio10.Checked, _
                                                                            Me.DriverCheckBox10.Checked)
            ' txtOfficialExpenditure10 is overwritten with ExemptedAmount, the same value as
            ' txtWearTear10.
            txtWearTear10.Text = CStr(fngetCarResult.ExemptedAmount)
            txtValueofPerquisite10.Text = CStr(fngetCarResult.TaxableAmount)
            txtOfficialExpenditure10.Text = CStr(fngetCarResult.ExemptedAmount)
            SumOnForm()
        End If
    End Sub
    ''' <summary>
    ''' Handler for row 11, index 10.
    ''' </summary>
    Private Sub DNExceeRadio11_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
    DNExceeRadio11.CheckedChanged, ExceedsRadio11.CheckedChanged, DriverCheckBox11.CheckedChanged
        ' Unlocking row 11 needs one of its two capacity radios to be checked.
        If (DNExceeRadio11.Checked Or ExceedsRadio11.Checked) Then
            DriverCheckBox11.Enabled = True
            EnableDisableControl(txtExpendiure11, "Enabled")
            EnableDisableControl(txtOfficialExpenditure11, "Enabled")
            EnableDisableControl(txtAmountRecovered11, "Enabled")
        Else
            DriverCheckBox11.Enabled = False
            EnableDisableControl(txtExpendiure11, "Disabled")
            EnableDisableControl(txtOfficialExpenditure11, "Disabled")
            EnableDisableControl(txtAmountRecovered11, "Disabled")
        End If

        ' Row 11's data is stored and recomputed only after load.
        If Me.IsFormLoaded Then
            ' Index 10 holds row 11.
            CarInfoPerquisiteDetails.IsCarCapacityNotMoreThan1Pt6(10) = DNExceeRadio11.Checked
            CarInfoPerquisiteDetails.IsCarCapacityMoreThan1Pt6(10) = ExceedsRadio11.Checked
            CarInfoPerquisiteDetails.IsDriverProvided(10) = DriverCheckBox11.Checked

            Dim fngetCarResult As New DataAccessLayer.ClsSalaryCalculation.Perquisites.PerquisiteResults
            ' Arguments follow the same fixed order as every other row: selection, six amounts,
            ' then ExceedsRadio11, DNExceeRadio11, DriverCheckBox11.
            fngetCarResult = PerquisiteCalculation.CalculateMotorCarWithSelectionOption(Me.SelectionCombination, _
                                                                         modCommon.CheckNumericValue(txtCostofCar11.Text), _
                                                                         modCommon.CheckNumericValue(txtHireCharges11.Text), _
                                                                         modCommon.CheckNumericValue(txtSalaryofDriver11.Text), _
                                                                         modCommon.CheckNumericValue(txtRunAndMaintain11.Text), _
                                                                         modCommon.CheckNumericValue(txtAmountRecovered11.Text), _
                                                                         modCommon.CheckNumericValue(txtExpendiure11.Text), _
                                                                         Me.ExceedsRadio11.Checked, _
                                                                         Me.DNExceeRadio11.Checked, _
                                                                         Me.DriverCheckBox11.Checked)
            ' The exempt and taxable amounts are written back to row 11.
            txtWearTear11.Text = CStr(fngetCarResult.ExemptedAmount)
            txtValueofPerquisite11.Text = CStr(fngetCarResult.TaxableAmount)
            txtOfficialExpenditure11.Text = CStr(fngetCarResult.ExemptedAmount)
            ' After this call, the form totals include row 11's new figures.
            SumOnForm()
        End If
    End Sub
    ''' <summary>
    ''' Handler for the last row, 12, which uses index 11, the highest index any handler here
    ''' writes.
    ''' </summary>
    Private Sub DNExceeRadio12_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
    DNExceeRadio12.CheckedChanged, ExceedsRadio12.CheckedChanged, DriverCheckBox12.CheckedChanged
        ' The same lock rule as the other rows, applied to the ...12 controls.
        If (DNExceeRadio12.Checked Or ExceedsRadio12.Checked) Then
            DriverCheckBox12.Enabled = True
            EnableDisableControl(txtExpendiure12, "Enabled")
            EnableDisableControl(txtOfficialExpenditure12, "Enabled")
            EnableDisableControl(txtAmountRecovered12, "Enabled")
        Else
            DriverCheckBox12.Enabled = False
            EnableDisableControl(txtExpendiure12, "Disabled")
            EnableDisableControl(txtOfficialExpenditure12, "Disabled")
            EnableDisableControl(txtAmountRecovered12, "Disabled")
        End If

        ' Saving and recalculation for row 12 wait for IsFormLoaded.
        If Me.IsFormLoaded Then
            ' Row 12 uses index 11, so each of the three collections must reach index 11 for these
            ' writes to succeed.
            CarInfoPerquisiteDetails.IsCarCapacityNotMoreThan1Pt6(11) = DNExceeRadio12.Checked
            CarInfoPerquisiteDetails.IsCarCapacityMoreThan1Pt6(11) = ExceedsRadio12.Checked
            CarInfoPerquisiteDetails.IsDriverProvided(11) = DriverCheckBox12.Checked

            Dim fngetCarResult As New DataAccessLayer.ClsSalaryCalculation.Perquisites.PerquisiteResults
            ' Row 12's amounts and flags are passed with SelectionCombination.
            fngetCarResult = PerquisiteCalculation.CalculateMotorCarWithSelectionOption(Me.SelectionCombination, _
                                                                         modCommon.CheckNumericValue(txtCostofCar12.Text), _
                                                                         modCommon.CheckNumericValue(txtHireCharges12.Text), _
                                                                         modCommon.CheckNumericValue(txtSalaryofDriver12.Text), _
                                                                         modCommon.CheckNumericValue(txtRunAndMaintain12.Text), _
                                                                         modCommon.CheckNumericValue(txtAmountRecovered12.Text), _
                                                                         modCommon.CheckNumericValue(txtExpendiure12.Text), _
                                                                         Me.ExceedsRadio12.Checked, _
                                                                         Me.DNExceeRadio12.Checked, _
                                                                         Me.DriverCheckBox12.Checked)
            ' The results go to txtWearTear12, txtValueofPerquisite12 and
            ' txtOfficialExpenditure12.
            txtWearTear12.Text = CStr(fngetCarResult.ExemptedAmount)
            txtValueofPerquisite12.Text = CStr(fngetCarResult.TaxableAmount)
            txtOfficialExpenditure12.Text = CStr(fngetCarResult.ExemptedAmount)
            ' The form totals are refreshed after row 12 changes.
            SumOnForm()
        End If
    End Sub

#End Region

End Class

' Loads one saved set of motor-car perquisite details into the form's twelve fixed rows of
' controls. FreeTransportInfoFill builds a new details object from the form's ParentRefID, the
' current user ID in My.Settings and PerquisiteName, and stores it in the shared
' CarInfoPerquisiteDetails field. It then copies indexes 0 through 11 of that object's indexed
' properties into the row whose number is one higher. Each row sets two capacity radios and a
' driver check box, then fills its text boxes, sending one cost value to either a hire-charges box
' or a cost-of-car box. SumOnForm is called last, after every row is written.
Partial Public Class frmMotarCarInfoPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Each call replaces CarInfoPerquisiteDetails and rewrites every control it touches. The
    ''' hire/cost branch in each row writes only one of its two boxes, so the other box keeps its
    ''' current text, whether that came from an earlier call or from the user.
    ''' </summary>
    Public Sub FreeTransportInfoFill()
        ' The field is assigned before any control is touched, so every read below comes from this
        ' one new object. Other code in the partial class that uses CarInfoPerquisiteDetails after
        ' this call sees the same data the controls were filled from. What the three leading
        ' values and the final False select is decided inside the constructor.
        CarInfoPerquisiteDetails = New DataAccessLayer.ClsClientMotorCarInfoPerquisiteDetails2021(ParentRefID, My.Settings.gCurrentUserID, PerquisiteName, False)

        ' Row 1
        DNExceeRadio1.Checked = CarInfoPerquisiteDetails.IsCarCapacityNotMoreThan1Pt6(0)
        ' This radio is set from its own property, not as the negation of the row's first radio,
        ' so its state comes straight from the loaded data.
        ExceedsRadio1.Checked = CarInfoPerquisiteDetails.IsCarCapacityMoreThan1Pt6(0)
        ' Row 1 is read at index 0. The row labels in the block comments run one ahead of the
        ' zero-based index passed to every property.
        DriverCheckBox1.Checked = CarInfoPerquisiteDetails.IsDriverProvided(0)
        ' Values go straight into Text with no explicit formatting, so each box shows whatever
        ' text the property's value converts to.
        txtWearTear1.Text = CarInfoPerquisiteDetails.WearAndTear(0)
        ' IsHiredApplicable decides which box receives the single CostOfCarOrHireCharges value.
        ' For example, if index 0 reports True and the charge is 36000, txtHireCharges1 gets 36000
        ' and txtCostofCar1 is not written. If it reports False, the same 36000 goes into
        ' txtCostofCar1 instead.
        If CarInfoPerquisiteDetails.IsHiredApplicable(0) Then
            txtHireCharges1.Text = CarInfoPerquisiteDetails.CostOfCarOrHireCharges(0)
        Else
            txtCostofCar1.Text = CarInfoPerquisiteDetails.CostOfCarOrHireCharges(0)
        End If
        ' The remaining six boxes of the row are filled every time, whichever branch the hire/cost
        ' test took.
        txtSalaryofDriver1.Text = CarInfoPerquisiteDetails.DriverSalary(0)
        txtRunAndMaintain1.Text = CarInfoPerquisiteDetails.RunningOrMaintenanceCostByEmployer(0)
        txtAmountRecovered1.Text = CarInfoPerquisiteDetails.AmountRecoveredFromEmployee(0)
        txtExpendiure1.Text = CarInfoPerquisiteDetails.ExpenditureIncurredByEmployer(0)
        txtOfficialExpenditure1.Text = CarInfoPerquisiteDetails.ExpenditureForOfficialPurpose(0)
        ' PerquisiteValue is shown exactly as loaded; this method does not recompute it from the
        ' amounts above it.
        txtValueofPerquisite1.Text = CarInfoPerquisiteDetails.PerquisiteValue(0)

        ' Row 2
        DNExceeRadio2.Checked = CarInfoPerquisiteDetails.IsCarCapacityNotMoreThan1Pt6(1)
        ' Row 2 repeats the row 1 pattern against index 1. Every block below differs only in the
        ' control-name suffix and the index, and these must stay one apart.
        ExceedsRadio2.Checked = CarInfoPerquisiteDetails.IsCarCapacityMoreThan1Pt6(1)
        DriverCheckBox2.Checked = CarInfoPerquisiteDetails.IsDriverProvided(1)
        txtWearTear2.Text = CarInfoPerquisiteDetails.WearAndTear(1)
        If CarInfoPerquisiteDetails.IsHiredApplicable(1) Then
            txtHireCharges2.Text = CarInfoPerquisiteDetails.CostOfCarOrHireCharges(1)
        Else
            txtCostofCar2.Text = CarInfoPerquisiteDetails.CostOfCarOrHireCharges(1)
        End If
        txtSalaryofDriver2.Text = CarInfoPerquisiteDetails.DriverSalary(1)
        txtRunAndMaintain2.Text = CarInfoPerquisiteDetails.RunningOrMaintenanceCostByEmployer(1)
        txtAmountRecovered2.Text = CarInfoPerquisiteDetails.AmountRecoveredFromEmployee(1)
        txtExpendiure2.Text = CarInfoPerquisiteDetails.ExpenditureIncurredByEmployer(1)
        txtOfficialExpenditure2.Text = CarInfoPerquisiteDetails.ExpenditureForOfficialPurpose(1)
        txtValueofPerquisite2.Text = CarInfoPerquisiteDetails.PerquisiteValue(1)

        ' Row 3
        DNExceeRadio3.Checked = CarInfoPerquisiteDetails.IsCarCapacityNotMoreThan1Pt6(2)
        ' Index 2 feeds the controls with suffix 3. Nothing loops over the rows, so adding or
        ' removing a row means changing both the form's controls and a block like this one.
        ExceedsRadio3.Checked = CarInfoPerquisiteDetails.IsCarCapacityMoreThan1Pt6(2)
        DriverCheckBox3.Checked = CarInfoPerquisiteDetails.IsDriverProvided(2)
        txtWearTear3.Text = CarInfoPerquisiteDetails.WearAndTear(2)
        If CarInfoPerquisiteDetails.IsHiredApplicable(2) Then
            txtHireCharges3.Text = CarInfoPerquisiteDetails.CostOfCarOrHireCharges(2)
        Else
            txtCostofCar3.Text = CarInfoPerquisiteDetails.CostOfCarOrHireCharges(2)
        End If
        txtSalaryofDriver3.Text = CarInfoPerquisiteDetails.DriverSalary(2)
        txtRunAndMaintain3.Text = CarInfoPerquisiteDetails.RunningOrMaintenanceCostByEmployer(2)
        txtAmountRecovered3.Text = CarInfoPerquisiteDetails.AmountRecoveredFromEmployee(2)
        txtExpendiure3.Text = CarInfoPerquisiteDetails.ExpenditureIncurredByEmployer(2)
        txtOfficialExpenditure3.Text = CarInfoPerquisiteDetails.ExpenditureForOfficialPurpose(2)
        txtValueofPerquisite3.Text = CarInfoPerquisiteDetails.PerquisiteValue(2)

        ' Row 4
        DNExceeRadio4.Checked = CarInfoPerquisiteDetails.IsCarCapacityNotMoreThan1Pt6(3)
        ' Row 4 reads index 3. As in every block, the hire-or-cost branch writes exactly one of
        ' txtHireCharges4 and txtCostofCar4.
        ExceedsRadio4.Checked = CarInfoPerquisiteDetails.IsCarCapacityMoreThan1Pt6(3)
        DriverCheckBox4.Checked = CarInfoPerquisiteDetails.IsDriverProvided(3)
        txtWearTear4.Text = CarInfoPerquisiteDetails.WearAndTear(3)
        If CarInfoPerquisiteDetails.IsHiredApplicable(3) Then
            txtHireCharges4.Text = CarInfoPerquisiteDetails.CostOfCarOrHireCharges(3)
        Else
            txtCostofCar4.Text = CarInfoPerquisiteDetails.CostOfCarOrHireCharges(3)
        End If
        txtSalaryofDriver4.Text = CarInfoPerquisiteDetails.DriverSalary(3)
        txtRunAndMaintain4.Text = CarInfoPerquisiteDetails.RunningOrMaintenanceCostByEmployer(3)
        txtAmountRecovered4.Text = CarInfoPerquisiteDetails.AmountRecoveredFromEmployee(3)
        txtExpendiure4.Text = CarInfoPerquisiteDetails.ExpenditureIncurredByEmployer(3)
        txtOfficialExpenditure4.Text = CarInfoPerquisiteDetails.ExpenditureForOfficialPurpose(3)
        txtValueofPerquisite4.Text = CarInfoPerquisiteDetails.PerquisiteValue(3)

        ' Row 5
        DNExceeRadio5.Checked = CarInfoPerquisiteDetails.IsCarCapacityNotMoreThan1Pt6(4)
        ' Row 5 reads index 4 from the same object built at the top, so all rows reflect a single
        ' load.
        ExceedsRadio5.Checked = CarInfoPerquisiteDetails.IsCarCapacityMoreThan1Pt6(4)
        DriverCheckBox5.Checked = CarInfoPerquisiteDetails.IsDriverProvided(4)
        txtWearTear5.Text = CarInfoPerquisiteDetails.WearAndTear(4)
        If CarInfoPerquisiteDetails.IsHiredApplicable(4) Then
            txtHireCharges5.Text = CarInfoPerquisiteDetails.CostOfCarOrHireCharges(4)
        Else
            txtCostofCar5.Text = CarInfoPerquisiteDetails.CostOfCarOrHireCharges(4)
        End If
        txtSalaryofDriver5.Text = CarInfoPerquisiteDetails.DriverSalary(4)
        txtRunAndMaintain5.Text = CarInfoPerquisiteDetails.RunningOrMaintenanceCostByEmployer(4)
        txtAmountRecovered5.Text = CarInfoPerquisiteDetails.AmountRecoveredFromEmployee(4)
        txtExpendiure5.Text = CarInfoPerquisiteDetails.ExpenditureIncurredByEmployer(4)
        txtOfficialExpenditure5.Text = CarInfoPerquisiteDetails.ExpenditureForOfficialPurpose(4)
        txtValueofPerquisite5.Text = CarInfoPerquisiteDetails.PerquisiteValue(4)

        ' Row 6
        DNExceeRadio6.Checked = CarInfoPerquisiteDetails.IsCarCapacityNotMoreThan1Pt6(5)
        ExceedsRadio6.Checked = CarInfoPerquisiteDetails.IsCarCapacityMoreThan1Pt6(5)
        DriverCheckBox6.Checked = CarInfoPerquisiteDetails.IsDriverProvided(5)
        txtWearTear6.Text = CarInfoPerquisiteDetails.WearAndTear(5)
        If CarInfoPerquisiteDetails.IsHiredApplicable(5) Then
            txtHireCharges6.Text = CarInfoPerquisiteDetails.CostOfCarOrHireCharges(5)
        Else
            txtCostofCar6.Text = CarInfoPerquisiteDetails.CostOfCarOrHireCharges(5)
        End If
        txtSalaryofDriver6.Text = CarInfoPerquisiteDetails.DriverSalary(5)
        txtRunAndMaintain6.Text = CarInfoPerquisiteDetails.RunningOrMaintenanceCostByEmployer(5)
        txtAmountRecovered6.Text = CarInfoPerquisiteDetails.AmountRecoveredFromEmployee(5)
        txtExpendiure6.Text = CarInfoPerquisiteDetails.ExpenditureIncurredByEmployer(5)
        txtOfficialExpenditure6.Text = CarInfoPerquisiteDetails.ExpenditureForOfficialPurpose(5)
        txtValueofPerquisite6.Text = CarInfoPerquisiteDetails.PerquisiteValue(5)

        ' Row 7
        DNExceeRadio7.Checked = CarInfoPerquisiteDetails.IsCarCapacityNotMoreThan1Pt6(6)
        ExceedsRadio7.Checked = CarInfoPerquisiteDetails.IsCarCapacityMoreThan1Pt6(6)
        DriverCheckBox7.Checked = CarInfoPerquisiteDetails.IsDriverProvided(6)
        txtWearTear7.Text = CarInfoPerquisiteDetails.WearAndTear(6)
        If CarInfoPerquisiteDetails.IsHiredApplicable(6) Then
            txtHireCharges7.Text = CarInfoPerquisiteDetails.CostOfCarOrHireCharges(6)
        Else
            txtCostofCar7.Text = CarInfoPerquisiteDetails.CostOfCarOrHireCharges(6)
        End If
        txtSalaryofDriver7.Text = CarInfoPerquisiteDetails.DriverSalary(6)
        txtRunAndMaintain7.Text = CarInfoPerquisiteDetails.RunningOrMaintenanceCostByEmployer(6)
        txtAmountRecovered7.Text = CarInfoPerquisiteDetails.AmountRecoveredFromEmployee(6)
        txtExpendiure7.Text = CarInfoPerquisiteDetails.ExpenditureIncurredByEmployer(6)
        txtOfficialExpenditure7.Text = CarInfoPerquisiteDetails.ExpenditureForOfficialPurpose(6)
        txtValueofPerquisite7.Text = CarInfoPerquisiteDetails.PerquisiteValue(6)

        ' Row 8
        DNExceeRadio8.Checked = CarInfoPerquisiteDetails.IsCarCapacityNotMoreThan1Pt6(7)
        ' Row 8 reads index 7. Each block makes its assignments in the same order, so a wrong
        ' suffix or index in one block affects only that row.
        ExceedsRadio8.Checked = CarInfoPerquisiteDetails.IsCarCapacityMoreThan1Pt6(7)
        DriverCheckBox8.Checked = CarInfoPerquisiteDetails.IsDriverProvided(7)
        txtWearTear8.Text = CarInfoPerquisiteDetails.WearAndTear(7)
        If CarInfoPerquisiteDetails.IsHiredApplicable(7) Then
            txtHireCharges8.Text = CarInfoPerquisiteDetails.CostOfCarOrHireCharges(7)
        Else
            txtCostofCar8.Text = CarInfoPerquisiteDetails.CostOfCarOrHireCharges(7)
        End If
        txtSalaryofDriver8.Text = CarInfoPerquisiteDetails.DriverSalary(7)
        txtRunAndMaintain8.Text = CarInfoPerquisiteDetails.RunningOrMaintenanceCostByEmployer(7)
        txtAmountRecovered8.Text = CarInfoPerquisiteDetails.AmountRecoveredFromEmployee(7)
        txtExpendiure8.Text = CarInfoPerquisiteDetails.ExpenditureIncurredByEmployer(7)
        txtOfficialExpenditure8.Text = CarInfoPerquisiteDetails.ExpenditureForOfficialPurpose(7)
        txtValueofPerquisite8.Text = CarInfoPerquisiteDetails.PerquisiteValue(7)

        ' Row 9
        DNExceeRadio9.Checked = CarInfoPerquisiteDetails.IsCarCapacityNotMoreThan1Pt6(8)
        ExceedsRadio9.Checked = CarInfoPerquisiteDetails.IsCarCapacityMoreThan1Pt6(8)
        DriverCheckBox9.Checked = CarInfoPerquisiteDetails.IsDriverProvided(8)
        txtWearTear9.Text = CarInfoPerquisiteDetails.WearAndTear(8)
        If CarInfoPerquisiteDetails.IsHiredApplicable(8) Then
            txtHireCharges9.Text = CarInfoPerquisiteDetails.CostOfCarOrHireCharges(8)
        Else
            txtCostofCar9.Text = CarInfoPerquisiteDetails.CostOfCarOrHireCharges(8)
        End If
        txtSalaryofDriver9.Text = CarInfoPerquisiteDetails.DriverSalary(8)
        txtRunAndMaintain9.Text = CarInfoPerquisiteDetails.RunningOrMaintenanceCostByEmployer(8)
        txtAmountRecovered9.Text = CarInfoPerquisiteDetails.AmountRecoveredFromEmployee(8)
        txtExpendiure9.Text = CarInfoPerquisiteDetails.ExpenditureIncurredByEmployer(8)
        txtOfficialExpenditure9.Text = CarInfoPerquisiteDetails.ExpenditureForOfficialPurpose(8)
        txtValueofPerquisite9.Text = CarInfoPerquisiteDetails.PerquisiteValue(8)

        ' Row 10
        DNExceeRadio10.Checked = CarInfoPerquisiteDetails.IsCarCapacityNotMoreThan1Pt6(9)
        ' Row 10 is where two-digit suffixes begin, and the index stays one below the suffix (10
        ' maps to 9).
        ExceedsRadio10.Checked = CarInfoPerquisiteDetails.IsCarCapacityMoreThan1Pt6(9)
        DriverCheckBox10.Checked = CarInfoPerquisiteDetails.IsDriverProvided(9)
        txtWearTear10.Text = CarInfoPerquisiteDetails.WearAndTear(9)
        If CarInfoPerquisiteDetails.IsHiredApplicable(9) Then
            txtHireCharges10.Text = CarInfoPerquisiteDetails.CostOfCarOrHireCharges(9)
        Else
            txtCostofCar10.Text = CarInfoPerquisiteDetails.CostOfCarOrHireCharges(9)
        End If
        txtSalaryofDriver10.Text = CarInfoPerquisiteDetails.DriverSalary(9)
        txtRunAndMaintain10.Text = CarInfoPerquisiteDetails.RunningOrMaintenanceCostByEmployer(9)
        txtAmountRecovered10.Text = CarInfoPerquisiteDetails.AmountRecoveredFromEmployee(9)
        txtExpendiure10.Text = CarInfoPerquisiteDetails.ExpenditureIncurredByEmployer(9)
        txtOfficialExpenditure10.Text = CarInfoPerquisiteDetails.ExpenditureForOfficialPurpose(9)
        txtValueofPerquisite10.Text = CarInfoPerquisiteDetails.PerquisiteValue(9)

        ' Row 11
        DNExceeRadio11.Checked = CarInfoPerquisiteDetails.IsCarCapacityNotMoreThan1Pt6(10)
        ExceedsRadio11.Checked = CarInfoPerquisiteDetails.IsCarCapacityMoreThan1Pt6(10)
        DriverCheckBox11.Checked = CarInfoPerquisiteDetails.IsDriverProvided(10)
        txtWearTear11.Text = CarInfoPerquisiteDetails.WearAndTear(10)
        If CarInfoPerquisiteDetails.IsHiredApplicable(10) Then
            txtHireCharges11.Text = CarInfoPerquisiteDetails.CostOfCarOrHireCharges(10)
        Else
            txtCostofCar11.Text = CarInfoPerquisiteDetails.CostOfCarOrHireCharges(10)
        End If
        txtSalaryofDriver11.Text = CarInfoPerquisiteDetails.DriverSalary(10)
        txtRunAndMaintain11.Text = CarInfoPerquisiteDetails.RunningOrMaintenanceCostByEmployer(10)
        txtAmountRecovered11.Text = CarInfoPerquisiteDetails.AmountRecoveredFromEmployee(10)
        txtExpendiure11.Text = CarInfoPerquisiteDetails.ExpenditureIncurredByEmployer(10)
        txtOfficialExpenditure11.Text = CarInfoPerquisiteDetails.ExpenditureForOfficialPurpose(10)
        txtValueofPerquisite11.Text = CarInfoPerquisiteDetails.PerquisiteValue(10)

        ' Row 12
        DNExceeRadio12.Checked = CarInfoPerquisiteDetails.IsCarCapacityNotMoreThan1Pt6(11)
        ' The last block reads index 11. The details object must therefore have an entry at every
        ' index from 0 through 11, twelve in all, for each property used here, or this method
        ' cannot finish.
        ExceedsRadio12.Checked = CarInfoPerquisiteDetails.IsCarCapacityMoreThan1Pt6(11)
        DriverCheckBox12.Checked = CarInfoPerquisiteDetails.IsDriverProvided(11)
        txtWearTear12.Text = CarInfoPerquisiteDetails.WearAndTear(11)
        If CarInfoPerquisiteDetails.IsHiredApplicable(11) Then
            txtHireCharges12.Text = CarInfoPerquisiteDetails.CostOfCarOrHireCharges(11)
        Else
            txtCostofCar12.Text = CarInfoPerquisiteDetails.CostOfCarOrHireCharges(11)
        End If
        txtSalaryofDriver12.Text = CarInfoPerquisiteDetails.DriverSalary(11)
        txtRunAndMaintain12.Text = CarInfoPerquisiteDetails.RunningOrMaintenanceCostByEmployer(11)
        txtAmountRecovered12.Text = CarInfoPerquisiteDetails.AmountRecoveredFromEmployee(11)
        txtExpendiure12.Text = CarInfoPerquisiteDetails.ExpenditureIncurredByEmployer(11)
        txtOfficialExpenditure12.Text = CarInfoPerquisiteDetails.ExpenditureForOfficialPurpose(11)
        txtValueofPerquisite12.Text = CarInfoPerquisiteDetails.PerquisiteValue(11)

        ' This runs once, and only after all twelve rows have been written, so it works on the
        ' fully loaded controls rather than a partly filled form. It is never reached if any
        ' property read above throws.
        SumOnForm()
    End Sub

End Class

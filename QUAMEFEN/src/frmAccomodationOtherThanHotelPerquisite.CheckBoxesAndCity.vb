' Handles the per-month check boxes, city-population drop-downs and the auto-computation switch on
' the accommodation perquisite form, keeping each month's rent, furniture and hire-charge boxes
' consistent with its switches. Every change ends by re-running that month's
' txtSalaryN_TextChanged recalculation, and the check-box handlers then also push the month to
' UpdateSalaryData. Heavier changes (December's city population, the auto flag, the computation
' dialog) save the form, rebuild taxable allowances through ClsDLDataManager.GetTaxableAllowances
' and then re-run the form's Load handler, so the grid is rebuilt from stored data. IsFormLoaded
' keeps these handlers quiet while the form is being filled, and IfCheckedAllPerfomed decides
' whether the form is locked during a check-box change. With Option Compare Text, string tests
' such as EmployerType <> "Govt" ignore case, so "govt" or "GOVT" also counts as Govt.
Option Compare Text
Imports System.Data
Imports System.Math
Imports DataAccessLayer
Imports Telerik.WinControls.UI
Partial Public Class frmAccomodationOtherThanHotelPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Month 4 employer-owned switch. When checked, rent is forced to "0" and locked, and the
    ''' city-population list becomes the input instead. When unchecked, the list goes back to its
    ''' first entry and is locked, and rent is editable again. The form is disabled only when
    ''' IfCheckedAllPerfomed is False, but it is re-enabled at the end in every case.
    ''' </summary>
    Private Sub chkIsEmployer4_CheckStateChanged(sender As Object, e As EventArgs) Handles chkIsEmployer4.CheckStateChanged
        If Not IfCheckedAllPerfomed Then
            Me.Enabled = False
        End If

        ' Rent is set to "0" before the box is disabled, so a disabled rent box never keeps a
        ' stale amount.
        If chkIsEmployer4.Checked Then
            txtRent4.Text = "0"
            ddCityPopulation4.Enabled = True
            EnableDisableControl(txtRent4, "Disabled")
        Else
            ' Resetting the index before disabling the list can raise
            ' ddCityPopulation4_SelectedIndexChanged (only if the index actually changes), which
            ' itself recalculates once the form is loaded.
            ddCityPopulation4.SelectedIndex = 0
            ddCityPopulation4.Enabled = False
            EnableDisableControl(txtRent4, "Enabled")
        End If
        ' The recalculation is reused by calling the salary TextChanged handler directly. It must
        ' run after the rent and list states are settled, and before UpdateSalaryData stores month
        ' 4.
        txtSalary4_TextChanged(sender, e)
        Call UpdateSalaryData(4)
        Me.Enabled = True
    End Sub
    ''' <summary>
    ''' Same flow as month 4, applied to month 5's rent box and city list.
    ''' </summary>
    Private Sub chkIsEmployer5_CheckStateChanged(sender As Object, e As EventArgs) Handles chkIsEmployer5.CheckStateChanged
        If Not IfCheckedAllPerfomed Then
            Me.Enabled = False
        End If

        If chkIsEmployer5.Checked Then
            txtRent5.Text = "0"
            ddCityPopulation5.Enabled = True
            EnableDisableControl(txtRent5, "Disabled")
        Else
            ddCityPopulation5.SelectedIndex = 0
            ddCityPopulation5.Enabled = False
            EnableDisableControl(txtRent5, "Enabled")
        End If
        txtSalary5_TextChanged(sender, e)
        Call UpdateSalaryData(5)
        Me.Enabled = True
    End Sub
    ''' <summary>
    ''' Same flow for month 6. The number passed to UpdateSalaryData must match the control suffix,
    ''' here 6.
    ''' </summary>
    Private Sub chkIsEmployer6_CheckStateChanged(sender As Object, e As EventArgs) Handles chkIsEmployer6.CheckStateChanged
        If Not IfCheckedAllPerfomed Then
            Me.Enabled = False
        End If

        If chkIsEmployer6.Checked Then
            txtRent6.Text = "0"
            ddCityPopulation6.Enabled = True
            EnableDisableControl(txtRent6, "Disabled")
        Else
            ddCityPopulation6.SelectedIndex = 0
            ddCityPopulation6.Enabled = False
            EnableDisableControl(txtRent6, "Enabled")
        End If
        txtSalary6_TextChanged(sender, e)
        Call UpdateSalaryData(6)
        Me.Enabled = True
    End Sub
    ''' <summary>
    ''' Same flow for month 7.
    ''' </summary>
    Private Sub chkIsEmployer7_CheckStateChanged(sender As Object, e As EventArgs) Handles chkIsEmployer7.CheckStateChanged
        If Not IfCheckedAllPerfomed Then
            Me.Enabled = False
        End If

        If chkIsEmployer7.Checked Then
            txtRent7.Text = "0"
            ddCityPopulation7.Enabled = True
            EnableDisableControl(txtRent7, "Disabled")
        Else
            ddCityPopulation7.SelectedIndex = 0
            ddCityPopulation7.Enabled = False
            EnableDisableControl(txtRent7, "Enabled")
        End If
        txtSalary7_TextChanged(sender, e)
        Call UpdateSalaryData(7)
        Me.Enabled = True
    End Sub
    ''' <summary>
    ''' Same flow for month 8.
    ''' </summary>
    Private Sub chkIsEmployer8_CheckStateChanged(sender As Object, e As EventArgs) Handles chkIsEmployer8.CheckStateChanged
        If Not IfCheckedAllPerfomed Then
            Me.Enabled = False
        End If

        If chkIsEmployer8.Checked Then
            txtRent8.Text = "0"
            ddCityPopulation8.Enabled = True
            EnableDisableControl(txtRent8, "Disabled")
        Else
            ddCityPopulation8.SelectedIndex = 0
            ddCityPopulation8.Enabled = False
            EnableDisableControl(txtRent8, "Enabled")
        End If
        txtSalary8_TextChanged(sender, e)
        Call UpdateSalaryData(8)
        Me.Enabled = True
    End Sub
    ''' <summary>
    ''' Same flow for month 9.
    ''' </summary>
    Private Sub chkIsEmployer9_CheckStateChanged(sender As Object, e As EventArgs) Handles chkIsEmployer9.CheckStateChanged
        If Not IfCheckedAllPerfomed Then
            Me.Enabled = False
        End If

        If chkIsEmployer9.Checked Then
            txtRent9.Text = "0"
            ddCityPopulation9.Enabled = True
            EnableDisableControl(txtRent9, "Disabled")
        Else
            ddCityPopulation9.SelectedIndex = 0
            ddCityPopulation9.Enabled = False
            EnableDisableControl(txtRent9, "Enabled")
        End If
        txtSalary9_TextChanged(sender, e)
        Call UpdateSalaryData(9)
        Me.Enabled = True
    End Sub
    ''' <summary>
    ''' Same flow for month 10.
    ''' </summary>
    Private Sub chkIsEmployer10_CheckStateChanged(sender As Object, e As EventArgs) Handles chkIsEmployer10.CheckStateChanged
        If Not IfCheckedAllPerfomed Then
            Me.Enabled = False
        End If

        If chkIsEmployer10.Checked Then
            txtRent10.Text = "0"
            ddCityPopulation10.Enabled = True
            EnableDisableControl(txtRent10, "Disabled")
        Else
            ddCityPopulation10.SelectedIndex = 0
            ddCityPopulation10.Enabled = False
            EnableDisableControl(txtRent10, "Enabled")
        End If
        txtSalary10_TextChanged(sender, e)
        Call UpdateSalaryData(10)
        Me.Enabled = True
    End Sub
    ''' <summary>
    ''' Same flow for month 11.
    ''' </summary>
    Private Sub chkIsEmployer11_CheckStateChanged(sender As Object, e As EventArgs) Handles chkIsEmployer11.CheckStateChanged
        If Not IfCheckedAllPerfomed Then
            Me.Enabled = False
        End If

        If chkIsEmployer11.Checked Then
            txtRent11.Text = "0"
            ddCityPopulation11.Enabled = True
            EnableDisableControl(txtRent11, "Disabled")
        Else
            ddCityPopulation11.SelectedIndex = 0
            ddCityPopulation11.Enabled = False
            EnableDisableControl(txtRent11, "Enabled")
        End If
        txtSalary11_TextChanged(sender, e)
        Call UpdateSalaryData(11)
        Me.Enabled = True
    End Sub
    ''' <summary>
    ''' Same flow for month 12. Resetting ddCityPopulation12 while the form is loaded goes further
    ''' than the other months: if the index changes, its handler also saves, rebuilds month 12's
    ''' taxable allowances and reloads the whole form, all before this handler's own recalculation.
    ''' </summary>
    Private Sub chkIsEmployer12_CheckStateChanged(sender As Object, e As EventArgs) Handles chkIsEmployer12.CheckStateChanged
        If Not IfCheckedAllPerfomed Then
            Me.Enabled = False
        End If

        If chkIsEmployer12.Checked Then
            txtRent12.Text = "0"
            ddCityPopulation12.Enabled = True
            EnableDisableControl(txtRent12, "Disabled")
        Else
            ' For month 12 only, this assignment can start a full save and reload through
            ' ddCityPopulation12_SelectedIndexChanged.
            ddCityPopulation12.SelectedIndex = 0
            ddCityPopulation12.Enabled = False
            EnableDisableControl(txtRent12, "Enabled")
        End If
        txtSalary12_TextChanged(sender, e)
        Call UpdateSalaryData(12)
        Me.Enabled = True
    End Sub
    ''' <summary>
    ''' Month 1 furnished switch. Checking it opens the furniture and hire-charge boxes for input.
    ''' Unchecking it zeroes both and locks them, so an unfurnished month never carries furniture
    ''' costs into the recalculation.
    ''' </summary>
    Private Sub chkIfFunished1_CheckStateChanged(sender As Object, e As EventArgs) Handles chkIfFunished1.CheckStateChanged
        If Not IfCheckedAllPerfomed Then
            Me.Enabled = False
        End If
        If chkIfFunished1.Checked Then
            EnableDisableControl(txtFurniture1, "Enabled")
            EnableDisableControl(txtHireCharge1, "Enabled")
        Else
            ' The integer 0 is converted to the text "0". Values are cleared before the boxes are
            ' disabled, the same order as the rent box.
            txtFurniture1.Text = 0
            txtHireCharge1.Text = 0
            EnableDisableControl(txtFurniture1, "Disabled")
            EnableDisableControl(txtHireCharge1, "Disabled")
        End If
        ' Runs after both boxes are settled, so the month 1 total reflects the new furnished state
        ' before UpdateSalaryData(1) stores it.
        txtSalary1_TextChanged(sender, e)
        Call UpdateSalaryData(1)
        Me.Enabled = True
    End Sub
    ''' <summary>
    ''' Same furnished-switch flow for month 2.
    ''' </summary>
    Private Sub chkIfFunished2_CheckStateChanged(sender As Object, e As EventArgs) Handles chkIfFunished2.CheckStateChanged
        If Not IfCheckedAllPerfomed Then
            Me.Enabled = False
        End If
        If chkIfFunished2.Checked Then
            EnableDisableControl(txtFurniture2, "Enabled")
            EnableDisableControl(txtHireCharge2, "Enabled")
        Else
            txtFurniture2.Text = 0
            txtHireCharge2.Text = 0
            EnableDisableControl(txtFurniture2, "Disabled")
            EnableDisableControl(txtHireCharge2, "Disabled")
        End If
        txtSalary2_TextChanged(sender, e)
        Call UpdateSalaryData(2)
        Me.Enabled = True
    End Sub
    ''' <summary>
    ''' Same furnished-switch flow for month 3.
    ''' </summary>
    Private Sub chkIfFunished3_CheckStateChanged(sender As Object, e As EventArgs) Handles chkIfFunished3.CheckStateChanged
        If Not IfCheckedAllPerfomed Then
            Me.Enabled = False
        End If
        If chkIfFunished3.Checked Then
            EnableDisableControl(txtFurniture3, "Enabled")
            EnableDisableControl(txtHireCharge3, "Enabled")
        Else
            txtFurniture3.Text = 0
            txtHireCharge3.Text = 0
            EnableDisableControl(txtFurniture3, "Disabled")
            EnableDisableControl(txtHireCharge3, "Disabled")
        End If
        txtSalary3_TextChanged(sender, e)
        Call UpdateSalaryData(3)
        Me.Enabled = True
    End Sub
    ''' <summary>
    ''' Same furnished-switch flow for month 4.
    ''' </summary>
    Private Sub chkIfFunished4_CheckStateChanged(sender As Object, e As EventArgs) Handles chkIfFunished4.CheckStateChanged
        If Not IfCheckedAllPerfomed Then
            Me.Enabled = False
        End If
        If chkIfFunished4.Checked Then
            EnableDisableControl(txtFurniture4, "Enabled")
            EnableDisableControl(txtHireCharge4, "Enabled")
        Else
            txtFurniture4.Text = 0
            txtHireCharge4.Text = 0
            EnableDisableControl(txtFurniture4, "Disabled")
            EnableDisableControl(txtHireCharge4, "Disabled")
        End If
        txtSalary4_TextChanged(sender, e)
        Call UpdateSalaryData(4)
        Me.Enabled = True
    End Sub
    ''' <summary>
    ''' Same furnished-switch flow for month 5.
    ''' </summary>
    Private Sub chkIfFunished5_CheckStateChanged(sender As Object, e As EventArgs) Handles chkIfFunished5.CheckStateChanged
        If Not IfCheckedAllPerfomed Then
            Me.Enabled = False
        End If
        If chkIfFunished5.Checked Then
            EnableDisableControl(txtFurniture5, "Enabled")
            EnableDisableControl(txtHireCharge5, "Enabled")
        Else
            txtFurniture5.Text = 0
            txtHireCharge5.Text = 0
            EnableDisableControl(txtFurniture5, "Disabled")
            EnableDisableControl(txtHireCharge5, "Disabled")
        End If
        txtSalary5_TextChanged(sender, e)
        Call UpdateSalaryData(5)
        Me.Enabled = True
    End Sub
    ''' <summary>
    ''' Same furnished-switch flow for month 6.
    ''' </summary>
    Private Sub chkIfFunished6_CheckStateChanged(sender As Object, e As EventArgs) Handles chkIfFunished6.CheckStateChanged
        If Not IfCheckedAllPerfomed Then
            Me.Enabled = False
        End If
        If chkIfFunished6.Checked Then
            EnableDisableControl(txtFurniture6, "Enabled")
            EnableDisableControl(txtHireCharge6, "Enabled")
        Else
            txtFurniture6.Text = 0
            txtHireCharge6.Text = 0
            EnableDisableControl(txtFurniture6, "Disabled")
            EnableDisableControl(txtHireCharge6, "Disabled")
        End If
        txtSalary6_TextChanged(sender, e)
        Call UpdateSalaryData(6)
        Me.Enabled = True
    End Sub
    ''' <summary>
    ''' Same furnished-switch flow for month 7.
    ''' </summary>
    Private Sub chkIfFunished7_CheckStateChanged(sender As Object, e As EventArgs) Handles chkIfFunished7.CheckStateChanged
        If Not IfCheckedAllPerfomed Then
            Me.Enabled = False
        End If
        If chkIfFunished7.Checked Then
            EnableDisableControl(txtFurniture7, "Enabled")
            EnableDisableControl(txtHireCharge7, "Enabled")
        Else
            txtFurniture7.Text = 0
            txtHireCharge7.Text = 0
            EnableDisableControl(txtFurniture7, "Disabled")
            EnableDisableControl(txtHireCharge7, "Disabled")
        End If
        txtSalary7_TextChanged(sender, e)
        Call UpdateSalaryData(7)
        Me.Enabled = True
    End Sub
    ''' <summary>
    ''' Same furnished-switch flow for month 8.
    ''' </summary>
    Private Sub chkIfFunished8_CheckStateChanged(sender As Object, e As EventArgs) Handles chkIfFunished8.CheckStateChanged
        If Not IfCheckedAllPerfomed Then
            Me.Enabled = False
        End If
        If chkIfFunished8.Checked Then
            EnableDisableControl(txtFurniture8, "Enabled")
            EnableDisableControl(txtHireCharge8, "Enabled")
        Else
            txtFurniture8.Text = 0
            txtHireCharge8.Text = 0
            EnableDisableControl(txtFurniture8, "Disabled")
            EnableDisableControl(txtHireCharge8, "Disabled")
        End If
        txtSalary8_TextChanged(sender, e)
        Call UpdateSalaryData(8)
        Me.Enabled = True
    End Sub
    ''' <summary>
    ''' Same furnished-switch flow for month 9.
    ''' </summary>
    Private Sub chkIfFunished9_CheckStateChanged(sender As Object, e As EventArgs) Handles chkIfFunished9.CheckStateChanged
        If Not IfCheckedAllPerfomed Then
            Me.Enabled = False
        End If
        If chkIfFunished9.Checked Then
            EnableDisableControl(txtFurniture9, "Enabled")
            EnableDisableControl(txtHireCharge9, "Enabled")
        Else
            txtFurniture9.Text = 0
            txtHireCharge9.Text = 0
            EnableDisableControl(txtFurniture9, "Disabled")
            EnableDisableControl(txtHireCharge9, "Disabled")
        End If
        txtSalary9_TextChanged(sender, e)
        Call UpdateSalaryData(9)
        Me.Enabled = True
    End Sub
    ''' <summary>
    ''' Same furnished-switch flow for month 10.
    ''' </summary>
    Private Sub chkIfFunished10_CheckStateChanged(sender As Object, e As EventArgs) Handles chkIfFunished10.CheckStateChanged
        If Not IfCheckedAllPerfomed Then
            Me.Enabled = False
        End If
        If chkIfFunished10.Checked Then
            EnableDisableControl(txtFurniture10, "Enabled")
            EnableDisableControl(txtHireCharge10, "Enabled")
        Else
            txtFurniture10.Text = 0
            txtHireCharge10.Text = 0
            EnableDisableControl(txtFurniture10, "Disabled")
            EnableDisableControl(txtHireCharge10, "Disabled")
        End If
        txtSalary10_TextChanged(sender, e)
        Call UpdateSalaryData(10)
        Me.Enabled = True
    End Sub
    ''' <summary>
    ''' Same furnished-switch flow for month 11.
    ''' </summary>
    Private Sub chkIfFunished11_CheckStateChanged(sender As Object, e As EventArgs) Handles chkIfFunished11.CheckStateChanged
        If Not IfCheckedAllPerfomed Then
            Me.Enabled = False
        End If
        If chkIfFunished11.Checked Then
            EnableDisableControl(txtFurniture11, "Enabled")
            EnableDisableControl(txtHireCharge11, "Enabled")
        Else
            txtFurniture11.Text = 0
            txtHireCharge11.Text = 0
            EnableDisableControl(txtFurniture11, "Disabled")
            EnableDisableControl(txtHireCharge11, "Disabled")
        End If
        txtSalary11_TextChanged(sender, e)
        Call UpdateSalaryData(11)
        Me.Enabled = True
    End Sub
    ''' <summary>
    ''' Same furnished-switch flow for month 12. Unlike the employer switch for this month, it does
    ''' not reach ddCityPopulation12, so it never triggers the save-and-reload path.
    ''' </summary>
    Private Sub chkIfFunished12_CheckStateChanged(sender As Object, e As EventArgs) Handles chkIfFunished12.CheckStateChanged
        If Not IfCheckedAllPerfomed Then
            Me.Enabled = False
        End If
        If chkIfFunished12.Checked Then
            EnableDisableControl(txtFurniture12, "Enabled")
            EnableDisableControl(txtHireCharge12, "Enabled")
        Else
            txtFurniture12.Text = 0
            txtHireCharge12.Text = 0
            EnableDisableControl(txtFurniture12, "Disabled")
            EnableDisableControl(txtHireCharge12, "Disabled")
        End If
        txtSalary12_TextChanged(sender, e)
        Call UpdateSalaryData(12)
        Me.Enabled = True
    End Sub
    ''' <summary>
    ''' A change of city population for month 1 only recalculates that month. The IsFormLoaded guard
    ''' stops list filling during Load from running recalculations against half-populated controls.
    ''' </summary>
    Private Sub ddCityPopulation1_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddCityPopulation1.SelectedIndexChanged
        If Me.IsFormLoaded Then
            txtSalary1_TextChanged(sender, e)
        End If
    End Sub
    ''' <summary>
    ''' Same as month 1, applied to month 2.
    ''' </summary>
    Private Sub ddCityPopulation2_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddCityPopulation2.SelectedIndexChanged
        If Me.IsFormLoaded Then
            txtSalary2_TextChanged(sender, e)
        End If
    End Sub
    Private Sub ddCityPopulation3_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddCityPopulation3.SelectedIndexChanged
        If Me.IsFormLoaded Then
            txtSalary3_TextChanged(sender, e)
        End If
    End Sub
    ''' <summary>
    ''' Month 4 list. It is also reached indirectly when chkIsEmployer4 is unchecked and the reset
    ''' changes the index.
    ''' </summary>
    Private Sub ddCityPopulation4_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddCityPopulation4.SelectedIndexChanged
        If Me.IsFormLoaded Then
            txtSalary4_TextChanged(sender, e)
        End If
    End Sub
    Private Sub ddCityPopulation5_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddCityPopulation5.SelectedIndexChanged
        If Me.IsFormLoaded Then
            txtSalary5_TextChanged(sender, e)
        End If
    End Sub
    Private Sub ddCityPopulation6_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddCityPopulation6.SelectedIndexChanged
        If Me.IsFormLoaded Then
            txtSalary6_TextChanged(sender, e)
        End If
    End Sub
    Private Sub ddCityPopulation7_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddCityPopulation7.SelectedIndexChanged
        If Me.IsFormLoaded Then
            txtSalary7_TextChanged(sender, e)
        End If
    End Sub
    Private Sub ddCityPopulation8_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddCityPopulation8.SelectedIndexChanged
        If Me.IsFormLoaded Then
            txtSalary8_TextChanged(sender, e)
        End If
    End Sub

    Private Sub ddCityPopulation9_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddCityPopulation9.SelectedIndexChanged
        If Me.IsFormLoaded Then
            txtSalary9_TextChanged(sender, e)
        End If
    End Sub

    Private Sub ddCityPopulation10_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddCityPopulation10.SelectedIndexChanged
        If Me.IsFormLoaded Then
            txtSalary10_TextChanged(sender, e)
        End If
    End Sub
    Private Sub ddCityPopulation11_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddCityPopulation11.SelectedIndexChanged
        If Me.IsFormLoaded Then
            txtSalary11_TextChanged(sender, e)
        End If
    End Sub
    ''' <summary>
    ''' December's list recalculates, then saves with SaveData(False, 0), rebuilds taxable
    ''' allowances for month 12 only, and re-runs the Load handler. That reload repopulates
    ''' controls, and the IsFormLoaded guard is what keeps the reload from re-entering this handler.
    ''' </summary>
    Private Sub ddCityPopulation12_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddCityPopulation12.SelectedIndexChanged
        If Me.IsFormLoaded Then
            txtSalary12_TextChanged(sender, e)
            SaveData(False, 0)
            ' Needs the save just above, since the allowance rebuild works from the stored salary
            ' id.
            ClsDLDataManager.GetTaxableAllowances(SalaryObject.Salaryid, 12)
            frmPerquisiteAccomoOtherThanHotel_Load(Me, Nothing)
        End If
    End Sub
    ''' <summary>
    ''' Switches automatic computation on or off for all twelve months at once, after a warning
    ''' message. The check box is disabled while the work runs, so a second click cannot start an
    ''' overlapping save and reload.
    ''' </summary>
    Private Sub chkIsRFAAuto_CheckedChanged(sender As Object, e As EventArgs) Handles chkIsRFAAuto.CheckedChanged
        If Me.IsFormLoaded Then
            ShowMessage("Please be ensure that details of all allowances has entered on monthly basis, otherwise computation of perquisite from furnished/unfurnished house accommodation, may incorrect.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
            chkIsRFAAuto.Enabled = False
            EnableDisableIsAutoRFA()
            If Me.IsFormLoaded Then
                ' IsRFAAuto is indexed 0 to 11, while GetTaxableAllowances uses months 1 to 12.
                ' Index 0 corresponds to month 1.
                For intLoop As Integer = 0 To 11
                    AccomoOtherThanHotelPerquisiteDetails.IsRFAAuto(intLoop) = Me.chkIsRFAAuto.Checked
                Next
                ' Saves and rebuilds only after every month has received the new flag, so each
                ' month is recomputed with the same setting.
                ImplimentCheckChange()
            End If
            chkIsRFAAuto.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' For employers other than "Govt" (compared case-insensitively), saves the form, rebuilds
    ''' taxable allowances for months 1 to 12, then reloads the form from the result. For "Govt"
    ''' nothing is saved or reloaded.
    ''' </summary>
    Sub ImplimentCheckChange()
        If EmployerType <> "Govt" Then
            SaveData(False, 0)
            For intLoop As Integer = 1 To 12
                ClsDLDataManager.GetTaxableAllowances(SalaryObject.Salaryid, intLoop)
            Next
            frmPerquisiteAccomoOtherThanHotel_Load(Me, Nothing)
        End If
    End Sub
    ''' <summary>
    ''' One handler serves all twelve Comp buttons, so it does not depend on which month was
    ''' clicked. It opens the computation dialog modally, passing the current auto flag.
    ''' </summary>
    Private Sub btnComp1_Click(sender As Object, e As EventArgs) Handles btnComp1.Click, btnComp2.Click, btnComp3.Click, btnComp4.Click, btnComp5.Click, btnComp6.Click, btnComp7.Click, btnComp8.Click, btnComp9.Click, btnComp10.Click, btnComp11.Click, btnComp12.Click
        Dim frm As New frmSalaryRFACalculation
        frm.MaximizeBox = False
        frm.IsRFAAuto = chkIsRFAAuto.Checked
        frm.ShowDialog()
        ' Disposed right after ShowDialog returns, because a form shown modally is not disposed
        ' when it closes.
        frm.Dispose()
        ' Unlike ImplimentCheckChange, this path does not call SaveData before rebuilding. The
        ' rebuild uses whatever the dialog and earlier saves left in storage, then reloads the
        ' form to show it.
        If EmployerType <> "Govt" Then
            For intLoop As Integer = 1 To 12
                ClsDLDataManager.GetTaxableAllowances(SalaryObject.Salaryid, intLoop)
            Next
            frmPerquisiteAccomoOtherThanHotel_Load(Me, Nothing)
        End If
    End Sub
    ''' <summary>
    ''' Runs after Load, once the form is visible. It checks that the salary detail table has rows
    ''' for this salary id, and closes the form with a message when there are none.
    ''' </summary>
    Private Sub frmAccomodationOtherThanHotelPerquisite_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Dim sql As String
        ' Single quotes in the id are doubled, so a value such as O'Neil becomes O''Neil inside
        ' the SQL literal.
        sql = "SELECT * FROM ScheduleSSalaryDetail WHERE ScheduleSId='" & Replace(Convert.ToString(SalaryObject.Salaryid), "'", "''") & "'"
        Dim dtMine As DataTable
        dtMine = ClsDLDataManager.getTable(sql, True, False)
        ' An empty result means salary has not been saved yet. Checking Rows.Count relies on
        ' getTable returning a table rather than Nothing.
        If dtMine.Rows.Count = 0 Then
            ShowMessage("There is no data present in salary module. This is mandatory to save salary first.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' The panel is enabled whichever way the radio button changes. When RdYes is cleared, the
    ''' first-year and perquisite value fields are blanked, so no amounts remain for the No answer.
    ''' </summary>
    Private Sub RdYes_CheckedChanged(sender As Object, e As EventArgs) Handles RdYes.CheckedChanged
        pnlAccomNew.Enabled = True
        If Not (RdYes.Checked) Then
            ddlFirstFinYear.Text = ""
            txtValOfPerFirstFY.Text = ""
            txtIndValOfPerFirstFY.Text = ""
            txtValOfPerquiste.Text = ""

        End If

        ' Convert.ToInt16 maps True to 1 and False to 0, and the result goes into slot 0 of
        ' InnerWhetherAccomPY.
        AccomoOtherThanHotelPerquisiteDetails.InnerWhetherAccomPY(0) = Convert.ToInt16(RdYes.Checked)
        ' Processes pending window messages so the cleared fields and panel state repaint straight
        ' away.
        Application.DoEvents()
    End Sub

End Class

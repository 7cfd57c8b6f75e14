' Saves, resets and recalculates one motor car perquisite record, identified by ParentRefID, on a
' form split across partial classes. The usage, ownership and cost radio buttons are turned into a
' SelectionCombination code. That code picks the column layout laid out by SetControlsOnForm and
' is passed to the perquisite calculation in the amount text handler. Calculated values are stored
' into CarInfoPerquisiteDetails, whose PerquisiteCarInfo table SaveData later writes out together
' with the PerquisiteCar flags. IsFormLoaded is shared by these handlers: while it is False,
' recalculation and database writes are skipped.
Option Compare Text
Imports System.Text.RegularExpressions
Imports DataAccessLayer.ClsSalaryCalculation
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Partial Public Class frmMotarCarInfoPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Sets an error on the exemption box when its amount exceeds the input amount, and clears it
    ''' otherwise. For example, input 500 with exemption 600 shows the error, while 500 with 500
    ''' clears it.
    ''' </summary>
    Public Function SetControlErr(ByRef xObjInput As Telerik.WinControls.UI.RadTextBox, ByRef xObjExemp As Telerik.WinControls.UI.RadTextBox, ByRef ErrProv As System.Windows.Forms.ErrorProvider) As Boolean
        If CheckNumericValue(xObjExemp.Text) > CheckNumericValue(xObjInput.Text) Then
            ErrProv.SetError(xObjExemp, "Amount Recovered must be less than provided")
        Else
            ErrProv.SetError(xObjExemp, "")
        End If


    End Function
    ''' <summary>
    ''' Returns True only after the success message is shown, and returns False on every early exit.
    ''' Any exception is shown as a message and leaves the result False.
    ''' </summary>
    Public Function SaveData() As Boolean
        SaveData = False
        ' When no salary record exists for the current SalaryId, it leaves quietly with no
        ' message.
        If DataAccessLayer.ClsDLDataManager.CheckSalaryPresent(SalaryObject.Salaryid) = False Then Exit Function
        Try
            Dim i As Integer = 0
            ' Marks the visible perquisite name box as Mandatory before ErrorFlag inspects the
            ' providers, so an empty name can stop the save.
            For Each ctrlObj As System.Windows.Forms.Control In Panel2.Controls
                If ctrlObj.Visible = True Then
                    If ctrlObj.Name.Contains("NameOfPerquisitetxt") Then
                        ctrlObj.Tag = "Mandatory"
                        i = 1
                        SetControlerror(ctrlObj, ErrProv(i - 1), False)
                        ErrProv(i - 1).BlinkRate = 0
                    End If
                End If
            Next
            If ErrorFlag(ErrProv) = True Then
                Exit Function
            End If

            ' The database writes happen only when IsFormLoaded is True. Otherwise the code goes
            ' straight to rebuilding the details object and reporting success.
            If IsFormLoaded = True Then
                ' A value of 0 means the radio handler never matched one of the six supported
                ' combinations.
                If SelectionCombination = 0 Then
                    ShowMessage("Not a valid selection to save.", System.Windows.Forms.MessageBoxButtons.OK, sProdName, System.Windows.Forms.MessageBoxIcon.None, System.Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)
                    SaveData = False
                    Exit Function
                End If
                ' The existence check looks only at rows with PeriodTypeId 0, but the delete below
                ' removes every row for ParentRefID. Doubling apostrophes keeps the id inside its
                ' SQL quotes.
                If DataAccessLayer.ClsDLDataManager.ReturnDT("SELECT * FROM PerquisiteCarInfo WHERE PerquisiteCarInfoId='" & Replace(ParentRefID, "'", "''") & "' AND PeriodTypeId = 0").Rows.Count > 0 Then
                    If ShowMessage("Your existing data will be deleted. Do you want to continue?", System.Windows.Forms.MessageBoxButtons.YesNo, sProdName, System.Windows.Forms.MessageBoxIcon.None, System.Windows.Forms.MessageBoxDefaultButton.Button1, Nothing) = DialogResult.Yes Then
                        ' Existing rows are removed before the insert below, so the rows written
                        ' from memory are not stored next to the old ones. Answering No leaves the
                        ' database untouched.
                        DataAccessLayer.ClsDLDataManager.executequery("DELETE FROM PerquisiteCarInfo WHERE PerquisiteCarInfoId='" & Replace(ParentRefID, "'", "''") & "'", True)
                    Else
                        SaveData = False
                        Exit Function
                    End If
                End If
                ' WHERE 1=2 matches no rows, so the query only describes the PerquisiteCarInfo
                ' columns to SaveDT. The data comes from the in-memory table.
                DataAccessLayer.ClsDLDataManager.SaveDT(CarInfoPerquisiteDetails.DSMotorCarInfoPerquisite.Tables("PerquisiteCarInfo"), "SELECT * FROM PerquisiteCarInfo WHERE 1=2", "")
                ' CInt on a Boolean gives -1 for True and 0 for False, so a checked OfficeRadio
                ' stores IsCarUsageOfficial=-1. A name such as Driver's car is sent as Driver''s
                ' car.
                DataAccessLayer.ClsDLDataManager.executequery("UPDATE PerquisiteCar SET PerquisiteName='" & NameOfPerquisitetxt.Text.Trim.Replace("'", "''") & "', PerquisiteValue='" & CheckNumericValue(txtValueofPerquisiteTotal.Text) & "', IsCarUsageOfficial=" & CInt(OfficeRadio.Checked) & ", IsCarUsagePrivate=" & CInt(PrivateRadio.Checked) & ", IsCarUsageBoth=" & CInt(BothRadio.Checked) & ", IsCarOwnedHiredByEmployer=" & CInt(EmployerCarRadio.Checked) & ", IsCarOwnedByEmployee=" & CInt(EmployeeCarRadio.Checked) & ", IsRunningOrMaintenanceCostByEmployer=" & CInt(EmployerRadio.Checked) & ", IsRunningOrMaintenanceCostByEmployee=" & CInt(EmployeeRadio.Checked) & ", IsPerquisiteComputed=1 WHERE ID='" & Replace(ParentRefID, "'", "''") & "'", True)
            End If
            ' Replaces the details object with one built from ParentRefID, the current user and
            ' the current name, so later edits start from a fresh instance.
            CarInfoPerquisiteDetails = New DataAccessLayer.ClsClientMotorCarInfoPerquisiteDetails2021(ParentRefID, My.Settings.gCurrentUserID, PerquisiteName, False)
            SaveData = True
            ShowMessage("Records saved/updated successfully.", System.Windows.Forms.MessageBoxButtons.OK, sProdName, System.Windows.Forms.MessageBoxIcon.None, System.Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)
            SaveData = True
        Catch e As Exception
            ShowMessage(e.Message, System.Windows.Forms.MessageBoxButtons.OK, sProdName, System.Windows.Forms.MessageBoxIcon.None, System.Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Function

    ''' <summary>
    ''' The result of SaveData is ignored here, so the form stays open whether or not the save
    ''' succeeds.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        SaveData()
    End Sub
    ''' <summary>
    ''' Closes only when SaveData returns True, which keeps the form open after a validation failure
    ''' or a declined overwrite.
    ''' </summary>
    Private Sub save_grid_changes_and_exit_Click(sender As Object, e As EventArgs) Handles save_grid_changes_and_exit.Click
        If SaveData() = True Then
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' After the user confirms, this undoes what SaveData writes: it removes the detail rows,
    ''' blanks the name, zeroes the value, nulls every flag and sets IsPerquisiteComputed back to 0.
    ''' </summary>
    Private Sub resetButton_Click(sender As Object, e As EventArgs) Handles resetButton.Click
        If ShowMessage("Do you want to delete data?", System.Windows.Forms.MessageBoxButtons.YesNo, sProdName, System.Windows.Forms.MessageBoxIcon.None, System.Windows.Forms.MessageBoxDefaultButton.Button1, Nothing) = DialogResult.Yes Then
            DataAccessLayer.ClsDLDataManager.executequery("DELETE FROM PerquisiteCarInfo WHERE PerquisiteCarInfoId='" & Replace(ParentRefID, "'", "''") & "'", True)
            DataAccessLayer.ClsDLDataManager.executequery("UPDATE PerquisiteCar SET PerquisiteName='', PerquisiteValue=0, IsCarUsageOfficial=null, IsCarUsagePrivate=null, IsCarUsageBoth=null, IsCarOwnedHiredByEmployer=null, IsCarOwnedByEmployee=null, IsRunningOrMaintenanceCostByEmployer=null, IsRunningOrMaintenanceCostByEmployee=null, IsPerquisiteComputed=0 WHERE ID='" & Replace(ParentRefID, "'", "''") & "'", True)
            Me.Close()
        End If
    End Sub
    Private Sub cancelButton_Click(sender As Object, e As EventArgs) Handles cancelButton.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs for five of the radio buttons. Both extra panels are hidden first, so each branch shows
    ''' at most the panel it needs.
    ''' </summary>
    Private Sub OfficeRadio_CheckedChanged(sender As Object, e As EventArgs) Handles BothRadio.CheckedChanged, OfficeRadio.CheckedChanged, PrivateRadio.CheckedChanged, EmployerRadio.CheckedChanged, EmployeeRadio.CheckedChanged, EmployeeCarRadio.CheckedChanged
        ValueofPerNllPanel.Visible = False
        ValueofPerNllPanel.SendToBack()
        CarOwnedEmployerPanel.Visible = False
        CarOwnedEmployerPanel.SendToBack()
        ' Official usage needs no cost breakdown, so only Panel3 is shown and the combination code
        ' is left as it was.
        If OfficeRadio.Checked = True Then
            Panel3.Visible = True
            Panel3.BringToFront()
        Else
            Panel3.Visible = False
            Panel3.SendToBack()
            ' When the car belongs to the employee and the employee bears the costs,
            ' ValueofPerNllPanel is shown instead of a calculation layout.
            If EmployeeCarRadio.Checked = True And EmployeeRadio.Checked = True Then
                ValueofPerNllPanel.Visible = True
                ValueofPerNllPanel.BringToFront()
            Else
                HideAllTextboxesOnPanel()
                'Find out which combination is selected. Private/Both,  ByOwner/Both,  ByEmployee/Both
                If PrivateRadio.Checked = True And EmployerCarRadio.Checked = True And EmployerRadio.Checked = True Then
                    SelectionCombination = 1
                ElseIf PrivateRadio.Checked = True And EmployerCarRadio.Checked = True And EmployeeRadio.Checked = True Then
                    SelectionCombination = 2
                ElseIf PrivateRadio.Checked = True And EmployeeCarRadio.Checked = True And EmployerRadio.Checked = True Then
                    SelectionCombination = 3
                ElseIf BothRadio.Checked = True And EmployerCarRadio.Checked = True And EmployerRadio.Checked = True Then
                    SelectionCombination = 5
                ElseIf BothRadio.Checked = True And EmployerCarRadio.Checked = True And EmployeeRadio.Checked = True Then
                    SelectionCombination = 6
                ElseIf BothRadio.Checked = True And EmployeeCarRadio.Checked = True And EmployerRadio.Checked = True Then
                    SelectionCombination = 7

                End If
                If SelectionCombination > 0 Then

                    SetControlsOnForm(PanelSelection(SelectionCombination))

                    ' On a loaded form, returning to the combination that was saved refills its
                    ' values. IsFormLoaded is dropped to False during the fill so the amount
                    ' handler does not recalculate each box as it is filled.
                    If IsFormLoaded = True And SelectionCombination = SavedCombination Then
                        IsFormLoaded = False
                        FreeTransportInfoFill()
                        IsFormLoaded = True
                    ElseIf IsFormLoaded = False Then
                        SavedCombination = SelectionCombination
                    End If

                End If
            End If
        End If


    End Sub
    ''' <summary>
    ''' Lays out the panel columns from a list of ObjectProperties: the first ObjLocation is the
    ''' starting X, and each next entry's ObjLocation is added as an offset. For example, locations
    ''' 100, 80, 80 place the text box columns at X 100, 180 and 260. On Error Resume Next lets a
    ''' failing step be skipped without stopping the layout.
    ''' </summary>
    Public Sub SetControlsOnForm(Obj As List(Of ObjectProperties))
        On Error Resume Next
        Dim XAxisStartValue As Integer = Obj(0).ObjLocation
        Dim NewSum As Integer = 0
        For Cnt As Integer = 0 To Obj.Count - 1
            Dim ObjControl As System.Windows.Forms.Control = Nothing
            Dim ControlName As String = Obj(Cnt).ObjName
            ' Searches child containers too. Only a single, unambiguous match is used.
            Dim Result As Object = Me.Controls.Find(ControlName, True)
            If Result.Length = 1 Then
                ObjControl = Result(0)
            End If
            Dim ObjValue As Double = CheckNumericValue(ObjControl.Text)
            If TypeOf ObjControl Is Telerik.WinControls.UI.RadTextBox Then
                ObjValue = CheckNumericValue(CType(ObjControl, Telerik.WinControls.UI.RadTextBox).Text)
            ElseIf TypeOf ObjControl Is Telerik.WinControls.UI.RadDropDownList Then
                ObjValue = CType(ObjControl, Telerik.WinControls.UI.RadDropDownList).SelectedIndex
            ElseIf TypeOf ObjControl Is CheckBox Then
                ObjValue = CType(ObjControl, CheckBox).Checked
            End If

            Dim ctrlEmp As Control
            Dim strName As String = ""
            Dim strMainName As Integer
            Dim intMainID As Integer


            ' Splits a name such as txtCostofCar1 into its number, 1, and its stem, txtCostofCar.
            ' The stem is then compared without regard to case against panel control names that
            ' have their digits removed.
            strMainName = CType(Regex.Match(ControlName, "\d+").Value, Integer)
            Dim strControlName As String = Regex.Replace(ControlName, "\d+", "")

            For Each ctrlEmp In CarOwnedEmployerPanel.Controls
                strName = Regex.Replace(ctrlEmp.Name, "\d+", "")
                ' A panel control matches on the same stem or on the stem followed by total, so
                ' txtCostofCarTotal1 is placed together with txtCostofCar1.
                If strName.ToLower() = strControlName.ToLower() Or strName.ToLower() = strControlName.ToLower & "total" Then
                    intMainID = CType(Regex.Match(ctrlEmp.Name, "\d+").Value, Integer)

                    ' Panel controls whose number is lower than the list entry's number are left
                    ' untouched.
                    If intMainID < strMainName Then Continue For
                    If TypeOf ctrlEmp Is Telerik.WinControls.UI.RadTextBox Then
                        ' Text boxes are reset to 0 and moved to the current column X, keeping
                        ' their own Y.
                        ctrlEmp.Text = 0
                        ctrlEmp.Location = New System.Drawing.Point(XAxisStartValue, ctrlEmp.Location.Y)
                        ctrlEmp.Visible = True
                    ElseIf TypeOf ObjControl Is System.Windows.Forms.Panel Then
                        ctrlEmp.Location = New System.Drawing.Point(Obj(Cnt).ObjLocation, ctrlEmp.Location.Y)
                        ctrlEmp.Visible = True
                        For Each objCtrlC As Control In ctrlEmp.Controls
                            If TypeOf objCtrlC Is RadioButton Then
                                CType(objCtrlC, RadioButton).Checked = False
                            End If
                        Next
                    ElseIf TypeOf ctrlEmp Is Telerik.WinControls.UI.RadDropDownList Then
                        CType(ctrlEmp, Telerik.WinControls.UI.RadDropDownList).SelectedIndex = ObjValue
                    ElseIf TypeOf ObjControl Is System.Windows.Forms.CheckBox Then
                        CType(ctrlEmp, System.Windows.Forms.CheckBox).Checked = False
                        ctrlEmp.Location = New System.Drawing.Point(XAxisStartValue, ctrlEmp.Location.Y)
                        ctrlEmp.Visible = True
                    ElseIf TypeOf ObjControl Is System.Windows.Forms.Label Then
                        ' Labels are positioned relative to their parent: the parent's X plus
                        ' ObjLocation, and they take the entry's text.
                        Dim ResultP As Object = Me.Controls.Find(Obj(Cnt).ObjParentName, True)
                        If ResultP.Length = 1 Then
                            NewSum = Convert.ToInt16(ResultP(0).Location.X) + Obj(Cnt).ObjLocation
                        End If
                        ctrlEmp.Text = Obj(Cnt).ObjText
                        ctrlEmp.Location = New System.Drawing.Point(NewSum, ctrlEmp.Location.Y)
                        ctrlEmp.Visible = True
                        ctrlEmp.BringToFront()

                    End If

                End If
                ' Lets the form repaint while the controls are moved one at a time.
                Application.DoEvents()
            Next
            XAxisStartValue = XAxisStartValue + Obj(Cnt + 1).ObjLocation
        Next
        CarOwnedEmployerPanel.Visible = True

    End Sub
    ''' <summary>
    ''' Hides the panel first, then hides and resets every text box to 0 and every check box and
    ''' radio button to unchecked, and hides nested panels. This way the next layout starts from
    ''' blank values.
    ''' </summary>
    Public Sub HideAllTextboxesOnPanel()
        Dim ctrlEmp As Control

        CarOwnedEmployerPanel.Visible = False
        On Error Resume Next
        For Each ctrlEmp In CarOwnedEmployerPanel.Controls
            If TypeOf ctrlEmp Is Telerik.WinControls.UI.RadTextBox Then
                ctrlEmp.Visible = False
                CType(ctrlEmp, Telerik.WinControls.UI.RadTextBox).Text = 0
            ElseIf TypeOf ctrlEmp Is CheckBox Then
                ctrlEmp.Visible = False
                CType(ctrlEmp, CheckBox).Checked = False
            ElseIf TypeOf ctrlEmp Is RadioButton Then
                ctrlEmp.Visible = False
                CType(ctrlEmp, RadioButton).Checked = False
            ElseIf TypeOf ctrlEmp Is System.Windows.Forms.Panel Then
                ctrlEmp.Visible = False
            End If
        Next
        ' Labels are hidden in a second pass, except those whose name contains lblMon, which stay
        ' visible across layouts.
        For Each ctrlEmp In CarOwnedEmployerPanel.Controls
            If TypeOf ctrlEmp Is System.Windows.Forms.Label Then
                If Not ctrlEmp.Name.Contains("lblMon") Then ctrlEmp.Visible = False
            End If

        Next
    End Sub
    ''' <summary>
    ''' Clears all error providers, then marks the name box as Mandatory again with the first
    ''' provider. This mirrors the check in SaveData so later validation still applies.
    ''' </summary>
    Public Sub ClearAllErrors()
        ClearError(ErrProv)
        Dim i As Integer = 0
        For Each ctrlObj As System.Windows.Forms.Control In Panel2.Controls
            If ctrlObj.Visible = True Then
                If ctrlObj.Name.Contains("NameOfPerquisitetxt") Then
                    i = 1
                    ctrlObj.Tag = "Mandatory"
                    SetControlerror(ctrlObj, ErrProv(i - 1), False)
                    ErrProv(i - 1).BlinkRate = 0
                End If
            End If
        Next
        Me.Refresh()
    End Sub
    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles NameOfPerquisitetxt.TextChanged
        ClearAllErrors()
        ' This name is what SaveData passes when it rebuilds the details object.
        PerquisiteName = NameOfPerquisitetxt.Text
        ' dtMotorCarInfoPerquisiteMView is reached through the current instance, whose table SaveData
        ' writes out. Every row in it receives the new name.
        For Each row As DataRow In CarInfoPerquisiteDetails.dtMotorCarInfoPerquisiteMView.Rows
            row("PerquisiteName") = PerquisiteName
        Next
    End Sub

    Private Sub txtCostofCar1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCostofCar1.TextChanged, txtHireCharges1.TextChanged, txtSalaryofDriver1.TextChanged, txtRunAndMaintain1.TextChanged, txtAmountRecovered1.TextChanged, txtOfficialExpenditure1.TextChanged, txtExpendiure1.TextChanged, txtWearTear1.TextChanged, txtValueofPerquisite1.TextChanged
        ' Skipped while IsFormLoaded is False, which is how the refill during a combination change
        ' avoids recalculating.
        If IsFormLoaded = True Then

            ' Regex matching is case-sensitive whatever Option Compare says, so "[a-z]" removes
            ' only lowercase letters. "[^\w.]+" also removes "-" but keeps ".", so "12.50" stays "12.50".
            If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ' Hire charges take precedence: with hire 5000 and cost 300000, the hired flag is True
            ' and 5000 is stored. When both are 0, the stored amount stays 0 and the hired flag
            ' keeps its last value.
            CarInfoPerquisiteDetails.CostOfCarOrHireCharges(0) = 0
            If CheckNumericValue(txtHireCharges1.Text) > 0 Then
                CarInfoPerquisiteDetails.IsHiredApplicable(0) = True
                CarInfoPerquisiteDetails.CostOfCarOrHireCharges(0) = CheckNumericValue(txtHireCharges1.Text)
            ElseIf CheckNumericValue(txtCostofCar1.Text) > 0 Then
                CarInfoPerquisiteDetails.IsHiredApplicable(0) = False
                CarInfoPerquisiteDetails.CostOfCarOrHireCharges(0) = CheckNumericValue(txtCostofCar1.Text)
            End If
            CarInfoPerquisiteDetails.DriverSalary(0) = CheckNumericValue(txtSalaryofDriver1.Text)
            CarInfoPerquisiteDetails.RunningOrMaintenanceCostByEmployer(0) = CheckNumericValue(txtRunAndMaintain1.Text)
            CarInfoPerquisiteDetails.AmountRecoveredFromEmployee(0) = CheckNumericValue(txtAmountRecovered1.Text)
            CarInfoPerquisiteDetails.ExpenditureIncurredByEmployer(0) = CheckNumericValue(txtExpendiure1.Text)
            ' Reads the official expenditure box before the calculation overwrites it below, so
            ' the stored value is the one shown before this pass.
            CarInfoPerquisiteDetails.ExpenditureForOfficialPurpose(0) = CheckNumericValue(txtOfficialExpenditure1.Text)

            Dim RowResults As New Perquisites.PerquisiteResults
            ' The combination code chosen by the radio handler selects the formula, together with
            ' the exceed and driver options.
            RowResults = PerquisiteCalculation.CalculateMotorCarWithSelectionOption(SelectionCombination, CheckNumericValue(txtCostofCar1.Text), CheckNumericValue(txtHireCharges1.Text), CheckNumericValue(txtSalaryofDriver1.Text), CheckNumericValue(txtRunAndMaintain1.Text), CheckNumericValue(txtAmountRecovered1.Text), CheckNumericValue(txtExpendiure1.Text), ExceedsRadio1.Checked, DNExceeRadio1.Checked, DriverCheckBox1.Checked)
            ' The exempted amount fills both the wear and tear box and the official expenditure
            ' box. These boxes and the perquisite value box are also handled here, so each
            ' assignment can run this handler again.
            txtWearTear1.Text = RowResults.ExemptedAmount
            txtOfficialExpenditure1.Text = RowResults.ExemptedAmount
            txtValueofPerquisite1.Text = RowResults.TaxableAmount


            ' Stored after the boxes are written, so the details object holds this pass's results,
            ' which SaveData later writes out.
            CarInfoPerquisiteDetails.WearAndTear(0) = CheckNumericValue(txtWearTear1.Text)
            CarInfoPerquisiteDetails.PerquisiteValue(0) = CheckNumericValue(txtValueofPerquisite1.Text)

            SumOnForm()

        End If
    End Sub

End Class

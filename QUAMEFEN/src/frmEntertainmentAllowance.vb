' Shows and edits one employee's yearly entertainment allowance for the current financial year. At
' construction, the field initializers find the salary record, its parent reference and two detail
' objects. Load fills the textboxes from them. Edits to the amount received or the basic salary
' recompute the exempt and taxable parts and copy all four values back onto the entertainment
' details object, which SaveData then stores along with the summary row. The IsFormLoaded flag
' keeps the change handlers quiet while the controls are filled from code.
Option Compare Text
Imports DataAccessLayer
Imports GenricClass
Public Class frmEntertainmentAllowance
    Dim IsFormLoaded As Boolean = False
    ''' <summary>
    ''' These initializers run in declaration order, and each one uses the field above it: empid
    ''' feeds SalaryObject, whose Salaryid gives ParentRefID and the two detail objects, so
    ''' reordering them breaks construction.
    ''' </summary>
    Dim empid As String = My.Settings.G_DeducteeID    'Employee ID
    Dim SalaryObject As New ClsDLSalaryDetails(empid, gCurrentFinyear, False)
    Public ParentRefID As String = ClsClientAllowanceEntertainmentDetails2021.GetParentRefIDBySalaryID(SalaryObject.Salaryid)
    Public ClientAllowanceEntertainDetails As New ClsClientAllowanceEntertainmentDetails2021(ParentRefID, 0, False, My.Settings.gCurrentUserID, False)
    Public ClientAllowanceSalaryDetails As New ClsClientAllowanceHRDetails2021(SalaryObject.Salaryid, 0, False)
    Private Sub frmEntertainmentAllowance_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ChangeBackGroundImage(Me)
        ' The form uses a fixed size; KeyPreview lets the form's KeyDown handler see Escape before
        ' the focused control does.
        Me.Height = 560
        Me.Width = 750
        Me.KeyPreview = True
        AllowanceEntertainmentTab()
    End Sub

    Public Sub AllowanceEntertainmentTab()
        ' Clearing the flag first keeps the CheckedChanged and TextChanged handlers from reacting
        ' while controls are filled from stored data; without it, setting chkAuto or the textboxes
        ' would prompt or recompute mid-load.
        IsFormLoaded = False
        ' In auto mode the basic salary comes from the HR salary details' yearly basic and the box
        ' is locked; otherwise the basic stored with the entertainment record is shown and
        ' editable.
        chkAuto.Checked = ClsClientAllowanceEntertainmentDetails2021.IsAutoCalculation(SalaryObject.Salaryid)
        If chkAuto.Checked = True Then
            txtARAnnually0.Text = ClientAllowanceEntertainDetails.AllowanceReceived
            txtBasicSalary0.Text = ClientAllowanceSalaryDetails.GetYearlyBasic
            txtAnnuallyEA0.Text = ClientAllowanceEntertainDetails.ExemptedAllowance
            txtAnnuallyTA0.Text = ClientAllowanceEntertainDetails.TaxableAllowance
            EnableDisableControl(txtBasicSalary0, "Disabled")
        Else
            txtARAnnually0.Text = ClientAllowanceEntertainDetails.AllowanceReceived
            txtBasicSalary0.Text = ClientAllowanceEntertainDetails.BasicSalary
            txtAnnuallyEA0.Text = ClientAllowanceEntertainDetails.ExemptedAllowance
            txtAnnuallyTA0.Text = ClientAllowanceEntertainDetails.TaxableAllowance
            EnableDisableControl(txtBasicSalary0, "Enabled")
        End If
        ' The total boxes mirror the annual values, and non-numeric or empty text shows as 0.
        MonthlyARTotal.Text = CheckNumericValue(txtARAnnually0.Text)
        MonthlyBasicSalaryTotal.Text = CheckNumericValue(txtBasicSalary0.Text)
        MonthlyEATotal.Text = CheckNumericValue(txtAnnuallyEA0.Text)
        MonthlyTATotal.Text = CheckNumericValue(txtAnnuallyTA0.Text)
        ' Reset is offered only when the shared IsDataPresent check reports stored data.
        If ClsClientAllowanceEntertainmentDetails2021.IsDataPresent = False Then
            resetButton.Enabled = False
        Else
            resetButton.Enabled = True
        End If
        IsFormLoaded = True
    End Sub

    Private Sub cancelButton_Click(sender As Object, e As EventArgs) Handles cancelButton.Click
        Me.Close()
    End Sub

    Private Sub chkAuto_CheckedChanged(sender As Object, e As EventArgs) Handles chkAuto.CheckedChanged
        If IsFormLoaded Then
            If chkAuto.Checked = True Then
                If IsNothing(ClientAllowanceSalaryDetails) = True Then
                    ClientAllowanceSalaryDetails = New ClsClientAllowanceHRDetails2021(SalaryObject.Salaryid, 0, False)
                End If
                ' The user is asked only when the typed basic differs from the HR yearly basic.
                ' Setting the text raises TextChanged, which recomputes the exempt and taxable
                ' amounts.
                If CheckNumericValue(txtBasicSalary0.Text) <> CheckNumericValue(ClientAllowanceSalaryDetails.GetYearlyBasic) Then
                    If ShowMessage("Your entered data will be lost. Do you want to continue?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then
                        txtBasicSalary0.Text = ClientAllowanceSalaryDetails.GetYearlyBasic
                        MonthlyBasicSalaryTotal.Text = ClientAllowanceSalaryDetails.GetYearlyBasic
                    Else
                        ' Unticking here raises this handler again, which takes the Else branch
                        ' and re-enables the box; Exit Sub then skips the disabling below.
                        chkAuto.Checked = False
                        Exit Sub
                    End If
                End If
                EnableDisableControl(txtBasicSalary0, "Disabled")
            Else
                EnableDisableControl(txtBasicSalary0, "Enabled")
            End If
        End If
    End Sub

    ' Function to Enable or Disable Control
    Public Sub EnableDisableControl(ByVal obj As Telerik.WinControls.UI.RadTextBox, ByVal Action As String)
        ' Option Compare Text makes these comparisons case-insensitive. Any other action string
        ' leaves the control unchanged.
        If Action = "Enabled" Then
            obj.Enabled = True
            obj.BackColor = Color.White
        ElseIf Action = "Disabled" Then
            obj.Enabled = False
            obj.BackColor = Color.LightGray
        End If
        ' Processes pending window messages so the new colour and state paint at once.
        Application.DoEvents()
    End Sub

    Public Function CheckNumericValue(ByVal strValue As Object) As Double
        ' Numeric input is returned as a Double. Anything else gives 0: for example "2500" gives
        ' 2500, while "abc" or "" gives 0.
        Return IIf(IsNumeric(strValue), strValue, 0)
    End Function

    ''' <summary>
    ''' Both the received amount and the basic salary drive the same recomputation.
    ''' </summary>
    Private Sub txtARAnnually0_TextChanged(sender As Object, e As EventArgs) Handles txtARAnnually0.TextChanged, txtBasicSalary0.TextChanged
        If IsFormLoaded Then
            Dim objallowance As New ClsSalaryCalculation.AllowancesCalculation
            Dim EntertainmentAllowance As New ClsSalaryCalculation.AllowancesCalculation.HRAValues
            Dim BasicSalary As Double = CheckNumericValue(txtBasicSalary0.Text)
            ' The exempt and taxable split depends on the basic salary, the amount received, the
            ' organisation type, the financial year and the salary's regime115BAC value.
            EntertainmentAllowance = objallowance.CalEntertainmentAllowance(BasicSalary, CheckNumericValue(txtARAnnually0.Text), ClsDLDataManager.GetOrgTypeByOrgID(My.Settings.gCurrentOrgID, False), gCurrentFinyear, SalaryObject.regime115BAC)
            txtAnnuallyEA0.Text = EntertainmentAllowance.ExemptedAllowance
            txtAnnuallyTA0.Text = EntertainmentAllowance.TaxableAllowance

            ' Writing 0 back over non-numeric text raises TextChanged again, so this handler runs once
            ' more; "" becomes "0".
            If Not IsNumeric(txtARAnnually0.Text) Then txtARAnnually0.Text = CheckNumericValue(txtARAnnually0.Text)
            If Not IsNumeric(txtBasicSalary0.Text) Then txtBasicSalary0.Text = CheckNumericValue(txtBasicSalary0.Text)
            MonthlyARTotal.Text = CheckNumericValue(txtARAnnually0.Text)
            MonthlyBasicSalaryTotal.Text = CheckNumericValue(txtBasicSalary0.Text)
            MonthlyEATotal.Text = CheckNumericValue(txtAnnuallyEA0.Text)
            MonthlyTATotal.Text = CheckNumericValue(txtAnnuallyTA0.Text)

            ' All four values are copied onto the details object, so its state matches the screen
            ' when SaveData runs.
            ClientAllowanceEntertainDetails.AllowanceReceived = CheckNumericValue(txtARAnnually0.Text)
            ClientAllowanceEntertainDetails.BasicSalary = CheckNumericValue(txtBasicSalary0.Text)
            ClientAllowanceEntertainDetails.ExemptedAllowance = CheckNumericValue(txtAnnuallyEA0.Text)
            ClientAllowanceEntertainDetails.TaxableAllowance = CheckNumericValue(txtAnnuallyTA0.Text)
        End If
    End Sub

    'FUNCTION CHECK DATA VALIDITY AND SAVE DATA AND RETURN SAVE STATUS
    Public Function SaveData() As Boolean
        Dim SaveStatus As Boolean = False
        ' With no stored salary, the function returns False without saving or showing a message.
        If ClsDLDataManager.CheckSalaryPresent(SalaryObject.Salaryid) = False Then
            Exit Function
        End If
        Try
            If IsFormLoaded Then
                ' The WHERE 1=2 select returns no rows; it only supplies the table layout for
                ' saving the in-memory AllowanceEntertainment table.
                ClsDLDataManager.SaveDT(ClientAllowanceEntertainDetails.DSAllowanceEntertainment.Tables("AllowanceEntertainment"), "SELECT * FROM AllowanceEntertainment WHERE 1=2", "")
                ' The summary row is keyed by the salary id. Single quotes in the id are doubled
                ' so that it stays one SQL string literal.
                ClsDLDataManager.executequery("UPDATE AllowanceEntertainmentSummary SET AllowanceReceived=" & CheckNumericValue(MonthlyARTotal.Text) & ", ExemptedAllowance=" & CheckNumericValue(MonthlyEATotal.Text) & ", TaxableAllowance=" & CheckNumericValue(MonthlyTATotal.Text) & ", IsAllowanceComputed=1, IsYearly=0, IsAuto=" & CInt(chkAuto.Checked) & " WHERE ParentRefId='" & Replace(SalaryObject.Salaryid, "'", "''") & "'", True)
            End If
            ' Reloading the details object and refilling the form shows what was stored;
            ' AllowanceEntertainmentTab also updates the Reset button state.
            ClientAllowanceEntertainDetails = New ClsClientAllowanceEntertainmentDetails2021(ParentRefID, 0, False, My.Settings.gCurrentUserID, False)
            AllowanceEntertainmentTab()
            SaveStatus = True
            ShowMessage("Records saved/updated successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        Catch ex As Exception
            ' After any error SaveStatus stays False, so Save and Close leaves the form open.
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        End Try
        Return SaveStatus
    End Function

    'FUNCTION SAVE BUTTON
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        SaveData()
    End Sub
    'FUNCTION SAVE AND CLOSE BUTTON
    Private Sub save_grid_changes_and_exit_Click(sender As Object, e As EventArgs) Handles save_grid_changes_and_exit.Click
        If SaveData() Then
            Me.Close()
        End If
    End Sub
    'FUNCTION DELETE BUTTON
    Private Sub resetButton_Click(sender As Object, e As EventArgs) Handles resetButton.Click
        If ShowMessage("Do you want to delete all entries?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then
            ' Detail rows go by the parent reference and the summary by the salary id. The summary
            ' returns to zero totals in auto mode, and the form closes without reloading.
            ClsDLDataManager.executequery("DELETE FROM AllowanceEntertainment WHERE AllowanceEntertainmentSummaryId='" & Replace(ParentRefID, "'", "''") & "'", True)
            ClsDLDataManager.executequery("UPDATE AllowanceEntertainmentSummary SET AllowanceReceived=0, ExemptedAllowance=0, TaxableAllowance=0, IsAllowanceComputed=0, IsYearly=0, IsAuto=1 WHERE ParentRefId='" & Replace(SalaryObject.Salaryid, "'", "''") & "'", True)
            Me.Close()
        End If
    End Sub

    Private Sub frmEntertainmentAllowance_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Escape closes the form without saving.
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

End Class

' Edits, calculates and saves the taxable value of employer-paid medical treatment abroad for the
' current deductee and financial year. The field initialisers load the salary record, find its
' parent reference and load the stored details. Load then fills the text boxes from element 0 of
' the monthly arrays. Every text or checkbox change goes through one handler, which cleans the
' input, copies it back into the details object and recomputes the total. SaveData writes the
' details table and the summary row, which is keyed by the salary id rather than ParentRefID.
Option Compare Text
Imports DataAccessLayer


Public Class frmMedicalFacilityOutsideIndiaPerquisite
    ''' <summary>
    ''' Stays False while Load fills the controls, so the change handler still recalculates but
    ''' writes nothing into the details object, and SaveData writes nothing to the database.
    ''' </summary>
    Dim IsFormLoaded As Boolean = False
    Dim empid As String = My.Settings.G_DeducteeID
    Dim SalaryObject As New ClsDLSalaryDetails(empid, gCurrentFinyear, False)
    ''' <summary>
    ''' Field initialisers run in declaration order, so SalaryObject must be declared above this
    ''' line and this line above the details object that uses it.
    ''' </summary>
    Public ParentRefID As String = ClsClientMedicalOutsideIndiaPerquisiteDetails2021.GetParentRefIDBySalaryID(SalaryObject.Salaryid)
    Public MedicalOutsideIndiaPerquisiteDetails2021 As New ClsClientMedicalOutsideIndiaPerquisiteDetails2021(ParentRefID, My.Settings.gCurrentUserID, False)

    Private Sub frmFreeEducationInfoPerquisite_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GlobalRevisedFunction.ChangeBackGroundImage(Me)
        Me.KeyPreview = True
        IsFormLoaded = False
        ' Checking the box here raises CheckStateChanged while IsFormLoaded is False. The fill
        ' step then overwrites it with the stored flag.
        chkIfGrossTotalExceeds.Checked = True
        Call PerquisiteMedicalOutsideIndiaFill()
        IsFormLoaded = True

    End Sub
    Function CheckNumericValue(ByVal strValue As Object) As Double
        ' Any value IsNumeric rejects becomes 0, so "abc" or an empty box yields 0 and "12.5"
        ' yields 12.5.
        CheckNumericValue = IIf(IsNumeric(strValue), strValue, 0)
    End Function
    Sub EnableDisableControl(ByVal obj As Telerik.WinControls.UI.RadTextBox, ByVal Action As String)
        ' Option Compare Text makes this comparison case-insensitive, so "enabled" also matches.
        ' Any other Action changes nothing but still pumps pending messages.
        If Action = "Enabled" Then
            obj.Enabled = True
            obj.BackColor = Color.White
        ElseIf Action = "Disabled" Then
            obj.Enabled = False
            obj.BackColor = Color.LightGray
        End If
        Application.DoEvents()
    End Sub
    Sub PerquisiteMedicalOutsideIndiaFill()
        ' Rebuilds the details object so the boxes show stored values, not edits held in memory.
        ' Each box set here raises the change handler, which only recalculates because
        ' IsFormLoaded is still False.
        MedicalOutsideIndiaPerquisiteDetails2021 = New ClsClientMedicalOutsideIndiaPerquisiteDetails2021(ParentRefID, My.Settings.gCurrentUserID, False)
        txtMedicalTreatmentAbroad.Text = MedicalOutsideIndiaPerquisiteDetails2021.MonthlyAmountSpentByEmployerOnMedicalTreatmentAbroad(0)
        txtExpenditureAbroadStay.Text = MedicalOutsideIndiaPerquisiteDetails2021.MonthlyAmountSpentOnStayAbroad(0)
        txtTravelExpenditure.Text = MedicalOutsideIndiaPerquisiteDetails2021.MonthlyAmountSpentOnTravel(0)
        txtAmountApproved1.Text = MedicalOutsideIndiaPerquisiteDetails2021.MonthlyAmountApprovedByRbiOnMedicalTreatmentAbroad(0)
        txtAmountApproved2.Text = MedicalOutsideIndiaPerquisiteDetails2021.MonthlyAmountApprovedByRbiOnStayAbroad(0)
        txtTaxableAmount.Text = MedicalOutsideIndiaPerquisiteDetails2021.MonthlyPerquisiteValue(0)
        ' A stored 0 clears the box and any other value checks it.
        chkIfGrossTotalExceeds.Checked = If(MedicalOutsideIndiaPerquisiteDetails2021.MonthlyIsGgrossTotalIncomeExceedRsTwoLacs = 0, False, True)
        ' IsDataPresent is read on the class, not the instance, and decides whether there is
        ' anything for Reset to delete.
        If ClsClientMedicalOutsideIndiaPerquisiteDetails2021.IsDataPresent Then
            resetButton.Enabled = True
        Else
            resetButton.Enabled = False
        End If
    End Sub

    Public Function SaveData() As Boolean
        Dim success As Boolean = False
        ' Without a salary row the function leaves early, shows no message and returns False.
        If ClsDLDataManager.CheckSalaryPresent(SalaryObject.Salaryid) = False Then
            Exit Function
        End If
        Try
        If IsFormLoaded Then
            ' The WHERE 1=2 query matches no rows, so it only supplies the table's columns for
            ' writing the edited DataTable.
            ClsDLDataManager.SaveDT(MedicalOutsideIndiaPerquisiteDetails2021.DSMedicalOutsidePerquisite.Tables("PerquisiteMedicalOutsideIndia"), "SELECT * FROM PerquisiteMedicalOutsideIndia WHERE 1=2", "")
            ' The summary row is found by salary id and marked as computed monthly. The id's
            ' quotes are doubled before it is put into the SQL.
            ClsDLDataManager.executequery("UPDATE PerquisiteMedicalOutsideIndiaSummary SET TaxablePerquisites=" & CheckNumericValue(txtTaxableAmount.Text) & ", IsPerquisiteComputed=1, IsYearly=0 WHERE ParentRefId='" & Replace(SalaryObject.Salaryid, "'", "''") & "'", True)
        End If
            ' Reloading after the write means later edits start from what the database now holds.
            MedicalOutsideIndiaPerquisiteDetails2021 = New ClsClientMedicalOutsideIndiaPerquisiteDetails2021(ParentRefID, My.Settings.gCurrentUserID, False)
            If ClsClientMedicalOutsideIndiaPerquisiteDetails2021.IsDataPresent Then
                resetButton.Enabled = True
            Else
                resetButton.Enabled = False
            End If
            success = True
        ShowMessage("Records saved/updated successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        Catch ex As Exception
            ' Any exception is shown to the user and the function returns False.
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        End Try
        Return success
    End Function

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SaveData()
    End Sub

    Private Sub save_grid_changes_and_exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub cancelButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub txtMedicalTreatmentAbroad_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMedicalTreatmentAbroad.TextChanged, txtExpenditureAbroadStay.TextChanged, txtTravelExpenditure.TextChanged, txtAmountApproved1.TextChanged, txtAmountApproved2.TextChanged, txtTaxableAmount.TextChanged
        If IsFormLoaded Then
            ' The checkbox handler also calls this method with the checkbox as sender, and a
            ' checkbox has no numeric text to clean.
            If sender.name.ToString.Contains("chkIfGrossTotalExceeds") = False Then
                ' The pattern removes lowercase letters and every non-word character but the point, so signs and
                ' separators are dropped before the numeric check: "1,500" becomes 1500.
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            ' Setting sender.Text above raises this handler again. The second pass sees cleaned
            ' text and goes on to copy every box into element 0.
            MedicalOutsideIndiaPerquisiteDetails2021.MonthlyAmountSpentByEmployerOnMedicalTreatmentAbroad(0) = CheckNumericValue(txtMedicalTreatmentAbroad.Text)
            MedicalOutsideIndiaPerquisiteDetails2021.MonthlyAmountSpentOnStayAbroad(0) = CheckNumericValue(txtExpenditureAbroadStay.Text)
            MedicalOutsideIndiaPerquisiteDetails2021.MonthlyAmountSpentOnTravel(0) = CheckNumericValue(txtTravelExpenditure.Text)
            MedicalOutsideIndiaPerquisiteDetails2021.MonthlyAmountApprovedByRbiOnMedicalTreatmentAbroad(0) = CheckNumericValue(txtAmountApproved1.Text)
            MedicalOutsideIndiaPerquisiteDetails2021.MonthlyAmountApprovedByRbiOnStayAbroad(0) = CheckNumericValue(txtAmountApproved2.Text)
            MedicalOutsideIndiaPerquisiteDetails2021.MonthlyPerquisiteValue(0) = CheckNumericValue(txtTaxableAmount.Text)
            ' The Boolean is stored in the flag that the fill step compares with 0.
            MedicalOutsideIndiaPerquisiteDetails2021.MonthlyIsGgrossTotalIncomeExceedRsTwoLacs = chkIfGrossTotalExceeds.Checked
        End If
        ' Runs whether or not the form has loaded, so totals are shown during the initial fill.
        ' Changing txtTaxableAmount here re-enters this handler, which is how the new total
        ' reaches MonthlyPerquisiteValue.
        Call CalculateMedicalOutsideIndia()
    End Sub
    Sub CalculateMedicalOutsideIndia()
        ' Treatment and stay each count only above the approved amount, passed through
        ' NonNegativeValue. Travel counts in full only when the box is checked. Example: treatment
        ' 50000 less 30000 gives 20000, stay 12000 less 10000 gives 2000, and travel 8000 gives a
        ' total of 30000, or 22000 when the box is clear.
        txtTaxableAmount1.Text = NonNegativeValue(CheckNumericValue(txtMedicalTreatmentAbroad.Text) - CheckNumericValue(txtAmountApproved1.Text))
        txtTaxableAmount2.Text = NonNegativeValue(CheckNumericValue(txtExpenditureAbroadStay.Text) - CheckNumericValue(txtAmountApproved2.Text))
        If chkIfGrossTotalExceeds.Checked Then
            txtTaxableAmount3.Text = CheckNumericValue(txtTravelExpenditure.Text)
        Else
            txtTaxableAmount3.Text = 0
        End If
        txtTaxableAmount.Text = CheckNumericValue(txtTaxableAmount1.Text) + CheckNumericValue(txtTaxableAmount2.Text) + CheckNumericValue(txtTaxableAmount3.Text)
    End Sub

    Private Sub btnSave_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        SaveData()
    End Sub

    Private Sub chkIfGrossTotalExceeds_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIfGrossTotalExceeds.CheckStateChanged
        ' Runs the text handler so the flag is stored and the total is recomputed.
        txtMedicalTreatmentAbroad_TextChanged(sender, e)
    End Sub

    Private Sub frmMedicalFacilityOutsideIndiaPerquisite_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' KeyPreview, set in Load, lets Escape reach the form even while a text box has focus.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub save_grid_changes_and_exit_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles save_grid_changes_and_exit.Click
        ' The form stays open when the save fails or no salary row exists.
        If SaveData() Then
            Me.Close()
        End If
    End Sub

    Private Sub cancelButton_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cancelButton.Click
        Me.Close()
    End Sub

    Private Sub resetButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles resetButton.Click
        If ShowMessage("Do you want to delete data?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then
            ' Details are deleted by ParentRefID but the summary is reset by salary id, matching
            ' the keys SaveData uses. The form then closes without reloading.
            ClsDLDataManager.executequery("DELETE FROM PerquisiteMedicalOutsideIndia WHERE PerquisiteMedicalOutsideIndiaSummaryId='" & Replace(ParentRefID, "'", "''") & "'", True)
            ClsDLDataManager.executequery("UPDATE PerquisiteMedicalOutsideIndiaSummary SET TaxablePerquisites=0, IsPerquisiteComputed=0, IsYearly=0 WHERE ParentRefId='" & Replace(SalaryObject.Salaryid, "'", "''") & "'", True)
            Me.Close()
        End If
    End Sub
End Class

' Lets the user edit the yearly medical-facility perquisite amounts for the current deductee's
' salary in the current financial year, work out the taxable value and store both. The field
' initializers load the salary record, its parent reference ID and a details object before Load
' runs. Load fills the text boxes while IsFormLoaded is false. Each later edit copies the amounts
' back into the details object and recomputes the taxable amount. SaveData writes the details
' table and the summary row, then reloads. Option Compare Text makes string "=" case-insensitive,
' so "enabled" matches "Enabled" in EnableDisableControl.
Option Compare Text

Imports DataAccessLayer

Public Class frmMedicalFacilityIndiaPerquisite
    ''' <summary>
    ''' Keeps the TextChanged handler from rewriting or recomputing values while the boxes are
    ''' filled from stored data.
    ''' </summary>
    Dim IsFormLoaded As Boolean = False
    Dim empid As String = My.Settings.G_DeducteeID
    Dim SalaryObject As ClsDLSalaryDetails = New ClsDLSalaryDetails(empid, gCurrentFinyear, False)
    ''' <summary>
    ''' Field initializers run in declaration order, so SalaryObject must be declared above this
    ''' line for Salaryid to be available here.
    ''' </summary>
    Public ParentRefID As String = ClsClientMedicalIndiaPerquisiteDetails2021.GetParentRefIDBySalaryID(SalaryObject.Salaryid)
    Public MedicalIndiaPerquisiteDetails As ClsClientMedicalIndiaPerquisiteDetails2021 = New ClsClientMedicalIndiaPerquisiteDetails2021(ParentRefID, False, My.Settings.gCurrentUserID, False)

    Private Sub frmFreeEducationInfoPerquisite_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ChangeBackGroundImage(Me)
        Me.KeyPreview = True
        ' Cleared before the fill so that the text assignments there do not trigger recomputation.
        IsFormLoaded = False
        PerquisiteMedicalIndiaFill()

        IsFormLoaded = True
    End Sub

    ''' <summary>
    ''' Returns the input converted to Double when IsNumeric accepts it, otherwise 0. For example,
    ''' "1500" gives 1500 and "abc" gives 0.
    ''' </summary>
    Public Function CheckNumericValue(ByVal strValue) As Double
        Return IIf(IsNumeric(strValue) = True, strValue, 0)
    End Function

    ''' <summary>
    ''' Any Action other than "Enabled" or "Disabled" leaves the box unchanged. DoEvents lets the
    ''' new colour paint at once.
    ''' </summary>
    Public Sub EnableDisableControl(ByVal obj As Telerik.WinControls.UI.RadTextBox, ByVal Action As String)
        If Action = "Enabled" Then
            obj.Enabled = True
            obj.BackColor = System.Drawing.Color.White
        ElseIf Action = "Disabled" Then
            obj.Enabled = False
            obj.BackColor = System.Drawing.Color.LightGray
        End If
        Application.DoEvents()
    End Sub

    Public Sub PerquisiteMedicalIndiaFill()
        ' Rebuilds the details object from storage, so any unsaved edits in the previous object
        ' are dropped.
        MedicalIndiaPerquisiteDetails = New ClsClientMedicalIndiaPerquisiteDetails2021(ParentRefID, False, My.Settings.gCurrentUserID, False)

        Me.txtEmployerHospital.Text = MedicalIndiaPerquisiteDetails.YearlyAmountEmployerHospital
        Me.txtGovernmentHospital.Text = MedicalIndiaPerquisiteDetails.YearlyAmountGovtHospital
        Me.txtCommissionerApproved.Text = MedicalIndiaPerquisiteDetails.YearlyAmountTreatmentOther
        Me.txtReimbursement.Text = MedicalIndiaPerquisiteDetails.YearlyAmountTreatmentSpecifiedDiseases
        Me.txtMedicalInsurance.Text = MedicalIndiaPerquisiteDetails.YearlyExpenditureOnGroupMedicalInsurance
        Me.txtTaxableAmount.Text = MedicalIndiaPerquisiteDetails.YearlyPerquisiteValue
        ' The flag is read on the class itself, right after the object is built, to decide whether
        ' there is stored data to reset.
        If ClsClientMedicalIndiaPerquisiteDetails2021.IsDataPresent Then
            Me.resetButton.Enabled = True
        Else
            Me.resetButton.Enabled = False
        End If
    End Sub

    Public Function SaveData() As Boolean
        Dim SaveDataFlag As Boolean = False
        ' With no salary record, the function exits before the Try and returns False without
        ' showing any message.
        If ClsDLDataManager.CheckSalaryPresent(SalaryObject.Salaryid) = False Then
            Exit Function
        End If

        Try
            If IsFormLoaded = True Then
                ' The detail rows are saved from the details object's table; the query matches no
                ' rows, so it supplies only the table's shape.
                ClsDLDataManager.SaveDT(MedicalIndiaPerquisiteDetails.DSMedicalIndiaPerqui.Tables("PerquisiteMedicalIndia"), "SELECT * FROM PerquisiteMedicalIndia WHERE 1=2", "")
                ' The summary row is matched on Salaryid, while the details are keyed by
                ' ParentRefID. A non-numeric taxable box is stored as 0. Apostrophes are doubled
                ' so they cannot end the SQL string literal.
                ClsDLDataManager.executequery("UPDATE PerquisiteMedicalIndiaSummary SET TaxablePerquisites=" & CheckNumericValue(Me.txtTaxableAmount.Text) & ", IsPerquisiteComputed=1, IsYearly=0 WHERE ParentRefId='" & Replace(SalaryObject.Salaryid, "'", "''") & "'", True)
            End If
            MedicalIndiaPerquisiteDetails = New ClsClientMedicalIndiaPerquisiteDetails2021(ParentRefID, False, My.Settings.gCurrentUserID, False)
            PerquisiteMedicalIndiaFill()

            If ClsClientMedicalIndiaPerquisiteDetails2021.IsDataPresent Then
                Me.resetButton.Enabled = True
            Else
                Me.resetButton.Enabled = False
            End If
            SaveDataFlag = True

            ' Success leads to a True result; any exception is shown as a message, and the result
            ' stays False.
            ShowMessage("Records saved/updated successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        End Try
        Return SaveDataFlag
    End Function

    Private Sub save_grid_changes_and_exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub resetButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub cancelButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub btnSave_Click_1(sender As Object, e As EventArgs) Handles btnSave.Click
        SaveData()
    End Sub

    ''' <summary>
    ''' One handler serves all six boxes, including txtTaxableAmount. Setting that box's text below
    ''' can therefore re-enter this handler, which only recomputes the same value.
    ''' </summary>
    Private Sub txtEmployerHospital_TextChanged(sender As Object, e As EventArgs) Handles txtEmployerHospital.TextChanged, txtGovernmentHospital.TextChanged, txtCommissionerApproved.TextChanged, txtReimbursement.TextChanged, txtMedicalInsurance.TextChanged, txtTaxableAmount.TextChanged
        If IsFormLoaded = True Then
            ' Strips lower-case letters and symbols but the point, so "12,000" becomes 12000. Anything still not
            ' numeric, such as upper-case letters, becomes 0.
            If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))

            ' The object is updated on every edit, so SaveData persists what is typed even though
            ' it never reads these boxes.
            MedicalIndiaPerquisiteDetails.YearlyAmountEmployerHospital = CheckNumericValue(Me.txtEmployerHospital.Text)
            MedicalIndiaPerquisiteDetails.YearlyAmountGovtHospital = CheckNumericValue(Me.txtGovernmentHospital.Text)
            MedicalIndiaPerquisiteDetails.YearlyAmountTreatmentOther = CheckNumericValue(Me.txtCommissionerApproved.Text)
            MedicalIndiaPerquisiteDetails.YearlyAmountTreatmentSpecifiedDiseases = CheckNumericValue(Me.txtReimbursement.Text)
            MedicalIndiaPerquisiteDetails.YearlyExpenditureOnGroupMedicalInsurance = CheckNumericValue(Me.txtMedicalInsurance.Text)

            Dim objCalculation As New ClsSalaryCalculation.Perquisites
            Dim objPerquisiteResults As New ClsSalaryCalculation.Perquisites.PerquisiteResults
            ' The taxable amount depends only on the reimbursement box and the financial year; the
            ' other four amounts do not change it.
            objPerquisiteResults = objCalculation.CalculateMedicalIndia(CheckNumericValue(Me.txtReimbursement.Text), gCurrentFinyear)

            Me.txtTaxableAmount.Text = objPerquisiteResults.TaxableAmount
            ' The result is read back through CheckNumericValue, so a non-numeric result is stored
            ' as 0.
            MedicalIndiaPerquisiteDetails.YearlyPerquisiteValue = CheckNumericValue(Me.txtTaxableAmount.Text)
        End If
    End Sub

    Private Sub frmMedicalFacilityIndiaPerquisite_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' KeyPreview, set in Load, lets Escape reach the form even when a text box has focus.
        ' Escape closes the form without saving.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub save_grid_changes_and_exit_Click_1(sender As Object, e As EventArgs) Handles save_grid_changes_and_exit.Click
        ' The form stays open when the salary check fails or the save throws, so the user can
        ' retry.
        If SaveData() = True Then
            Me.Close()
        End If
    End Sub

    Private Sub cancelButton_Click_1(sender As Object, e As EventArgs) Handles cancelButton.Click
        Me.Close()
    End Sub

    Private Sub resetButton_Click_1(sender As Object, e As EventArgs) Handles resetButton.Click
        If ShowMessage("Do you want to delete data?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = DialogResult.Yes Then
            ' Deletion runs at once without SaveData. Only a Yes answer changes data and closes
            ' the form.
            ClsDLDataManager.executequery("DELETE FROM PerquisiteMedicalIndia WHERE PerquisiteMedicalIndiaSummaryId='" & Replace(ParentRefID, "'", "''") & "'", True)
            ClsDLDataManager.executequery("UPDATE PerquisiteMedicalIndiaSummary SET TaxablePerquisites=0, IsPerquisiteComputed=0, IsYearly=0 WHERE ParentRefId='" & Replace(SalaryObject.Salaryid, "'", "''") & "'", True)
            Me.Close()
        End If
    End Sub
End Class

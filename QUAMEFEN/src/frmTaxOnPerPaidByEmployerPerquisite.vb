' Edits one employee's yearly perquisite for tax paid by the employer, for the deductee ID in
' settings and the current financial year. The employer-paid tax, the US10CC exemption and the
' perquisite value are shown in text boxes, and the value is kept as tax less exemption. Field
' initializers must run in order: salary record, then parent reference, then details object. Text
' edits write back into the details object. Saving pushes its table and marks the summary row
' computed, while reset deletes the detail rows and zeroes the summary. IsFormLoaded keeps the
' initial fill from being treated as user edits.
Option Compare Text
Imports DataAccessLayer
Imports System.Text.RegularExpressions

Partial Public Class frmTaxOnPerPaidByEmployerPerquisite
    ''' <summary>
    ''' False while loading, so TextChanged ignores programmatic assignments and SaveData skips its
    ''' database writes.
    ''' </summary>
    Dim IsFormLoaded As Boolean = False
    Dim empid As String = My.Settings.G_DeducteeID
    Dim SalaryObject As New ClsDLSalaryDetails(empid, gCurrentFinyear, False)
    ''' <summary>
    ''' Keys the detail rows for loading and reset deletes; summary updates use Salaryid instead.
    ''' </summary>
    Public ParentRefID As String = ClsClientTaxOnPerquisitePaidByEmployerPerquisiteDetails2021.GetParentRefIDBySalaryID(SalaryObject.Salaryid)
    Public TaxOnPerquisitePaidByEmployerPerquisiteDetails As New ClsClientTaxOnPerquisitePaidByEmployerPerquisiteDetails2021(ParentRefID, False, My.Settings.gCurrentUserID, False)

    Private Sub frmFreeEducationInfoPerquisite_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ChangeBackGroundImage(Me)
        IsFormLoaded = False
        Me.KeyPreview = True 'Key Preview Enabled
        PerquisiteTaxOnPerquisitePaidByEmployerFill()
        IsFormLoaded = True
    End Sub

    ''' <summary>
    ''' Non-numeric input becomes 0, so "" or "abc" gives 0 and "12.5" gives 12.5.
    ''' </summary>
    Public Function CheckNumericValue(ByVal strValue) As Double
        CheckNumericValue = CDbl(IIf(IsNumeric(strValue), strValue, 0))
    End Function

    ''' <summary>
    ''' Any Action other than "Enabled" or "Disabled" leaves the box unchanged, though DoEvents
    ''' still runs.
    ''' </summary>
    Public Sub EnableDisableControl(ByVal obj As Telerik.WinControls.UI.RadTextBox, ByVal Action As String)
        If Action = "Enabled" Then
            obj.Enabled = True
            obj.BackColor = Color.White
        ElseIf Action = "Disabled" Then
            obj.Enabled = False
            obj.BackColor = Color.LightGray
        End If
        Application.DoEvents()
    End Sub

    Public Sub PerquisiteTaxOnPerquisitePaidByEmployerFill()
        ' Reloads from the database, discarding edits not yet saved in the previous object.
        TaxOnPerquisitePaidByEmployerPerquisiteDetails = New ClsClientTaxOnPerquisitePaidByEmployerPerquisiteDetails2021(ParentRefID, False, My.Settings.gCurrentUserID, False)
        txtEmployerTaxPaid.Text = TaxOnPerquisitePaidByEmployerPerquisiteDetails.YearlyTaxPaidByEmployer
        txtExemption10CC.Text = TaxOnPerquisitePaidByEmployerPerquisiteDetails.YearlyExemptionUS10CC
        txtPerquisiteValue.Text = TaxOnPerquisitePaidByEmployerPerquisiteDetails.YearlyPerquisiteValue
        ' Overwrites the loaded perquisite value with the computed one.
        SUMFunc()
        ' Reset is offered only when IsDataPresent reports stored rows.
        If ClsClientTaxOnPerquisitePaidByEmployerPerquisiteDetails2021.IsDataPresent Then
            resetButton.Enabled = True
        Else
            resetButton.Enabled = False
        End If
    End Sub

    Function SaveData() As Boolean
        SaveData = False
        ' With no salary row this returns False without a message, so Save and Exit leaves the
        ' form open.
        If ClsDLDataManager.CheckSalaryPresent(SalaryObject.Salaryid) = False Then Exit Function
        Try
            If IsFormLoaded Then
                ' The 1=2 filter returns no rows, so the query supplies only the table layout for
                ' SaveDT.
                ClsDLDataManager.SaveDT(TaxOnPerquisitePaidByEmployerPerquisiteDetails.DSTaxOnPerquisitePaidByEmployerPerqui.Tables("PerquisiteTaxOnPerquisitePaidByEmployer"), "SELECT * FROM PerquisiteTaxOnPerquisitePaidByEmployer WHERE 1=2", "")
                ' The summary row is keyed by salary ID and records the computed value as taxable.
                ClsDLDataManager.executequery("UPDATE PerquisiteTaxOnPerquisitePaidByEmployerSummary SET TaxablePerquisites=" & CheckNumericValue(txtPerquisiteValue.Text) & ", IsPerquisiteComputed=1, IsYearly=0 WHERE ParentRefId='" + Replace(SalaryObject.Salaryid, "'", "''") + "'", True)
            End If
            TaxOnPerquisitePaidByEmployerPerquisiteDetails = New ClsClientTaxOnPerquisitePaidByEmployerPerquisiteDetails2021(ParentRefID, False, My.Settings.gCurrentUserID, False)
            ' Refreshes the boxes from the newly saved state before the message and close.
            PerquisiteTaxOnPerquisitePaidByEmployerFill()
            SaveData = True
            ShowMessage("Records saved/updated successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
            Me.Close()
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Function

    Private Sub save_grid_changes_and_exit_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub

    Private Sub resetButton_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub cancelButton_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub

    Private Sub btnSave_Click_1(sender As Object, e As EventArgs) Handles btnSave.Click
        SaveData()
    End Sub

    Private Sub txtEmployerHospital_TextChanged(sender As Object, e As EventArgs) Handles txtEmployerTaxPaid.TextChanged, txtPerquisiteValue.TextChanged, txtExemption10CC.TextChanged
        If IsFormLoaded Then
            ' Writing Text here raises TextChanged again. Stripping non-word characters other than
            ' the decimal point removes a minus sign, so entries cannot go negative.
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ' Tax and exemption are stored first, then SUMFunc rewrites the value box, which
            ' raises this handler again. Only after that is the value stored, so it matches the
            ' box.
            TaxOnPerquisitePaidByEmployerPerquisiteDetails.YearlyTaxPaidByEmployer = CheckNumericValue(txtEmployerTaxPaid.Text)
            TaxOnPerquisitePaidByEmployerPerquisiteDetails.YearlyExemptionUS10CC = CheckNumericValue(txtExemption10CC.Text)
            SUMFunc()
            TaxOnPerquisitePaidByEmployerPerquisiteDetails.YearlyPerquisiteValue = CheckNumericValue(txtPerquisiteValue.Text)
        End If
    End Sub
    Private Sub SUMFunc()
        ' For example, tax 5000 and exemption 1200 give 3800. Tax 1000 and exemption 1500 pass
        ' -500 to NonNegativeValue.
        txtPerquisiteValue.Text = NonNegativeValue(CheckNumericValue(txtEmployerTaxPaid.Text) - CheckNumericValue(txtExemption10CC.Text))
    End Sub

    Private Sub frmTaxOnPerPaidByEmployerPerquisite_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub cancelButton_Click_1(sender As Object, e As EventArgs) Handles cancelButton.Click
        Me.Close()
    End Sub

    Private Sub save_grid_changes_and_exit_Click_1(sender As Object, e As EventArgs) Handles save_grid_changes_and_exit.Click
        ' SaveData already closes on success, so this close only follows a True result.
        If SaveData() Then
            Me.Close()
        End If
    End Sub

    Private Sub resetButton_Click_1(sender As Object, e As EventArgs) Handles resetButton.Click
        If ShowMessage("Do you want to delete data?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = DialogResult.Yes Then
            ' Detail rows go by ParentRefID and the summary by salary ID. The form then closes
            ' without reloading.
            ClsDLDataManager.executequery("DELETE FROM PerquisiteTaxOnPerquisitePaidByEmployer WHERE PerquisiteTaxOnPerquisitePaidByEmployerSummaryId='" & Replace(ParentRefID, "'", "''") & "'", True)
            ClsDLDataManager.executequery("UPDATE PerquisiteTaxOnPerquisitePaidByEmployerSummary SET TaxablePerquisites=0, IsPerquisiteComputed=0, IsYearly=0 WHERE ParentRefId='" + Replace(SalaryObject.Salaryid, "'", "''") + "'", True)
            Me.Close()
        End If
    End Sub
End Class

' Edits the retrenchment compensation figures for the current deductee and financial year. The
' field initializers load the salary record, derive the parent reference from its salary id, and
' load the stored compensation object. On load, the stored amounts are copied into the text boxes,
' and CalculateGratuity recomputes the exempted and taxable amounts from the received and
' AIDA-calculated amounts. Edits are cleaned, recomputed and copied into a fresh object, which
' SaveData writes to the detail table before updating the summary row. Option Compare Text makes
' the string comparisons here case-insensitive.
Option Compare Text
Imports System.Text.RegularExpressions
Imports DataAccessLayer
Imports DataAccessLayer.ClsDLDataManager
Imports Telerik.WinControls.UI
Public Class frmRetrenchmentCompensation
    ''' <summary>
    ''' False while VoluntaryBenefitsFill sets the text boxes, so the TextChanged handler only
    ''' recomputes then. SaveData writes nothing while it is False.
    ''' </summary>
    Dim IsFormLoaded As Boolean = False
    Dim empid As String = My.Settings.G_DeducteeID
    ''' <summary>
    ''' These initializers run in declaration order: ParentRefID needs SalaryObject.Salaryid, and
    ''' RetrenchmentCompensation needs ParentRefID.
    ''' </summary>
    Dim SalaryObject As New ClsDLSalaryDetails(empid, gCurrentFinyear, False)
    Public ParentRefID As String = ClsRetrenchmentCompensation.GetParentRefIDBySalaryID(SalaryObject.Salaryid)
    Public RetrenchmentCompensation As New ClsRetrenchmentCompensation(ParentRefID, False, My.Settings.gCurrentUserID, False)

    Private Sub frmRetrenchmentCompensation_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ChangeBackGroundImage(Me)
        Me.Height = 560
        Me.Width = 753
        Me.KeyPreview = True
        IsFormLoaded = False
        VoluntaryBenefitsFill()
        IsFormLoaded = True
    End Sub

    ''' <summary>
    ''' Non-numeric input gives 0, so "12.5" gives 12.5 and "" gives 0. IIf evaluates both branches
    ''' before choosing one.
    ''' </summary>
    Public Function CheckNumericValue(ByVal strValue As Object) As Double
        Return IIf(IsNumeric(strValue), strValue, 0)
    End Function

    ''' <summary>
    ''' Because of Option Compare Text, "enabled" also matches. Any other Action leaves the control
    ''' unchanged.
    ''' </summary>
    Public Sub EnableDisableControl(obj As RadTextBox, Action As String)
        If Action = "Enabled" Then
            obj.Enabled = True
            obj.BackColor = Color.White
        ElseIf Action = "Disabled" Then
            obj.Enabled = False
            obj.BackColor = Color.LightGray
        End If
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Reloads from storage and overwrites any unsaved edits in the four boxes.
    ''' </summary>
    Public Sub VoluntaryBenefitsFill()
        RetrenchmentCompensation = New ClsRetrenchmentCompensation(ParentRefID, False, My.Settings.gCurrentUserID, False)
        txtAmountReceived.Text = RetrenchmentCompensation.AmountReceived
        txtAmountCalculatedAsPerAida.Text = RetrenchmentCompensation.AmountCalculatedAsPerAida
        txtExemptedAmt.Text = RetrenchmentCompensation.BenefitExempted
        txtTaxableAmt.Text = RetrenchmentCompensation.BenefitTaxable
        CalculateGratuity()

        ' Reset is offered only when stored data already exists.
        If RetrenchmentCompensation.IsDataPresent = True Then
            resetButton.Enabled = True
        Else
            resetButton.Enabled = False
        End If
    End Sub

    Private Sub txtInputRent1_TextChanged(sender As Object, e As EventArgs) Handles txtAmountReceived.TextChanged, txtAmountCalculatedAsPerAida.TextChanged
        If IsFormLoaded = True Then
            ' Strips lowercase letters and non-word characters other than the decimal point, then
            ' falls back to 0 if the rest is not numeric. For example, "1,50,000" becomes "150000"
            ' and "abc" becomes 0.
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ' Recomputes before the object is rebuilt, so the exempted and taxable boxes already
            ' match the edited inputs when they are copied below.
            CalculateGratuity()
            ' Builds a fresh object from storage, then overlays the on-screen values, which is the
            ' state SaveData writes.
            RetrenchmentCompensation = New ClsRetrenchmentCompensation(ParentRefID, False, My.Settings.gCurrentUserID, False)
            RetrenchmentCompensation.AmountReceived = CheckNumericValue(txtAmountReceived.Text)
            RetrenchmentCompensation.BenefitExempted = CheckNumericValue(txtExemptedAmt.Text)
            RetrenchmentCompensation.BenefitTaxable = CheckNumericValue(txtTaxableAmt.Text)
            RetrenchmentCompensation.AmountCalculatedAsPerAida = CheckNumericValue(txtAmountCalculatedAsPerAida.Text)
        End If
        ' Also runs while IsFormLoaded is False, so the totals follow each value that
        ' VoluntaryBenefitsFill sets.
        CalculateGratuity()
    End Sub

    Public Sub CalculateGratuity()
        Dim RetirementBenefits As New ClsSalaryCalculation.RetirementBenefits
        Dim objRetirementResults As ClsSalaryCalculation.RetirementBenefits.RetirementResults

        ' The exempted and taxable split depends on the received amount, the AIDA-calculated
        ' amount and the financial year.
        objRetirementResults = RetirementBenefits.RetrenchmentCompensationCalculation(CheckNumericValue(txtAmountReceived.Text), CheckNumericValue(txtAmountCalculatedAsPerAida.Text), gCurrentFinyear)

        txtExemptedAmt.Text = objRetirementResults.ExemptedAmount
        txtTaxableAmt.Text = objRetirementResults.TaxableAmount
    End Sub

    ''' <summary>
    ''' Returns False when no salary record exists or when saving throws. Only a True result lets
    ''' save-and-exit close the form.
    ''' </summary>
    Public Function SaveData() As Boolean
        SaveData = False
        If Not CheckSalaryPresent(SalaryObject.Salaryid) Then Exit Function

        Try
            If IsFormLoaded = True Then
                ' The 1=2 condition matches no rows, so the query supplies only the table's
                ' columns to SaveDT.
                SaveDT(RetrenchmentCompensation.DSRetrenchmentCompensation.Tables("RetirementBenefitRetrenchmentCompension"), "SELECT * FROM RetirementBenefitRetrenchmentCompension WHERE 1=2", "")
                ' The summary row is keyed by the salary id rather than ParentRefID. IsComputed=1
                ' marks it as computed, and doubled quotes keep the id inside the SQL literal.
                executequery("UPDATE RetirementBenefitRetrenchmentCompensionSummary SET RetirementBenefitReceived=" & CheckNumericValue(txtAmountReceived.Text) & ", RetirementBenefitExempted=" & CheckNumericValue(txtExemptedAmt.Text) & ", RetirementBenefitTaxable=" & CheckNumericValue(txtTaxableAmt.Text) & ", IsComputed=1 WHERE ParentRefId='" & Replace(SalaryObject.Salaryid, "'", "''") & "'", True)
            End If

            ' Reloads so that the reset button reflects what is now stored.
            RetrenchmentCompensation = New ClsRetrenchmentCompensation(ParentRefID, False, My.Settings.gCurrentUserID, False)
            If RetrenchmentCompensation.IsDataPresent = True Then
                resetButton.Enabled = True
            Else
                resetButton.Enabled = False
            End If
            SaveData = True
            ShowMessage("Records saved/updated successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Function

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        SaveData()
    End Sub

    Private Sub save_grid_changes_and_exit_Click(sender As Object, e As EventArgs) Handles save_grid_changes_and_exit.Click
        If SaveData() = True Then Me.Close()
    End Sub

    Private Sub resetButton_Click(sender As Object, e As EventArgs) Handles resetButton.Click
        If ShowMessage("Do you want to delete all entries?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = DialogResult.Yes Then
            ' Detail rows are removed by ParentRefID, while the summary is zeroed by salary id
            ' with IsComputed=0. The form then closes without reloading.
            executequery("DELETE FROM RetirementBenefitRetrenchmentCompension WHERE ParentRefId='" & Replace(ParentRefID, "'", "''") & "'", True)
            executequery("UPDATE RetirementBenefitRetrenchmentCompensionSummary SET RetirementBenefitReceived=0, RetirementBenefitExempted=0, RetirementBenefitTaxable=0, IsComputed=0 WHERE ParentRefId='" & Replace(SalaryObject.Salaryid, "'", "''") & "'", True)
            Me.Close()
        End If

    End Sub

    Private Sub cancelButton_Click(sender As Object, e As EventArgs) Handles cancelButton.Click
        Me.Close()
    End Sub

    Private Sub frmRetrenchmentCompensation_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Works because KeyPreview is set in Load, so Escape reaches the form before any child
        ' control.
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
End Class

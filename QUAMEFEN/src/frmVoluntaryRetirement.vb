' Edits the voluntary-retirement benefit for the current deductee and financial year. It loads
' stored values into two checkboxes and three amount boxes, recomputes the exempt and taxable
' parts whenever the amount or a checkbox changes, and writes them back on save. The field
' initialisers form a chain: the salary record gives ParentRefID, and ParentRefID loads the
' ClsVoluntaryRetirement object that the handlers edit. Edits live only in that object and the
' boxes until SaveData stores the detail table and updates the summary row.
Option Compare Text
Imports System.Text.RegularExpressions
Imports DataAccessLayer
Imports DataAccessLayer.ClsSalaryCalculation.RetirementBenefits

Public Class frmVoluntaryRetirement
    ''' <summary>
    ''' Stays False while controls are being filled, so handlers fired by that filling leave the
    ''' VoluntaryRetirement object unchanged.
    ''' </summary>
    Dim IsFormLoaded As Boolean = False
    Dim empid As String = My.Settings.G_DeducteeID
    ''' <summary>
    ''' Field initialisers run in declaration order, so SalaryObject must come before ParentRefID,
    ''' and ParentRefID before VoluntaryRetirement.
    ''' </summary>
    Dim SalaryObject As New ClsDLSalaryDetails(empid, gCurrentFinyear, False)
    Public ParentRefID As String = ClsVoluntaryRetirement.GetParentRefIDBySalaryID(SalaryObject.Salaryid)

    Public VoluntaryRetirement As New ClsVoluntaryRetirement(ParentRefID, False, My.Settings.gCurrentUserID, False)
    Private Sub frmVoluntaryRetirement_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        ChangeBackGroundImage(Me)
        Me.Height = 560
        Me.Width = 753
        ' KeyPreview lets the form's KeyDown handler see Escape even when a child control has
        ' focus.
        Me.KeyPreview = True
        IsFormLoaded = False
        VoluntaryBenefitsFill()
        IsFormLoaded = True
    End Sub
    ''' <summary>
    ''' Text that IsNumeric rejects becomes 0, so "12A" gives 0 and "1500" gives 1500.
    ''' </summary>
    Public Function CheckNumericValue(strValue) As Double
        CheckNumericValue = IIf(IsNumeric(strValue), strValue, 0)
    End Function
    ''' <summary>
    ''' Only "Enabled" and "Disabled" change the box; any other Action string leaves it as it was.
    ''' </summary>
    Public Sub EnableDisableControl(ByVal obj As Telerik.WinControls.UI.RadTextBox, ByVal Action As String)
        If Action = "Enabled" Then
            obj.Enabled = True
            obj.BackColor = Color.White
        ElseIf Action = "Disabled" Then
            obj.Enabled = False
            obj.BackColor = Color.LightGray
        End If
        System.Windows.Forms.Application.DoEvents()
    End Sub
    Public Sub VoluntaryBenefitsFill()
        ' Reloads from storage before filling the boxes. CalculateGratuity then overwrites the
        ' exempt and taxable boxes with freshly computed values.
        VoluntaryRetirement = New ClsVoluntaryRetirement(ParentRefID, False, My.Settings.gCurrentUserID, False)
        IsReliefUnderSection89.Checked = VoluntaryRetirement.IsReliefUnderSection89
        IsFallingUnderRule2BA.Checked = VoluntaryRetirement.IsFallingUnderRule2BA
        txtAmountReceived.Text = VoluntaryRetirement.AmountReceived
        txtExemptedAmt.Text = VoluntaryRetirement.BenefitExempted
        txtTaxableAmt.Text = VoluntaryRetirement.BenefitTaxable
        CalculateGratuity()
        ' Reset is offered only when the class-level IsDataPresent flag reports stored data.
        If ClsVoluntaryRetirement.IsDataPresent = True Then
            resetButton.Enabled = True
        Else
            resetButton.Enabled = False
        End If
    End Sub
    Private Sub txtInputRent1_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtAmountReceived.TextChanged
        If IsFormLoaded = True Then
            ' Strips lowercase letters and any character that is neither a word character nor a
            ' dot. For example, "1,500" becomes "1500". Uppercase letters survive the regex, so
            ' "12A" falls through to CheckNumericValue and becomes 0.
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ' The object is reloaded from storage on every change, and then every field is copied
            ' from the controls.
            VoluntaryRetirement = New ClsVoluntaryRetirement(ParentRefID, False, My.Settings.gCurrentUserID, False)
            VoluntaryRetirement.IsReliefUnderSection89 = IsReliefUnderSection89.Checked
            VoluntaryRetirement.IsFallingUnderRule2BA = IsFallingUnderRule2BA.Checked
            VoluntaryRetirement.AmountReceived = CheckNumericValue(txtAmountReceived.Text)
            VoluntaryRetirement.BenefitExempted = CheckNumericValue(txtExemptedAmt.Text)
            VoluntaryRetirement.BenefitTaxable = CheckNumericValue(txtTaxableAmt.Text)
        End If
        CalculateGratuity()
    End Sub
    Private Sub IsCoveredUnderPaymentOfGratuityAct1972_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles IsReliefUnderSection89.CheckedChanged, IsFallingUnderRule2BA.CheckedChanged
        If IsFormLoaded = True Then
            ' Option Compare Text makes these name matches ignore case.
            Select Case sender.name
                Case "IsReliefUnderSection89"
                    ' Keeps the two options mutually exclusive. Unchecking the other box re-enters
                    ' this handler, which then finds that box unchecked and only copies the flags.
                    If IsReliefUnderSection89.Checked = True Then
                        IsFallingUnderRule2BA.Checked = False
                    End If
                Case "IsFallingUnderRule2BA"
                    If IsFallingUnderRule2BA.Checked = True Then
                        IsReliefUnderSection89.Checked = False
                    End If
            End Select
            VoluntaryRetirement.IsReliefUnderSection89 = IsReliefUnderSection89.Checked
            VoluntaryRetirement.IsFallingUnderRule2BA = IsFallingUnderRule2BA.Checked
        End If
        CalculateGratuity()
    End Sub
    Sub CalculateGratuity()
        Dim obj As New ClsSalaryCalculation.RetirementBenefits()
        ' The amount, both flags and the financial year fully determine the exempt and taxable
        ' split.
        Dim Result As RetirementResults = obj.VoluntaryRetirementCalculation(CheckNumericValue(txtAmountReceived.Text), IsReliefUnderSection89.Checked, IsFallingUnderRule2BA.Checked, gCurrentFinyear)
        txtExemptedAmt.Text = Result.ExemptedAmount
        txtTaxableAmt.Text = Result.TaxableAmount
        ' During load the results are only displayed; they reach the object once IsFormLoaded is
        ' True.
        If IsFormLoaded = True Then
            VoluntaryRetirement.BenefitExempted = CheckNumericValue(txtExemptedAmt.Text)
            VoluntaryRetirement.BenefitTaxable = CheckNumericValue(txtTaxableAmt.Text)
        End If
    End Sub
    Public Function SaveData() As Boolean
        SaveData = False

        ' Returns False without saving when CheckSalaryPresent returns False for the salary id.
        If CheckSalaryPresent(SalaryObject.Salaryid) = False Then
            Exit Function
        End If
        Try
            If IsFormLoaded Then
                ' The query "WHERE 1=2" returns no rows, giving SaveDT the table's columns to save
                ' the object's RetirementBenefitVoluntary rows against. The summary row is keyed
                ' by the salary id, not by ParentRefID.
                SaveDT(VoluntaryRetirement.DSVoluntaryRetirement.Tables("RetirementBenefitVoluntary"), "SELECT * FROM RetirementBenefitVoluntary WHERE 1=2", "")
                executequery("UPDATE RetirementBenefitVoluntarySummary SET RetirementBenefitReceived=" & CheckNumericValue(txtAmountReceived.Text) & ", RetirementBenefitExempted=" & CheckNumericValue(txtExemptedAmt.Text) & ", RetirementBenefitTaxable=" & CheckNumericValue(txtTaxableAmt.Text) & ", IsComputed=1 WHERE ParentRefId='" & Replace(SalaryObject.Salaryid, "'", "''") & "'", True)
            End If
            ' Reloads the object so it matches what is now stored.
            VoluntaryRetirement = New ClsVoluntaryRetirement(ParentRefID, False, My.Settings.gCurrentUserID, False)
            SaveData = True
            If ClsVoluntaryRetirement.IsDataPresent = True Then
                resetButton.Enabled = True
            Else
                resetButton.Enabled = False
            End If
            ShowMessage("Records saved/updated successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Function
    Private Sub btnSave_Click(sender As System.Object, e As System.EventArgs) Handles btnSave.Click
        SaveData()
    End Sub
    Private Sub save_grid_changes_and_exit_Click(sender As System.Object, e As System.EventArgs) Handles save_grid_changes_and_exit.Click
        If SaveData() Then
            Me.Close()
        End If
    End Sub
    Private Sub resetButton_Click(sender As System.Object, e As System.EventArgs) Handles resetButton.Click
        If ShowMessage("Do you want to delete all entries?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then
            ' Detail rows are deleted by ParentRefID and the summary row is zeroed by salary id.
            ' The form closes without reloading.
            executequery("DELETE FROM RetirementBenefitVoluntary WHERE ParentRefId='" & Replace(ParentRefID, "'", "''") & "'", True)
            executequery("UPDATE RetirementBenefitVoluntarySummary SET RetirementBenefitReceived=0, RetirementBenefitExempted=0, RetirementBenefitTaxable=0, IsComputed=0 WHERE ParentRefId='" & Replace(SalaryObject.Salaryid, "'", "''") & "'", True)
            Me.Close()
        End If
    End Sub
    Private Sub cancelButton_Click(sender As System.Object, e As System.EventArgs) Handles cancelButton.Click
        Me.Close()
    End Sub
    Private Sub frmVoluntaryRetirement_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
End Class

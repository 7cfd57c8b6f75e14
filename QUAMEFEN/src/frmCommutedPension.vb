' Edits the commuted pension received for the current deductee's salary in the current financial
' year, computes its exempted and taxable parts, and saves or clears them. The field initializers
' resolve the salary record, its parent reference ID and a ClsCommutedPension loaded for that ID,
' and Load fills the controls from that object. Edits to the received amount or percentage rebuild
' the object from the database, copy the controls into it and call CalculateGratuity, which writes
' results into both the text boxes and the object. SaveData persists the detail table and the
' summary row, then reloads the object.
Option Compare Text
Imports DataAccessLayer
Imports System.Text.RegularExpressions
Public Class frmCommutedPension
    ''' <summary>
    ''' Stays False while Load fills the controls, so the change handlers do not rebuild
    ''' CommutedPension and CalculateGratuity does not write results into it until loading ends.
    ''' </summary>
    Private IsFormLoaded As Boolean = False
    Private empid As String = My.Settings.G_DeducteeID
    Private SalaryObject As DataAccessLayer.ClsDLSalaryDetails = New DataAccessLayer.ClsDLSalaryDetails(empid, gCurrentFinyear, False)
    ''' <summary>
    ''' Detail rows are keyed by this value, while the summary row updated in SaveData and on reset
    ''' is keyed by the salary ID itself.
    ''' </summary>
    Public ParentRefID As String = ClsCommutedPension.GetParentRefIDBySalaryID(SalaryObject.Salaryid)
    Public CommutedPension As ClsCommutedPension = New ClsCommutedPension(ParentRefID, False, My.Settings.gCurrentUserID, False)

    Private Sub frmCommutedPension_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ChangeBackGroundImage(Me)
        Me.Height = 560
        Me.Width = 753
        Me.KeyPreview = True
        IsFormLoaded = False
        Dim OrgType As String
        CommutedPension = New ClsCommutedPension(ParentRefID, False, My.Settings.gCurrentUserID, False)
        OrgType = ClsDLDataManager.GetOrgTypeByOrgID(My.Settings.gCurrentOrgID, False)
        ' Setting this text already fires TextChanged, which with IsFormLoaded False only runs
        ' CalculateGratuity.
        txtCommutedPensionReceived.Text = CommutedPension.CommutedPensionReceived
        ' Option Compare Text makes these comparisons case-insensitive, so "a" matches like "A".
        ' For these types the percentage and gratuity controls are hidden and the exempted and
        ' taxable rows move up into their places.
        If (OrgType = "A" Or OrgType = "S" Or OrgType = "D" Or OrgType = "E" Or OrgType = "G" Or OrgType = "H" Or OrgType = "L" Or OrgType = "N") Then
            Label3.Visible = False
            txtPercentageOfCommutedPension.Visible = False
            Label2.Visible = False
            IsGratutyReceived.Visible = False
            Label4.Top = Label3.Top
            txtExemptedAmt.Top = txtPercentageOfCommutedPension.Top
            Label5.Top = Label2.Top
            txtTaxableAmt.Top = IsGratutyReceived.Top
        End If
        GratuityBenefitsFill()
        IsFormLoaded = True
    End Sub
    Public Function CheckNumericValue(ByVal strValue) As Double
        ' The numeric case is coerced to Double: "12.5" gives 12.5, "abc" gives 0.
        CheckNumericValue = IIf(IsNumeric(strValue), strValue, 0)
    End Function
    Public Sub EnableDisableControl(ByVal obj As Telerik.WinControls.UI.RadTextBox, ByVal Action As String)
        ' Under Option Compare Text "enabled" also matches. Any other Action leaves the control
        ' unchanged, and DoEvents lets the color change repaint at once.
        If (Action = "Enabled") Then
            obj.Enabled = True
            obj.BackColor = System.Drawing.Color.White
        ElseIf (Action = "Disabled") Then
            obj.Enabled = False
            obj.BackColor = Color.LightGray
        End If
        Application.DoEvents()
    End Sub
    Public Sub GratuityBenefitsFill()
        txtCommutedPensionReceived.Text = CommutedPension.CommutedPensionReceived
        txtPercentageOfCommutedPension.Text = CommutedPension.PercentageOfCommutedPension
        IsGratutyReceived.Checked = CommutedPension.IsGratutyReceived
        txtExemptedAmt.Text = CommutedPension.BenefitExempted
        txtTaxableAmt.Text = CommutedPension.BenefitTaxable
        ' Recomputes from the control values, so the stored BenefitExempted and BenefitTaxable
        ' just shown are replaced by freshly calculated amounts.
        CalculateGratuity()
        ' IsDataPresent is a shared member of ClsCommutedPension, not a property of this instance.
        If (ClsCommutedPension.IsDataPresent) Then
            resetButton.Enabled = True
        Else
            resetButton.Enabled = False
        End If
    End Sub
    Private Sub txtInputRent1_TextChanged(sender As Object, e As EventArgs) Handles txtPercentageOfCommutedPension.TextChanged, txtCommutedPensionReceived.TextChanged
        If (IsFormLoaded) Then
            ' Option Compare Text does not apply to Regex, so [a-z] removes only lowercase
            ' letters; [^\w.] removes every non-word character but the point, so "1,250" becomes "1250". Anything
            ' still non-numeric becomes 0.
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ' The object is reloaded from the database for ParentRefID each time and then
            ' overwritten field by field from the controls, so it mirrors the screen rather than
            ' accumulating edits.
            CommutedPension = New ClsCommutedPension(ParentRefID, False, My.Settings.gCurrentUserID, False)
            CommutedPension.IsGratutyReceived = IsGratutyReceived.Checked
            CommutedPension.CommutedPensionReceived = CheckNumericValue(txtCommutedPensionReceived.Text)
            txtPercentageOfCommutedPension.Text = txtPercentageOfCommutedPension.Text
            CommutedPension.PercentageOfCommutedPension = CheckNumericValue(txtPercentageOfCommutedPension.Text)
            CommutedPension.BenefitExempted = CheckNumericValue(txtExemptedAmt.Text)
            CommutedPension.BenefitTaxable = CheckNumericValue(txtTaxableAmt.Text)
        End If
        ' Runs even before loading ends, so the exempted and taxable boxes follow every change to
        ' the two inputs.
        CalculateGratuity()
    End Sub
    Private Sub IsCoveredUnderPaymentOfGratuityAct1972_CheckedChanged(sender As Object, e As EventArgs) Handles IsGratutyReceived.CheckedChanged
        If (IsFormLoaded) Then
            CommutedPension.IsGratutyReceived = IsGratutyReceived.Checked
            ' Refilling the controls from the object reruns CalculateGratuity, so the new checkbox
            ' state changes the exempted and taxable amounts at once.
            GratuityBenefitsFill()
        End If
    End Sub
    Public Sub CalculateGratuity()
        Dim RetirementResults As ClsSalaryCalculation.RetirementBenefits.RetirementResults
        Dim GratuityObj As ClsSalaryCalculation.RetirementBenefits
        GratuityObj = New ClsSalaryCalculation.RetirementBenefits()
        ' The organisation type is fetched on every call, and non-numeric text in either input is
        ' passed as 0.
        RetirementResults = GratuityObj.CommutedPensionCalculation(ClsDLDataManager.GetOrgTypeByOrgID(My.Settings.gCurrentOrgID, False), CheckNumericValue(txtCommutedPensionReceived.Text), CheckNumericValue(txtPercentageOfCommutedPension.Text), IsGratutyReceived.Checked, gCurrentFinyear)
        ' These two boxes are not handled by the TextChanged handler, so writing them does not
        ' start another calculation.
        txtExemptedAmt.Text = RetirementResults.ExemptedAmount
        txtTaxableAmt.Text = RetirementResults.TaxableAmount
        If (IsFormLoaded) Then
            CommutedPension.BenefitExempted = CheckNumericValue(txtExemptedAmt.Text)
            CommutedPension.BenefitTaxable = CheckNumericValue(txtTaxableAmt.Text)
        End If
    End Sub
    Public Function SaveData() As Boolean
        Dim retval As Boolean = False
        ' Without a salary record the function returns False with no message.
        If Not ClsDLDataManager.CheckSalaryPresent(SalaryObject.Salaryid) Then
            Exit Function
        End If
        Try
            ' Writes happen only after loading has finished; the reload and message below run
            ' either way.
            If (IsFormLoaded) Then
                ' The select string matches no rows because 1=2 is never true; the rows written
                ' come from the object's dataset table.
                ClsDLDataManager.SaveDT(CommutedPension.DSCommutedPension.Tables("RetirementBenefitCommutedPension"), "SELECT * FROM RetirementBenefitCommutedPension WHERE 1=2", "")
                ' The summary row is keyed by the salary ID with single quotes doubled for the SQL
                ' literal, and IsComputed is set to 1, which reset sets back to 0.
                ClsDLDataManager.executequery("UPDATE RetirementBenefitCommutedPensionSummary SET RetirementBenefitReceived=" & CheckNumericValue(txtCommutedPensionReceived.Text) & ", RetirementBenefitExempted=" & CheckNumericValue(txtExemptedAmt.Text) & ", RetirementBenefitTaxable=" & CheckNumericValue(txtTaxableAmt.Text) & ", IsComputed=1 WHERE ParentRefId='" & Replace(SalaryObject.Salaryid, "'", "''") & "'", True)
            End If
            ' Reloading picks up the saved state, so the reset button reflects whether data now
            ' exists.
            CommutedPension = New ClsCommutedPension(ParentRefID, False, My.Settings.gCurrentUserID, False)
            If (ClsCommutedPension.IsDataPresent) Then
                resetButton.Enabled = True
            Else
                resetButton.Enabled = False
            End If
            retval = True
            ShowMessage("Records saved/updated successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        Catch ex As Exception
            ' The failure's message is shown and the function returns False, which keeps
            ' save-and-exit from closing the form.
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        End Try
        Return retval
    End Function
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Call SaveData()
    End Sub
    Private Sub save_grid_changes_and_exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles save_grid_changes_and_exit.Click
        If (SaveData()) Then
            Me.Close()
        End If
    End Sub
    Private Sub resetButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles resetButton.Click
        If (ShowMessage("Do you want to delete all entries?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = DialogResult.Yes) Then
            ' Detail rows are deleted by ParentRefID and the summary row is zeroed by salary ID,
            ' then the form closes without reloading.
            ClsDLDataManager.executequery("DELETE FROM RetirementBenefitCommutedPension WHERE ParentRefId='" & Replace(ParentRefID, "'", "''") & "'", True)
            ClsDLDataManager.executequery("UPDATE RetirementBenefitCommutedPensionSummary SET RetirementBenefitReceived=0, RetirementBenefitExempted=0, RetirementBenefitTaxable=0, IsComputed=0 WHERE ParentRefId='" & Replace(SalaryObject.Salaryid, "'", "''") & "'", True)
            Me.Close()
        End If
    End Sub
    Private Sub cancelButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cancelButton.Click
        Me.Close()
    End Sub
    Private Sub txtPercentageOfCommutedPension_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPercentageOfCommutedPension.KeyPress
        ' Backspace and the point always pass. Digits pass unless the text before this key already
        ' exceeds 100, and anything else is rejected. With "100" a digit still passes, giving
        ' "1000", which KeyUp then clamps.
        If Not (e.KeyChar = ChrW(8)) And Not (e.KeyChar = Convert.ToChar(".")) Then
            If Char.IsNumber(e.KeyChar) Or e.KeyChar = Convert.ToChar(".") Then
                If CheckNumericValue(txtPercentageOfCommutedPension.Text) > 100 Then
                    e.Handled = True
                End If
            Else
                e.Handled = True
            End If
        End If
    End Sub
    Private Sub txtPercentageOfCommutedPension_KeyUp(sender As Object, e As KeyEventArgs) Handles txtPercentageOfCommutedPension.KeyUp
        If (CheckNumericValue(txtPercentageOfCommutedPension.Text) > 100) Then
            ' The assignment converts to the string "100" and fires TextChanged, which
            ' recalculates.
            txtPercentageOfCommutedPension.Text = 100
        End If
    End Sub
    Private Sub frmCommutedPension_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        ' Load sets KeyPreview, so Escape reaches this handler even while a control has focus.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
End Class

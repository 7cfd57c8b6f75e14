' Keeps twelve monthly rows of perquisite figures in step with a shared details object, and saves
' them. For months six to twelve, a TextChanged handler does the following in order. It cleans the
' typed text and copies the three entered amounts into that month's slot of the
' ClubFacilityInfoPerquisiteDetails arrays. It then asks PerquisiteCalculation for the taxable
' amount, shows and stores it, and calls ClubFacilityInfoSumFunc to refresh the column totals.
' SaveData writes the detail table, copies those totals onto the parent PerquisiteClubFacility
' row, rebuilds the details object and closes the form. The handlers do nothing until IsFormLoaded
' is set, and SaveData skips its database writes while it is unset.
Imports System.Environment
Imports System.Security.AccessControl
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports DataAccessLayer
Imports System.Text.RegularExpressions.Regex

Partial Public Class frmClubFacilityInfoPerquisite

    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Month six handler, shared by its four boxes; the array slot is the month number minus one,
    ''' so month 6 uses index 5. Because txtTP6 is also in the Handles list, assigning it further
    ''' down re-enters this method, and the txtTP name test stops that second pass from rewriting
    ''' the computed text.
    ''' </summary>
    Private Sub txtSalary6_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAmoRec6.TextChanged, txtAmountSpent6.TextChanged, txtSalary6.TextChanged, txtTP6.TextChanged
        ' Until the form flags itself loaded, assignments to these boxes touch neither the details
        ' arrays nor the totals.
        If IsFormLoaded Then
            ' The pattern removes lowercase letters and every run of non-word characters but '.', so
            ' ',' and '-' are dropped. For example "1,250.50" becomes "1250.50" before
            ' CheckNumericValue sees it. Assigning sender.Text re-raises this handler. The computed
            ' txtTP6 is not cleaned: a result such as 9.09494701772928E-13 would lose its minus.
            If sender.name.ToString.Contains("txtTP") = False AndAlso (Not IsNumeric(sender.Text) OrElse IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ' All three inputs are reread from their boxes rather than from sender, so whichever
            ' box fired, the slot receives the month's current values.
            ClubFacilityInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(5) = CheckNumericValue(txtAmountSpent6.Text)
            ClubFacilityInfoPerquisiteDetails.MonthlyAmountSpentForOfficialUse(5) = CheckNumericValue(txtSalary6.Text)
            ClubFacilityInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(5) = CheckNumericValue(txtAmoRec6.Text)
            Dim Perquisite As New ClsSalaryCalculation.Perquisites.PerquisiteResults
            ' The taxable amount is computed from the three cleaned amounts in the order spent,
            ' official use, recovered; the returned object replaces the one created on the line
            ' above.
            Perquisite = PerquisiteCalculation.CalculateCreditCardPerquisite(CheckNumericValue(txtAmountSpent6.Text), CheckNumericValue(txtSalary6.Text), CheckNumericValue(txtAmoRec6.Text))
            ' The stored perquisite value is read back from the box text, so the array holds
            ' exactly what is displayed.
            txtTP6.Text = Perquisite.TaxableAmount
            ClubFacilityInfoPerquisiteDetails.MonthlyPerquisiteValue(5) = CheckNumericValue(txtTP6.Text)
            ' Totals are refreshed after every change, so the total boxes never lag behind a month
            ' edit.
            ClubFacilityInfoSumFunc()
        End If
    End Sub


    ''' <summary>
    ''' Month seven: the same steps as month six, using index 6 of every details array and the boxes
    ''' suffixed 7.
    ''' </summary>
    Private Sub txtSalary7_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAmoRec7.TextChanged, txtAmountSpent7.TextChanged, txtSalary7.TextChanged, txtTP7.TextChanged
        If IsFormLoaded Then
            ' For input such as "12a" IsNumeric fails, so the letter is stripped and the box is
            ' set to CheckNumericValue("12").
            If sender.name.ToString.Contains("txtTP") = False AndAlso (Not IsNumeric(sender.Text) OrElse IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClubFacilityInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(6) = CheckNumericValue(txtAmountSpent7.Text)
            ClubFacilityInfoPerquisiteDetails.MonthlyAmountSpentForOfficialUse(6) = CheckNumericValue(txtSalary7.Text)
            ClubFacilityInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(6) = CheckNumericValue(txtAmoRec7.Text)
            Dim Perquisite As New ClsSalaryCalculation.Perquisites.PerquisiteResults
            Perquisite = PerquisiteCalculation.CalculateCreditCardPerquisite(CheckNumericValue(txtAmountSpent7.Text), CheckNumericValue(txtSalary7.Text), CheckNumericValue(txtAmoRec7.Text))
            txtTP7.Text = Perquisite.TaxableAmount
            ClubFacilityInfoPerquisiteDetails.MonthlyPerquisiteValue(6) = CheckNumericValue(txtTP7.Text)
            ClubFacilityInfoSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Month eight: the same steps, using index 7 and the boxes suffixed 8.
    ''' </summary>
    Private Sub txtSalary8_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAmoRec8.TextChanged, txtAmountSpent8.TextChanged, txtSalary8.TextChanged, txtTP8.TextChanged
        If IsFormLoaded Then
            If sender.name.ToString.Contains("txtTP") = False AndAlso (Not IsNumeric(sender.Text) OrElse IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClubFacilityInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(7) = CheckNumericValue(txtAmountSpent8.Text)
            ClubFacilityInfoPerquisiteDetails.MonthlyAmountSpentForOfficialUse(7) = CheckNumericValue(txtSalary8.Text)
            ClubFacilityInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(7) = CheckNumericValue(txtAmoRec8.Text)
            Dim Perquisite As New ClsSalaryCalculation.Perquisites.PerquisiteResults
            Perquisite = PerquisiteCalculation.CalculateCreditCardPerquisite(CheckNumericValue(txtAmountSpent8.Text), CheckNumericValue(txtSalary8.Text), CheckNumericValue(txtAmoRec8.Text))
            txtTP8.Text = Perquisite.TaxableAmount
            ClubFacilityInfoPerquisiteDetails.MonthlyPerquisiteValue(7) = CheckNumericValue(txtTP8.Text)
            ClubFacilityInfoSumFunc()
        End If
    End Sub


    ''' <summary>
    ''' Month nine: the same steps, using index 8 and the boxes suffixed 9.
    ''' </summary>
    Private Sub txtSalary9_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAmoRec9.TextChanged, txtAmountSpent9.TextChanged, txtSalary9.TextChanged, txtTP9.TextChanged
        If IsFormLoaded Then
            If sender.name.ToString.Contains("txtTP") = False AndAlso (Not IsNumeric(sender.Text) OrElse IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClubFacilityInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(8) = CheckNumericValue(txtAmountSpent9.Text)
            ClubFacilityInfoPerquisiteDetails.MonthlyAmountSpentForOfficialUse(8) = CheckNumericValue(txtSalary9.Text)
            ClubFacilityInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(8) = CheckNumericValue(txtAmoRec9.Text)
            Dim Perquisite As New ClsSalaryCalculation.Perquisites.PerquisiteResults
            Perquisite = PerquisiteCalculation.CalculateCreditCardPerquisite(CheckNumericValue(txtAmountSpent9.Text), CheckNumericValue(txtSalary9.Text), CheckNumericValue(txtAmoRec9.Text))
            txtTP9.Text = Perquisite.TaxableAmount
            ClubFacilityInfoPerquisiteDetails.MonthlyPerquisiteValue(8) = CheckNumericValue(txtTP9.Text)
            ClubFacilityInfoSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Month ten: the same steps, using index 9 and the boxes suffixed 10.
    ''' </summary>
    Private Sub txtSalary10_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAmoRec10.TextChanged, txtAmountSpent10.TextChanged, txtSalary10.TextChanged, txtTP10.TextChanged
        If IsFormLoaded Then
            If sender.name.ToString.Contains("txtTP") = False AndAlso (Not IsNumeric(sender.Text) OrElse IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClubFacilityInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(9) = CheckNumericValue(txtAmountSpent10.Text)
            ClubFacilityInfoPerquisiteDetails.MonthlyAmountSpentForOfficialUse(9) = CheckNumericValue(txtSalary10.Text)
            ClubFacilityInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(9) = CheckNumericValue(txtAmoRec10.Text)
            Dim Perquisite As New ClsSalaryCalculation.Perquisites.PerquisiteResults
            Perquisite = PerquisiteCalculation.CalculateCreditCardPerquisite(CheckNumericValue(txtAmountSpent10.Text), CheckNumericValue(txtSalary10.Text), CheckNumericValue(txtAmoRec10.Text))
            txtTP10.Text = Perquisite.TaxableAmount
            ClubFacilityInfoPerquisiteDetails.MonthlyPerquisiteValue(9) = CheckNumericValue(txtTP10.Text)
            ClubFacilityInfoSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Month eleven: the same steps, using index 10 and the boxes suffixed 11.
    ''' </summary>
    Private Sub txtSalary11_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAmoRec11.TextChanged, txtAmountSpent11.TextChanged, txtSalary11.TextChanged, txtTP11.TextChanged
        If IsFormLoaded Then
            If sender.name.ToString.Contains("txtTP") = False AndAlso (Not IsNumeric(sender.Text) OrElse IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClubFacilityInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(10) = CheckNumericValue(txtAmountSpent11.Text)
            ClubFacilityInfoPerquisiteDetails.MonthlyAmountSpentForOfficialUse(10) = CheckNumericValue(txtSalary11.Text)
            ClubFacilityInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(10) = CheckNumericValue(txtAmoRec11.Text)
            Dim Perquisite As New ClsSalaryCalculation.Perquisites.PerquisiteResults
            Perquisite = PerquisiteCalculation.CalculateCreditCardPerquisite(CheckNumericValue(txtAmountSpent11.Text), CheckNumericValue(txtSalary11.Text), CheckNumericValue(txtAmoRec11.Text))
            txtTP11.Text = Perquisite.TaxableAmount
            ClubFacilityInfoPerquisiteDetails.MonthlyPerquisiteValue(10) = CheckNumericValue(txtTP11.Text)
            ClubFacilityInfoSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Month twelve: the same steps, using index 11, the highest slot this code writes, and the
    ''' boxes suffixed 12.
    ''' </summary>
    Private Sub txtSalary12_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAmoRec12.TextChanged, txtAmountSpent12.TextChanged, txtSalary12.TextChanged, txtTP12.TextChanged
        If IsFormLoaded Then
            If sender.name.ToString.Contains("txtTP") = False AndAlso (Not IsNumeric(sender.Text) OrElse IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClubFacilityInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(11) = CheckNumericValue(txtAmountSpent12.Text)
            ClubFacilityInfoPerquisiteDetails.MonthlyAmountSpentForOfficialUse(11) = CheckNumericValue(txtSalary12.Text)
            ClubFacilityInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(11) = CheckNumericValue(txtAmoRec12.Text)
            Dim Perquisite As New ClsSalaryCalculation.Perquisites.PerquisiteResults
            Perquisite = PerquisiteCalculation.CalculateCreditCardPerquisite(CheckNumericValue(txtAmountSpent12.Text), CheckNumericValue(txtSalary12.Text), CheckNumericValue(txtAmoRec12.Text))
            txtTP12.Text = Perquisite.TaxableAmount
            ClubFacilityInfoPerquisiteDetails.MonthlyPerquisiteValue(11) = CheckNumericValue(txtTP12.Text)
            ClubFacilityInfoSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Recomputes all four column totals from scratch across months 1 to 12, passing every box
    ''' through CheckNumericValue first, so a blank or partly typed box counts as whatever
    ''' CheckNumericValue makes of it. Each monthly handler calls this after updating its row, and
    ''' SaveData later reads these total boxes for the parent row.
    ''' </summary>
    Public Sub ClubFacilityInfoSumFunc()
        txtAmountSpentTotal.Text = CheckNumericValue(txtAmountSpent1.Text) + CheckNumericValue(txtAmountSpent2.Text) + CheckNumericValue(txtAmountSpent3.Text) + CheckNumericValue(txtAmountSpent4.Text) + CheckNumericValue(txtAmountSpent5.Text) + CheckNumericValue(txtAmountSpent6.Text) + CheckNumericValue(txtAmountSpent7.Text) + CheckNumericValue(txtAmountSpent8.Text) + CheckNumericValue(txtAmountSpent9.Text) + CheckNumericValue(txtAmountSpent10.Text) + CheckNumericValue(txtAmountSpent11.Text) + CheckNumericValue(txtAmountSpent12.Text)
        txtSalaryTotal.Text = CheckNumericValue(txtSalary1.Text) + CheckNumericValue(txtSalary2.Text) + CheckNumericValue(txtSalary3.Text) + CheckNumericValue(txtSalary4.Text) + CheckNumericValue(txtSalary5.Text) + CheckNumericValue(txtSalary6.Text) + CheckNumericValue(txtSalary7.Text) + CheckNumericValue(txtSalary8.Text) + CheckNumericValue(txtSalary9.Text) + CheckNumericValue(txtSalary10.Text) + CheckNumericValue(txtSalary11.Text) + CheckNumericValue(txtSalary12.Text)
        txtAmoRecTotal.Text = CheckNumericValue(txtAmoRec1.Text) + CheckNumericValue(txtAmoRec2.Text) + CheckNumericValue(txtAmoRec3.Text) + CheckNumericValue(txtAmoRec4.Text) + CheckNumericValue(txtAmoRec5.Text) + CheckNumericValue(txtAmoRec6.Text) + CheckNumericValue(txtAmoRec7.Text) + CheckNumericValue(txtAmoRec8.Text) + CheckNumericValue(txtAmoRec9.Text) + CheckNumericValue(txtAmoRec10.Text) + CheckNumericValue(txtAmoRec11.Text) + CheckNumericValue(txtAmoRec12.Text)
        ' The taxable total sums the computed txtTP boxes, so it reflects the latest calculation
        ' for each month.
        txtTaxablePerquisiteTotal.Text = CheckNumericValue(txtTP1.Text) + CheckNumericValue(txtTP2.Text) + CheckNumericValue(txtTP3.Text) + CheckNumericValue(txtTP4.Text) + CheckNumericValue(txtTP5.Text) + CheckNumericValue(txtTP6.Text) + CheckNumericValue(txtTP7.Text) + CheckNumericValue(txtTP8.Text) + CheckNumericValue(txtTP9.Text) + CheckNumericValue(txtTP10.Text) + CheckNumericValue(txtTP11.Text) + CheckNumericValue(txtTP12.Text)
    End Sub
    ''' <summary>
    ''' Returns True only when the save path reaches its end without an exception. A missing salary
    ''' record, an error flagged on the form, or any exception leaves it False.
    ''' </summary>
    Public Function SaveData() As Boolean
        SaveData = False
        ' When CheckSalaryPresent reports no salary for SalaryObject.Salaryid, nothing is saved,
        ' no message is shown and the form stays open.
        If Not ClsDLDataManager.CheckSalaryPresent(SalaryObject.Salaryid) Then
            Exit Function
        End If
        Try
            ' Exit Try jumps past End Try, so with an error flagged there is no save, no reload,
            ' no message and no close.
            If ErrorFlag(ErrProv) Then Exit Try
            If IsFormLoaded Then
                ' Single quotes are doubled so the ID can sit inside a quoted SQL literal; an ID
                ' of ab'c becomes ab''c.
                Dim SafeParentRefID As String = Strings.Replace(ParentRefID, "'", "''")
                ' The WHERE 1=2 select matches no rows, so it contributes only the column layout
                ' for SaveDT to use with the in-memory monthly detail table.
                ClsDLDataManager.SaveDT(ClubFacilityInfoPerquisiteDetails.DSClubFacilityInfoPerquisite.Tables("PerquisiteClubFacilityInfo"), "SELECT * FROM PerquisiteClubFacilityInfo WHERE 1=2", "")
                ' The parent summary row is only updated when it already exists. Nothing inserts
                ' it here, so a missing parent leaves just the detail rows saved.
                If ClsDLDataManager.ReturnDT("SELECT * FROM PerquisiteClubFacility WHERE ID='" & SafeParentRefID & "'").Rows.Count > 0 Then
                    ' Every save sets the Updated columns to the current user and today's date,
                    ' and marks the perquisite as computed.
                    ClsDLDataManager.executequery("UPDATE PerquisiteClubFacility SET PerquisiteName='" & Strings.Replace(NameOfPerquisitetxt.Text, "'", "''") & "', AmountSpentByEmployer=" & CheckNumericValue(txtAmountSpentTotal.Text) & ", AmountSpentForOfficialUse=" & CheckNumericValue(txtSalaryTotal.Text) & ", AmountRecoveredFromEmployee=" & CheckNumericValue(txtAmoRecTotal.Text) & ", PerquisiteValue=" & CheckNumericValue(txtTaxablePerquisiteTotal.Text) & ", UpdatedBy='" & My.Settings.gCurrentUserID & "', UpdatedDate='" & ConvertDateForSQL(Date.Now.ToShortDateString) & "', IsPerquisiteComputed=1 WHERE ID='" & SafeParentRefID & "'", True)
                End If
            End If
            ' The details object is rebuilt from ParentRefID and refilled into the form, so the
            ' shared arrays the handlers wrote to are replaced after each save.
            ClubFacilityInfoPerquisiteDetails = New ClsClientClubFacilityInfoPerquisiteDetails2021(ParentRefID, My.Settings.gCurrentUserID, PerquisiteName, False)
            ClubFacilityInfoFill()
            ' The result is set before the message and Close, so a caller receives True once the
            ' user dismisses the message.
            SaveData = True
            ShowMessage("Records saved/updated successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
            Me.Close()
        Catch ex As Exception
            ' On failure the exception text is shown, the result stays False, and this method does
            ' not close the form.
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Function
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' The Boolean from SaveData is ignored here, because SaveData itself reports the outcome
        ' and closes the form on success.
        SaveData()
    End Sub
    ''' <summary>
    ''' Closes without calling SaveData, so this path writes none of the entered values.
    ''' </summary>
    Private Sub save_grid_changes_and_exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub
    Private Sub resetButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    ''' <summary>
    ''' Like the handler above, closes the form without saving anything.
    ''' </summary>
    Private Sub cancelButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

End Class

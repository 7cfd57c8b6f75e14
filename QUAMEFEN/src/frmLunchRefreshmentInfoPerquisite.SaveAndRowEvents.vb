' Keeps a twelve-row monthly lunch and refreshment perquisite grid in step with its totals, and
' saves it. Each row's amount boxes and facility dropdown feed one row handler. That handler
' cleans the typed text and copies the row into month-indexed arrays on
' LunchRefreshmentInfoPerquisiteDetails, where index = row − 1. It sets a taxable value only when
' the facility index is 3 or 4, then calls LunchRefreshmentInfoSumFunc to re-total all rows.
' SaveData writes the detail table, updates the parent record with the three totals, then rebuilds
' the details object. IsFormLoaded gates every handler here.
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports Telerik.WinControls.UI
Imports DataAccessLayer
Partial Public Class frmLunchRefreshmentInfoPerquisite
    Inherits Telerik.WinControls.UI.RadForm
    ''' <summary>
    ''' Row six handler, fired by either amount box of the row and also called directly by
    ''' ddFacilityProvided6_SelectedIndexChanged. All writes go to array slot 5, the zero-based
    ''' position of row six. Worked case: facility index 3, spent 1500, recovered 400; the
    ''' difference of 1100 goes through NonNegativeValue before it is shown in txtTP6 and stored.
    ''' </summary>
    Private Sub txtSalary6_TextChanged(sender As Object, e As EventArgs) Handles txtAmoRec6.TextChanged, txtSalary6.TextChanged
        ' While IsFormLoaded is False, nothing is cleaned, stored or totalled, so text assigned
        ' before the flag is raised leaves the arrays and totals untouched.
        If IsFormLoaded = True Then
            ' Strips lowercase letters and every run of non-word characters but '.', so ',' and '-'
            ' are removed too: "1,250.75" becomes "1250.75". The name test skips this when a
            ' dropdown handler forwards its own control as sender.
            If sender.name.ToString.Contains("ddFacilityProvided") = False AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ' Stores the raw SelectedIndex, not an item value, so reordering the dropdown items
            ' would change which id is saved for every month.
            LunchRefreshmentInfoPerquisiteDetails.MonthlyLunchRefreshmentFacilityTypeId(5) = Me.ddFacilityProvided6.SelectedIndex ' Monthly Lunch Refreshment Facility TypeId
            LunchRefreshmentInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(5) = CheckNumericValue(Me.txtSalary6.Text) ' Monthly Amount Spent By Employer
            LunchRefreshmentInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(5) = CheckNumericValue(Me.txtAmoRec6.Text) ' Monthly Amount Recovered From Employee
            ' Only facility indexes 3 and 4 yield a taxable amount; index 0 and every other choice
            ' force the perquisite to zero, even if amounts were entered.
            If (ddFacilityProvided6.SelectedIndex = 3) Or (ddFacilityProvided6.SelectedIndex = 4) Then
                Me.txtTP6.Text = NonNegativeValue(CheckNumericValue(Me.txtSalary6.Text) - CheckNumericValue(Me.txtAmoRec6.Text)) ' Taxable Perquisite
            Else
                ' An Integer assigned to Text is converted implicitly, so the box shows "0".
                Me.txtTP6.Text = 0
            End If
            ' Reads the value back from the box just written, so the array holds exactly what the
            ' user sees in the taxable column.
            LunchRefreshmentInfoPerquisiteDetails.MonthlyPerquisiteValue(5) = CheckNumericValue(Me.txtTP6.Text) ' Monthly Lunch Refreshment Taxable Perquisite
            ' Totals are rebuilt on every keystroke because the sum function re-reads all twelve
            ' rows rather than adjusting by a difference.
            LunchRefreshmentInfoSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Row seven handler, the same steps as row six, writing array slot 6 and txtTP7.
    ''' </summary>
    Private Sub txtSalary7_TextChanged(sender As Object, e As EventArgs) Handles txtAmoRec7.TextChanged, txtSalary7.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("ddFacilityProvided") = False AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            LunchRefreshmentInfoPerquisiteDetails.MonthlyLunchRefreshmentFacilityTypeId(6) = Me.ddFacilityProvided7.SelectedIndex ' Monthly Lunch Refreshment Facility TypeId
            LunchRefreshmentInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(6) = CheckNumericValue(Me.txtSalary7.Text) ' Monthly Amount Spent By Employer
            LunchRefreshmentInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(6) = CheckNumericValue(Me.txtAmoRec7.Text) ' Monthly Amount Recovered From Employee
            If (ddFacilityProvided7.SelectedIndex = 3) Or (ddFacilityProvided7.SelectedIndex = 4) Then
                Me.txtTP7.Text = NonNegativeValue(CheckNumericValue(Me.txtSalary7.Text) - CheckNumericValue(Me.txtAmoRec7.Text)) ' Taxable Perquisite
            Else
                Me.txtTP7.Text = 0
            End If
            LunchRefreshmentInfoPerquisiteDetails.MonthlyPerquisiteValue(6) = CheckNumericValue(Me.txtTP7.Text) ' Monthly Lunch Refreshment Taxable Perquisite
            LunchRefreshmentInfoSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Row eight handler, the same steps, writing array slot 7 and txtTP8.
    ''' </summary>
    Private Sub txtSalary8_TextChanged(sender As Object, e As EventArgs) Handles txtAmoRec8.TextChanged, txtSalary8.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("ddFacilityProvided") = False AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            LunchRefreshmentInfoPerquisiteDetails.MonthlyLunchRefreshmentFacilityTypeId(7) = Me.ddFacilityProvided8.SelectedIndex ' Monthly Lunch Refreshment Facility TypeId
            LunchRefreshmentInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(7) = CheckNumericValue(Me.txtSalary8.Text) ' Monthly Amount Spent By Employer
            LunchRefreshmentInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(7) = CheckNumericValue(Me.txtAmoRec8.Text) ' Monthly Amount Recovered From Employee
            If (ddFacilityProvided8.SelectedIndex = 3) Or (ddFacilityProvided8.SelectedIndex = 4) Then
                Me.txtTP8.Text = NonNegativeValue(CheckNumericValue(Me.txtSalary8.Text) - CheckNumericValue(Me.txtAmoRec8.Text)) ' Taxable Perquisite
            Else
                Me.txtTP8.Text = 0
            End If
            LunchRefreshmentInfoPerquisiteDetails.MonthlyPerquisiteValue(7) = CheckNumericValue(Me.txtTP8.Text) ' Monthly Lunch Refreshment Taxable Perquisite
            LunchRefreshmentInfoSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Row nine handler, the same steps, writing array slot 8 and txtTP9.
    ''' </summary>
    Private Sub txtSalary9_TextChanged(sender As Object, e As EventArgs) Handles txtAmoRec9.TextChanged, txtSalary9.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("ddFacilityProvided") = False AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            LunchRefreshmentInfoPerquisiteDetails.MonthlyLunchRefreshmentFacilityTypeId(8) = Me.ddFacilityProvided9.SelectedIndex ' Monthly Lunch Refreshment Facility TypeId
            LunchRefreshmentInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(8) = CheckNumericValue(Me.txtSalary9.Text) ' Monthly Amount Spent By Employer
            LunchRefreshmentInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(8) = CheckNumericValue(Me.txtAmoRec9.Text) ' Monthly Amount Recovered From Employee
            If (ddFacilityProvided9.SelectedIndex = 3) Or (ddFacilityProvided9.SelectedIndex = 4) Then
                Me.txtTP9.Text = NonNegativeValue(CheckNumericValue(Me.txtSalary9.Text) - CheckNumericValue(Me.txtAmoRec9.Text)) ' Taxable Perquisite
            Else
                Me.txtTP9.Text = 0
            End If
            LunchRefreshmentInfoPerquisiteDetails.MonthlyPerquisiteValue(8) = CheckNumericValue(Me.txtTP9.Text) ' Monthly Lunch Refreshment Taxable Perquisite
            LunchRefreshmentInfoSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Row ten handler, writing slot 9. txtsalary10 is spelled in lower case, but VB names are
    ''' case-insensitive, so it is the same control as txtSalary10.
    ''' </summary>
    Private Sub txtSalary10_TextChanged(sender As Object, e As EventArgs) Handles txtAmoRec10.TextChanged, txtsalary10.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("ddFacilityProvided") = False AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            LunchRefreshmentInfoPerquisiteDetails.MonthlyLunchRefreshmentFacilityTypeId(9) = Me.ddFacilityProvided10.SelectedIndex ' Monthly Lunch Refreshment Facility TypeId
            LunchRefreshmentInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(9) = CheckNumericValue(Me.txtsalary10.Text) ' Monthly Amount Spent By Employer
            LunchRefreshmentInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(9) = CheckNumericValue(Me.txtAmoRec10.Text) ' Monthly Amount Recovered From Employee
            If (ddFacilityProvided10.SelectedIndex = 3) Or (ddFacilityProvided10.SelectedIndex = 4) Then
                Me.txtTP10.Text = NonNegativeValue(CheckNumericValue(Me.txtsalary10.Text) - CheckNumericValue(Me.txtAmoRec10.Text)) ' Taxable Perquisite
            Else
                Me.txtTP10.Text = 0
            End If
            LunchRefreshmentInfoPerquisiteDetails.MonthlyPerquisiteValue(9) = CheckNumericValue(Me.txtTP10.Text) ' Monthly Lunch Refreshment Taxable Perquisite
            LunchRefreshmentInfoSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Row eleven handler, the same steps, writing array slot 10 and txtTP11.
    ''' </summary>
    Private Sub txtSalary11_TextChanged(sender As Object, e As EventArgs) Handles txtAmoRec11.TextChanged, txtSalary11.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("ddFacilityProvided") = False AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            LunchRefreshmentInfoPerquisiteDetails.MonthlyLunchRefreshmentFacilityTypeId(10) = Me.ddFacilityProvided11.SelectedIndex ' Monthly Lunch Refreshment Facility TypeId
            LunchRefreshmentInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(10) = CheckNumericValue(Me.txtSalary11.Text) ' Monthly Amount Spent By Employer
            LunchRefreshmentInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(10) = CheckNumericValue(Me.txtAmoRec11.Text) ' Monthly Amount Recovered From Employee
            If (ddFacilityProvided11.SelectedIndex = 3) Or (ddFacilityProvided11.SelectedIndex = 4) Then
                Me.txtTP11.Text = NonNegativeValue(CheckNumericValue(Me.txtSalary11.Text) - CheckNumericValue(Me.txtAmoRec11.Text)) ' Taxable Perquisite
            Else
                Me.txtTP11.Text = 0
            End If
            LunchRefreshmentInfoPerquisiteDetails.MonthlyPerquisiteValue(10) = CheckNumericValue(Me.txtTP11.Text) ' Monthly Lunch Refreshment Taxable Perquisite
            LunchRefreshmentInfoSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Row twelve handler, the last row, writing array slot 11 and txtTP12.
    ''' </summary>
    Private Sub txtSalary12_TextChanged(sender As Object, e As EventArgs) Handles txtAmoRec12.TextChanged, txtSalary12.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("ddFacilityProvided") = False AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            LunchRefreshmentInfoPerquisiteDetails.MonthlyLunchRefreshmentFacilityTypeId(11) = Me.ddFacilityProvided12.SelectedIndex ' Monthly Lunch Refreshment Facility TypeId
            LunchRefreshmentInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(11) = CheckNumericValue(Me.txtSalary12.Text) ' Monthly Amount Spent By Employer
            LunchRefreshmentInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(11) = CheckNumericValue(Me.txtAmoRec12.Text) ' Monthly Amount Recovered From Employee
            If (ddFacilityProvided12.SelectedIndex = 3) Or (ddFacilityProvided12.SelectedIndex = 4) Then
                Me.txtTP12.Text = NonNegativeValue(CheckNumericValue(Me.txtSalary12.Text) - CheckNumericValue(Me.txtAmoRec12.Text)) ' Taxable Perquisite
            Else
                Me.txtTP12.Text = 0
            End If
            LunchRefreshmentInfoPerquisiteDetails.MonthlyPerquisiteValue(11) = CheckNumericValue(Me.txtTP12.Text) ' Monthly Lunch Refreshment Taxable Perquisite
            LunchRefreshmentInfoSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Builds the three column totals from the twelve text boxes of each column, not from the
    ''' detail arrays. A value that reached a box without passing a row handler is still counted.
    ''' Example: every month spent 1000 gives a txtSalaryTotal of 12000.
    ''' </summary>
    Sub LunchRefreshmentInfoSumFunc()
        Me.txtSalaryTotal.Text = CheckNumericValue(Me.txtSalary1.Text) + CheckNumericValue(Me.txtSalary2.Text) + CheckNumericValue(Me.txtSalary3.Text) + CheckNumericValue(Me.txtSalary4.Text) + CheckNumericValue(Me.txtsalary5.Text) + CheckNumericValue(Me.txtSalary6.Text) _
                + CheckNumericValue(Me.txtSalary7.Text) + CheckNumericValue(Me.txtSalary8.Text) + CheckNumericValue(Me.txtSalary9.Text) + CheckNumericValue(Me.txtsalary10.Text) + CheckNumericValue(Me.txtSalary11.Text) + CheckNumericValue(Me.txtSalary12.Text)
        Me.txtAmoRecTotal.Text = CheckNumericValue(Me.txtAmoRec1.Text) + CheckNumericValue(Me.txtAmoRec2.Text) + CheckNumericValue(Me.txtAmoRec3.Text) + CheckNumericValue(Me.txtAmoRec4.Text) + CheckNumericValue(Me.txtAmoRec5.Text) + CheckNumericValue(Me.txtAmoRec6.Text) _
                + CheckNumericValue(Me.txtAmoRec7.Text) + CheckNumericValue(Me.txtAmoRec8.Text) + CheckNumericValue(Me.txtAmoRec9.Text) + CheckNumericValue(Me.txtAmoRec10.Text) + CheckNumericValue(Me.txtAmoRec11.Text) + CheckNumericValue(Me.txtAmoRec12.Text)
        Me.txtTaxablePerquisiteTotal.Text = CheckNumericValue(Me.txtTP1.Text) + CheckNumericValue(Me.txtTP2.Text) + CheckNumericValue(Me.txtTP3.Text) + CheckNumericValue(Me.txtTP4.Text) + CheckNumericValue(Me.txtTP5.Text) + CheckNumericValue(Me.txtTP6.Text) _
                + CheckNumericValue(Me.txtTP7.Text) + CheckNumericValue(Me.txtTP8.Text) + CheckNumericValue(Me.txtTP9.Text) + CheckNumericValue(Me.txtTP10.Text) + CheckNumericValue(Me.txtTP11.Text) + CheckNumericValue(Me.txtTP12.Text)
    End Sub
    ''' <summary>
    ''' Returns True only when a salary record exists, no error is flagged and no exception occurs.
    ''' Every other path returns False and leaves the form open.
    ''' </summary>
    Function SaveData() As Boolean
        Dim sStatus As Boolean = False
        ' Exit Function here returns the function's default value, False, and shows no message.
        If ClsDLDataManager.CheckSalaryPresent(SalaryObject.Salaryid) = False Then
            Exit Function
        End If
        Try
            ' Exit Try jumps past the message and the rebuild, so sStatus stays False and the form
            ' stays open.
            If ErrorFlag(ErrProv) = True Then
                Exit Try
            End If
            ' When IsFormLoaded is False, both database writes are skipped, yet the details are
            ' still rebuilt and the success message is still shown.
            If IsFormLoaded = True Then
                ' The WHERE 1=2 query matches no rows, so it only gives SaveDT the column layout
                ' of the detail table to save against.
                ClsDLDataManager.SaveDT(LunchRefreshmentInfoPerquisiteDetails.DSLunchRefreshmentInfoPerquisite.Tables("PerquisiteLunchRefreshmentInfo"), "SELECT * FROM PerquisiteLunchRefreshmentInfo WHERE 1=2", "")
                ' The parent row is updated only if a row with ParentRefID already exists; nothing
                ' is inserted otherwise. Single quotes in the id are doubled so they stay inside
                ' the SQL literal.
                If ClsDLDataManager.ReturnDT("SELECT * FROM PerquisiteLunchRefreshment WHERE ID='" & Replace(ParentRefID, "'", "''") & "'").Rows.Count > 0 Then
                    ' The parent gets the three totals from the total boxes and a fixed facility
                    ' type of 0, since the per-month types live in the detail rows.
                    ' IsPerquisiteComputed is set to 1, and the perquisite name has its quotes
                    ' doubled.
                    ClsDLDataManager.executequery("UPDATE PerquisiteLunchRefreshment SET " &
                          "PerquisiteName='" & Replace(Me.NameOfPerquisitetxt.Text, "'", "''") & "', " &
                          "AmountSpentByEmployer=" & CheckNumericValue(Me.txtSalaryTotal.Text) & ", " &
                          "LunchRefreshmentFacilityTypeId=0, " &
                          "AmountRecoveredFromEmployee=" & CheckNumericValue(Me.txtAmoRecTotal.Text) & ", " &
                          "PerquisiteValue=" & CheckNumericValue(Me.txtTaxablePerquisiteTotal.Text) & ", " &
                          "UpdatedBy='" & My.Settings.gCurrentUserID & "', " &
                          "UpdatedDate='" & ConvertDateForSQL(Date.Now.ToShortDateString) & "', " &
                          "IsPerquisiteComputed=1 " &
                          "WHERE ID='" & Replace(ParentRefID, "'", "''") & "'", True)
                End If
            End If
            ' Replaces the details object with a new instance built for the same parent and user.
            ' From here on the row handlers write into the new object's arrays.
            LunchRefreshmentInfoPerquisiteDetails = New DataAccessLayer.ClsClientLunchRefreshmentInfoPerquisiteDetails2021(ParentRefID, My.Settings.gCurrentUserID, Me.PerquisiteName, False)
            sStatus = True
            ' The success message is shown before SaveData returns, so the user sees it before the
            ' form closes.
            ShowMessage("Records saved/updated successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        Catch ex As Exception
            ' Any exception from the saves or the rebuild is shown as its message text, and
            ' sStatus stays False.
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        End Try
        Return sStatus
    End Function
    ''' <summary>
    ''' The form closes only on a True result, so a failed save keeps the user's entries on screen.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        If SaveData() Then Me.Close()
    End Sub
    ''' <summary>
    ''' Closes without calling SaveData, so no grid values are written to the database.
    ''' </summary>
    Private Sub save_grid_changes_and_exit_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub
    Private Sub resetButton_Click(sender As Object, e As EventArgs)

    End Sub
    ''' <summary>
    ''' Closes without calling SaveData, the same as save_grid_changes_and_exit_Click.
    ''' </summary>
    Private Sub cancelButton_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub
    ''' <summary>
    ''' Row one facility change. The row one handler is called at the end even when IsFormLoaded is
    ''' False; that handler runs its own gate, and the dropdown arrives as sender, which its name
    ''' test uses to skip text cleaning.
    ''' </summary>
    Private Sub ddFacilityProvided1_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided1.SelectedIndexChanged
        If IsFormLoaded = True Then
            ' Any choice other than 3 or 4 gives a zero perquisite in the row handler, and
            ' ShowMessageR is called for those choices.
            If (ddFacilityProvided1.SelectedIndex <> 3) And (ddFacilityProvided1.SelectedIndex <> 4) Then
                ShowMessageR()
            End If
            ' Index 0 locks both amount boxes and resets them to "0", so the row adds nothing to
            ' any total.
            If (Me.ddFacilityProvided1.SelectedIndex = 0) Then
                EnableDisableControl(txtSalary1, "Disabled")
                EnableDisableControl(txtAmoRec1, "Disabled")
                Me.txtSalary1.Text = "0"
                Me.txtAmoRec1.Text = "0"
            Else
                EnableDisableControl(txtSalary1, "Enabled")
                EnableDisableControl(txtAmoRec1, "Enabled")
            End If
        End If
        ' Runs the row computation directly, so the new facility index is stored and the taxable
        ' value is redone even when neither amount text changes.
        txtSalary1_TextChanged(sender, e)
    End Sub
    ''' <summary>
    ''' Row two facility change, the same steps as row one, ending in txtSalary2_TextChanged.
    ''' </summary>
    Private Sub ddFacilityProvided2_SelectedIndexChanged(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided2.SelectedIndexChanged
        If IsFormLoaded = True Then
            If (ddFacilityProvided2.SelectedIndex <> 3) And (ddFacilityProvided2.SelectedIndex <> 4) Then
                ShowMessageR()
            End If
            If (Me.ddFacilityProvided2.SelectedIndex = 0) Then
                EnableDisableControl(txtSalary2, "Disabled")
                EnableDisableControl(txtAmoRec2, "Disabled")
                Me.txtSalary2.Text = "0"
                Me.txtAmoRec2.Text = "0"
            Else
                EnableDisableControl(txtSalary2, "Enabled")
                EnableDisableControl(txtAmoRec2, "Enabled")
            End If
        End If
        txtSalary2_TextChanged(sender, e)
    End Sub
    ''' <summary>
    ''' Row three facility change, the same steps as row one, ending in txtSalary3_TextChanged.
    ''' </summary>
    Private Sub ddFacilityProvided3_SelectedIndexChanged(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided3.SelectedIndexChanged
        If IsFormLoaded = True Then
            If (ddFacilityProvided3.SelectedIndex <> 3) And (ddFacilityProvided3.SelectedIndex <> 4) Then
                ShowMessageR()
            End If
            If (Me.ddFacilityProvided3.SelectedIndex = 0) Then
                EnableDisableControl(txtSalary3, "Disabled")
                EnableDisableControl(txtAmoRec3, "Disabled")
                Me.txtSalary3.Text = "0"
                Me.txtAmoRec3.Text = "0"
            Else
                EnableDisableControl(txtSalary3, "Enabled")
                EnableDisableControl(txtAmoRec3, "Enabled")
            End If
        End If
        txtSalary3_TextChanged(sender, e)
    End Sub
    ''' <summary>
    ''' Row four facility change, the same steps as row one, ending in txtSalary4_TextChanged.
    ''' </summary>
    Private Sub ddFacilityProvided4_SelectedIndexChanged(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided4.SelectedIndexChanged
        If IsFormLoaded = True Then
            If (ddFacilityProvided4.SelectedIndex <> 3) And (ddFacilityProvided4.SelectedIndex <> 4) Then
                ShowMessageR()
            End If
            If (Me.ddFacilityProvided4.SelectedIndex = 0) Then
                EnableDisableControl(txtSalary4, "Disabled")
                EnableDisableControl(txtAmoRec4, "Disabled")
                Me.txtSalary4.Text = "0"
                Me.txtAmoRec4.Text = "0"
            Else
                EnableDisableControl(txtSalary4, "Enabled")
                EnableDisableControl(txtAmoRec4, "Enabled")
            End If
        End If
        txtSalary4_TextChanged(sender, e)
    End Sub
    ''' <summary>
    ''' Row five facility change, the same steps as row one. txtsalary5 is spelled in lower case but
    ''' is the same control as txtSalary5, since VB names are case-insensitive.
    ''' </summary>
    Private Sub ddFacilityProvided5_SelectedIndexChanged(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided5.SelectedIndexChanged
        If IsFormLoaded = True Then
            If (ddFacilityProvided5.SelectedIndex <> 3) And (ddFacilityProvided5.SelectedIndex <> 4) Then
                ShowMessageR()
            End If
            If (Me.ddFacilityProvided5.SelectedIndex = 0) Then
                EnableDisableControl(txtsalary5, "Disabled")
                EnableDisableControl(txtAmoRec5, "Disabled")
                Me.txtsalary5.Text = "0"
                Me.txtAmoRec5.Text = "0"
            Else
                EnableDisableControl(txtsalary5, "Enabled")
                EnableDisableControl(txtAmoRec5, "Enabled")
            End If
        End If
        ' Calls the row five handler with the dropdown as sender, so its name test skips text
        ' cleaning for this call.
        txtSalary5_TextChanged(sender, e)
    End Sub
    ''' <summary>
    ''' Row six facility change, the same steps as row one, ending in txtSalary6_TextChanged.
    ''' </summary>
    Private Sub ddFacilityProvided6_SelectedIndexChanged(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided6.SelectedIndexChanged
        If IsFormLoaded = True Then
            If (ddFacilityProvided6.SelectedIndex <> 3) And (ddFacilityProvided6.SelectedIndex <> 4) Then
                ShowMessageR()
            End If
            If (Me.ddFacilityProvided6.SelectedIndex = 0) Then
                EnableDisableControl(txtSalary6, "Disabled")
                EnableDisableControl(txtAmoRec6, "Disabled")
                Me.txtSalary6.Text = "0"
                Me.txtAmoRec6.Text = "0"
            Else
                EnableDisableControl(txtSalary6, "Enabled")
                EnableDisableControl(txtAmoRec6, "Enabled")
            End If
        End If
        ' Recomputes row six and the totals, with ddFacilityProvided6 passed as sender.
        txtSalary6_TextChanged(sender, e)
    End Sub
End Class

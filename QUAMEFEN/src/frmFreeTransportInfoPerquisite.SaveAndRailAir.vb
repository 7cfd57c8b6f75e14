' Handles data entry and saving for rows 8 to 12 of the free transport perquisite grid, along with
' the shared totals, save and checkbox wiring. Each row's text handler cleans the edited value and
' copies amount spent, amount recovered and the railway/airline flag into zero-based arrays of
' FreeTransportInfoPerquisiteDetails. It then derives the row's taxable perquisite and refreshes
' the column totals through FreeTransportInfoSumFunc. Every rail/air checkbox routes into its
' row's text handler, so ticking it recomputes that row. SaveData writes the detail table and the
' parent totals, reloads the details object and closes the form.
Imports DataAccessLayer
Imports GenricClass.clsTax
Partial Public Class frmFreeTransportInfoPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Runs for edits to any of row 8's three textboxes. Because txtTP8 is among the handled
    ''' controls, a value typed into the taxable box is recalculated at once, so that column cannot
    ''' be entered by hand.
    ''' </summary>
    Private Sub txtSalary8_TextChanged(sender As Object, e As EventArgs) Handles txtSalary8.TextChanged, txtTP8.TextChanged, txtAmoRec8.TextChanged
        ' Filling textboxes programmatically raises TextChanged, so until the flag is set nothing
        ' is copied into the arrays or totals.
        If IsFormLoaded Then
            ' A checkbox arrives here as sender through ChkIsRailAir8_CheckedChanged and has no
            ' numeric text to clean, so senders named with ChkIsRailAir, or with NOP, skip the
            ' cleanup and go straight to recalculation.
            If Not sender.name.ToString.Contains("NOP") And Not sender.name.ToString.Contains("ChkIsRailAir") Then
                ' The pattern strips lowercase letters and any character that is not a letter,
                ' digit, underscore or point. A minus sign is among them, so a typed "-500" is cleaned to
                ' "500".
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            ' Row 8 maps to array index 7; rows 8 to 12 use indexes 7 to 11.
            FreeTransportInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(7) = CheckNumericValue(txtSalary8.Text)
            FreeTransportInfoPerquisiteDetails.MonthlyAmountRecovered(7) = CheckNumericValue(txtAmoRec8.Text)
            FreeTransportInfoPerquisiteDetails.IsRailwayAirlineEmployer(7) = ChkIsRailAir8.Checked
            ' Example without the flag: spent 5000 and recovered 1200 give 5000 - 1200 = 3800,
            ' which is passed through NonNegativeValue before it is shown.
            If Not ChkIsRailAir8.Checked Then
                txtTP8.Text = NonNegativeValue(CheckNumericValue(txtSalary8.Text) - CheckNumericValue(txtAmoRec8.Text))
            Else
                ' With the rail/air flag ticked, the taxable value is forced to 0 whatever the
                ' spent and recovered amounts are.
                txtTP8.Text = 0
            End If
            ' The stored value is read back from the textbox just written, so the array always
            ' matches what is displayed.
            FreeTransportInfoPerquisiteDetails.MonthlyTaxablePerquisite(7) = CheckNumericValue(txtTP8.Text)
            ' Totals are refreshed after every row change so the footer never lags behind the row.
            FreeTransportInfoSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Same steps as row 8, for row 9 at array index 8.
    ''' </summary>
    Private Sub txtSalary9_TextChanged(sender As Object, e As EventArgs) Handles txtSalary9.TextChanged, txtTP9.TextChanged, txtAmoRec9.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString.Contains("NOP") And Not sender.name.ToString.Contains("ChkIsRailAir") Then
                ' IsNumeric accepts a value such as "1,500", but the comma matches the pattern, so
                ' the text is still cleaned to "1500".
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            FreeTransportInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(8) = CheckNumericValue(txtSalary9.Text)
            FreeTransportInfoPerquisiteDetails.MonthlyAmountRecovered(8) = CheckNumericValue(txtAmoRec9.Text)
            FreeTransportInfoPerquisiteDetails.IsRailwayAirlineEmployer(8) = ChkIsRailAir9.Checked
            If Not ChkIsRailAir9.Checked Then
                txtTP9.Text = NonNegativeValue(CheckNumericValue(txtSalary9.Text) - CheckNumericValue(txtAmoRec9.Text))
            Else
                txtTP9.Text = 0
            End If
            FreeTransportInfoPerquisiteDetails.MonthlyTaxablePerquisite(8) = CheckNumericValue(txtTP9.Text)
            FreeTransportInfoSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Same steps as row 8, for row 10 at array index 9.
    ''' </summary>
    Private Sub txtSalary10_TextChanged(sender As Object, e As EventArgs) Handles txtSalary10.TextChanged, txtTP10.TextChanged, txtAmoRec10.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString.Contains("NOP") And Not sender.name.ToString.Contains("ChkIsRailAir") Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            FreeTransportInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(9) = CheckNumericValue(txtSalary10.Text)
            FreeTransportInfoPerquisiteDetails.MonthlyAmountRecovered(9) = CheckNumericValue(txtAmoRec10.Text)
            FreeTransportInfoPerquisiteDetails.IsRailwayAirlineEmployer(9) = ChkIsRailAir10.Checked
            If Not ChkIsRailAir10.Checked Then
                txtTP10.Text = NonNegativeValue(CheckNumericValue(txtSalary10.Text) - CheckNumericValue(txtAmoRec10.Text))
            Else
                txtTP10.Text = 0
            End If
            FreeTransportInfoPerquisiteDetails.MonthlyTaxablePerquisite(9) = CheckNumericValue(txtTP10.Text)
            FreeTransportInfoSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Same steps as row 8, for row 11 at array index 10.
    ''' </summary>
    Private Sub txtSalary11_TextChanged(sender As Object, e As EventArgs) Handles txtSalary11.TextChanged, txtTP11.TextChanged, txtAmoRec11.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString.Contains("NOP") And Not sender.name.ToString.Contains("ChkIsRailAir") Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            FreeTransportInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(10) = CheckNumericValue(txtSalary11.Text)
            FreeTransportInfoPerquisiteDetails.MonthlyAmountRecovered(10) = CheckNumericValue(txtAmoRec11.Text)
            FreeTransportInfoPerquisiteDetails.IsRailwayAirlineEmployer(10) = ChkIsRailAir11.Checked
            If Not ChkIsRailAir11.Checked Then
                txtTP11.Text = NonNegativeValue(CheckNumericValue(txtSalary11.Text) - CheckNumericValue(txtAmoRec11.Text))
            Else
                txtTP11.Text = 0
            End If
            FreeTransportInfoPerquisiteDetails.MonthlyTaxablePerquisite(10) = CheckNumericValue(txtTP11.Text)
            FreeTransportInfoSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Same steps as row 8, for row 12 at array index 11.
    ''' </summary>
    Private Sub txtSalary12_TextChanged(sender As Object, e As EventArgs) Handles txtSalary12.TextChanged, txtTP12.TextChanged, txtAmoRec12.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString.Contains("NOP") And Not sender.name.ToString.Contains("ChkIsRailAir") Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            FreeTransportInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(11) = CheckNumericValue(txtSalary12.Text)
            FreeTransportInfoPerquisiteDetails.MonthlyAmountRecovered(11) = CheckNumericValue(txtAmoRec12.Text)
            FreeTransportInfoPerquisiteDetails.IsRailwayAirlineEmployer(11) = ChkIsRailAir12.Checked
            If Not ChkIsRailAir12.Checked Then
                txtTP12.Text = NonNegativeValue(CheckNumericValue(txtSalary12.Text) - CheckNumericValue(txtAmoRec12.Text))
            Else
                txtTP12.Text = 0
            End If
            FreeTransportInfoPerquisiteDetails.MonthlyTaxablePerquisite(11) = CheckNumericValue(txtTP12.Text)
            FreeTransportInfoSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Adds up all twelve rows of each column from the textboxes, not from the arrays. Example:
    ''' salaries of 1000 in rows 1 and 2 with the rest empty total 2000, assuming CheckNumericValue
    ''' yields a number for each box.
    ''' </summary>
    Public Sub FreeTransportInfoSumFunc()
        txtSalaryTotal.Text = CheckNumericValue(txtSalary1.Text) + CheckNumericValue(txtSalary2.Text) + CheckNumericValue(txtSalary3.Text) + CheckNumericValue(txtSalary4.Text) + CheckNumericValue(txtSalary5.Text) + CheckNumericValue(txtSalary6.Text) + CheckNumericValue(txtSalary7.Text) + CheckNumericValue(txtSalary8.Text) + CheckNumericValue(txtSalary9.Text) + CheckNumericValue(txtSalary10.Text) + CheckNumericValue(txtSalary11.Text) + CheckNumericValue(txtSalary12.Text)
        txtAmoRecTotal.Text = CheckNumericValue(txtAmoRec1.Text) + CheckNumericValue(txtAmoRec2.Text) + CheckNumericValue(txtAmoRec3.Text) + CheckNumericValue(txtAmoRec4.Text) + CheckNumericValue(txtAmoRec5.Text) + CheckNumericValue(txtAmoRec6.Text) + CheckNumericValue(txtAmoRec7.Text) + CheckNumericValue(txtAmoRec8.Text) + CheckNumericValue(txtAmoRec9.Text) + CheckNumericValue(txtAmoRec10.Text) + CheckNumericValue(txtAmoRec11.Text) + CheckNumericValue(txtAmoRec12.Text)
        txtTaxablePerquisiteTotal.Text = CheckNumericValue(txtTP1.Text) + CheckNumericValue(txtTP2.Text) + CheckNumericValue(txtTP3.Text) + CheckNumericValue(txtTP4.Text) + CheckNumericValue(txtTP5.Text) + CheckNumericValue(txtTP6.Text) + CheckNumericValue(txtTP7.Text) + CheckNumericValue(txtTP8.Text) + CheckNumericValue(txtTP9.Text) + CheckNumericValue(txtTP10.Text) + CheckNumericValue(txtTP11.Text) + CheckNumericValue(txtTP12.Text)
    End Sub
    ''' <summary>
    ''' Returns True only when the writes, the reload and the success message all complete; the
    ''' early exits and any exception caught before SaveData = True leave it False.
    ''' </summary>
    Public Function SaveData() As Boolean
        SaveData = False
        ' Without a salary record for SalaryObject.Salaryid, nothing is written and no message is
        ' shown.
        If Not ClsDLDataManager.CheckSalaryPresent(SalaryObject.Salaryid) Then
            Exit Function
        End If
        Try
            ' Validation errors tracked by ErrProv block the save silently; the error provider is
            ' expected to show them already.
            If ErrorFlag(ErrProv) Then
                Exit Function
            End If
            If IsFormLoaded Then
                ' The WHERE 1=2 query returns no rows and only supplies the table's columns, which
                ' SaveDT uses to write the in-memory PerquisiteFreeTransportInfo table.
                ClsDLDataManager.SaveDT(FreeTransportInfoPerquisiteDetails.DSFreeTransportInfoPerquisite.Tables("PerquisiteFreeTransportInfo"), "SELECT * FROM PerquisiteFreeTransportInfo WHERE 1=2", "")
                ' The parent row is updated only if it already exists. Single quotes in
                ' ParentRefID are doubled so they cannot end the SQL string.
                If ClsDLDataManager.ReturnDT("SELECT * FROM PerquisiteFreeTransport WHERE ID='" & Replace(ParentRefID, "'", "''") & "'").Rows.Count > 0 Then
                    ' Parent totals come from the total textboxes, so FreeTransportInfoSumFunc
                    ' must have run after the last edit. The update also stamps the current user
                    ' and date and marks the perquisite as computed.
                    ClsDLDataManager.executequery("UPDATE PerquisiteFreeTransport " &
                                                  "SET PerquisiteName='" & Replace(NameOfPerquisitetxt.Text, "'", "''") & "', " &
                                                  "AmountSpentByEmployer=" & CheckNumericValue(txtSalaryTotal.Text) & ", " &
                                                  "AmountRecovered=" & CheckNumericValue(txtAmoRecTotal.Text) & ", " &
                                                  "PerquisiteValue=" & CheckNumericValue(txtTaxablePerquisiteTotal.Text) & ", " &
                                                  "UpdatedBy='" & My.Settings.gCurrentUserID & "', " &
                                                  "UpdatedDate='" & ConvertDateForSql(Date.Now.ToShortDateString) & "', " &
                                                  "IsPerquisiteComputed=1 " &
                                                  "WHERE ID='" & Replace(ParentRefID, "'", "''") & "'", True)
                End If
            End If
            ' Rebuilding the details object reloads the rows from the database, so later edits
            ' start from the saved state rather than from the old in-memory table.
            FreeTransportInfoPerquisiteDetails = New ClsClientFreeTransportInfoPerquisiteDetails2021(ParentRefID, My.Settings.gCurrentUserID, PerquisiteName, False)
            FreeTransportInfoFill()
            SaveData = True
            ShowMessage("Records saved/updated successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
            Me.Close()
        Catch ex As Exception
            ' Any database or conversion error is shown to the user instead of propagating, and
            ' the form stays open.
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Function
    ''' <summary>
    ''' The Boolean result is ignored here; failures are already reported inside SaveData.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        SaveData()
    End Sub
    Private Sub save_grid_changes_and_exit_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub
    Private Sub resetButton_Click(sender As Object, e As EventArgs)
    End Sub
    ''' <summary>
    ''' Closes the form without calling SaveData, so row edits held only in
    ''' FreeTransportInfoPerquisiteDetails are not written.
    ''' </summary>
    Private Sub cancelButton_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Forwards the checkbox as sender, so the row handler skips text cleanup and only recomputes
    ''' amounts, taxable value and totals.
    ''' </summary>
    Private Sub ChkIsRailAir1_CheckedChanged(sender As Object, e As EventArgs) Handles ChkIsRailAir1.CheckedChanged
        txtSalary1_TextChanged(sender, e)
    End Sub
    Private Sub ChkIsRailAir2_CheckedChanged(sender As Object, e As EventArgs) Handles ChkIsRailAir2.CheckedChanged
        txtSalary2_TextChanged(sender, e)
    End Sub
    Private Sub ChkIsRailAir3_CheckedChanged(sender As Object, e As EventArgs) Handles ChkIsRailAir3.CheckedChanged
        txtSalary3_TextChanged(sender, e)
    End Sub
    Private Sub ChkIsRailAir4_CheckedChanged(sender As Object, e As EventArgs) Handles ChkIsRailAir4.CheckedChanged
        txtSalary4_TextChanged(sender, e)
    End Sub
    Private Sub ChkIsRailAir5_CheckedChanged(sender As Object, e As EventArgs) Handles ChkIsRailAir5.CheckedChanged
        txtSalary5_TextChanged(sender, e)
    End Sub
    Private Sub ChkIsRailAir6_CheckedChanged(sender As Object, e As EventArgs) Handles ChkIsRailAir6.CheckedChanged
        txtSalary6_TextChanged(sender, e)
    End Sub
    Private Sub ChkIsRailAir7_CheckedChanged(sender As Object, e As EventArgs) Handles ChkIsRailAir7.CheckedChanged
        txtSalary7_TextChanged(sender, e)
    End Sub
    ''' <summary>
    ''' Ticking row 8's box sets txtTP8 to 0 and stores the flag at index 7; unticking restores the
    ''' spent minus recovered value.
    ''' </summary>
    Private Sub ChkIsRailAir8_CheckedChanged(sender As Object, e As EventArgs) Handles ChkIsRailAir8.CheckedChanged
        txtSalary8_TextChanged(sender, e)
    End Sub
    Private Sub ChkIsRailAir9_CheckedChanged(sender As Object, e As EventArgs) Handles ChkIsRailAir9.CheckedChanged
        txtSalary9_TextChanged(sender, e)
    End Sub
    Private Sub ChkIsRailAir10_CheckedChanged(sender As Object, e As EventArgs) Handles ChkIsRailAir10.CheckedChanged
        txtSalary10_TextChanged(sender, e)
    End Sub
    Private Sub ChkIsRailAir11_CheckedChanged(sender As Object, e As EventArgs) Handles ChkIsRailAir11.CheckedChanged
        txtSalary11_TextChanged(sender, e)
    End Sub
    Private Sub ChkIsRailAir12_CheckedChanged(sender As Object, e As EventArgs) Handles ChkIsRailAir12.CheckedChanged
        txtSalary12_TextChanged(sender, e)
    End Sub

End Class

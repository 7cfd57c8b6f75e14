' Keeps a twelve-row monthly perquisite grid in step with the user's entries and saves it. Each
' row's TextChanged handler cleans the edited box and copies the provider selection and amounts
' into the shared GasWaterElectricityInfoPerquisiteDetails arrays at the row's zero-based slot. It
' then writes the row's taxable value and calls GasWaterElectricityInfoSumFunc to refresh the
' three total boxes. The dropdown handlers enable or blank a row, then run that row's handler
' directly. SaveData writes the detail table, copies the totals into the parent
' PerquisiteGasWaterElectricity row, rebuilds the details object from ParentRefID and closes the
' form.
Imports System.Text.RegularExpressions
Imports DataAccessLayer
Imports QUAMEFEN.modCommon


Partial Public Class frmGasWaterElectricityInfoPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Recomputes row 4 whenever its amount, recovered or taxable box changes. Row n writes slot
    ''' n-1 of each detail array, so this handler writes slot 3. Because txtTP4 is one of the
    ''' handled boxes, assigning it below raises this handler again when its text actually changes,
    ''' and that second pass computes the same figure from the unchanged amount boxes.
    ''' </summary>
    Private Sub txtSalary4_TextChanged(sender As Object, e As EventArgs) _
        Handles txtTP4.TextChanged, txtAmoRec4.TextChanged, txtSalary4.TextChanged
        ' Nothing is written to the detail arrays or the totals until IsFormLoaded is True, so
        ' text set before then leaves them untouched.
        If IsFormLoaded Then
            ' The dropdown handlers call these handlers with the dropdown as sender, and this name
            ' check keeps the dropdown's own text from being rewritten. The pattern strips
            ' lowercase letters and every non-word character but the point, including "-". For example,
            ' "12.50" stays "12.50" and "-5" becomes "5" before CheckNumericValue runs.
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = _
                False AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))

            ' SelectedIndex itself is stored as the provider id. For rows 1 and 2, the dropdown
            ' handlers below treat index 0 as the choice that disables and zeroes the row's two
            ' amount boxes.
            GasWaterElectricityInfoPerquisiteDetails.MonthlyFacilityProviderId(3) = ddFacilityProvided4.SelectedIndex
            GasWaterElectricityInfoPerquisiteDetails.MonthlyAmountPaidOrManufacturingCost(3) = _
                CheckNumericValue(txtSalary4.Text)
            GasWaterElectricityInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(3) = _
                CheckNumericValue(txtAmoRec4.Text)
            ' The taxable value is amount paid minus amount recovered, passed through
            ' NonNegativeValue. For example, 1000 paid and 300 recovered gives 700.
            txtTP4.Text =
                NonNegativeValue(CheckNumericValue(txtSalary4.Text) - CheckNumericValue(txtAmoRec4.Text))
            ' The slot is read back from txtTP4 after it is written, so the array holds the figure
            ' the box displays.
            GasWaterElectricityInfoPerquisiteDetails.MonthlyPerquisiteValue(3) = CheckNumericValue(txtTP4.Text)
            ' Must run after txtTP4 is written, because the totals are read from the text boxes
            ' rather than from the arrays.
            GasWaterElectricityInfoSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 5 counterpart of the row 4 handler, writing slot 4 of each detail array.
    ''' </summary>
    Private Sub txtSalary5_TextChanged(sender As Object, e As EventArgs) _
        Handles txtTP5.TextChanged, txtAmoRec5.TextChanged, txtsalary5.TextChanged
        If IsFormLoaded Then
            ' And evaluates both name checks. AndAlso then skips the numeric test when either name
            ' matches. sender is typed Object, so .name and .Text are resolved by late binding at
            ' run time.
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = _
                False AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))

            GasWaterElectricityInfoPerquisiteDetails.MonthlyFacilityProviderId(4) = ddFacilityProvided5.SelectedIndex
            GasWaterElectricityInfoPerquisiteDetails.MonthlyAmountPaidOrManufacturingCost(4) = _
                CheckNumericValue(txtsalary5.Text)
            GasWaterElectricityInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(4) = _
                CheckNumericValue(txtAmoRec5.Text)
            ' A recovered amount above the amount paid, such as 200 paid and 500 recovered, gives
            ' -300, which NonNegativeValue receives before the box is set.
            txtTP5.Text =
                NonNegativeValue(CheckNumericValue(txtsalary5.Text) - CheckNumericValue(txtAmoRec5.Text))
            GasWaterElectricityInfoPerquisiteDetails.MonthlyPerquisiteValue(4) = CheckNumericValue(txtTP5.Text)
            GasWaterElectricityInfoSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 6 counterpart, writing slot 5.
    ''' </summary>
    Private Sub txtSalary6_TextChanged(sender As Object, e As EventArgs) _
        Handles txtTP6.TextChanged, txtAmoRec6.TextChanged, txtSalary6.TextChanged
        If IsFormLoaded Then
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = _
                False AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))

            GasWaterElectricityInfoPerquisiteDetails.MonthlyFacilityProviderId(5) = ddFacilityProvided6.SelectedIndex
            GasWaterElectricityInfoPerquisiteDetails.MonthlyAmountPaidOrManufacturingCost(5) = _
                CheckNumericValue(txtSalary6.Text)
            GasWaterElectricityInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(5) = _
                CheckNumericValue(txtAmoRec6.Text)
            txtTP6.Text = _
                NonNegativeValue(CheckNumericValue(txtSalary6.Text) - CheckNumericValue(txtAmoRec6.Text))
            GasWaterElectricityInfoPerquisiteDetails.MonthlyPerquisiteValue(5) = CheckNumericValue(txtTP6.Text)
            GasWaterElectricityInfoSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 7 counterpart, writing slot 6.
    ''' </summary>
    Private Sub txtSalary7_TextChanged(sender As Object, e As EventArgs) _
        Handles txtTP7.TextChanged, txtAmoRec7.TextChanged, txtSalary7.TextChanged
        If IsFormLoaded Then
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = _
                False AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))

            GasWaterElectricityInfoPerquisiteDetails.MonthlyFacilityProviderId(6) = ddFacilityProvided7.SelectedIndex
            GasWaterElectricityInfoPerquisiteDetails.MonthlyAmountPaidOrManufacturingCost(6) = _
                CheckNumericValue(txtSalary7.Text)
            GasWaterElectricityInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(6) = _
                CheckNumericValue(txtAmoRec7.Text)
            txtTP7.Text =
                NonNegativeValue(CheckNumericValue(txtSalary7.Text) - CheckNumericValue(txtAmoRec7.Text))
            GasWaterElectricityInfoPerquisiteDetails.MonthlyPerquisiteValue(6) = CheckNumericValue(txtTP7.Text)
            GasWaterElectricityInfoSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 8 counterpart, writing slot 7.
    ''' </summary>
    Private Sub txtSalary8_TextChanged(sender As Object, e As EventArgs) _
        Handles txtTP8.TextChanged, txtAmoRec8.TextChanged, txtSalary8.TextChanged
        If IsFormLoaded Then
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = _
                False AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))

            GasWaterElectricityInfoPerquisiteDetails.MonthlyFacilityProviderId(7) = ddFacilityProvided8.SelectedIndex
            GasWaterElectricityInfoPerquisiteDetails.MonthlyAmountPaidOrManufacturingCost(7) = _
                CheckNumericValue(txtSalary8.Text)
            GasWaterElectricityInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(7) = _
                CheckNumericValue(txtAmoRec8.Text)
            txtTP8.Text =
                NonNegativeValue(CheckNumericValue(txtSalary8.Text) - CheckNumericValue(txtAmoRec8.Text))
            GasWaterElectricityInfoPerquisiteDetails.MonthlyPerquisiteValue(7) = CheckNumericValue(txtTP8.Text)
            GasWaterElectricityInfoSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 9 counterpart, writing slot 8.
    ''' </summary>
    Private Sub txtSalary9_TextChanged(sender As Object, e As EventArgs) _
        Handles txtTP9.TextChanged, txtAmoRec9.TextChanged, txtSalary9.TextChanged
        If IsFormLoaded Then
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = _
                False AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))

            GasWaterElectricityInfoPerquisiteDetails.MonthlyFacilityProviderId(8) = ddFacilityProvided9.SelectedIndex
            GasWaterElectricityInfoPerquisiteDetails.MonthlyAmountPaidOrManufacturingCost(8) = _
                CheckNumericValue(txtSalary9.Text)
            GasWaterElectricityInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(8) = _
                CheckNumericValue(txtAmoRec9.Text)
            txtTP9.Text =
                NonNegativeValue(CheckNumericValue(txtSalary9.Text) - CheckNumericValue(txtAmoRec9.Text))
            GasWaterElectricityInfoPerquisiteDetails.MonthlyPerquisiteValue(8) = CheckNumericValue(txtTP9.Text)
            GasWaterElectricityInfoSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 10 counterpart, writing slot 9.
    ''' </summary>
    Private Sub txtSalary10_TextChanged(sender As Object, e As EventArgs) _
        Handles txtTP10.TextChanged, txtAmoRec10.TextChanged, txtsalary10.TextChanged
        If IsFormLoaded Then
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = _
                False AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))

            GasWaterElectricityInfoPerquisiteDetails.MonthlyFacilityProviderId(9) = ddFacilityProvided10.SelectedIndex
            GasWaterElectricityInfoPerquisiteDetails.MonthlyAmountPaidOrManufacturingCost(9) = _
                CheckNumericValue(txtsalary10.Text)
            GasWaterElectricityInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(9) = _
                CheckNumericValue(txtAmoRec10.Text)
            txtTP10.Text =
                NonNegativeValue(CheckNumericValue(txtsalary10.Text) - CheckNumericValue(txtAmoRec10.Text))
            GasWaterElectricityInfoPerquisiteDetails.MonthlyPerquisiteValue(9) = CheckNumericValue(txtTP10.Text)
            GasWaterElectricityInfoSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 11 counterpart, writing slot 10.
    ''' </summary>
    Private Sub txtSalary11_TextChanged(sender As Object, e As EventArgs) _
        Handles txtTP11.TextChanged, txtAmoRec11.TextChanged, txtSalary11.TextChanged
        If IsFormLoaded Then
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = _
                False AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))

            ' The dropdown number matches the row number and is one above the slot it fills.
            GasWaterElectricityInfoPerquisiteDetails.MonthlyFacilityProviderId(10) =
                ddFacilityProvided11.SelectedIndex
            GasWaterElectricityInfoPerquisiteDetails.MonthlyAmountPaidOrManufacturingCost(10) = _
                CheckNumericValue(txtSalary11.Text)
            GasWaterElectricityInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(10) = _
                CheckNumericValue(txtAmoRec11.Text)
            txtTP11.Text =
                NonNegativeValue(CheckNumericValue(txtSalary11.Text) - CheckNumericValue(txtAmoRec11.Text))
            GasWaterElectricityInfoPerquisiteDetails.MonthlyPerquisiteValue(10) = CheckNumericValue(txtTP11.Text)
            GasWaterElectricityInfoSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 12 counterpart, writing slot 11, the last row summed by GasWaterElectricityInfoSumFunc.
    ''' </summary>
    Private Sub txtSalary12_TextChanged(sender As Object, e As EventArgs) _
        Handles txtTP12.TextChanged, txtAmoRec12.TextChanged, txtSalary12.TextChanged
        If IsFormLoaded Then
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") =
                False AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))

            GasWaterElectricityInfoPerquisiteDetails.MonthlyFacilityProviderId(11) =
                ddFacilityProvided12.SelectedIndex
            GasWaterElectricityInfoPerquisiteDetails.MonthlyAmountPaidOrManufacturingCost(11) =
                CheckNumericValue(txtSalary12.Text)
            GasWaterElectricityInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(11) =
                CheckNumericValue(txtAmoRec12.Text)
            txtTP12.Text =
                NonNegativeValue(CheckNumericValue(txtSalary12.Text) - CheckNumericValue(txtAmoRec12.Text))
            GasWaterElectricityInfoPerquisiteDetails.MonthlyPerquisiteValue(11) = CheckNumericValue(txtTP12.Text)
            GasWaterElectricityInfoSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds all three total boxes from every row on each call, so the result does not depend on
    ''' which row was edited. SaveData reads these boxes for the parent row, so they must be current
    ''' before saving.
    ''' </summary>
    Public Sub GasWaterElectricityInfoSumFunc()
        txtSalaryTotal.Text = CheckNumericValue(txtSalary1.Text) +
                              CheckNumericValue(txtSalary2.Text) +
                              CheckNumericValue(txtSalary3.Text) +
                              CheckNumericValue(txtSalary4.Text) +
                              CheckNumericValue(txtsalary5.Text) +
                              CheckNumericValue(txtSalary6.Text) +
                              CheckNumericValue(txtSalary7.Text) +
                              CheckNumericValue(txtSalary8.Text) +
                              CheckNumericValue(txtSalary9.Text) +
                              CheckNumericValue(txtsalary10.Text) +
                              CheckNumericValue(txtSalary11.Text) +
                              CheckNumericValue(txtSalary12.Text)

        ' The recovered total is summed the same way from the twelve txtAmoRec boxes.
        txtAmoRecTotal.Text = CheckNumericValue(txtAmoRec1.Text) +
                              CheckNumericValue(txtAmoRec2.Text) +
                              CheckNumericValue(txtAmoRec3.Text) +
                              CheckNumericValue(txtAmoRec4.Text) +
                              CheckNumericValue(txtAmoRec5.Text) +
                              CheckNumericValue(txtAmoRec6.Text) +
                              CheckNumericValue(txtAmoRec7.Text) +
                              CheckNumericValue(txtAmoRec8.Text) +
                              CheckNumericValue(txtAmoRec9.Text) +
                              CheckNumericValue(txtAmoRec10.Text) +
                              CheckNumericValue(txtAmoRec11.Text) +
                              CheckNumericValue(txtAmoRec12.Text)

        ' The taxable total adds the per-row txtTP boxes rather than subtracting the two totals.
        ' For example, rows of 1000/300 and 200/500 give an amount total of 1200 and a recovered
        ' total of 800. The taxable total, however, is 700 plus whatever row two's txtTP box
        ' shows.
        txtTaxablePerquisiteTotal.Text = CheckNumericValue(txtTP1.Text) +
                                         CheckNumericValue(txtTP2.Text) +
                                         CheckNumericValue(txtTP3.Text) +
                                         CheckNumericValue(txtTP4.Text) +
                                         CheckNumericValue(txtTP5.Text) +
                                         CheckNumericValue(txtTP6.Text) +
                                         CheckNumericValue(txtTP7.Text) +
                                         CheckNumericValue(txtTP8.Text) +
                                         CheckNumericValue(txtTP9.Text) +
                                         CheckNumericValue(txtTP10.Text) +
                                         CheckNumericValue(txtTP11.Text) +
                                         CheckNumericValue(txtTP12.Text)

    End Sub

    ''' <summary>
    ''' Returns True only when the salary and error checks pass and the rebuild step reaches
    ''' ret_val. A missing salary, a raised ErrorFlag, or an exception before that point returns
    ''' False.
    ''' </summary>
    Function SaveData() As Boolean
        Dim ret_val As Boolean = False
        ' Exit Function returns the function's implicit value, False, without showing any message
        ' from this method.
        If DataAccessLayer.ClsDLDataManager.CheckSalaryPresent(SalaryObject.Salaryid) = False Then
            Exit Function
        End If
        Try
            ' When ErrorFlag(ErrProv) is True, everything is skipped: nothing is written and the
            ' form stays open.
            If Not ErrorFlag(ErrProv) Then

                If IsFormLoaded Then
                    ' The select's WHERE 1=2 can match no rows, so it returns only column
                    ' structure and no existing data.
                    DataAccessLayer.ClsDLDataManager.SaveDT(GasWaterElectricityInfoPerquisiteDetails.DSGasWaterElectricityInfoPerquisite.Tables(
                        "PerquisiteGasWaterElectricityInfo"), "SELECT * FROM PerquisiteGasWaterElectricityInfo WHERE 1=2", "")

                    ' The parent row is updated only when a row with this ParentRefID already
                    ' exists.
                    If ClsDLDataManager.ReturnDT("SELECT * FROM PerquisiteGasWaterElectricity WHERE ID='" &
                                                 SqlLiteralText(ParentRefID) & "'").Rows.Count > 0 Then

                        ' The parent row receives the three grid totals read from the total boxes,
                        ' with FacilityProviderId fixed at 0 and IsPerquisiteComputed set to 1.
                        ' Every text value passes through SqlLiteralText, and the date passes
                        ' through ConvertDateForSQL.
                        ClsDLDataManager.executequery(
                            "UPDATE PerquisiteGasWaterElectricity SET " &
                            "PerquisiteName='" & SqlLiteralText(NameOfPerquisitetxt.Text) & "', " &
                            "AmountPaidOrManufacturingCost=" & CheckNumericValue(txtSalaryTotal.Text) & "," &
                            "FacilityProviderId=0, " &
                            "AmountRecoveredFromEmployee=" & CheckNumericValue(txtAmoRecTotal.Text) & ", " &
                            "PerquisiteValue=" & CheckNumericValue(txtTaxablePerquisiteTotal.Text) & ", " &
                            "UpdatedBy='" & SqlLiteralText(My.Settings.gCurrentUserID) & "', " &
                            "UpdatedDate='" & ConvertDateForSQL(Date.Now.ToShortDateString()) & "', " &
                            "IsPerquisiteComputed=1 WHERE ID='" & SqlLiteralText(ParentRefID) & "'", True)
                    Else

                    End If

                End If

                ' A fresh details object is built from ParentRefID, the current user and
                ' PerquisiteName. GasWaterElectricityInfoFill then repopulates the form from it
                ' before the form closes.
                GasWaterElectricityInfoPerquisiteDetails = _
            New ClsClientGasWaterElectricityInfoPerquisiteDetails2021(ParentRefID,
                                                                      My.Settings.gCurrentUserID, PerquisiteName, False)
                GasWaterElectricityInfoFill()
                ret_val = True
                ShowMessage("Records saved/updated successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None,
                            MessageBoxDefaultButton.Button1, Nothing)
                ' A save that reaches this point always ends the dialog.
                Me.Close()
            End If
        Catch ex As Exception
            ' An exception raised before ret_val is set leaves it False and keeps the form open.
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.None,
                                MessageBoxDefaultButton.Button1, Nothing)
        End Try
        Return ret_val
    End Function

    Private Sub btnSave_Click(sender As Object, e As EventArgs) _
        Handles btnSave.Click
        ' The Boolean result is ignored; the user learns the outcome only through the messages
        ' SaveData shows.
        SaveData()
    End Sub

    ''' <summary>
    ''' Prepares a value for embedding between single quotes in the SQL strings above. Nothing or
    ''' DBNull becomes an empty string, and each quote is doubled, so a'b becomes a''b.
    ''' </summary>
    Private Shared Function SqlLiteralText(value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        Return Convert.ToString(value).Replace("'", "''")
    End Function

    ''' <summary>
    ''' Has no Handles clause; when called, it closes the form without calling SaveData.
    ''' </summary>
    Private Sub save_grid_changes_and_exit_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub

    Private Sub resetButton_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Also has no Handles clause, and likewise closes without calling SaveData.
    ''' </summary>
    Private Sub cancelButton_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Index 0 turns row 1 off: both amount boxes are disabled and set to 0, so the row's amounts
    ''' in the totals become 0. Any other index re-enables them.
    ''' </summary>
    Private Sub ddFacilityProvided1_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided1.SelectedIndexChanged
        If ddFacilityProvided1.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary1, "Disabled")
            EnableDisableControl(txtAmoRec1, "Disabled")
            ' The integer 0 is stored as the text "0" through implicit conversion.
            txtSalary1.Text = 0
            txtAmoRec1.Text = 0
        Else
            EnableDisableControl(txtSalary1, "Enabled")
            EnableDisableControl(txtAmoRec1, "Enabled")
        End If
        ' Called directly because switching between two non-zero indexes changes no text box, so
        ' no TextChanged event would pick up the new selection. Passing the dropdown as sender
        ' lets the name check in the row handlers leave its text alone.
        txtSalary1_TextChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Row 2 counterpart of the row 1 dropdown handler, toggling txtSalary2 and txtAmoRec2.
    ''' </summary>
    Private Sub ddFacilityProvided2_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided2.SelectedIndexChanged
        If ddFacilityProvided2.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary2, "Disabled")
            EnableDisableControl(txtAmoRec2, "Disabled")
            txtSalary2.Text = 0
            txtAmoRec2.Text = 0
        Else
            EnableDisableControl(txtSalary2, "Enabled")
            EnableDisableControl(txtAmoRec2, "Enabled")
        End If
        ' The direct call is needed here for the same reason as in row 1.
        txtSalary2_TextChanged(sender, e)
    End Sub

End Class

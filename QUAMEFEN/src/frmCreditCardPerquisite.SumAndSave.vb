' Computes and saves the monthly credit-card perquisite grid of 24 rows, of which rows 23 and 24
' have their handlers here. Each handler cleans the edited box, copies the row into the zero-based
' arrays of CreditCardPerquisiteDetails, asks PerquisiteCalculation for the row's taxable amount,
' writes it to the row's txtTP box and re-totals every column with CreditCardSumFunc. The handlers
' act only once IsFormLoaded is True. SaveData checks that the salary exists and that each visible
' row name is filled, then writes the detail table and the summary total. Option Compare Text
' makes the "=" string tests here, such as the Action test in EnableDisableControl, ignore case,
' but not the String.Contains or Regex calls.
Option Compare Text

Partial Public Class frmCreditCardPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    'Error Providers for validating binded textboxes

    Private Sub txtSalary23_TextChanged(sender As Object, e As EventArgs) Handles txtSalary23.TextChanged, txtTP23.TextChanged, txtAmoRec23.TextChanged, NOP23.TextChanged, txtAmountSpent23.TextChanged
        If IsFormLoaded = True Then
            ' The NOP box holds the row's name and keeps its text as typed, and the computed txtTP23
            ' its value as written. Every other box loses
            ' lower-case letters and non-word characters but the point, and becomes 0 when what remains is not
            ' numeric.
            If sender.name.ToString.Contains("NOP") = False AndAlso sender.name.ToString.Contains("txtTP") = False Then
                ' The regex is case-sensitive, so upper-case letters, digits, underscores and
                ' points survive: "12a,5" becomes "125", and "abc" becomes "" and then 0.
                ' Assigning sender.Text raises TextChanged again, and the cleaned text then passes
                ' unchanged.
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            ' Row 23 maps to index 22 of each array. The txtSalary box feeds
            ' MonthlyAmountSpentForOfficialUse.
            CreditCardPerquisiteDetails.MonthlyAmountSpentForOfficialUse(22) = CheckNumericValue(txtSalary23.Text)
            CreditCardPerquisiteDetails.MonthlyPerquisiteName(22) = NOP23.Text

            CreditCardPerquisiteDetails.MonthlyAmountSpentByEmployer(22) = CheckNumericValue(txtAmountSpent23.Text)
            CreditCardPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(22) = CheckNumericValue(txtAmoRec23.Text)


            Dim TempPerqResult As New DataAccessLayer.ClsSalaryCalculation.Perquisites.PerquisiteResults

            ' Arguments go in the order spent by employer, official use, recovered. The object
            ' created on the line above is replaced by this result.
            TempPerqResult = PerquisiteCalculation.CalculateCreditCardPerquisite(CheckNumericValue(txtAmountSpent23.Text), CheckNumericValue(txtSalary23.Text), CheckNumericValue(txtAmoRec23.Text))
            ' txtTP23 is in this handler's Handles list, so this write can raise the handler again
            ' for this row.
            txtTP23.Text = TempPerqResult.TaxableAmount
            CreditCardPerquisiteDetails.MonthlyPerquisiteValue(22) = CheckNumericValue(txtTP23.Text)
            ' Marks the row as entered on the grid rather than computed elsewhere.
            CreditCardPerquisiteDetails.MonthlyIsPerquisiteComputed(22) = False

            ' Totals are rebuilt from all 24 rows on each edit, not adjusted by the changed
            ' amount.
            CreditCardSumFunc()
        End If
    End Sub

    Private Sub txtSalary24_TextChanged(sender As Object, e As EventArgs) Handles txtTP24.TextChanged, txtAmoRec24.TextChanged, txtSalary24.TextChanged, NOP24.TextChanged, txtAmountSpent24.TextChanged
        If IsFormLoaded = True Then
            ' Same cleanup as row 23, applied to row 24's boxes.
            If sender.name.ToString.Contains("NOP") = False AndAlso sender.name.ToString.Contains("txtTP") = False Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            ' Row 24 maps to index 23, the last slot of each array.
            CreditCardPerquisiteDetails.MonthlyAmountSpentForOfficialUse(23) = CheckNumericValue(txtSalary24.Text)
            CreditCardPerquisiteDetails.MonthlyPerquisiteName(23) = NOP24.Text

            CreditCardPerquisiteDetails.MonthlyAmountSpentByEmployer(23) = CheckNumericValue(txtAmountSpent24.Text)
            CreditCardPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(23) = CheckNumericValue(txtAmoRec24.Text)


            Dim TempPerqResult As New DataAccessLayer.ClsSalaryCalculation.Perquisites.PerquisiteResults

            TempPerqResult = PerquisiteCalculation.CalculateCreditCardPerquisite(CheckNumericValue(txtAmountSpent24.Text), CheckNumericValue(txtSalary24.Text), CheckNumericValue(txtAmoRec24.Text))
            txtTP24.Text = TempPerqResult.TaxableAmount
            CreditCardPerquisiteDetails.MonthlyPerquisiteValue(23) = CheckNumericValue(txtTP24.Text)
            CreditCardPerquisiteDetails.MonthlyIsPerquisiteComputed(23) = False

            CreditCardSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Each total adds the same column over rows 1 to 24, with any blank or non-numeric box counted
    ''' as 0. For example, "100", "" and "abc" sum to 100. The Double result is turned back into
    ''' text by assignment.
    ''' </summary>
    Sub CreditCardSumFunc()
        txtAmountSpentTotal.Text = CheckNumericValue(txtAmountSpent1.Text) + CheckNumericValue(txtAmountSpent2.Text) + CheckNumericValue(txtAmountSpent3.Text) + CheckNumericValue(txtAmountSpent4.Text) + CheckNumericValue(txtAmountSpent5.Text) + CheckNumericValue(txtAmountSpent6.Text) + CheckNumericValue(txtAmountSpent7.Text) + CheckNumericValue(txtAmountSpent8.Text) + CheckNumericValue(txtAmountSpent9.Text) + CheckNumericValue(txtAmountSpent10.Text) + CheckNumericValue(txtAmountSpent11.Text) + CheckNumericValue(txtAmountSpent12.Text) + CheckNumericValue(txtAmountSpent13.Text) + CheckNumericValue(txtAmountSpent14.Text) + CheckNumericValue(txtAmountSpent15.Text) + CheckNumericValue(txtAmountSpent16.Text) + CheckNumericValue(txtAmountSpent17.Text) + CheckNumericValue(txtAmountSpent18.Text) + CheckNumericValue(txtAmountSpent19.Text) + CheckNumericValue(txtAmountSpent20.Text) + CheckNumericValue(txtAmountSpent21.Text) + CheckNumericValue(txtAmountSpent22.Text) + CheckNumericValue(txtAmountSpent23.Text) + CheckNumericValue(txtAmountSpent24.Text)
        txtSalaryTotal.Text = CheckNumericValue(txtSalary1.Text) + CheckNumericValue(txtSalary2.Text) + CheckNumericValue(txtSalary3.Text) + CheckNumericValue(txtSalary4.Text) + CheckNumericValue(txtSalary5.Text) + CheckNumericValue(txtSalary6.Text) + CheckNumericValue(txtSalary7.Text) + CheckNumericValue(txtSalary8.Text) + CheckNumericValue(txtSalary9.Text) + CheckNumericValue(txtSalary10.Text) + CheckNumericValue(txtSalary11.Text) + CheckNumericValue(txtSalary12.Text) + CheckNumericValue(txtSalary13.Text) + CheckNumericValue(txtSalary14.Text) + CheckNumericValue(txtSalary15.Text) + CheckNumericValue(txtSalary16.Text) + CheckNumericValue(txtSalary17.Text) + CheckNumericValue(txtSalary18.Text) + CheckNumericValue(txtSalary19.Text) + CheckNumericValue(txtSalary20.Text) + CheckNumericValue(txtSalary21.Text) + CheckNumericValue(txtSalary22.Text) + CheckNumericValue(txtSalary23.Text) + CheckNumericValue(txtSalary24.Text)
        txtAmoRecTotal.Text = CheckNumericValue(txtAmoRec1.Text) + CheckNumericValue(txtAmoRec2.Text) + CheckNumericValue(txtAmoRec3.Text) + CheckNumericValue(txtAmoRec4.Text) + CheckNumericValue(txtAmoRec5.Text) + CheckNumericValue(txtAmoRec6.Text) + CheckNumericValue(txtAmoRec7.Text) + CheckNumericValue(txtAmoRec8.Text) + CheckNumericValue(txtAmoRec9.Text) + CheckNumericValue(txtAmoRec10.Text) + CheckNumericValue(txtAmoRec11.Text) + CheckNumericValue(txtAmoRec12.Text) + CheckNumericValue(txtAmoRec13.Text) + CheckNumericValue(txtAmoRec14.Text) + CheckNumericValue(txtAmoRec15.Text) + CheckNumericValue(txtAmoRec16.Text) + CheckNumericValue(txtAmoRec17.Text) + CheckNumericValue(txtAmoRec18.Text) + CheckNumericValue(txtAmoRec19.Text) + CheckNumericValue(txtAmoRec20.Text) + CheckNumericValue(txtAmoRec21.Text) + CheckNumericValue(txtAmoRec22.Text) + CheckNumericValue(txtAmoRec23.Text) + CheckNumericValue(txtAmoRec24.Text)
        txtTaxablePerquisiteTotal.Text = CheckNumericValue(txtTP1.Text) + CheckNumericValue(txtTP2.Text) + CheckNumericValue(txtTP3.Text) + CheckNumericValue(txtTP4.Text) + CheckNumericValue(txtTP5.Text) + CheckNumericValue(txtTP6.Text) + CheckNumericValue(txtTP7.Text) + CheckNumericValue(txtTP8.Text) + CheckNumericValue(txtTP9.Text) + CheckNumericValue(txtTP10.Text) + CheckNumericValue(txtTP11.Text) + CheckNumericValue(txtTP12.Text) + CheckNumericValue(txtTP13.Text) + CheckNumericValue(txtTP14.Text) + CheckNumericValue(txtTP15.Text) + CheckNumericValue(txtTP16.Text) + CheckNumericValue(txtTP17.Text) + CheckNumericValue(txtTP18.Text) + CheckNumericValue(txtTP19.Text) + CheckNumericValue(txtTP20.Text) + CheckNumericValue(txtTP21.Text) + CheckNumericValue(txtTP22.Text) + CheckNumericValue(txtTP23.Text) + CheckNumericValue(txtTP24.Text)

    End Sub

    ''' <summary>
    ''' strValue is untyped, so any object is accepted. Nothing or non-numeric text gives 0. IIf
    ''' evaluates both branches, and the chosen value is converted to Double on return.
    ''' </summary>
    Function CheckNumericValue(ByVal strValue) As Double
        CheckNumericValue = IIf(IsNumeric(strValue) = True, strValue, 0)
    End Function

    ''' <summary>
    ''' Any Action other than "Enabled" or "Disabled" leaves the box unchanged. Because of Option
    ''' Compare Text, "enabled" also matches.
    ''' </summary>
    Sub EnableDisableControl(ByVal obj As Telerik.WinControls.UI.RadTextBox, ByVal Action As String)
        If Action = "Enabled" Then
            obj.Enabled = True
            obj.BackColor = Color.White
        ElseIf Action = "Disabled" Then
            obj.Enabled = False
            obj.BackColor = Color.LightGray
        End If
        ' Processes pending window messages so the new state and colour paint before the caller
        ' continues.
        Application.DoEvents()
    End Sub

    Function SaveData() As Boolean
        Dim Temp As Boolean = 0
        ' Without a stored salary row the function returns False and shows no message.
        If Not DataAccessLayer.ClsDLDataManager.CheckSalaryPresent(SalaryObject.Salaryid) Then
            Exit Function
        End If
        Try

            'chk mandatory fields
            Dim i As Integer = 0
            ' Only visible rows are checked. Each row's NOP box is marked mandatory and checked
            ' through the error provider whose index is one less than the row number in its name,
            ' so "NOP23" uses ErrProv(22).
            For Each Ctrl As Control In Panel2.Controls
                If Ctrl.Visible = True Then
                    If Ctrl.Name.Contains("NOP") = True Then
                        Ctrl.Tag = "Mandatory"
                        ' The name's digits convert implicitly to Integer. A NOP name without them
                        ' would throw and be reported by the Catch block.
                        i = Ctrl.Name.Replace("NOP", "")
                        SetControlerror(CType(Ctrl, Telerik.WinControls.UI.RadTextBox), ErrProv(i - 1), False)
                        WinFormsStandIn.SetBlinkRate(ErrProv(i - 1), 0)
                    End If
                End If


            Next
            ' Either error-provider set still holding an error stops the save, with False
            ' returned.
            If ErrorFlag(ErrProv) Then
                Exit Function
            End If
            If ErrorFlag(CompErrProv) Then
                Exit Function
            End If

            If CreditCardPerquisiteDetails Is Nothing Then
                Exit Function
            End If

            If IsFormLoaded = True Then
                ' The query matches no rows, so it supplies only the table's columns, and the rows
                ' saved come from the in-memory table.
                DataAccessLayer.ClsDLDataManager.SaveDT(CreditCardPerquisiteDetails.DSCreditCardPerquisite.Tables("PerquisiteCreditCard"), "SELECT * FROM PerquisiteCreditCard WHERE 1=2", "")
                ' Stores the grand taxable total on the salary's summary row as computed and
                ' monthly. Quotes in the salary id are doubled before it is placed in the SQL
                ' text.
                DataAccessLayer.ClsDLDataManager.executequery("UPDATE PerquisiteCreditCardSummary SET " & _
                    "  TaxablePerquisites=" & CheckNumericValue(txtTaxablePerquisiteTotal.Text) & "" & _
                    ", IsPerquisiteComputed=1, IsYearly=0" & _
                    " WHERE ParentRefId='" & Replace(CStr(SalaryObject.Salaryid), "'", "''") & "'", True)

            End If

            ' Reached, with its success message, even when IsFormLoaded is False and nothing was
            ' written.
            Temp = True
            ShowMessage("Records saved/updated successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        Catch ex As Exception
            ' Any failure during validation or saving is shown to the user, and the function
            ' returns False.
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        End Try

        Return Temp

    End Function

    Private Sub save_grid_changes_and_exit_Click(sender As Object, e As EventArgs) Handles save_grid_changes_and_exit.Click
        ' The form stays open whenever validation or saving fails, so the user can correct the
        ' entries.
        If SaveData() Then
            Me.Close()
        End If


    End Sub

End Class

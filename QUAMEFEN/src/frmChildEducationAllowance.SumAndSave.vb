' Handles rows 21 to 24 of the children education allowance grid, and the totals and saving shared
' by all 24 rows. When a row's received amount changes, its handler cleans the input and stores
' the amount and the child count in the ChildrenEducationAllowanceDetails2021 arrays. It then gets
' the exempted and taxable split from AllowancesCalculation, shows the split in the row and
' recomputes the totals with OtherSumFunc. SaveData checks the visible child-count drop-downs
' through the ErrProv providers, writes the detail table and the summary row, and reloads the
' details object. Every handler and the write step are gated on IsFormLoaded, so nothing is stored
' or recomputed while the form is still filling its controls.
Option Compare Text

Imports System.Text.RegularExpressions
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.Data
Imports TelerikData
Imports DataAccessLayer.ClsDLDataManager
Imports GenricClass
Imports GenricClass.GenericClass
Imports DataAccessLayer.DataManager
Imports DataAccessLayer
Imports DataAccessLayer.ClsClientSalary
Imports QUAMEFEN.modCommon
Imports QUAMEFEN.Configuration.ClsApplicationGeneralConfigurationsList
Imports Telerik.WinControls.Primitives

Partial Public Class frmChildEducationAllowance
    Inherits RadForm

    ''' <summary>
    ''' Row 21 maps to slot 20 of each Monthly array; rows 22 to 24 below follow the same steps with
    ''' slots 21 to 23.
    ''' </summary>
    Private Sub txtAllowanceReceived21_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtAllowanceReceived21.TextChanged

        If IsFormLoaded Then

            ' The sender here is the row's received textbox, so this name test passes and the
            ' input cleanup below runs.
            If Not sender.name.ToString.Contains("ddlNoOfChildren") And Not sender.name.ToString.Contains("ddlNoOfChildren") Then
                ' Cleans typed text by removing lowercase letters and every character that is
                ' neither a word character nor a dot. For example, "12a5" becomes "125", and
                ' "1,200" becomes "1200". Text that is still not numeric after this, such as
                ' "1.2.3", becomes 0. Setting Text raises TextChanged again, but the new text is
                ' numeric, so the second pass leaves it as it is.
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            ' Each Monthly array is zero-based, so row N is stored at index N-1.
            ChildrenEducationAllowanceDetails2021.MonthlyAllowanceReceived(20) = CheckNumericValue(txtAllowanceReceived21.Text)
            ' The child count is the drop-down's SelectedIndex, so the list items must be in count
            ' order, starting from zero children.
            ChildrenEducationAllowanceDetails2021.MonthlyNumberOfChildren(20) = ddlNoOfChildren21.SelectedIndex

            Dim AllowancesCalculation As New ClsSalaryCalculation.AllowancesCalculation
            Dim HRAVals As New ClsSalaryCalculation.AllowancesCalculation.HRAValues
            ' False is passed for the third argument, and the tax regime comes from SalaryObject.
            ' The returned HRAValues carries the exempted and taxable parts of the received
            ' amount.
            HRAVals = AllowancesCalculation.ChildrenEducationAllowance(CShort(CheckNumericValue(ddlNoOfChildren21.SelectedIndex)), CheckNumericValue(txtAllowanceReceived21.Text), False, gCurrentFinyear, SalaryObject.regime115BAC)
            txtEA21.Text = HRAVals.ExemptedAllowance
            txtTA21.Text = HRAVals.TaxableAllowance

            ' Values are read back from the textboxes, so the arrays hold exactly what the row
            ' shows.
            ChildrenEducationAllowanceDetails2021.MonthlyExemptedAllowance(20) = CheckNumericValue(txtEA21.Text)
            ChildrenEducationAllowanceDetails2021.MonthlyTaxableAllowance(20) = CheckNumericValue(txtTA21.Text)
            ' Marks this month as entered by hand; SaveData marks the summary as computed.
            ChildrenEducationAllowanceDetails2021.MonthlyIsAllowanceComputed(20) = False
            ' Totals are refreshed after every row edit so the footer always matches the rows.
            OtherSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Same steps as row 21, stored at index 21.
    ''' </summary>
    Private Sub txtAllowanceReceived22_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtAllowanceReceived22.TextChanged

        If IsFormLoaded Then

            If Not sender.name.ToString.Contains("ddlNoOfChildren") And Not sender.name.ToString.Contains("ddlNoOfChildren") Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            ChildrenEducationAllowanceDetails2021.MonthlyAllowanceReceived(21) = CheckNumericValue(txtAllowanceReceived22.Text)
            ChildrenEducationAllowanceDetails2021.MonthlyNumberOfChildren(21) = ddlNoOfChildren22.SelectedIndex

            Dim AllowancesCalculation As New ClsSalaryCalculation.AllowancesCalculation
            Dim HRAVals As New ClsSalaryCalculation.AllowancesCalculation.HRAValues
            HRAVals = AllowancesCalculation.ChildrenEducationAllowance(CShort(CheckNumericValue(ddlNoOfChildren22.SelectedIndex)), CheckNumericValue(txtAllowanceReceived22.Text), False, gCurrentFinyear, SalaryObject.regime115BAC)
            txtEA22.Text = HRAVals.ExemptedAllowance
            txtTA22.Text = HRAVals.TaxableAllowance

            ChildrenEducationAllowanceDetails2021.MonthlyExemptedAllowance(21) = CheckNumericValue(txtEA22.Text)
            ChildrenEducationAllowanceDetails2021.MonthlyTaxableAllowance(21) = CheckNumericValue(txtTA22.Text)
            ChildrenEducationAllowanceDetails2021.MonthlyIsAllowanceComputed(21) = False
            OtherSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Same steps as row 21, stored at index 22.
    ''' </summary>
    Private Sub txtAllowanceReceived23_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtAllowanceReceived23.TextChanged

        If IsFormLoaded Then

            If Not sender.name.ToString.Contains("ddlNoOfChildren") And Not sender.name.ToString.Contains("ddlNoOfChildren") Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            ChildrenEducationAllowanceDetails2021.MonthlyAllowanceReceived(22) = CheckNumericValue(txtAllowanceReceived23.Text)
            ChildrenEducationAllowanceDetails2021.MonthlyNumberOfChildren(22) = ddlNoOfChildren23.SelectedIndex

            Dim AllowancesCalculation As New ClsSalaryCalculation.AllowancesCalculation
            Dim HRAVals As New ClsSalaryCalculation.AllowancesCalculation.HRAValues
            HRAVals = AllowancesCalculation.ChildrenEducationAllowance(CShort(CheckNumericValue(ddlNoOfChildren23.SelectedIndex)), CheckNumericValue(txtAllowanceReceived23.Text), False, gCurrentFinyear, SalaryObject.regime115BAC)
            txtEA23.Text = HRAVals.ExemptedAllowance
            txtTA23.Text = HRAVals.TaxableAllowance

            ChildrenEducationAllowanceDetails2021.MonthlyExemptedAllowance(22) = CheckNumericValue(txtEA23.Text)
            ChildrenEducationAllowanceDetails2021.MonthlyTaxableAllowance(22) = CheckNumericValue(txtTA23.Text)
            ChildrenEducationAllowanceDetails2021.MonthlyIsAllowanceComputed(22) = False
            OtherSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Same steps as row 21, stored at index 23.
    ''' </summary>
    Private Sub txtAllowanceReceived24_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtAllowanceReceived24.TextChanged

        If IsFormLoaded Then

            If Not sender.name.ToString.Contains("ddlNoOfChildren") And Not sender.name.ToString.Contains("ddlNoOfChildren") Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            ChildrenEducationAllowanceDetails2021.MonthlyAllowanceReceived(23) = CheckNumericValue(txtAllowanceReceived24.Text)
            ChildrenEducationAllowanceDetails2021.MonthlyNumberOfChildren(23) = ddlNoOfChildren24.SelectedIndex

            Dim AllowancesCalculation As New ClsSalaryCalculation.AllowancesCalculation
            Dim HRAVals As New ClsSalaryCalculation.AllowancesCalculation.HRAValues
            HRAVals = AllowancesCalculation.ChildrenEducationAllowance(CShort(CheckNumericValue(ddlNoOfChildren24.SelectedIndex)), CheckNumericValue(txtAllowanceReceived24.Text), False, gCurrentFinyear, SalaryObject.regime115BAC)
            txtEA24.Text = HRAVals.ExemptedAllowance
            txtTA24.Text = HRAVals.TaxableAllowance

            ChildrenEducationAllowanceDetails2021.MonthlyExemptedAllowance(23) = CheckNumericValue(txtEA24.Text)
            ChildrenEducationAllowanceDetails2021.MonthlyTaxableAllowance(23) = CheckNumericValue(txtTA24.Text)
            ChildrenEducationAllowanceDetails2021.MonthlyIsAllowanceComputed(23) = False
            OtherSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Adds up all 24 rows for each column by reading the textboxes, not the arrays, with blank or
    ''' non-numeric cells counted as 0. SaveData writes these footer values to the summary row, so
    ''' they must be current before saving.
    ''' </summary>
    Public Sub OtherSumFunc()
        '' Received, Exempted & Taxable Allowance totals
        txtAllowanceReceivedTotal.Text = (CheckNumericValue(txtAllowanceReceived1.Text) + CheckNumericValue(txtAllowanceReceived2.Text) + CheckNumericValue(txtAllowanceReceived3.Text) + CheckNumericValue(txtAllowanceReceived4.Text) + CheckNumericValue(txtAllowanceReceived5.Text) + CheckNumericValue(txtAllowanceReceived6.Text) + CheckNumericValue(txtAllowanceReceived7.Text) +
                                                   CheckNumericValue(txtAllowanceReceived8.Text) + CheckNumericValue(txtAllowanceReceived9.Text) + CheckNumericValue(txtAllowanceReceived10.Text) + CheckNumericValue(txtAllowanceReceived11.Text) + CheckNumericValue(txtAllowanceReceived12.Text) + CheckNumericValue(txtAllowanceReceived13.Text) + CheckNumericValue(txtAllowanceReceived14.Text) + CheckNumericValue(txtAllowanceReceived15.Text) +
                                                   CheckNumericValue(txtAllowanceReceived16.Text) + CheckNumericValue(txtAllowanceReceived17.Text) + CheckNumericValue(txtAllowanceReceived18.Text) + CheckNumericValue(txtAllowanceReceived19.Text) + CheckNumericValue(txtAllowanceReceived20.Text) + CheckNumericValue(txtAllowanceReceived21.Text) + CheckNumericValue(txtAllowanceReceived22.Text) + CheckNumericValue(txtAllowanceReceived23.Text) +
                                                   CheckNumericValue(txtAllowanceReceived24.Text))
        txtEATotal.Text = (CheckNumericValue(txtEA1.Text) + CheckNumericValue(txtEA2.Text) + CheckNumericValue(txtEA3.Text) + CheckNumericValue(txtEA4.Text) + CheckNumericValue(txtEA5.Text) + CheckNumericValue(txtEA6.Text) + CheckNumericValue(txtEA7.Text) + CheckNumericValue(txtEA8.Text) +
                                                   CheckNumericValue(txtEA9.Text) + CheckNumericValue(txtEA10.Text) + CheckNumericValue(txtEA11.Text) + CheckNumericValue(txtEA12.Text) + CheckNumericValue(txtEA13.Text) + CheckNumericValue(txtEA14.Text) + CheckNumericValue(txtEA15.Text) + CheckNumericValue(txtEA16.Text) + CheckNumericValue(txtEA17.Text) +
                                                   CheckNumericValue(txtEA18.Text) + CheckNumericValue(txtEA19.Text) + CheckNumericValue(txtEA20.Text) + CheckNumericValue(txtEA21.Text) + CheckNumericValue(txtEA22.Text) + CheckNumericValue(txtEA23.Text) + CheckNumericValue(txtEA24.Text))
        txtTaxablePerquisiteTotal.Text = (CheckNumericValue(txtTA1.Text) + CheckNumericValue(txtTA2.Text) + CheckNumericValue(txtTA3.Text) + CheckNumericValue(txtTA4.Text) + CheckNumericValue(txtTA5.Text) + CheckNumericValue(txtTA6.Text) + CheckNumericValue(txtTA7.Text) +
                                                   CheckNumericValue(txtTA8.Text) + CheckNumericValue(txtTA9.Text) + CheckNumericValue(txtTA10.Text) + CheckNumericValue(txtTA11.Text) + CheckNumericValue(txtTA12.Text) + CheckNumericValue(txtTA13.Text) + CheckNumericValue(txtTA14.Text) + CheckNumericValue(txtTA15.Text) +
                                                   CheckNumericValue(txtTA16.Text) + CheckNumericValue(txtTA17.Text) + CheckNumericValue(txtTA18.Text) + CheckNumericValue(txtTA19.Text) + CheckNumericValue(txtTA20.Text) + CheckNumericValue(txtTA21.Text) + CheckNumericValue(txtTA22.Text) + CheckNumericValue(txtTA23.Text) + CheckNumericValue(txtTA24.Text))
    End Sub

    ''' <summary>
    ''' Takes an untyped value and returns it as a Double when IsNumeric accepts it, otherwise 0. An
    ''' empty string therefore gives 0.
    ''' </summary>
    Function CheckNumericValue(strValue) As Double
        ' IIf evaluates both branches and returns an Object, which is converted to Double on
        ' assignment.
        CheckNumericValue = IIf(IsNumeric(strValue), strValue, 0)
    End Function

    ''' <summary>
    ''' Switches a textbox between editable with a white background and read-only with a light gray
    ''' background. Option Compare Text makes the Action test case-insensitive, and any other Action
    ''' string leaves the control unchanged.
    ''' </summary>
    Public Sub EnableDisableControl(ByVal obj As RadTextBox, ByVal Action As String)

        If Action = "Enabled" Then
            obj.Enabled = True
            obj.BackColor = Color.White
        ElseIf Action = "Disabled" Then
            obj.Enabled = False
            obj.BackColor = Color.LightGray
        End If

        ' Lets the UI repaint the color change before the caller continues.
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Returns True only when the save path reaches its end. Any exception is shown to the user,
    ''' and the False set at the start is kept.
    ''' </summary>
    Public Function SaveData() As Boolean
        ClearAllErrors()
        SaveData = False

        ' Nothing is saved unless CheckSalaryPresent accepts the current salary id.
        If CheckSalaryPresent(SalaryObject.Salaryid) = False Then
            Exit Function
        End If

        Try

            Dim Iindex As Integer = 0

            ' Each visible drop-down named ddlNoOfChildrenN is checked against its own provider,
            ' ErrProv(N-1).
            For Each ctl As Control In Me.Panel2.Controls

                If ctl.Visible Then
                    If ctl.Name.Contains("ddlNoOfChildren") Then
                        ' The row number is the numeric suffix of the control name. A suffix that
                        ' is not a number makes CInt throw, and the Catch below reports it.
                        Iindex = CInt(ctl.Name.Replace("ddlNoOfChildren", ""))
                        SetControlErr(CType(ctl, RadDropDownList), ErrProv(Iindex - 1))
                        ' A blink rate of 0 keeps the error icon steady instead of flashing.
                        ErrProv(Iindex - 1).BlinkRate = 0
                    End If
                End If

            Next

            ' Both the per-row providers and the CompErrProv providers must be free of errors
            ' before anything is written.
            If Not ErrorFlag(ErrProv) Then

                If Not ErrorFlag(CompErrProv) Then

                    If ChildrenEducationAllowanceDetails2021 Is Nothing = False Then

                        ' When IsFormLoaded is false, no write happens here, but the method still
                        ' returns True and shows the success message.
                        If IsFormLoaded Then

                            ' The WHERE 1=2 select matches no rows. It only gives SaveDT the
                            ' table's columns for saving the changed detail rows.
                            DataAccessLayer.ClsDLDataManager.SaveDT(ChildrenEducationAllowanceDetails2021.DSChildrenEducationAllowance.Tables("AllowanceChildrenEducation"), "SELECT * FROM AllowanceChildrenEducation WHERE 1=2", "")

                            ' The summary takes the three footer totals and is flagged as computed
                            ' and not yearly. Single quotes in the salary id are doubled so the
                            ' quoted literal stays intact.
                            DataAccessLayer.ClsDLDataManager.executequery("UPDATE AllowanceChildrenEducationSummary SET AllowanceReceived=" & CheckNumericValue(txtAllowanceReceivedTotal.Text) & ", ExemptedAllowance=" & CheckNumericValue(txtEATotal.Text) & ", TaxableAllowance=" & CheckNumericValue(txtTaxablePerquisiteTotal.Text) & ", IsAllowanceComputed=1, IsYearly=0 WHERE ParentRefId='" & Replace(SalaryObject.Salaryid, "'", "''") & "'", True)
                            ' Reloads the details object from storage, so later edits start from
                            ' the saved rows.
                            ChildrenEducationAllowanceDetails2021 = New ClsClientChildrenEducationAllowanceDetails2021(ParentRefID, My.Settings.gCurrentUserID, False)
                        End If

                        SaveData = True

                        ShowMessage("Records saved/updated successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                    End If
                End If
            End If

        Catch ex As Exception
            ' Shows the error text and returns False, so the exit button keeps the form open.
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)

        End Try
    End Function

    ''' <summary>
    ''' Closes the form only after a successful save; on failure the user stays on the form to
    ''' correct the flagged rows.
    ''' </summary>
    Private Sub save_grid_changes_and_exit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles save_grid_changes_and_exit.Click
        If SaveData() = True Then Me.Close()
    End Sub

End Class

' Keeps each monthly row of the movable-asset perquisite in step with its inputs, one handler per
' month from 5 to 12, fired when that month's rent-paid or amount-recovered box changes. Each
' handler cleans the edited text and copies the month's asset type, use flag, rent and recovery
' into slot n−1 of the shared UseOfMovableAssetInfoPerquisiteDetails arrays. If the month is
' checked, it asks the salary calculation for the taxable amount, shows it in the month's taxable
' box and stores it back. FreeEducationInfoSumFunc then refreshes the three column totals that
' SaveData later writes to the parent row. The dropdown and check box handlers call these methods
' directly, passing either the dropdown or the recovered-amount box as sender.
Imports DataAccessLayer
Imports System.Drawing.Printing
Imports System.Text.RegularExpressions
Imports System.Windows.Forms.MessageBox
Imports System.Drawing.Imaging
Imports LicenseModule
Imports GenricClass
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports Telerik.Charting
Imports System.Linq
Imports System.ServiceProcess
Imports System.Management
Imports iTextSharp
Imports iTextSharp.text.pdf
Imports iTextSharp.text
Imports System.Data.OleDb
Imports DigitalSignature
Imports System.Security.Cryptography
Imports System.Runtime.Serialization.Formatters.Binary
Imports RTS = iTextSharp.text.pdf.PdfReader
Imports GenerateSelectionQuary
Imports System.Security.Cryptography.X509Certificates
Partial Public Class frmUseOfMovableAssetInfoPerquisite
    Inherits Telerik.WinControls.UI.RadForm


    ''' <summary>
    ''' Recomputes month 5 when its rent or recovery text changes. Changing ddFacilityProvided5 or
    ''' CheckBox5 alone does not reach this handler, so the month keeps its old value until one of
    ''' those two boxes is edited.
    ''' </summary>
    Private Sub txtSalary5_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRentPaid5.TextChanged, txtAmoRec5.TextChanged
        ' While IsFormLoaded is False the handler does nothing, so values filled in during loading
        ' leave the arrays and totals untouched until a later edit or a direct call from another
        ' handler.
        If IsFormLoaded Then
            ' The name test keeps dropdowns and check boxes out of the text cleanup, so only the
            ' numeric boxes are rewritten.
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False And sender.name.ToString.Contains("CheckBox") = False Then
                ' Strips lowercase letters and runs of non-word characters other than the decimal
                ' point, so "12,500" becomes
                ' "12500". Writing Text back raises TextChanged again when the cleaned text
                ' differs, and on that second pass the regex finds nothing left to strip.
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            ' The list position is stored as the asset type id, so the dropdown's item order must
            ' match the ids. With nothing selected the position is -1.
            UseOfMovableAssetInfoPerquisiteDetails.MonthlyMovableAssetTypeId(4) = ddFacilityProvided5.SelectedIndex
            ' Converting True to Double gives -1 in Visual Basic, so a used month is stored as -1
            ' and an unused one as 0.
            UseOfMovableAssetInfoPerquisiteDetails.MonthlyIsAssetUsedInMonth(4) = CType(CheckBox5.Checked, Double)
            ' Rent and recovery are stored even when the month is unchecked, so they survive
            ' toggling the check box.
            UseOfMovableAssetInfoPerquisiteDetails.MonthlyRentPaidByEmployer(4) = CheckNumericValue(txtRentPaid5.Text)
            UseOfMovableAssetInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(4) = CheckNumericValue(txtAmoRec5.Text)

            ' Only a used month is sent to the calculation. Any other month is forced to a taxable
            ' value of 0.
            If CheckBox5.Checked Then

                ' A fresh calculator is created on every call, so nothing carries over from one
                ' month to the next through it.
                Dim Obj As New DataAccessLayer.ClsSalaryCalculation.Perquisites
                ' This New instance is discarded at once, because the next statement replaces it
                ' with the object the calculation returns.
                Dim Results As New DataAccessLayer.ClsSalaryCalculation.Perquisites.PerquisiteMoveableAssetResults

                ' The actual cost comes from the single shared box, not from a per-month field.
                Results = Obj.CalculateUseOfMoveableAssetsMonthly(CheckNumericValue(ddFacilityProvided5.SelectedIndex), CheckNumericValue(txtActualCostOfAsset.Text),
                                                      CheckNumericValue(txtRentPaid5.Text), CheckNumericValue(txtAmoRec5.Text), "")
                ' Only TaxableAmount is taken from the results.
                txtTP5.Text = Results.TaxableAmount
            Else
                ' Late binding turns the number 0 into the text "0".
                txtTP5.Text = 0
            End If

            ' Read back from the text box rather than from Results, so the stored value is
            ' whatever txtTP5 shows after the branch above.
            UseOfMovableAssetInfoPerquisiteDetails.MonthlyPerquisiteValue(4) = CheckNumericValue(txtTP5.Text)

            ' Runs last so the totals include the value just stored for this month.
            FreeEducationInfoSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Same steps as month 5, for month 6 at index 5.
    ''' </summary>
    Private Sub txtSalary6_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRentPaid6.TextChanged, txtAmoRec6.TextChanged
        ' The dropdown handler calls this method outside its own load check, but this guard still
        ' makes that call do nothing until the form has loaded.
        If IsFormLoaded Then
            ' When ddFacilityProvided6 forwards its change, the sender is the dropdown, so its
            ' name skips the cleanup. CheckBox6 forwards txtAmoRec6 instead, so that box's text is
            ' cleaned even though the user never typed in it.
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False And sender.name.ToString.Contains("CheckBox") = False Then
                ' A minus sign is a non-word character, so "-500" passes IsNumeric yet matches the
                ' pattern and is rewritten as "500". Uppercase letters are word characters and
                ' stay, so "12A" reaches CheckNumericValue unchanged.
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            ' Slot 5 holds month 6. Every array written here needs at least twelve slots, because
            ' month 12 writes index 11.
            UseOfMovableAssetInfoPerquisiteDetails.MonthlyMovableAssetTypeId(5) = ddFacilityProvided6.SelectedIndex
            UseOfMovableAssetInfoPerquisiteDetails.MonthlyIsAssetUsedInMonth(5) = CType(CheckBox6.Checked, Double)
            ' If the cleanup rewrote the text, a nested run of this handler has already stored
            ' everything and refreshed the totals. This outer pass repeats the same writes with
            ' the same values.
            UseOfMovableAssetInfoPerquisiteDetails.MonthlyRentPaidByEmployer(5) = CheckNumericValue(txtRentPaid6.Text)
            UseOfMovableAssetInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(5) = CheckNumericValue(txtAmoRec6.Text)

            ' Only CheckBox6 decides this branch. A dropdown at index 0 with the box checked still
            ' goes to the calculation, with rent and recovery already set to 0 by the dropdown
            ' handler.
            If CheckBox6.Checked Then

                Dim Obj As New DataAccessLayer.ClsSalaryCalculation.Perquisites
                Dim Results As New DataAccessLayer.ClsSalaryCalculation.Perquisites.PerquisiteMoveableAssetResults

                ' The same txtActualCostOfAsset value feeds every month and is read at the moment
                ' of the call, so each month reflects the cost that was in the box when that month
                ' was last recomputed.
                Results = Obj.CalculateUseOfMoveableAssetsMonthly(CheckNumericValue(ddFacilityProvided6.SelectedIndex), CheckNumericValue(txtActualCostOfAsset.Text),
                                                      CheckNumericValue(txtRentPaid6.Text), CheckNumericValue(txtAmoRec6.Text), "")
                txtTP6.Text = Results.TaxableAmount
            Else
                ' When the box is unchecked, the check box handler has already set txtTP6 to 0.
                ' This assignment repeats that for calls that come from typing or from the
                ' dropdown.
                txtTP6.Text = 0
            End If

            UseOfMovableAssetInfoPerquisiteDetails.MonthlyPerquisiteValue(5) = CheckNumericValue(txtTP6.Text)

            ' FreeEducationInfoSumFunc sums the twelve text boxes rather than these arrays, so the
            ' totals follow what is on screen for all months, including months 1 to 4.
            FreeEducationInfoSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Same steps as month 5, for month 7 at index 6.
    ''' </summary>
    Private Sub txtSalary7_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRentPaid7.TextChanged, txtAmoRec7.TextChanged
        ' Each month's handler is wired to its own two boxes only, so editing month 7 never
        ' recomputes another month.
        If IsFormLoaded Then
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False And sender.name.ToString.Contains("CheckBox") = False Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            ' The same index, passed through CheckNumericValue, is what the calculation receives
            ' below.
            UseOfMovableAssetInfoPerquisiteDetails.MonthlyMovableAssetTypeId(6) = ddFacilityProvided7.SelectedIndex
            ' The stored flag and the branch below both read CheckBox7 during the same call, so
            ' the flag and the computed value agree.
            UseOfMovableAssetInfoPerquisiteDetails.MonthlyIsAssetUsedInMonth(6) = CType(CheckBox7.Checked, Double)
            UseOfMovableAssetInfoPerquisiteDetails.MonthlyRentPaidByEmployer(6) = CheckNumericValue(txtRentPaid7.Text)
            UseOfMovableAssetInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(6) = CheckNumericValue(txtAmoRec7.Text)

            If CheckBox7.Checked Then

                Dim Obj As New DataAccessLayer.ClsSalaryCalculation.Perquisites
                Dim Results As New DataAccessLayer.ClsSalaryCalculation.Perquisites.PerquisiteMoveableAssetResults

                Results = Obj.CalculateUseOfMoveableAssetsMonthly(CheckNumericValue(ddFacilityProvided7.SelectedIndex), CheckNumericValue(txtActualCostOfAsset.Text),
                                                      CheckNumericValue(txtRentPaid7.Text), CheckNumericValue(txtAmoRec7.Text), "")
                txtTP7.Text = Results.TaxableAmount
            Else
                txtTP7.Text = 0
            End If

            UseOfMovableAssetInfoPerquisiteDetails.MonthlyPerquisiteValue(6) = CheckNumericValue(txtTP7.Text)

            FreeEducationInfoSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Same steps as month 5, for month 8 at index 7.
    ''' </summary>
    Private Sub txtSalary8_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRentPaid8.TextChanged, txtAmoRec8.TextChanged
        If IsFormLoaded Then
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False And sender.name.ToString.Contains("CheckBox") = False Then
                ' A decimal point survives the cleanup, so "1,250.75" becomes "1250.75". A second
                ' point also survives, as in "1.2.3", and is left for CheckNumericValue.
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            UseOfMovableAssetInfoPerquisiteDetails.MonthlyMovableAssetTypeId(7) = ddFacilityProvided8.SelectedIndex
            UseOfMovableAssetInfoPerquisiteDetails.MonthlyIsAssetUsedInMonth(7) = CType(CheckBox8.Checked, Double)
            UseOfMovableAssetInfoPerquisiteDetails.MonthlyRentPaidByEmployer(7) = CheckNumericValue(txtRentPaid8.Text)
            UseOfMovableAssetInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(7) = CheckNumericValue(txtAmoRec8.Text)

            ' When the box is unchecked, any value computed on an earlier pass is overwritten with
            ' 0, so unchecking a month drops it from the taxable total at once.
            If CheckBox8.Checked Then

                Dim Obj As New DataAccessLayer.ClsSalaryCalculation.Perquisites
                Dim Results As New DataAccessLayer.ClsSalaryCalculation.Perquisites.PerquisiteMoveableAssetResults

                Results = Obj.CalculateUseOfMoveableAssetsMonthly(CheckNumericValue(ddFacilityProvided8.SelectedIndex), CheckNumericValue(txtActualCostOfAsset.Text),
                                                      CheckNumericValue(txtRentPaid8.Text), CheckNumericValue(txtAmoRec8.Text), "")
                txtTP8.Text = Results.TaxableAmount
            Else
                txtTP8.Text = 0
            End If

            ' This is stored after the branch in both cases, so index 7 holds 0 for an unused
            ' month rather than an earlier result.
            UseOfMovableAssetInfoPerquisiteDetails.MonthlyPerquisiteValue(7) = CheckNumericValue(txtTP8.Text)

            FreeEducationInfoSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Same steps as month 5, for month 9 at index 8.
    ''' </summary>
    Private Sub txtSalary9_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRentPaid9.TextChanged, txtAmoRec9.TextChanged
        If IsFormLoaded Then
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False And sender.name.ToString.Contains("CheckBox") = False Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            UseOfMovableAssetInfoPerquisiteDetails.MonthlyMovableAssetTypeId(8) = ddFacilityProvided9.SelectedIndex
            UseOfMovableAssetInfoPerquisiteDetails.MonthlyIsAssetUsedInMonth(8) = CType(CheckBox9.Checked, Double)
            UseOfMovableAssetInfoPerquisiteDetails.MonthlyRentPaidByEmployer(8) = CheckNumericValue(txtRentPaid9.Text)
            UseOfMovableAssetInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(8) = CheckNumericValue(txtAmoRec9.Text)

            ' Rent or recovery text left in an unchecked month still counts toward
            ' txtRentPaidTotal and txtAmoRecTotal, because those totals read the boxes, while the
            ' taxable box shows 0.
            If CheckBox9.Checked Then

                Dim Obj As New DataAccessLayer.ClsSalaryCalculation.Perquisites
                Dim Results As New DataAccessLayer.ClsSalaryCalculation.Perquisites.PerquisiteMoveableAssetResults

                Results = Obj.CalculateUseOfMoveableAssetsMonthly(CheckNumericValue(ddFacilityProvided9.SelectedIndex), CheckNumericValue(txtActualCostOfAsset.Text),
                                                      CheckNumericValue(txtRentPaid9.Text), CheckNumericValue(txtAmoRec9.Text), "")
                txtTP9.Text = Results.TaxableAmount
            Else
                txtTP9.Text = 0
            End If

            UseOfMovableAssetInfoPerquisiteDetails.MonthlyPerquisiteValue(8) = CheckNumericValue(txtTP9.Text)

            FreeEducationInfoSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Same steps as month 5, for month 10 at index 9.
    ''' </summary>
    Private Sub txtSalary10_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRentPaid10.TextChanged, txtAmoRec10.TextChanged
        If IsFormLoaded Then
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False And sender.name.ToString.Contains("CheckBox") = False Then
                ' Text with no lowercase letters and no non-word characters other than the point,
                ' such as "3500", skips the rewrite. No second TextChanged is raised for it.
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            UseOfMovableAssetInfoPerquisiteDetails.MonthlyMovableAssetTypeId(9) = ddFacilityProvided10.SelectedIndex
            UseOfMovableAssetInfoPerquisiteDetails.MonthlyIsAssetUsedInMonth(9) = CType(CheckBox10.Checked, Double)
            UseOfMovableAssetInfoPerquisiteDetails.MonthlyRentPaidByEmployer(9) = CheckNumericValue(txtRentPaid10.Text)
            UseOfMovableAssetInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(9) = CheckNumericValue(txtAmoRec10.Text)

            If CheckBox10.Checked Then

                Dim Obj As New DataAccessLayer.ClsSalaryCalculation.Perquisites
                Dim Results As New DataAccessLayer.ClsSalaryCalculation.Perquisites.PerquisiteMoveableAssetResults

                ' Rent and recovery are converted again from the text instead of being read from
                ' the array slots set above. Both come from the same boxes, so they match.
                Results = Obj.CalculateUseOfMoveableAssetsMonthly(CheckNumericValue(ddFacilityProvided10.SelectedIndex), CheckNumericValue(txtActualCostOfAsset.Text),
                                                      CheckNumericValue(txtRentPaid10.Text), CheckNumericValue(txtAmoRec10.Text), "")
                txtTP10.Text = Results.TaxableAmount
            Else
                txtTP10.Text = 0
            End If

            UseOfMovableAssetInfoPerquisiteDetails.MonthlyPerquisiteValue(9) = CheckNumericValue(txtTP10.Text)

            ' Each edit recomputes all three totals from scratch, so the result does not depend on
            ' the order in which the months were edited.
            FreeEducationInfoSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Same steps as month 5, for month 11 at index 10.
    ''' </summary>
    Private Sub txtSalary11_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRentPaid11.TextChanged, txtAmoRec11.TextChanged
        If IsFormLoaded Then
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False And sender.name.ToString.Contains("CheckBox") = False Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            UseOfMovableAssetInfoPerquisiteDetails.MonthlyMovableAssetTypeId(10) = ddFacilityProvided11.SelectedIndex
            UseOfMovableAssetInfoPerquisiteDetails.MonthlyIsAssetUsedInMonth(10) = CType(CheckBox11.Checked, Double)
            UseOfMovableAssetInfoPerquisiteDetails.MonthlyRentPaidByEmployer(10) = CheckNumericValue(txtRentPaid11.Text)
            ' Index 10 holds month 11. The slot number is written out by hand in each handler, so
            ' a copied handler must have all five indexes changed together.
            UseOfMovableAssetInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(10) = CheckNumericValue(txtAmoRec11.Text)

            If CheckBox11.Checked Then

                Dim Obj As New DataAccessLayer.ClsSalaryCalculation.Perquisites
                Dim Results As New DataAccessLayer.ClsSalaryCalculation.Perquisites.PerquisiteMoveableAssetResults

                Results = Obj.CalculateUseOfMoveableAssetsMonthly(CheckNumericValue(ddFacilityProvided11.SelectedIndex), CheckNumericValue(txtActualCostOfAsset.Text),
                                                      CheckNumericValue(txtRentPaid11.Text), CheckNumericValue(txtAmoRec11.Text), "")
                txtTP11.Text = Results.TaxableAmount
            Else
                ' An unchecked month never calls the calculation, so its asset type and amounts
                ' have no effect on the taxable total.
                txtTP11.Text = 0
            End If

            UseOfMovableAssetInfoPerquisiteDetails.MonthlyPerquisiteValue(10) = CheckNumericValue(txtTP11.Text)

            FreeEducationInfoSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Same steps as month 5, for month 12 at index 11, the last slot written here.
    ''' </summary>
    Private Sub txtSalary12_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRentPaid12.TextChanged, txtAmoRec12.TextChanged
        If IsFormLoaded Then
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False And sender.name.ToString.Contains("CheckBox") = False Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            ' Here the raw SelectedIndex is stored as is. The calculation call below gets the same
            ' index through CheckNumericValue.
            UseOfMovableAssetInfoPerquisiteDetails.MonthlyMovableAssetTypeId(11) = ddFacilityProvided12.SelectedIndex
            UseOfMovableAssetInfoPerquisiteDetails.MonthlyIsAssetUsedInMonth(11) = CType(CheckBox12.Checked, Double)
            UseOfMovableAssetInfoPerquisiteDetails.MonthlyRentPaidByEmployer(11) = CheckNumericValue(txtRentPaid12.Text)
            UseOfMovableAssetInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(11) = CheckNumericValue(txtAmoRec12.Text)

            If CheckBox12.Checked Then

                Dim Obj As New DataAccessLayer.ClsSalaryCalculation.Perquisites
                Dim Results As New DataAccessLayer.ClsSalaryCalculation.Perquisites.PerquisiteMoveableAssetResults

                Results = Obj.CalculateUseOfMoveableAssetsMonthly(CheckNumericValue(ddFacilityProvided12.SelectedIndex), CheckNumericValue(txtActualCostOfAsset.Text),
                                                      CheckNumericValue(txtRentPaid12.Text), CheckNumericValue(txtAmoRec12.Text), "")
                ' This is the last taxable box, txtTP12, that FreeEducationInfoSumFunc adds into
                ' the rounded total.
                txtTP12.Text = Results.TaxableAmount
            Else
                txtTP12.Text = 0
            End If

            UseOfMovableAssetInfoPerquisiteDetails.MonthlyPerquisiteValue(11) = CheckNumericValue(txtTP12.Text)

            ' SaveData reads its totals from these text boxes, so a save after any edit to months
            ' 5 to 12 writes the values refreshed here.
            FreeEducationInfoSumFunc()
        End If
    End Sub

End Class

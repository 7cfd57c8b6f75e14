' Text comparisons in this file ignore case, and both the Enter fill-down and EnableDisableControl
' depend on that. The form edits twelve numbered rows of monthly figures: amount spent,
' official-use amount, amount recovered and a computed perquisite value. These are held at index 0
' to 11 of the arrays on ClubFacilityInfoPerquisiteDetails. The constructor records the parent
' reference and perquisite name, and ClubFacilityInfoFill then reloads the details object and
' copies its arrays into the rows. Each row's TextChanged handler writes edits back, recalculates
' that row's value and calls ClubFacilityInfoSumFunc, but only while IsFormLoaded is True.
Option Compare Text
Imports System.Text.RegularExpressions
Partial Public Class frmClubFacilityInfoPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    Friend PerquisiteName As String = ""
    ''' <summary>
    ''' Gate for every row TextChanged handler. While it is False, text assignments such as those in
    ''' ClubFacilityInfoFill are neither written back nor recalculated.
    ''' </summary>
    Dim IsFormLoaded As Boolean = False
    Dim empid As String = My.Settings.G_DeducteeID
    ''' <summary>
    ''' Built once at construction from the deductee ID in settings and gCurrentFinyear, so a later
    ''' change to either setting does not reach this object.
    ''' </summary>
    Dim SalaryObject As New DataAccessLayer.ClsDLSalaryDetails(empid, gCurrentFinyear, False)
    Dim ParentRefID As String = ""
    ''' <summary>
    ''' Built while field initializers run, before the constructor body sets ParentRefID and
    ''' PerquisiteName, so this first instance gets both still empty. ClubFacilityInfoFill replaces
    ''' it with one built from the stored values.
    ''' </summary>
    Dim ClubFacilityInfoPerquisiteDetails As New DataAccessLayer.ClsClientClubFacilityInfoPerquisiteDetails2021(ParentRefID, My.Settings.gCurrentUserID, PerquisiteName, False)
    ''' <summary>
    ''' One calculator instance shared by every row handler.
    ''' </summary>
    Dim PerquisiteCalculation As New DataAccessLayer.ClsSalaryCalculation.Perquisites
    ''' <summary>
    ''' Upper bound 11 gives twelve slots, index 0 to 11.
    ''' </summary>
    Dim ErrProv(11) As ErrorProvider
    ''' <summary>
    ''' Name of the control whose value Enter copies to later rows. The KeyDown handler ignores
    ''' Enter while this is empty.
    ''' </summary>
    Dim SelectedTextBox As String = ""

    Private Sub frmClubFacilityInfoPerquisite_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Escape closes the form regardless of SelectedTextBox.
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.Enter And SelectedTextBox <> "" Then
            Dim CurrControl As Control = Nothing
            ' Searches nested controls as well, and a result is used only when exactly one control
            ' has that name.
            Dim FindControl = Controls.Find(SelectedTextBox, True)
            If FindControl.Length = 1 Then CurrControl = FindControl(0)
            ' Fill-down runs only while the named control, or a child of it, holds focus.
            If Not CurrControl.ContainsFocus Then Exit Sub
            ' Starts from the parsed text, then the type checks below replace it. A drop-down
            ' gives its SelectedIndex, and a check box gives its Checked state, where True
            ' converts to -1 and False to 0.
            Dim SelectedValue As Double = CheckNumericValue(CurrControl.Text)
            If TypeOf (CurrControl) Is Telerik.WinControls.UI.RadTextBox Then
                SelectedValue = CheckNumericValue(DirectCast(CurrControl, Telerik.WinControls.UI.RadTextBox).Text)
            ElseIf TypeOf (CurrControl) Is Telerik.WinControls.UI.RadDropDownList Then
                SelectedValue = DirectCast(CurrControl, Telerik.WinControls.UI.RadDropDownList).SelectedIndex
            ElseIf TypeOf (CurrControl) Is CheckBox Then
                SelectedValue = DirectCast(CurrControl, CheckBox).Checked
            End If
            Dim PrfxName As String = ""
            ' Splits the name into its digits and the rest: "txtSalary3" gives index 3 and base
            ' name "txtSalary".
            Dim SubsequentControlIndex As Integer = CInt(Regex.Match(SelectedTextBox, "\d+").Value)
            Dim SufxCtrlName As String = Regex.Replace(SelectedTextBox, "\d+", "")
            ' Walks only the direct children of Panel1. Each enabled control with the same base
            ' name, compared case-insensitively, and a larger number receives the value. So Enter
            ' in txtSalary3 fills txtSalary4, txtSalary5 and every later enabled match.
            For Each item As Control In Panel1.Controls
                PrfxName = Regex.Replace(item.Name, "\d+", "")
                If PrfxName.ToLower = SufxCtrlName.ToLower Then
                    If CInt(Regex.Match(item.Name, "\d+").Value) > SubsequentControlIndex Then
                        If item.Enabled = True Then
                            If TypeOf (item) Is Telerik.WinControls.UI.RadTextBox Then
                                ' The Double becomes text, for example 1500.5 becomes "1500.5".
                                ' While IsFormLoaded is True, this raises that row's TextChanged
                                ' handler, so its perquisite value is recalculated too.
                                item.Text = SelectedValue
                            ElseIf TypeOf (item) Is Telerik.WinControls.UI.RadDropDownList Then
                                DirectCast(item, Telerik.WinControls.UI.RadDropDownList).SelectedIndex = SelectedValue
                            ElseIf TypeOf (CurrControl) Is CheckBox Then
                                DirectCast(item, CheckBox).Checked = SelectedValue
                            End If
                        End If
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' The parameter is untyped, and IIf evaluates both branches before choosing. Numeric input
    ''' such as "12.5" converts to 12.5, while text such as "abc" gives 0, so non-numeric text
    ''' raises no conversion error here.
    ''' </summary>
    Public Function CheckNumericValue(ByVal strValue) As Double
        CheckNumericValue = IIf(IsNumeric(strValue), strValue, 0)
    End Function
    ''' <summary>
    ''' Action is matched without regard to case. A value other than "Enabled" or "Disabled" leaves
    ''' the box as it was. DoEvents processes pending window messages so the new state and colour
    ''' paint at once.
    ''' </summary>
    Public Sub EnableDisableControl(ByVal obj As Telerik.WinControls.UI.RadTextBox, ByVal Action As String)
        If Action = "Enabled" Then
            obj.Enabled = True
            DirectCast(obj, Telerik.WinControls.RadControl).BackColor = Color.White
        ElseIf Action = "Disabled" Then
            obj.Enabled = False
            DirectCast(obj, Telerik.WinControls.RadControl).BackColor = Color.LightGray
        End If
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Stores the parent reference and name and shows the name, but loads no figures.
    ''' ClubFacilityInfoFill must be called for that.
    ''' </summary>
    Sub New(ByVal PerquisiteNameProvider As String, ByVal SelectedParentRefID As String)
        ' This call is required by the designer.
        InitializeComponent()
        ParentRefID = SelectedParentRefID
        PerquisiteName = PerquisiteNameProvider
        NameOfPerquisitetxt.Text = PerquisiteNameProvider
        ' Add any initialization after the InitializeComponent() call.
    End Sub
    ''' <summary>
    ''' Exits for a blank or whitespace-only name. Otherwise it re-creates the details object from
    ''' the current ParentRefID and name, then copies array index n into row n+1, for example index
    ''' 0 into the row 1 boxes. If IsFormLoaded is already True, each assignment fires that row's
    ''' handler, which writes the row back and recalculates it.
    ''' </summary>
    Public Sub ClubFacilityInfoFill()
        If PerquisiteName.Trim = "" Then
            Exit Sub
        End If
        ClubFacilityInfoPerquisiteDetails = New DataAccessLayer.ClsClientClubFacilityInfoPerquisiteDetails2021(ParentRefID, My.Settings.gCurrentUserID, PerquisiteName, False)
        txtAmountSpent1.Text = ClubFacilityInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(0)
        txtSalary1.Text = ClubFacilityInfoPerquisiteDetails.MonthlyAmountSpentForOfficialUse(0)
        txtAmoRec1.Text = ClubFacilityInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(0)
        txtTP1.Text = ClubFacilityInfoPerquisiteDetails.MonthlyPerquisiteValue(0)
        txtAmountSpent2.Text = ClubFacilityInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(1)
        txtSalary2.Text = ClubFacilityInfoPerquisiteDetails.MonthlyAmountSpentForOfficialUse(1)
        txtAmoRec2.Text = ClubFacilityInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(1)
        txtTP2.Text = ClubFacilityInfoPerquisiteDetails.MonthlyPerquisiteValue(1)
        txtAmountSpent3.Text = ClubFacilityInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(2)
        txtSalary3.Text = ClubFacilityInfoPerquisiteDetails.MonthlyAmountSpentForOfficialUse(2)
        txtAmoRec3.Text = ClubFacilityInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(2)
        txtTP3.Text = ClubFacilityInfoPerquisiteDetails.MonthlyPerquisiteValue(2)
        txtAmountSpent4.Text = ClubFacilityInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(3)
        txtSalary4.Text = ClubFacilityInfoPerquisiteDetails.MonthlyAmountSpentForOfficialUse(3)
        txtAmoRec4.Text = ClubFacilityInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(3)
        txtTP4.Text = ClubFacilityInfoPerquisiteDetails.MonthlyPerquisiteValue(3)
        txtAmountSpent5.Text = ClubFacilityInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(4)
        txtSalary5.Text = ClubFacilityInfoPerquisiteDetails.MonthlyAmountSpentForOfficialUse(4)
        txtAmoRec5.Text = ClubFacilityInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(4)
        txtTP5.Text = ClubFacilityInfoPerquisiteDetails.MonthlyPerquisiteValue(4)
        txtAmountSpent6.Text = ClubFacilityInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(5)
        txtSalary6.Text = ClubFacilityInfoPerquisiteDetails.MonthlyAmountSpentForOfficialUse(5)
        txtAmoRec6.Text = ClubFacilityInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(5)
        txtTP6.Text = ClubFacilityInfoPerquisiteDetails.MonthlyPerquisiteValue(5)
        txtAmountSpent7.Text = ClubFacilityInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(6)
        txtSalary7.Text = ClubFacilityInfoPerquisiteDetails.MonthlyAmountSpentForOfficialUse(6)
        txtAmoRec7.Text = ClubFacilityInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(6)
        txtTP7.Text = ClubFacilityInfoPerquisiteDetails.MonthlyPerquisiteValue(6)
        txtAmountSpent8.Text = ClubFacilityInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(7)
        txtSalary8.Text = ClubFacilityInfoPerquisiteDetails.MonthlyAmountSpentForOfficialUse(7)
        txtAmoRec8.Text = ClubFacilityInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(7)
        txtTP8.Text = ClubFacilityInfoPerquisiteDetails.MonthlyPerquisiteValue(7)
        txtAmountSpent9.Text = ClubFacilityInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(8)
        txtSalary9.Text = ClubFacilityInfoPerquisiteDetails.MonthlyAmountSpentForOfficialUse(8)
        txtAmoRec9.Text = ClubFacilityInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(8)
        txtTP9.Text = ClubFacilityInfoPerquisiteDetails.MonthlyPerquisiteValue(8)
        txtAmountSpent10.Text = ClubFacilityInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(9)
        txtSalary10.Text = ClubFacilityInfoPerquisiteDetails.MonthlyAmountSpentForOfficialUse(9)
        txtAmoRec10.Text = ClubFacilityInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(9)
        txtTP10.Text = ClubFacilityInfoPerquisiteDetails.MonthlyPerquisiteValue(9)
        txtAmountSpent11.Text = ClubFacilityInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(10)
        txtSalary11.Text = ClubFacilityInfoPerquisiteDetails.MonthlyAmountSpentForOfficialUse(10)
        txtAmoRec11.Text = ClubFacilityInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(10)
        txtTP11.Text = ClubFacilityInfoPerquisiteDetails.MonthlyPerquisiteValue(10)
        txtAmountSpent12.Text = ClubFacilityInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(11)
        txtSalary12.Text = ClubFacilityInfoPerquisiteDetails.MonthlyAmountSpentForOfficialUse(11)
        txtAmoRec12.Text = ClubFacilityInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(11)
        txtTP12.Text = ClubFacilityInfoPerquisiteDetails.MonthlyPerquisiteValue(11)
        ' Totals are refreshed once, after all twelve rows are in place.
        ClubFacilityInfoSumFunc()
    End Sub
    ''' <summary>
    ''' Handles all four boxes of row 1, which map to index 0 of each array. The three inputs are
    ''' stored first, then the computed value goes to txtTP1 and into MonthlyPerquisiteValue(0).
    ''' ClubFacilityInfoSumFunc runs last so it sees the updated row.
    ''' </summary>
    Private Sub txtSalary1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSalary1.TextChanged, txtTP1.TextChanged, txtAmoRec1.TextChanged, txtAmountSpent1.TextChanged
        If IsFormLoaded = True Then
            ' The pattern drops lowercase letters and every non-word character but the decimal point,
            ' so a minus sign goes: "-12.50" becomes "12.50". Uppercase letters and underscores
            ' survive, and the result then becomes 0. Changing sender.Text raises this handler
            ' again for the same box.
            If sender.name.ToString.Contains("txtTP") = False AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ' Each box is parsed again here, so a box still holding non-numeric text is stored as
            ' 0.
            ClubFacilityInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(0) = CheckNumericValue(txtAmountSpent1.Text)
            ClubFacilityInfoPerquisiteDetails.MonthlyAmountSpentForOfficialUse(0) = CheckNumericValue(txtSalary1.Text)
            ClubFacilityInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(0) = CheckNumericValue(txtAmoRec1.Text)
            Dim PerquisiteResults As New DataAccessLayer.ClsSalaryCalculation.Perquisites.PerquisiteResults
            ' The calculation takes its inputs straight from the boxes rather than from the arrays
            ' just written, so both always agree for this row.
            PerquisiteResults = PerquisiteCalculation.CalculateCreditCardPerquisite(CheckNumericValue(txtAmountSpent1.Text), CheckNumericValue(txtSalary1.Text), CheckNumericValue(txtAmoRec1.Text))
            ' When the text changes, this assignment raises this handler again with txtTP1 as
            ' sender. That pass skips the cleanup and recalculates from the same three inputs.
            txtTP1.Text = PerquisiteResults.TaxableAmount
            ' Stored by parsing the box text rather than from PerquisiteResults, so the array
            ' holds exactly what the box shows.
            ClubFacilityInfoPerquisiteDetails.MonthlyPerquisiteValue(0) = CheckNumericValue(txtTP1.Text)
            ClubFacilityInfoSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Same steps as the row 1 handler, applied to row 2 and array index 1.
    ''' </summary>
    Private Sub txtSalary2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSalary2.TextChanged, txtAmoRec2.TextChanged, txtAmountSpent2.TextChanged, txtTP2.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("txtTP") = False AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClubFacilityInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(1) = CheckNumericValue(txtAmountSpent2.Text)
            ClubFacilityInfoPerquisiteDetails.MonthlyAmountSpentForOfficialUse(1) = CheckNumericValue(txtSalary2.Text)
            ClubFacilityInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(1) = CheckNumericValue(txtAmoRec2.Text)
            Dim PerquisiteResults As New DataAccessLayer.ClsSalaryCalculation.Perquisites.PerquisiteResults
            PerquisiteResults = PerquisiteCalculation.CalculateCreditCardPerquisite(CheckNumericValue(txtAmountSpent2.Text), CheckNumericValue(txtSalary2.Text), CheckNumericValue(txtAmoRec2.Text))
            ' Re-enters this handler with txtTP2 as sender when the text changes, as described for
            ' row 1.
            txtTP2.Text = PerquisiteResults.TaxableAmount
            ClubFacilityInfoPerquisiteDetails.MonthlyPerquisiteValue(1) = CheckNumericValue(txtTP2.Text)
            ClubFacilityInfoSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Same steps as the row 1 handler, applied to row 3 and array index 2.
    ''' </summary>
    Private Sub txtSalary3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSalary3.TextChanged, txtAmoRec3.TextChanged, txtAmountSpent3.TextChanged, txtTP3.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("txtTP") = False AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClubFacilityInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(2) = CheckNumericValue(txtAmountSpent3.Text)
            ClubFacilityInfoPerquisiteDetails.MonthlyAmountSpentForOfficialUse(2) = CheckNumericValue(txtSalary3.Text)
            ClubFacilityInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(2) = CheckNumericValue(txtAmoRec3.Text)
            Dim PerquisiteResults As New DataAccessLayer.ClsSalaryCalculation.Perquisites.PerquisiteResults
            PerquisiteResults = PerquisiteCalculation.CalculateCreditCardPerquisite(CheckNumericValue(txtAmountSpent3.Text), CheckNumericValue(txtSalary3.Text), CheckNumericValue(txtAmoRec3.Text))
            ' Re-enters this handler with txtTP3 as sender when the text changes.
            txtTP3.Text = PerquisiteResults.TaxableAmount
            ClubFacilityInfoPerquisiteDetails.MonthlyPerquisiteValue(2) = CheckNumericValue(txtTP3.Text)
            ClubFacilityInfoSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Same steps as the row 1 handler, applied to row 4 and array index 3.
    ''' </summary>
    Private Sub txtSalary4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSalary4.TextChanged, txtAmoRec4.TextChanged, txtAmountSpent4.TextChanged, txtTP4.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("txtTP") = False AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClubFacilityInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(3) = CheckNumericValue(txtAmountSpent4.Text)
            ClubFacilityInfoPerquisiteDetails.MonthlyAmountSpentForOfficialUse(3) = CheckNumericValue(txtSalary4.Text)
            ClubFacilityInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(3) = CheckNumericValue(txtAmoRec4.Text)
            Dim PerquisiteResults As New DataAccessLayer.ClsSalaryCalculation.Perquisites.PerquisiteResults
            PerquisiteResults = PerquisiteCalculation.CalculateCreditCardPerquisite(CheckNumericValue(txtAmountSpent4.Text), CheckNumericValue(txtSalary4.Text), CheckNumericValue(txtAmoRec4.Text))
            ' Re-enters this handler with txtTP4 as sender when the text changes.
            txtTP4.Text = PerquisiteResults.TaxableAmount
            ClubFacilityInfoPerquisiteDetails.MonthlyPerquisiteValue(3) = CheckNumericValue(txtTP4.Text)
            ClubFacilityInfoSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Same steps as the row 1 handler, applied to row 5 and array index 4.
    ''' </summary>
    Private Sub txtSalary5_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSalary5.TextChanged, txtAmoRec5.TextChanged, txtAmountSpent5.TextChanged, txtTP5.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("txtTP") = False AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClubFacilityInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(4) = CheckNumericValue(txtAmountSpent5.Text)
            ClubFacilityInfoPerquisiteDetails.MonthlyAmountSpentForOfficialUse(4) = CheckNumericValue(txtSalary5.Text)
            ClubFacilityInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(4) = CheckNumericValue(txtAmoRec5.Text)
            Dim PerquisiteResults As New DataAccessLayer.ClsSalaryCalculation.Perquisites.PerquisiteResults
            PerquisiteResults = PerquisiteCalculation.CalculateCreditCardPerquisite(CheckNumericValue(txtAmountSpent5.Text), CheckNumericValue(txtSalary5.Text), CheckNumericValue(txtAmoRec5.Text))
            ' Re-enters this handler with txtTP5 as sender when the text changes. That pass skips
            ' the cleanup and recalculates the same value.
            txtTP5.Text = PerquisiteResults.TaxableAmount
            ClubFacilityInfoPerquisiteDetails.MonthlyPerquisiteValue(4) = CheckNumericValue(txtTP5.Text)
            ' Totals are refreshed after row 5's value is stored, so they include this edit.
            ClubFacilityInfoSumFunc()
        End If
    End Sub
End Class

' A dialog that edits twelve monthly rows of three amounts (salary paid, amount recovered, taxable
' perquisite) for one perquisite, identified by a parent reference ID and a perquisite name.
' DomesticServantInfoFill rebuilds a data-layer details object and copies its twelve-element
' arrays into the row text boxes. The per-row TextChanged handlers clean each edit and write it
' back into those arrays. They then set the row's taxable value from salary minus recovery and
' refresh the three column totals. SaveData writes the object's table, updates the parent
' PerquisiteDomesticServant row with the totals, reloads and closes. IsFormLoaded keeps the
' handlers idle while the fill runs.
Option Compare Text

Imports System
Imports System.Data
Imports System.Math
Imports DataAccessLayer.ClsDLDataManager
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Text.RegularExpressions

Public Class frmDomesticServantInfoPerquisite

    ''' <summary>
    ''' Set by the constructor. DomesticServantInfoFill does nothing while this is blank, and it is
    ''' passed when the details object is rebuilt.
    ''' </summary>
    Public PerquisiteName As String = ""
    ''' <summary>
    ''' False during the initial fill, so the twelve row handlers ignore the text assignments made
    ''' there. SaveData also writes nothing while it is False.
    ''' </summary>
    Dim IsFormLoaded As Boolean = False
    Dim empid As String = My.Settings.G_DeducteeID
    ''' <summary>
    ''' Built when the form is created. SaveData only uses its Salaryid, which must pass
    ''' CheckSalaryPresent before anything is written.
    ''' </summary>
    Dim SalaryObject As DataAccessLayer.ClsDLSalaryDetails = New DataAccessLayer.ClsDLSalaryDetails(empid, gCurrentFinyear, False)
    Public ParentRefID As String = ""
    ''' <summary>
    ''' Field initializers run before the constructor body, so ParentRefID and PerquisiteName are
    ''' still empty here. DomesticServantInfoFill replaces this object once the real values are set.
    ''' </summary>
    Public DomesticServantInfoPerquisiteDetails As DataAccessLayer.ClsClientDomesticServantInfoPerquisiteDetails2021 = New DataAccessLayer.ClsClientDomesticServantInfoPerquisiteDetails2021(ParentRefID, My.Settings.gCurrentUserID, PerquisiteName, False)
    ''' <summary>
    ''' Twelve slots, 0 to 11, one per recovered-amount box. ErrorFlag inspects them before a save.
    ''' </summary>
    Private ErrProv(11) As System.Windows.Forms.ErrorProvider
    ''' <summary>
    ''' Name of the salary or recovered box that last got focus. It is read by the Enter copy-down
    ''' in the KeyDown handler.
    ''' </summary>
    Dim SelectedTextBox As String = ""
    Private Sub frmDomesticServantInfoPerquisite_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ChangeBackGroundImage(Me)
        Me.KeyPreview = True
        ' Box txtAmoRecN is registered in slot N-1. The row number and slot index differ by one
        ' throughout the form.
        AddErrorProvider1(txtAmoRec1, ErrProv, 0)
        AddErrorProvider1(txtAmoRec2, ErrProv, 1)
        AddErrorProvider1(txtAmoRec3, ErrProv, 2)
        AddErrorProvider1(txtAmoRec4, ErrProv, 3)
        AddErrorProvider1(txtAmoRec5, ErrProv, 4)
        AddErrorProvider1(txtAmoRec6, ErrProv, 5)
        AddErrorProvider1(txtAmoRec7, ErrProv, 6)
        AddErrorProvider1(txtAmoRec8, ErrProv, 7)
        AddErrorProvider1(txtAmoRec9, ErrProv, 8)
        AddErrorProvider1(txtAmoRec10, ErrProv, 9)
        AddErrorProvider1(txtAmoRec11, ErrProv, 10)
        AddErrorProvider1(txtAmoRec12, ErrProv, 11)
        Me.Height = 560
        Me.Width = 753

        ' The flag stays False during the fill, so the text assignments there do not trigger
        ' per-row recalculation. The fill computes the totals itself instead.
        IsFormLoaded = False
        DomesticServantInfoFill()
        IsFormLoaded = True
    End Sub
    ''' <summary>
    ''' Records which box has focus. The taxable boxes (txtTP) are not listed, so Enter never copies
    ''' a taxable value down.
    ''' </summary>
    Private Sub txtTaxResearch1_GotFocus(ByVal sender As System.Object, _
ByVal e As System.EventArgs) Handles _
    txtAmoRec1.GotFocus, _
    txtAmoRec2.GotFocus, _
    txtAmoRec3.GotFocus, _
    txtAmoRec4.GotFocus, _
    txtAmoRec5.GotFocus, _
    txtAmoRec6.GotFocus, _
    txtAmoRec7.GotFocus, _
    txtAmoRec8.GotFocus, _
    txtAmoRec9.GotFocus, _
    txtAmoRec10.GotFocus, _
    txtAmoRec11.GotFocus, _
    txtAmoRec12.GotFocus, _
    txtSalary1.GotFocus, _
    txtSalary2.GotFocus, _
    txtSalary3.GotFocus, _
    txtSalary4.GotFocus, _
    txtSalary5.GotFocus, _
    txtSalary6.GotFocus, _
    txtSalary7.GotFocus, _
    txtSalary8.GotFocus, _
    txtSalary9.GotFocus, _
    txtSalary10.GotFocus, _
    txtSalary11.GotFocus, _
    txtSalary12.GotFocus

        SelectedTextBox = sender.name
    End Sub
    Private Sub frmDomesticServantInfoPerquisite_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        ' Escape closes the form without saving, even when a box is focused.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If

        ' Enter copies the focused box's value into every later row of the same column.
        ' KeyPreview, set in Load, lets the form see the key before the box does.
        If e.KeyCode = Keys.Enter And SelectedTextBox <> "" Then

            Dim ctl As Control = Nothing
            ' Find searches nested containers by name. A single match is expected, since the name
            ' came from a real control's GotFocus.
            Dim cont As Object = Me.Controls.Find(SelectedTextBox, True)
            If cont.Length = 1 Then
                ctl = cont(0)
            End If
            ' If focus has moved since the box was recorded (for example onto a button), Enter
            ' does nothing.
            If Not ctl.ContainsFocus Then Exit Sub

            ' The parsed text is the default. A dropdown overrides it with its selected index, and
            ' a checkbox with its Boolean converted to Double (True becomes -1 in Visual Basic).
            Dim Val As Double = CheckNumericValue(ctl.Text)

            If TypeOf ctl Is Telerik.WinControls.UI.RadTextBox Then
                Val = CheckNumericValue(CType(ctl, Telerik.WinControls.UI.RadTextBox).Text)
            ElseIf TypeOf ctl Is Telerik.WinControls.UI.RadDropDownList Then
                Val = CType(ctl, Telerik.WinControls.UI.RadDropDownList).SelectedIndex
            ElseIf TypeOf ctl Is CheckBox Then
                Val = CType(ctl, CheckBox).Checked
            End If


            ' below logic used for to get the clicked control name (ex : txtasset10) and get textbox column name and rows both
            Dim ctlN As String = ""
            ' The first run of digits in the name gives the row number and the name without digits
            ' gives the column. For example, "txtSalary3" yields row 3 and column "txtSalary".
            Dim rowNo As Integer = CInt(Regex.Match(SelectedTextBox, "\d+").Value)
            Dim colName As String = Regex.Replace(SelectedTextBox, "\d+", "")

            ' this for loop is used to set the same value all control enclosed within paneleql1
            For Each ctlMe As Control In Panel1.Controls

                'get only column from current virsible control
                ctlN = Regex.Replace(ctlMe.Name, "\d+", "")

                ' The comparison ignores case. A control qualifies only when its name without
                ' digits matches the focused column.
                If ctlN.ToLower = colName.ToLower Then
                    ' Rows are compared as integers, so row 10 comes after row 9. A plain string
                    ' comparison would put "10" before "9".
                    If CInt(Regex.Match(ctlMe.Name, "\d+").Value) > rowNo Then
                        ' Disabled boxes keep their value. Each box that does change fires its
                        ' row's TextChanged handler, so taxable values and totals follow the
                        ' copied amounts. For example, Enter on 1500 in txtSalary3 sets rows 4 to
                        ' 12 to 1500.
                        If ctlMe.Enabled Then
                            If TypeOf ctlMe Is Telerik.WinControls.UI.RadTextBox Then
                                ctlMe.Text = Val
                            ElseIf TypeOf ctlMe Is Telerik.WinControls.UI.RadDropDownList Then
                                CType(ctlMe, Telerik.WinControls.UI.RadDropDownList).SelectedIndex = Val
                            ElseIf TypeOf ctl Is CheckBox Then
                                CType(ctlMe, CheckBox).Checked = Val
                            End If

                        End If
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' InitializeComponent must run first because NameOfPerquisitetxt does not exist before it.
    ''' Loading the data is left to the Load event.
    ''' </summary>
    Public Sub New(ByVal PerquisiteNameProvider As String, ByVal SelectedParentRefID As String)

        InitializeComponent()
        ParentRefID = SelectedParentRefID
        PerquisiteName = PerquisiteNameProvider
        NameOfPerquisitetxt.Text = PerquisiteNameProvider
    End Sub
    ''' <summary>
    ''' IIf evaluates both branches and returns the input only when IsNumeric accepts it, otherwise
    ''' 0. For example, "12.5" gives 12.5, while "abc" and an empty string give 0.
    ''' </summary>
    Function CheckNumericValue(ByVal strValue As Object) As Double
        CheckNumericValue = IIf(IsNumeric(strValue), strValue, 0)
    End Function
    Public Sub EnableDisableControl(ByVal obj As Telerik.WinControls.UI.RadTextBox, ByVal Action As String)

        ' With Option Compare Text this test ignores case, so "enabled" also matches. Any other
        ' Action string changes nothing.
        If Action = "Enabled" Then
            obj.Enabled = True
            obj.BackColor = Color.White
        ElseIf Action = "Disabled" Then
            obj.Enabled = False
            obj.BackColor = Color.LightGray
        End If
        ' DoEvents processes pending window messages, so the new state and colour repaint before
        ' the caller continues.
        System.Windows.Forms.Application.DoEvents()

    End Sub
    ''' <summary>
    ''' Rebuilds the details object from the parent ID, the current user and the perquisite name. It
    ''' then copies array index 0 to 11 into rows 1 to 12.
    ''' </summary>
    Public Sub DomesticServantInfoFill()

        ' With no perquisite name the boxes keep their designer values, and the object built in
        ' the field initializer stays in place.
        If PerquisiteName.Trim = "" Then Exit Sub
        DomesticServantInfoPerquisiteDetails = New DataAccessLayer.ClsClientDomesticServantInfoPerquisiteDetails2021(ParentRefID, My.Settings.gCurrentUserID, PerquisiteName, False)

        ' When SaveData calls this method, IsFormLoaded is already True, so each assignment fires
        ' the row handler. That handler writes the same value back into the fresh arrays.
        txtSalary1.Text = DomesticServantInfoPerquisiteDetails.MonthlySalaryToServant(0)
        txtAmoRec1.Text = DomesticServantInfoPerquisiteDetails.MonthlyAmountRecovered(0)
        txtTP1.Text = DomesticServantInfoPerquisiteDetails.MonthlyTaxablePerquisite(0)
        txtSalary2.Text = DomesticServantInfoPerquisiteDetails.MonthlySalaryToServant(1)
        txtAmoRec2.Text = DomesticServantInfoPerquisiteDetails.MonthlyAmountRecovered(1)
        txtTP2.Text = DomesticServantInfoPerquisiteDetails.MonthlyTaxablePerquisite(1)
        txtSalary3.Text = DomesticServantInfoPerquisiteDetails.MonthlySalaryToServant(2)
        txtAmoRec3.Text = DomesticServantInfoPerquisiteDetails.MonthlyAmountRecovered(2)
        txtTP3.Text = DomesticServantInfoPerquisiteDetails.MonthlyTaxablePerquisite(2)
        txtSalary4.Text = DomesticServantInfoPerquisiteDetails.MonthlySalaryToServant(3)
        txtAmoRec4.Text = DomesticServantInfoPerquisiteDetails.MonthlyAmountRecovered(3)
        txtTP4.Text = DomesticServantInfoPerquisiteDetails.MonthlyTaxablePerquisite(3)
        txtSalary5.Text = DomesticServantInfoPerquisiteDetails.MonthlySalaryToServant(4)
        txtAmoRec5.Text = DomesticServantInfoPerquisiteDetails.MonthlyAmountRecovered(4)
        txtTP5.Text = DomesticServantInfoPerquisiteDetails.MonthlyTaxablePerquisite(4)
        txtSalary6.Text = DomesticServantInfoPerquisiteDetails.MonthlySalaryToServant(5)
        txtAmoRec6.Text = DomesticServantInfoPerquisiteDetails.MonthlyAmountRecovered(5)
        txtTP6.Text = DomesticServantInfoPerquisiteDetails.MonthlyTaxablePerquisite(5)
        txtSalary7.Text = DomesticServantInfoPerquisiteDetails.MonthlySalaryToServant(6)
        txtAmoRec7.Text = DomesticServantInfoPerquisiteDetails.MonthlyAmountRecovered(6)
        txtTP7.Text = DomesticServantInfoPerquisiteDetails.MonthlyTaxablePerquisite(6)
        txtSalary8.Text = DomesticServantInfoPerquisiteDetails.MonthlySalaryToServant(7)
        txtAmoRec8.Text = DomesticServantInfoPerquisiteDetails.MonthlyAmountRecovered(7)
        txtTP8.Text = DomesticServantInfoPerquisiteDetails.MonthlyTaxablePerquisite(7)
        txtSalary9.Text = DomesticServantInfoPerquisiteDetails.MonthlySalaryToServant(8)
        txtAmoRec9.Text = DomesticServantInfoPerquisiteDetails.MonthlyAmountRecovered(8)
        txtTP9.Text = DomesticServantInfoPerquisiteDetails.MonthlyTaxablePerquisite(8)
        txtSalary10.Text = DomesticServantInfoPerquisiteDetails.MonthlySalaryToServant(9)
        txtAmoRec10.Text = DomesticServantInfoPerquisiteDetails.MonthlyAmountRecovered(9)
        txtTP10.Text = DomesticServantInfoPerquisiteDetails.MonthlyTaxablePerquisite(9)
        txtSalary11.Text = DomesticServantInfoPerquisiteDetails.MonthlySalaryToServant(10)
        txtAmoRec11.Text = DomesticServantInfoPerquisiteDetails.MonthlyAmountRecovered(10)
        txtTP11.Text = DomesticServantInfoPerquisiteDetails.MonthlyTaxablePerquisite(10)
        txtSalary12.Text = DomesticServantInfoPerquisiteDetails.MonthlySalaryToServant(11)
        txtAmoRec12.Text = DomesticServantInfoPerquisiteDetails.MonthlyAmountRecovered(11)
        txtTP12.Text = DomesticServantInfoPerquisiteDetails.MonthlyTaxablePerquisite(11)

        ' Needed on load because the row handlers are idle while IsFormLoaded is False, so nothing
        ' else would fill the totals.
        DomesticServantInfoSumFunc()

    End Sub
    ''' <summary>
    ''' Shared by the three boxes of row 1, so an edit to salary, recovery or the taxable box
    ''' recomputes the same row.
    ''' </summary>
    Private Sub txtSalary1_TextChanged(sender As Object, e As EventArgs) Handles txtSalary1.TextChanged, txtAmoRec1.TextChanged, txtTP1.TextChanged
        If IsFormLoaded Then
            ' for alphanumeric and decimal point only
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))

            DomesticServantInfoPerquisiteDetails.MonthlySalaryToServant(0) = CheckNumericValue(txtSalary1.Text)
            DomesticServantInfoPerquisiteDetails.MonthlyAmountRecovered(0) = CheckNumericValue(txtAmoRec1.Text)
            ' For example, salary 5000 and recovery 1200 put 3800 through NonNegativeValue into
            ' txtTP1. The re-entry this causes assigns the same text, which raises no further
            ' TextChanged.
            txtTP1.Text = NonNegativeValue(CheckNumericValue(txtSalary1.Text) - CheckNumericValue(txtAmoRec1.Text))
            ' The taxable value is read back from the box after it is rewritten, so the array and
            ' the display match.
            DomesticServantInfoPerquisiteDetails.MonthlyTaxablePerquisite(0) = CheckNumericValue(txtTP1.Text)
            DomesticServantInfoSumFunc()
        End If

    End Sub
    ''' <summary>
    ''' Rows 2 to 12 repeat row 1's logic. Each uses array index row minus one and its own three
    ''' boxes.
    ''' </summary>
    Private Sub txtSalary2_TextChanged(sender As Object, e As EventArgs) Handles txtSalary2.TextChanged, txtAmoRec2.TextChanged, txtTP2.TextChanged
        If IsFormLoaded Then
            ' for alphanumeric and decimal point only
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))

            DomesticServantInfoPerquisiteDetails.MonthlySalaryToServant(1) = CheckNumericValue(txtSalary2.Text)
            DomesticServantInfoPerquisiteDetails.MonthlyAmountRecovered(1) = CheckNumericValue(txtAmoRec2.Text)
            txtTP2.Text = NonNegativeValue(CheckNumericValue(txtSalary2.Text) - CheckNumericValue(txtAmoRec2.Text))
            DomesticServantInfoPerquisiteDetails.MonthlyTaxablePerquisite(1) = CheckNumericValue(txtTP2.Text)
            DomesticServantInfoSumFunc()
        End If

    End Sub
    Private Sub txtSalary3_TextChanged(sender As Object, e As EventArgs) Handles txtSalary3.TextChanged, txtAmoRec3.TextChanged, txtTP3.TextChanged
        If IsFormLoaded Then
            ' for alphanumeric and decimal point only
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))

            DomesticServantInfoPerquisiteDetails.MonthlySalaryToServant(2) = CheckNumericValue(txtSalary3.Text)
            DomesticServantInfoPerquisiteDetails.MonthlyAmountRecovered(2) = CheckNumericValue(txtAmoRec3.Text)
            txtTP3.Text = NonNegativeValue(CheckNumericValue(txtSalary3.Text) - CheckNumericValue(txtAmoRec3.Text))
            DomesticServantInfoPerquisiteDetails.MonthlyTaxablePerquisite(2) = CheckNumericValue(txtTP3.Text)
            DomesticServantInfoSumFunc()
        End If

    End Sub
    Private Sub txtSalary4_TextChanged(sender As Object, e As EventArgs) Handles txtSalary4.TextChanged, txtAmoRec4.TextChanged, txtTP4.TextChanged
        If IsFormLoaded Then
            ' for alphanumeric and decimal point only
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))

            DomesticServantInfoPerquisiteDetails.MonthlySalaryToServant(3) = CheckNumericValue(txtSalary4.Text)
            DomesticServantInfoPerquisiteDetails.MonthlyAmountRecovered(3) = CheckNumericValue(txtAmoRec4.Text)
            txtTP4.Text = NonNegativeValue(CheckNumericValue(txtSalary4.Text) - CheckNumericValue(txtAmoRec4.Text))
            DomesticServantInfoPerquisiteDetails.MonthlyTaxablePerquisite(3) = CheckNumericValue(txtTP4.Text)
            DomesticServantInfoSumFunc()
        End If

    End Sub
    Private Sub txtSalary5_TextChanged(sender As Object, e As EventArgs) Handles txtSalary5.TextChanged, txtAmoRec5.TextChanged, txtTP5.TextChanged
        If IsFormLoaded Then
            ' for alphanumeric and decimal point only
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))

            DomesticServantInfoPerquisiteDetails.MonthlySalaryToServant(4) = CheckNumericValue(txtSalary5.Text)
            DomesticServantInfoPerquisiteDetails.MonthlyAmountRecovered(4) = CheckNumericValue(txtAmoRec5.Text)
            txtTP5.Text = NonNegativeValue(CheckNumericValue(txtSalary5.Text) - CheckNumericValue(txtAmoRec5.Text))
            DomesticServantInfoPerquisiteDetails.MonthlyTaxablePerquisite(4) = CheckNumericValue(txtTP5.Text)
            DomesticServantInfoSumFunc()
        End If

    End Sub
    Private Sub txtSalary6_TextChanged(sender As Object, e As EventArgs) Handles txtSalary6.TextChanged, txtAmoRec6.TextChanged, txtTP6.TextChanged
        If IsFormLoaded Then
            ' for alphanumeric and decimal point only
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))

            DomesticServantInfoPerquisiteDetails.MonthlySalaryToServant(5) = CheckNumericValue(txtSalary6.Text)
            DomesticServantInfoPerquisiteDetails.MonthlyAmountRecovered(5) = CheckNumericValue(txtAmoRec6.Text)
            txtTP6.Text = NonNegativeValue(CheckNumericValue(txtSalary6.Text) - CheckNumericValue(txtAmoRec6.Text))
            DomesticServantInfoPerquisiteDetails.MonthlyTaxablePerquisite(5) = CheckNumericValue(txtTP6.Text)
            DomesticServantInfoSumFunc()
        End If

    End Sub
    Private Sub txtSalary7_TextChanged(sender As Object, e As EventArgs) Handles txtSalary7.TextChanged, txtAmoRec7.TextChanged, txtTP7.TextChanged
        If IsFormLoaded Then
            ' for alphanumeric and decimal point only
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))

            DomesticServantInfoPerquisiteDetails.MonthlySalaryToServant(6) = CheckNumericValue(txtSalary7.Text)
            DomesticServantInfoPerquisiteDetails.MonthlyAmountRecovered(6) = CheckNumericValue(txtAmoRec7.Text)
            txtTP7.Text = NonNegativeValue(CheckNumericValue(txtSalary7.Text) - CheckNumericValue(txtAmoRec7.Text))
            DomesticServantInfoPerquisiteDetails.MonthlyTaxablePerquisite(6) = CheckNumericValue(txtTP7.Text)
            DomesticServantInfoSumFunc()
        End If

    End Sub
    Private Sub txtSalary8_TextChanged(sender As Object, e As EventArgs) Handles txtSalary8.TextChanged, txtAmoRec8.TextChanged, txtTP8.TextChanged
        If IsFormLoaded Then
            ' for alphanumeric and decimal point only
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))

            DomesticServantInfoPerquisiteDetails.MonthlySalaryToServant(7) = CheckNumericValue(txtSalary8.Text)
            DomesticServantInfoPerquisiteDetails.MonthlyAmountRecovered(7) = CheckNumericValue(txtAmoRec8.Text)
            txtTP8.Text = NonNegativeValue(CheckNumericValue(txtSalary8.Text) - CheckNumericValue(txtAmoRec8.Text))
            DomesticServantInfoPerquisiteDetails.MonthlyTaxablePerquisite(7) = CheckNumericValue(txtTP8.Text)
            DomesticServantInfoSumFunc()
        End If

    End Sub
    Private Sub txtSalary9_TextChanged(sender As Object, e As EventArgs) Handles txtSalary9.TextChanged, txtAmoRec9.TextChanged, txtTP9.TextChanged
        If IsFormLoaded Then
            ' for alphanumeric and decimal point only
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))

            DomesticServantInfoPerquisiteDetails.MonthlySalaryToServant(8) = CheckNumericValue(txtSalary9.Text)
            DomesticServantInfoPerquisiteDetails.MonthlyAmountRecovered(8) = CheckNumericValue(txtAmoRec9.Text)
            txtTP9.Text = NonNegativeValue(CheckNumericValue(txtSalary9.Text) - CheckNumericValue(txtAmoRec9.Text))
            DomesticServantInfoPerquisiteDetails.MonthlyTaxablePerquisite(8) = CheckNumericValue(txtTP9.Text)
            DomesticServantInfoSumFunc()
        End If

    End Sub
    Private Sub txtSalary10_TextChanged(sender As Object, e As EventArgs) Handles txtSalary10.TextChanged, txtAmoRec10.TextChanged, txtTP10.TextChanged
        If IsFormLoaded Then
            ' for alphanumeric and decimal point only
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))

            DomesticServantInfoPerquisiteDetails.MonthlySalaryToServant(9) = CheckNumericValue(txtSalary10.Text)
            DomesticServantInfoPerquisiteDetails.MonthlyAmountRecovered(9) = CheckNumericValue(txtAmoRec10.Text)
            txtTP10.Text = NonNegativeValue(CheckNumericValue(txtSalary10.Text) - CheckNumericValue(txtAmoRec10.Text))
            DomesticServantInfoPerquisiteDetails.MonthlyTaxablePerquisite(9) = CheckNumericValue(txtTP10.Text)
            DomesticServantInfoSumFunc()
        End If

    End Sub
    Private Sub txtSalary11_TextChanged(sender As Object, e As EventArgs) Handles txtSalary11.TextChanged, txtAmoRec11.TextChanged, txtTP11.TextChanged
        If IsFormLoaded Then
            ' for alphanumeric and decimal point only
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))

            DomesticServantInfoPerquisiteDetails.MonthlySalaryToServant(10) = CheckNumericValue(txtSalary11.Text)
            DomesticServantInfoPerquisiteDetails.MonthlyAmountRecovered(10) = CheckNumericValue(txtAmoRec11.Text)
            txtTP11.Text = NonNegativeValue(CheckNumericValue(txtSalary11.Text) - CheckNumericValue(txtAmoRec11.Text))
            DomesticServantInfoPerquisiteDetails.MonthlyTaxablePerquisite(10) = CheckNumericValue(txtTP11.Text)
            DomesticServantInfoSumFunc()
        End If

    End Sub
    ''' <summary>
    ''' Row 12 uses index 11, the last slot of the twelve-element arrays read in
    ''' DomesticServantInfoFill.
    ''' </summary>
    Private Sub txtSalary12_TextChanged(sender As Object, e As EventArgs) Handles txtSalary12.TextChanged, txtAmoRec12.TextChanged, txtTP12.TextChanged
        If IsFormLoaded Then
            ' for alphanumeric and decimal point only
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))

            DomesticServantInfoPerquisiteDetails.MonthlySalaryToServant(11) = CheckNumericValue(txtSalary12.Text)
            DomesticServantInfoPerquisiteDetails.MonthlyAmountRecovered(11) = CheckNumericValue(txtAmoRec12.Text)
            txtTP12.Text = NonNegativeValue(CheckNumericValue(txtSalary12.Text) - CheckNumericValue(txtAmoRec12.Text))
            DomesticServantInfoPerquisiteDetails.MonthlyTaxablePerquisite(11) = CheckNumericValue(txtTP12.Text)
            DomesticServantInfoSumFunc()
        End If

    End Sub
    ''' <summary>
    ''' Totals are summed from the text boxes, not from the details object's arrays. Any box whose
    ''' text is not numeric counts as 0.
    ''' </summary>
    Sub DomesticServantInfoSumFunc()
        txtSalaryTotal.Text = CheckNumericValue(txtSalary1.Text) + CheckNumericValue(txtSalary2.Text) + CheckNumericValue(txtSalary3.Text) + CheckNumericValue(txtSalary4.Text) + CheckNumericValue(txtSalary5.Text) + CheckNumericValue(txtSalary6.Text) + CheckNumericValue(txtSalary7.Text) + CheckNumericValue(txtSalary8.Text) + CheckNumericValue(txtSalary9.Text) + CheckNumericValue(txtSalary10.Text) + CheckNumericValue(txtSalary11.Text) + CheckNumericValue(txtSalary12.Text)

        txtAmoRecTotal.Text = CheckNumericValue(txtAmoRec1.Text) + CheckNumericValue(txtAmoRec2.Text) + CheckNumericValue(txtAmoRec3.Text) + CheckNumericValue(txtAmoRec4.Text) + CheckNumericValue(txtAmoRec5.Text) + CheckNumericValue(txtAmoRec6.Text) + CheckNumericValue(txtAmoRec7.Text) + CheckNumericValue(txtAmoRec8.Text) + CheckNumericValue(txtAmoRec9.Text) + CheckNumericValue(txtAmoRec10.Text) + CheckNumericValue(txtAmoRec11.Text) + CheckNumericValue(txtAmoRec12.Text)

        txtTaxablePerquisiteTotal.Text = CheckNumericValue(txtTP1.Text) + CheckNumericValue(txtTP2.Text) + CheckNumericValue(txtTP3.Text) + CheckNumericValue(txtTP4.Text) + CheckNumericValue(txtTP5.Text) + CheckNumericValue(txtTP6.Text) + CheckNumericValue(txtTP7.Text) + CheckNumericValue(txtTP8.Text) + CheckNumericValue(txtTP9.Text) + CheckNumericValue(txtTP10.Text) + CheckNumericValue(txtTP11.Text) + CheckNumericValue(txtTP12.Text)
    End Sub
    ''' <summary>
    ''' Returns True only after both writes, the reload and the message succeed. A missing salary, a
    ''' raised error flag or an exception leaves it False.
    ''' </summary>
    Public Function SaveData() As Boolean
        SaveData = False

        ' Nothing is written unless the salary record behind SalaryObject passes
        ' CheckSalaryPresent.
        If Not CheckSalaryPresent(SalaryObject.Salaryid) Then
            Exit Function
        End If


        Try
            ' A set error provider on any recovered box stops the save before the database is
            ' touched.
            If ErrorFlag(ErrProv) Then Exit Function
            If IsFormLoaded Then
                ' The monthly table of the details object's dataset is written first. The query
                ' with WHERE 1=2 returns no rows, so it only describes the table's columns to
                ' SaveDT.
                SaveDT(DomesticServantInfoPerquisiteDetails.DSDomesticServantInfoPerquisite.Tables("PerquisiteDomesticServantInfo"), "SELECT * FROM PerquisiteDomesticServantInfo WHERE 1=2", "")

                ' Single quotes in the ID are doubled so it can sit inside the SQL literal.
                Dim dt As DataTable = ReturnDT("SELECT * FROM PerquisiteDomesticServant WHERE ID='" & Replace(ParentRefID, "'", "''") & "'")
                ' The parent row is updated only if it already exists. Otherwise only the monthly
                ' rows are saved.
                If dt.Rows.Count > 0 Then
                    ' Stores the three column totals and the current user and date on the parent
                    ' row, and sets IsPerquisiteComputed to 1.
                    executequery("UPDATE PerquisiteDomesticServant SET PerquisiteName='" & Replace(NameOfPerquisitetxt.Text, "'", "''") & "', SalaryToServent=" & CheckNumericValue(txtSalaryTotal.Text) & ", AmountRecovered=" & CheckNumericValue(txtAmoRecTotal.Text) & ", TaxablePerquisite=" & CheckNumericValue(txtTaxablePerquisiteTotal.Text) & ", UpdatedBy='" & My.Settings.gCurrentUserID & "', UpdatedDate='" & ConvertDateForSQL(Date.Now.ToShortDateString) & "', IsPerquisiteComputed=1 WHERE ID='" & Replace(ParentRefID, "'", "''") & "'", True)
                End If


            End If

            ' Rereads the saved data into a new object. DomesticServantInfoFill then replaces it
            ' once more and redraws the rows and totals.
            Me.DomesticServantInfoPerquisiteDetails = New DataAccessLayer.ClsClientDomesticServantInfoPerquisiteDetails2021(ParentRefID, My.Settings.gCurrentUserID, PerquisiteName, False)
            DomesticServantInfoFill()
            SaveData = True
            ' The form closes right after the success message, so the reload mainly resets the
            ' shared details object.
            ShowMessage("Records saved/updated successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
            Me.Close()

        Catch ex As Exception
            ' On an exception the message is shown, the form stays open for another attempt, and
            ' False is returned.
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        End Try

    End Function

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        ' The Boolean result of SaveData is not used by the button.
        SaveData()
    End Sub

    ''' <summary>
    ''' Has no Handles clause, so it runs only if wired elsewhere. It closes without saving.
    ''' </summary>
    Private Sub save_grid_changes_and_exit_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub

    Private Sub resetButton_Click(sender As Object, e As EventArgs)
    End Sub

    ''' <summary>
    ''' Closes without saving. Edits held only in the details object and the boxes are dropped.
    ''' </summary>
    Private Sub cancelButton_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub
End Class

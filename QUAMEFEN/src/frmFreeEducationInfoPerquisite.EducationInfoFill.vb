' This partial form edits a twelve-row monthly table for a free-education perquisite, where each
' row has a facility-type dropdown, a cost box, an amount-recovered box and a perquisite-value
' box. The data lives in a ClsClientFreeEducationInfoPerquisiteDetails2021 object, built from the
' parent reference, the current user and the perquisite name. FacilityProvidertypes binds the
' dropdowns first, and then PerquisiteEducationInfoFill copies the object's monthly arrays into
' the controls. The per-row TextChanged handlers copy edits back, recompute the row value through
' ClsSalaryCalculation.Perquisites and call FreeEducationInfoSumFunc, but only while IsFormLoaded
' is True. Pressing Enter copies the focused control's value down to the same kind of control in
' later rows.
Option Compare Text
Imports DataAccessLayer
Imports Telerik.WinControls.UI
Partial Public Class frmFreeEducationInfoPerquisite
    Inherits RadForm

    ''' <summary>
    ''' Escape closes the form. Enter fills down: the value of the control named by SelectedTextBox
    ''' is copied into Panel1 controls with the same digit-free name and a higher number. For
    ''' example, "750" in txtAmoRec3 goes to every enabled txtAmoRec4 through txtAmoRec12, while
    ''' txtAmoRec1, txtAmoRec2 and txtSalary4 are left as they are.
    ''' </summary>
    Private Sub frmFreeEducationInfoPerquisite_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        If e.KeyCode = Keys.Enter And SelectedTextBox <> "" Then
            Dim c As Control = Nothing
            ' Passing True makes Find search nested containers, so a control inside Panel1 is
            ' found. The result is an array, and it is used only when there is exactly one match.
            Dim sControl As Object = Me.Controls.Find(SelectedTextBox, True)
            If sControl.Length = 1 Then
                c = sControl(0)
            End If
            ' The copy runs only while the named control holds focus, so pressing Enter after
            ' focus has moved elsewhere does nothing.
            If Not c.ContainsFocus Then Exit Sub
            ' The default value is the control's text as a number. The type checks below replace
            ' it, so a dropdown passes its list position rather than its displayed text.
            Dim CValue As Double = CheckNumericValue(c.Text)
            If TypeOf (c) Is RadTextBox Then
                CValue = CheckNumericValue(DirectCast(c, RadTextBox).Text)
            ElseIf TypeOf (c) Is RadDropDownList Then
                CValue = DirectCast(c, RadDropDownList).SelectedIndex
            ElseIf TypeOf (c) Is CheckBox Then
                CValue = DirectCast(c, CheckBox).Checked
            End If
            Dim sControlName As String = ""
            ' For "ddFacilityProvided10", the number is 10 and the base name is
            ' "ddFacilityProvided". Only the first run of digits is taken as the row number.
            Dim strCtrlname As Integer = CInt(System.Text.RegularExpressions.Regex.Match(SelectedTextBox, "\d+").Value)
            Dim sNewControlName As String = System.Text.RegularExpressions.Regex.Replace(SelectedTextBox, "\d+", "")
            ' Only the direct children of Panel1 are scanned here, unlike the recursive Find
            ' above.
            For Each ctrl As Control In Panel1.Controls
                sControlName = System.Text.RegularExpressions.Regex.Replace(ctrl.Name, "\d+", "")
                ' Lower-casing both sides lets designer names that differ only in case, such as
                ' txtsalary5 and txtSalary, match each other.
                If sControlName.ToLower = sNewControlName.ToLower Then
                    ' The comparison is strictly greater, so the source row and all earlier rows
                    ' keep their values.
                    If CInt(System.Text.RegularExpressions.Regex.Match(ctrl.Name, "\d+").Value) > strCtrlname Then
                        ' Disabled boxes are skipped. PerquisiteEducationInfoFill disables the
                        ' cost and recovery boxes of rows whose facility index is 0, so those rows
                        ' are not overwritten.
                        If ctrl.Enabled Then
                            If TypeOf (ctrl) Is RadTextBox Then
                                ' Assigning the Double converts it to text and raises TextChanged,
                                ' so the row's handler, where one is wired, recomputes that row.
                                ctrl.Text = CValue
                            ElseIf TypeOf (ctrl) Is RadDropDownList Then
                                DirectCast(ctrl, RadDropDownList).SelectedIndex = CValue
                            ElseIf TypeOf (c) Is CheckBox Then
                                DirectCast(ctrl, CheckBox).Checked = CValue
                            End If
                        End If

                    End If
                End If

            Next
        End If
    End Sub
    ''' <summary>
    ''' The text box and fields are set only after InitializeComponent has created the controls.
    ''' </summary>
    Public Sub New(ByVal PerquisiteNameProvider As String, ByVal SelectedParentRefID As String)
        InitializeComponent()
        ParentRefID = SelectedParentRefID
        PerquisiteName = PerquisiteNameProvider
        NameOfPerquisitetxt.Text = PerquisiteNameProvider


    End Sub

    Friend PerquisiteName As String = ""
    Dim PerquisiteID As String
    ''' <summary>
    ''' While this is False, the TextChanged handlers ignore every change, so code that fills the
    ''' boxes does not trigger sanitizing, storing or recomputing.
    ''' </summary>
    Dim IsFormLoaded As Boolean = False
    Dim empid As Int64 = My.Settings.G_DeducteeID
    Dim SalaryObject As New ClsDLSalaryDetails(empid, gCurrentFinyear, False)
    Dim ParentRefID As String = ""
    ''' <summary>
    ''' Field initializers run before the constructor body, so this instance sees the initial values
    ''' of ParentRefID and PerquisiteName. PerquisiteEducationInfoFill builds a new one using the
    ''' values the constructor assigns.
    ''' </summary>
    Dim FreeEducationInfoPerquisiteDetails As New ClsClientFreeEducationInfoPerquisiteDetails2021(ParentRefID, My.Settings.gCurrentUserID, PerquisiteName, False)
    ''' <summary>
    ''' Declaring the upper bound as 11 gives twelve slots, indexed 0 to 11 like the monthly arrays.
    ''' Each slot holds Nothing until it is assigned.
    ''' </summary>
    Public ErrProv(11) As ErrorProvider
    ''' <summary>
    ''' KeyDown looks up this name among the form's controls, and the digits in the name mark the
    ''' row.
    ''' </summary>
    Public SelectedTextBox As String = ""
    ''' <summary>
    ''' IIf evaluates both branches and the result is converted to Double. "2500" returns 2500,
    ''' while "abc" or Nothing returns 0.
    ''' </summary>
    Public Function CheckNumericValue(ByVal strValue As Object) As Double
        Return IIf(IsNumeric(strValue), strValue, 0)
    End Function
    ''' <summary>
    ''' Thanks to Option Compare Text, the Action match ignores case, and any other string leaves
    ''' the box unchanged. DoEvents repaints at once, but it also lets other queued events,
    ''' including user input, run before the method returns.
    ''' </summary>
    Sub EnableDisableControl(ByVal obj As RadTextBox, ByVal Action As String)

        If Action = "Enabled" Then
            obj.Enabled = True
            obj.BackColor = Color.White
        ElseIf Action = "Disabled" Then
            obj.Enabled = False
            obj.BackColor = Color.LightGray
        End If
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Each dropdown binds to a view over its own copy of the table, so selecting an item in one
    ''' list does not move the others even though all twelve share one source. The table needs
    ''' "Name" and "ID" columns, and the popup is widened to 550 so long names fit.
    ''' </summary>
    Sub FillDropdowns(ByVal obj As RadDropDownList, ByVal dt As DataTable)

        obj.DataSource = New DataView(dt.Copy())
        obj.DisplayMember = "Name"
        obj.ValueMember = "ID"
        obj.DropDownListElement.DropDownWidth = 550
    End Sub
    ''' <summary>
    ''' This has to run before PerquisiteEducationInfoFill, because the SelectedIndex values set
    ''' there are positions within these lists.
    ''' </summary>
    Sub FacilityProvidertypes()
        FillDropdowns(ddFacilityProvided1, FreeEducationInfoPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided2, FreeEducationInfoPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided3, FreeEducationInfoPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided4, FreeEducationInfoPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided5, FreeEducationInfoPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided6, FreeEducationInfoPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided7, FreeEducationInfoPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided8, FreeEducationInfoPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided9, FreeEducationInfoPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided10, FreeEducationInfoPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided11, FreeEducationInfoPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided12, FreeEducationInfoPerquisiteDetails.FacilityProvidertypes)
    End Sub
    ''' <summary>
    ''' The method does nothing when the name is blank or only spaces. Otherwise it reloads the
    ''' details object and, for each array index i from 0 to 11, fills the controls numbered i+1. It
    ''' then sets the enabled state of the row and finally refreshes the totals.
    ''' </summary>
    Sub PerquisiteEducationInfoFill()
        If PerquisiteName.Trim = "" Then Exit Sub
        FreeEducationInfoPerquisiteDetails = New ClsClientFreeEducationInfoPerquisiteDetails2021(ParentRefID, My.Settings.gCurrentUserID, PerquisiteName, False)


        ' The stored type id is used directly as a list position, and the handlers store
        ' SelectedIndex back. Reordering the FacilityProvidertypes table would therefore shift
        ' every loaded selection.
        ddFacilityProvided1.SelectedIndex = FreeEducationInfoPerquisiteDetails.MonthlyEducationFacilityTypeId(0)
        ' These Text assignments raise TextChanged, but the handlers act on them only when
        ' IsFormLoaded is True.
        txtSalary1.Text = FreeEducationInfoPerquisiteDetails.MonthlyCostOfEducationOrAmountOfExpenditure(0)
        txtAmoRec1.Text = FreeEducationInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(0)
        txtTP1.Text = FreeEducationInfoPerquisiteDetails.MonthlyPerquisiteValue(0)

        ' Index 0, the first list entry, disables the cost and recovery inputs. The
        ' perquisite-value box is filled either way and is never enabled or disabled here.
        If ddFacilityProvided1.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary1, "Disabled")
            EnableDisableControl(txtAmoRec1, "Disabled")

        Else
            EnableDisableControl(txtSalary1, "Enabled")
            EnableDisableControl(txtAmoRec1, "Enabled")
        End If

        ddFacilityProvided2.SelectedIndex = FreeEducationInfoPerquisiteDetails.MonthlyEducationFacilityTypeId(1)
        txtSalary2.Text = FreeEducationInfoPerquisiteDetails.MonthlyCostOfEducationOrAmountOfExpenditure(1)
        txtAmoRec2.Text = FreeEducationInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(1)
        txtTP2.Text = FreeEducationInfoPerquisiteDetails.MonthlyPerquisiteValue(1)

        If ddFacilityProvided2.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary2, "Disabled")
            EnableDisableControl(txtAmoRec2, "Disabled")

        Else
            EnableDisableControl(txtSalary2, "Enabled")
            EnableDisableControl(txtAmoRec2, "Enabled")
        End If


        ddFacilityProvided3.SelectedIndex = FreeEducationInfoPerquisiteDetails.MonthlyEducationFacilityTypeId(2)
        txtSalary3.Text = FreeEducationInfoPerquisiteDetails.MonthlyCostOfEducationOrAmountOfExpenditure(2)
        txtAmoRec3.Text = FreeEducationInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(2)
        txtTP3.Text = FreeEducationInfoPerquisiteDetails.MonthlyPerquisiteValue(2)

        If ddFacilityProvided3.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary3, "Disabled")
            EnableDisableControl(txtAmoRec3, "Disabled")

        Else
            EnableDisableControl(txtSalary3, "Enabled")
            EnableDisableControl(txtAmoRec3, "Enabled")
        End If


        ddFacilityProvided4.SelectedIndex = FreeEducationInfoPerquisiteDetails.MonthlyEducationFacilityTypeId(3)
        txtSalary4.Text = FreeEducationInfoPerquisiteDetails.MonthlyCostOfEducationOrAmountOfExpenditure(3)
        txtAmoRec4.Text = FreeEducationInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(3)
        txtTP4.Text = FreeEducationInfoPerquisiteDetails.MonthlyPerquisiteValue(3)

        If ddFacilityProvided4.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary4, "Disabled")
            EnableDisableControl(txtAmoRec4, "Disabled")

        Else
            EnableDisableControl(txtSalary4, "Enabled")
            EnableDisableControl(txtAmoRec4, "Enabled")
        End If


        ddFacilityProvided5.SelectedIndex = FreeEducationInfoPerquisiteDetails.MonthlyEducationFacilityTypeId(4)
        ' VB identifiers ignore case, so txtsalary5 refers to the row-5 cost box even though the
        ' other rows use txtSalary.
        txtsalary5.Text = FreeEducationInfoPerquisiteDetails.MonthlyCostOfEducationOrAmountOfExpenditure(4)
        txtAmoRec5.Text = FreeEducationInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(4)
        txtTP5.Text = FreeEducationInfoPerquisiteDetails.MonthlyPerquisiteValue(4)

        If ddFacilityProvided5.SelectedIndex = 0 Then
            EnableDisableControl(txtsalary5, "Disabled")
            EnableDisableControl(txtAmoRec5, "Disabled")

        Else
            EnableDisableControl(txtsalary5, "Enabled")
            EnableDisableControl(txtAmoRec5, "Enabled")
        End If


        ddFacilityProvided6.SelectedIndex = FreeEducationInfoPerquisiteDetails.MonthlyEducationFacilityTypeId(5)
        txtSalary6.Text = FreeEducationInfoPerquisiteDetails.MonthlyCostOfEducationOrAmountOfExpenditure(5)
        txtAmoRec6.Text = FreeEducationInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(5)
        txtTP6.Text = FreeEducationInfoPerquisiteDetails.MonthlyPerquisiteValue(5)

        If ddFacilityProvided6.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary6, "Disabled")
            EnableDisableControl(txtAmoRec6, "Disabled")

        Else
            EnableDisableControl(txtSalary6, "Enabled")
            EnableDisableControl(txtAmoRec6, "Enabled")
        End If


        ddFacilityProvided7.SelectedIndex = FreeEducationInfoPerquisiteDetails.MonthlyEducationFacilityTypeId(6)
        txtSalary7.Text = FreeEducationInfoPerquisiteDetails.MonthlyCostOfEducationOrAmountOfExpenditure(6)
        txtAmoRec7.Text = FreeEducationInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(6)
        txtTP7.Text = FreeEducationInfoPerquisiteDetails.MonthlyPerquisiteValue(6)

        If ddFacilityProvided7.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary7, "Disabled")
            EnableDisableControl(txtAmoRec7, "Disabled")

        Else
            EnableDisableControl(txtSalary7, "Enabled")
            EnableDisableControl(txtAmoRec7, "Enabled")
        End If


        ddFacilityProvided8.SelectedIndex = FreeEducationInfoPerquisiteDetails.MonthlyEducationFacilityTypeId(7)
        txtSalary8.Text = FreeEducationInfoPerquisiteDetails.MonthlyCostOfEducationOrAmountOfExpenditure(7)
        txtAmoRec8.Text = FreeEducationInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(7)
        txtTP8.Text = FreeEducationInfoPerquisiteDetails.MonthlyPerquisiteValue(7)

        If ddFacilityProvided8.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary8, "Disabled")
            EnableDisableControl(txtAmoRec8, "Disabled")

        Else
            EnableDisableControl(txtSalary8, "Enabled")
            EnableDisableControl(txtAmoRec8, "Enabled")

        End If


        ddFacilityProvided9.SelectedIndex = FreeEducationInfoPerquisiteDetails.MonthlyEducationFacilityTypeId(8)
        txtSalary9.Text = FreeEducationInfoPerquisiteDetails.MonthlyCostOfEducationOrAmountOfExpenditure(8)
        txtAmoRec9.Text = FreeEducationInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(8)
        txtTP9.Text = FreeEducationInfoPerquisiteDetails.MonthlyPerquisiteValue(8)

        If ddFacilityProvided9.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary9, "Disabled")
            EnableDisableControl(txtAmoRec9, "Disabled")

        Else
            EnableDisableControl(txtSalary9, "Enabled")
            EnableDisableControl(txtAmoRec9, "Enabled")
        End If


        ddFacilityProvided10.SelectedIndex = FreeEducationInfoPerquisiteDetails.MonthlyEducationFacilityTypeId(9)
        txtsalary10.Text = FreeEducationInfoPerquisiteDetails.MonthlyCostOfEducationOrAmountOfExpenditure(9)
        txtAmoRec10.Text = FreeEducationInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(9)
        txtTP10.Text = FreeEducationInfoPerquisiteDetails.MonthlyPerquisiteValue(9)

        If ddFacilityProvided10.SelectedIndex = 0 Then
            EnableDisableControl(txtsalary10, "Disabled")
            EnableDisableControl(txtAmoRec10, "Disabled")

        Else
            EnableDisableControl(txtsalary10, "Enabled")
            EnableDisableControl(txtAmoRec10, "Enabled")

        End If


        ddFacilityProvided11.SelectedIndex = FreeEducationInfoPerquisiteDetails.MonthlyEducationFacilityTypeId(10)
        txtSalary11.Text = FreeEducationInfoPerquisiteDetails.MonthlyCostOfEducationOrAmountOfExpenditure(10)
        txtAmoRec11.Text = FreeEducationInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(10)
        txtTP11.Text = FreeEducationInfoPerquisiteDetails.MonthlyPerquisiteValue(10)

        If ddFacilityProvided11.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary11, "Disabled")
            EnableDisableControl(txtAmoRec11, "Disabled")

        Else
            EnableDisableControl(txtSalary11, "Enabled")
            EnableDisableControl(txtAmoRec11, "Enabled")

        End If
        ddFacilityProvided12.SelectedIndex = FreeEducationInfoPerquisiteDetails.MonthlyEducationFacilityTypeId(11)
        txtSalary12.Text = FreeEducationInfoPerquisiteDetails.MonthlyCostOfEducationOrAmountOfExpenditure(11)
        txtAmoRec12.Text = FreeEducationInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(11)
        txtTP12.Text = FreeEducationInfoPerquisiteDetails.MonthlyPerquisiteValue(11)

        If ddFacilityProvided12.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary12, "Disabled")
            EnableDisableControl(txtAmoRec12, "Disabled")


        Else
            EnableDisableControl(txtSalary12, "Enabled")
            EnableDisableControl(txtAmoRec12, "Enabled")

        End If
        ' Totals are recomputed once, after all twelve rows have been filled.
        FreeEducationInfoSumFunc()
    End Sub

    ''' <summary>
    ''' This handler serves row 1's value, recovered and cost boxes. It cleans the sender's text,
    ''' stores row 1 into array index 0, recomputes the perquisite value and updates the totals.
    ''' </summary>
    Private Sub txtSalary1_TextChanged(sender As Object, e As EventArgs) Handles txtTP1.TextChanged, txtAmoRec1.TextChanged, txtSalary1.TextChanged

        If IsFormLoaded = True Then
            ' Cleaning is applied only to senders whose name does not contain
            ' "ddFacilityProvided".
            If sender.name.ToString.Contains("ddFacilityProvided") = False Then
                ' Removes lower-case letters and non-word characters but the point, e.g. "1,200" becomes "1200".
                ' Upper-case letters and underscores stay, which makes the value non-numeric, so
                ' it becomes 0.
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            ' The facility is stored as a list position, and the cost and recovered amounts as
            ' numbers, with non-numeric text stored as 0.
            FreeEducationInfoPerquisiteDetails.MonthlyEducationFacilityTypeId(0) = ddFacilityProvided1.SelectedIndex
            FreeEducationInfoPerquisiteDetails.MonthlyCostOfEducationOrAmountOfExpenditure(0) = CheckNumericValue(txtSalary1.Text)
            FreeEducationInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(0) = CheckNumericValue(txtAmoRec1.Text)
            Dim ObjClsSalaryTDSFunc As New ClsSalaryCalculation.Perquisites

            ' The value is computed from the facility position, the cost and the amount recovered.
            ' Assigning txtTP1.Text raises TextChanged on a box this handler also serves, so the
            ' handler runs again, nested, before the next line. Any value typed into txtTP1 is
            ' replaced by the computed one.
            txtTP1.Text = ObjClsSalaryTDSFunc.CalValueofEducationPerquisitesMonthly(ddFacilityProvided1.SelectedIndex, CheckNumericValue(txtSalary1.Text), CheckNumericValue(txtAmoRec1.Text))
            ' The value is stored only after the text has been read back through
            ' CheckNumericValue.
            FreeEducationInfoPerquisiteDetails.MonthlyPerquisiteValue(0) = CheckNumericValue(txtTP1.Text)
            FreeEducationInfoSumFunc()

        End If

    End Sub

    ''' <summary>
    ''' This does the same work as the row-1 handler, using array index 1 and the row-2 controls.
    ''' </summary>
    Private Sub txtSalary2_TextChanged(sender As Object, e As EventArgs) Handles txtTP2.TextChanged, txtAmoRec2.TextChanged, txtSalary2.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("ddFacilityProvided") = False Then
                ' For example, "12kg" loses its lower-case letters and becomes "12", which sets
                ' the text to 12.
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            FreeEducationInfoPerquisiteDetails.MonthlyEducationFacilityTypeId(1) = ddFacilityProvided2.SelectedIndex
            FreeEducationInfoPerquisiteDetails.MonthlyCostOfEducationOrAmountOfExpenditure(1) = CheckNumericValue(txtSalary2.Text)
            FreeEducationInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(1) = CheckNumericValue(txtAmoRec2.Text)
            Dim ObjClsSalaryTDSFunc As New ClsSalaryCalculation.Perquisites

            ' Assigning txtTP2.Text re-enters this handler in the same way as row 1.
            txtTP2.Text = ObjClsSalaryTDSFunc.CalValueofEducationPerquisitesMonthly(ddFacilityProvided2.SelectedIndex, CheckNumericValue(txtSalary2.Text), CheckNumericValue(txtAmoRec2.Text))
            FreeEducationInfoPerquisiteDetails.MonthlyPerquisiteValue(1) = CheckNumericValue(txtTP2.Text)
            FreeEducationInfoSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' This does the same work as the row-1 handler, using array index 2 and the row-3 controls.
    ''' </summary>
    Private Sub txtSalary3_TextChanged(sender As Object, e As EventArgs) Handles txtTP3.TextChanged, txtAmoRec3.TextChanged, txtSalary3.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("ddFacilityProvided") = False Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            FreeEducationInfoPerquisiteDetails.MonthlyEducationFacilityTypeId(2) = ddFacilityProvided3.SelectedIndex
            FreeEducationInfoPerquisiteDetails.MonthlyCostOfEducationOrAmountOfExpenditure(2) = CheckNumericValue(txtSalary3.Text)
            FreeEducationInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(2) = CheckNumericValue(txtAmoRec3.Text)
            Dim ObjClsSalaryTDSFunc As New ClsSalaryCalculation.Perquisites

            ' The computed value overwrites txtTP3, and that assignment raises this handler again,
            ' nested.
            txtTP3.Text = ObjClsSalaryTDSFunc.CalValueofEducationPerquisitesMonthly(ddFacilityProvided3.SelectedIndex, CheckNumericValue(txtSalary3.Text), CheckNumericValue(txtAmoRec3.Text))
            FreeEducationInfoPerquisiteDetails.MonthlyPerquisiteValue(2) = CheckNumericValue(txtTP3.Text)
            FreeEducationInfoSumFunc()
        End If
    End Sub
End Class

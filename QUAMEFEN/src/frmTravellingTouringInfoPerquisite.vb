' Edits the twelve monthly rows of one travelling/touring accommodation perquisite, where each row
' holds a gross value and an amount recovered, and derives each row's taxable perquisite plus
' three column totals. Load fills the rows from a
' ClsClientTravellingTouringInfoPerquisiteDetails2021 object while IsFormLoaded is False, so the
' per-row TextChanged handlers stay silent during the fill. After that, each edit cleans the text,
' writes that month into the object's arrays and recomputes the totals, and pressing Enter copies
' the focused box's value down to the later months. SaveData writes the object's monthly table,
' updates the parent record's totals, reloads and closes the form. Option Compare Text makes the
' string "=" comparisons in this file case-insensitive.
Option Compare Text
Imports Telerik.WinControls.UI
Imports DataAccessLayer
Imports System.Text.RegularExpressions

Public Class frmTravellingTouringInfoPerquisite
    ''' <summary>
    ''' Set by the constructor. While it is blank, TravelTourAccomodationInfoFill exits at once, so
    ''' no details are loaded and the rows keep their designer text.
    ''' </summary>
    Public PerquisiteName As String = ""
    ''' <summary>
    ''' Gate for the row TextChanged handlers and for the table write in SaveData. It stays False
    ''' while Load fills the boxes, so filling does not echo values back into the details object.
    ''' </summary>
    Private IsFormLoaded As Boolean = False
    ''' <summary>
    ''' Read once when the form is constructed. SalaryObject on the next line is built from it, and
    ''' SaveData checks that object's Salaryid before writing anything.
    ''' </summary>
    Private empid As String = My.Settings.G_DeducteeID
    Private SalaryObject As DataAccessLayer.ClsDLSalaryDetails = New DataAccessLayer.ClsDLSalaryDetails(empid, gCurrentFinyear, False)
    Public ParentRefID As String = ""
    ''' <summary>
    ''' Field initializers run before the constructor body, so ParentRefID and PerquisiteName are
    ''' still empty when this instance is built. TravelTourAccomodationInfoFill and SaveData replace
    ''' it with one built from the values the constructor sets.
    ''' </summary>
    Public TravellingTouringInfoPerquisiteDetails As ClsClientTravellingTouringInfoPerquisiteDetails2021 = New ClsClientTravellingTouringInfoPerquisiteDetails2021(ParentRefID, My.Settings.gCurrentUserID, PerquisiteName, False)
#Region "Global Declaration"
    ''' <summary>
    ''' Twelve slots, indices 0 to 11. Load attaches one to each amount-recovered box, and ErrorFlag
    ''' in SaveData inspects the whole array. The salary boxes get none.
    ''' </summary>
    Dim ErrProv(11) As ErrorProvider
    ''' <summary>
    ''' Name of the last salary or recovered box that received focus. While it is empty, Enter
    ''' copies nothing.
    ''' </summary>
    Private SelectedTextBox As String = ""
#End Region

    Private Sub frmTravelTourAccomodationInfoPerquisite_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        GlobalRevisedFunction.ChangeBackGroundImage(Me)

        Me.Text = "Travelling/touring accommodation"
        ' Lets the form's KeyDown handler see Escape and Enter before the focused child control
        ' handles them.
        Me.KeyPreview = True

        'Add error provider to all amount textboxes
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
        ' The fill assigns every row's Text, which raises the row handlers; keeping the flag False
        ' until the fill ends stops them from rewriting the details object with the values just
        ' read from it.
        IsFormLoaded = False
        TravelTourAccomodationInfoFill()
        IsFormLoaded = True
    End Sub

    ''' <summary>
    ''' Function will give the textbox which has getting focus
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txtTaxResearch1_GotFocus(sender As Object, e As EventArgs) Handles txtAmoRec1.GotFocus, txtSalary1.GotFocus, txtAmoRec2.GotFocus, txtSalary2.GotFocus, txtAmoRec3.GotFocus, txtSalary3.GotFocus,
        txtAmoRec4.GotFocus, txtSalary4.GotFocus, txtAmoRec5.GotFocus, txtSalary5.GotFocus, txtAmoRec6.GotFocus, txtSalary6.GotFocus, txtAmoRec7.GotFocus, txtSalary7.GotFocus, txtAmoRec8.GotFocus, txtSalary8.GotFocus, txtAmoRec9.GotFocus, txtSalary9.GotFocus,
        txtAmoRec10.GotFocus, txtSalary10.GotFocus, txtAmoRec11.GotFocus, txtSalary11.GotFocus, txtAmoRec12.GotFocus, txtSalary12.GotFocus
        ' Late-bound read of the control's Name; KeyDown later looks the control up again by this
        ' name.
        SelectedTextBox = sender.name
    End Sub

    ''' <summary>
    ''' Function will copy to all same textbox(name like txt%%) the value of current textbox
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmTravelTourAccomodationInfoPerquisite_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Escape closes the form without calling SaveData, so edits made since opening are not
        ' written.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If

        If ((e.KeyCode = Keys.Enter) And (SelectedTextBox <> "")) Then
            Dim ctrl As Control = Nothing

            ' The search is recursive because of True; it goes on only when exactly one control
            ' carries the name.
            Dim SelectedControl = Me.Controls.Find(SelectedTextBox, True)

            If SelectedControl.Length = 1 Then
                ctrl = SelectedControl(0)
            End If
            If Not ctrl.ContainsFocus Then Exit Sub

            ' The value is first read generically, then reread by control type. A checked CheckBox
            ' converts to -1 and an unchecked one to 0, and the copy step maps any nonzero value
            ' back to checked.
            Dim SelectedValue As Double = CheckNumericValue(ctrl.Text)

            If TypeOf ctrl Is Telerik.WinControls.UI.RadTextBox Then
                SelectedValue = CheckNumericValue(CType(ctrl, RadTextBox).Text)
            ElseIf TypeOf ctrl Is Telerik.WinControls.UI.RadDropDownList Then
                SelectedValue = CType(ctrl, RadDropDownList).SelectedIndex
            ElseIf TypeOf ctrl Is CheckBox Then
                SelectedValue = CType(ctrl, CheckBox).Checked
            End If

            Dim strctrlname As String = ""
            ' Splits the name into a number and a prefix, for example "txtAmoRec3" gives 3 and
            ' "txtAmoRec".
            Dim ctrlnumber As Int32 = Regex.Match(SelectedTextBox, "\d+").Value
            Dim textdescrption = Regex.Replace(SelectedTextBox, "\d+", "")
            ' Only the direct children of Panel1 are scanned, not controls nested deeper inside
            ' it.
            For Each c As Control In Panel1.Controls
                strctrlname = Regex.Replace(c.Name, "\d+", "")
                ' Matching on the digit-free prefix keeps other columns out. For example,
                ' "txtSalaryTotal" and "txtTP4" never equal "txtSalary".
                If strctrlname.ToLower = textdescrption.ToLower Then
                    ' Only later months are filled. With txtSalary3 holding 500, Enter sets
                    ' txtSalary4 through txtSalary12 to 500 and leaves months 1 and 2 unchanged.
                    If CInt(Regex.Match(c.Name, "\d+").Value) > ctrlnumber Then
                        ' Disabled boxes keep their own value.
                        If c.Enabled Then
                            If TypeOf c Is Telerik.WinControls.UI.RadTextBox Then
                                ' Assigning Text raises that row's TextChanged handler, so each
                                ' target month's stored values and taxable perquisite update, and
                                ' the totals are recomputed once per box.
                                c.Text = CStr(SelectedValue)
                            ElseIf TypeOf c Is Telerik.WinControls.UI.RadDropDownList Then
                                CType(c, RadDropDownList).SelectedIndex = CInt(SelectedValue)
                            ElseIf TypeOf ctrl Is CheckBox Then
                                CType(c, CheckBox).Checked = Not (SelectedValue = 0)
                            End If
                        End If
                    End If
                End If
            Next
        End If
    End Sub

    Public Sub New(ByVal PerquisiteNameProvider As String, ByVal SelectedParentRefID As String)
        ' This call is required by the designer.
        InitializeComponent()
        ' ParentRefID keys both the details load and the parent-row update in SaveData, so it must
        ' be set before the form loads.
        ParentRefID = SelectedParentRefID
        ' Add any initialization after the InitializeComponent() call.
        PerquisiteName = PerquisiteNameProvider
        ' The name shown here is what SaveData writes back to the parent row, so edits in this box
        ' are saved.
        Me.NameOfPerquisitetxt.Text = PerquisiteNameProvider
    End Sub

    ''' <summary>
    ''' Returns the numeric value or 0 for anything IsNumeric rejects. For example, "12.5" gives
    ''' 12.5, while "abc" and "" give 0. Every sum and stored value in the form goes through this.
    ''' </summary>
    Public Function CheckNumericValue(ByVal strValue As Object) As Double
        Return CDbl(IIf(IsNumeric(strValue), strValue, 0))
    End Function
    ''' <summary>
    ''' Only "Enabled" or "Disabled" change the box, matched case-insensitively under Option Compare
    ''' Text. Any other string leaves the box as it is.
    ''' </summary>
    Public Sub EnableDisableControl(ByVal obj As RadTextBox, ByVal Action As String)
        If Action = "Enabled" Then
            obj.Enabled = True
            obj.BackColor = Color.White
        ElseIf Action = "Disabled" Then
            obj.Enabled = False
            obj.BackColor = Color.LightGray
        End If
        ' Processes pending window messages so the colour change is painted before the caller
        ' continues.
        Application.DoEvents()
    End Sub
    Public Sub TravelTourAccomodationInfoFill()
        ' Without a name there is nothing to load, so the boxes and the existing details object
        ' are left as they are.
        If PerquisiteName.Trim = "" Then Exit Sub
        ' Reloads from ParentRefID so the rows show what is stored, not earlier in-memory edits.
        TravellingTouringInfoPerquisiteDetails = New ClsClientTravellingTouringInfoPerquisiteDetails2021(ParentRefID, My.Settings.gCurrentUserID, PerquisiteName, False)
        ' The arrays are zero-based, so month row n reads index n-1, from 0 for row 1 up to 11 for
        ' row 12.
        Me.txtSalary1.Text = CStr(TravellingTouringInfoPerquisiteDetails.MonthlyGrossValue(0))
        Me.txtAmoRec1.Text = CStr(TravellingTouringInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(0))
        Me.txtTP1.Text = CStr(TravellingTouringInfoPerquisiteDetails.MonthlyPerquisiteValue(0))

        Me.txtSalary2.Text = CStr(TravellingTouringInfoPerquisiteDetails.MonthlyGrossValue(1))
        Me.txtAmoRec2.Text = CStr(TravellingTouringInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(1))
        Me.txtTP2.Text = CStr(TravellingTouringInfoPerquisiteDetails.MonthlyPerquisiteValue(1))

        Me.txtSalary3.Text = CStr(TravellingTouringInfoPerquisiteDetails.MonthlyGrossValue(2))
        Me.txtAmoRec3.Text = CStr(TravellingTouringInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(2))
        Me.txtTP3.Text = CStr(TravellingTouringInfoPerquisiteDetails.MonthlyPerquisiteValue(2))

        Me.txtSalary4.Text = CStr(TravellingTouringInfoPerquisiteDetails.MonthlyGrossValue(3))
        Me.txtAmoRec4.Text = CStr(TravellingTouringInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(3))
        Me.txtTP4.Text = CStr(TravellingTouringInfoPerquisiteDetails.MonthlyPerquisiteValue(3))

        Me.txtSalary5.Text = CStr(TravellingTouringInfoPerquisiteDetails.MonthlyGrossValue(4))
        Me.txtAmoRec5.Text = CStr(TravellingTouringInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(4))
        Me.txtTP5.Text = CStr(TravellingTouringInfoPerquisiteDetails.MonthlyPerquisiteValue(4))

        Me.txtSalary6.Text = CStr(TravellingTouringInfoPerquisiteDetails.MonthlyGrossValue(5))
        Me.txtAmoRec6.Text = CStr(TravellingTouringInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(5))
        Me.txtTP6.Text = CStr(TravellingTouringInfoPerquisiteDetails.MonthlyPerquisiteValue(5))

        Me.txtSalary7.Text = CStr(TravellingTouringInfoPerquisiteDetails.MonthlyGrossValue(6))
        Me.txtAmoRec7.Text = CStr(TravellingTouringInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(6))
        Me.txtTP7.Text = CStr(TravellingTouringInfoPerquisiteDetails.MonthlyPerquisiteValue(6))

        Me.txtSalary8.Text = CStr(TravellingTouringInfoPerquisiteDetails.MonthlyGrossValue(7))
        Me.txtAmoRec8.Text = CStr(TravellingTouringInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(7))
        Me.txtTP8.Text = CStr(TravellingTouringInfoPerquisiteDetails.MonthlyPerquisiteValue(7))

        Me.txtSalary9.Text = CStr(TravellingTouringInfoPerquisiteDetails.MonthlyGrossValue(8))
        Me.txtAmoRec9.Text = CStr(TravellingTouringInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(8))
        Me.txtTP9.Text = CStr(TravellingTouringInfoPerquisiteDetails.MonthlyPerquisiteValue(8))

        Me.txtSalary10.Text = CStr(TravellingTouringInfoPerquisiteDetails.MonthlyGrossValue(9))
        Me.txtAmoRec10.Text = CStr(TravellingTouringInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(9))
        Me.txtTP10.Text = CStr(TravellingTouringInfoPerquisiteDetails.MonthlyPerquisiteValue(9))

        Me.txtSalary11.Text = CStr(TravellingTouringInfoPerquisiteDetails.MonthlyGrossValue(10))
        Me.txtAmoRec11.Text = CStr(TravellingTouringInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(10))
        Me.txtTP11.Text = CStr(TravellingTouringInfoPerquisiteDetails.MonthlyPerquisiteValue(10))

        Me.txtSalary12.Text = CStr(TravellingTouringInfoPerquisiteDetails.MonthlyGrossValue(11))
        Me.txtAmoRec12.Text = CStr(TravellingTouringInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(11))
        Me.txtTP12.Text = CStr(TravellingTouringInfoPerquisiteDetails.MonthlyPerquisiteValue(11))

        'do calculations
        TravelTourAccomodationInfoSumFunc()
    End Sub

    ''' <summary>
    ''' One handler serves both boxes of row 1, so either edit stores both of that row's values in
    ''' index 0. The taxable box is not listed here, so writing it does not re-enter the handler.
    ''' </summary>
    Private Sub txtSalary1_TextChanged(sender As Object, e As EventArgs) Handles txtSalary1.TextChanged, txtAmoRec1.TextChanged
        If IsFormLoaded Then
            ' Writing Text here raises this handler again. The second pass leaves the text
            ' unchanged because it is already a plain number. The pattern strips lowercase letters
            ' and every non-word character except '.', including ',' and '-'. For example, "1,200"
            ' becomes 1200. Text that is still not numeric afterwards becomes 0.
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ' Both values are stored on every change, so the object keeps the row's current pair
            ' whichever box was typed in.
            TravellingTouringInfoPerquisiteDetails.MonthlyGrossValue(0) = CheckNumericValue(txtSalary1.Text)
            TravellingTouringInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(0) = CheckNumericValue(txtAmoRec1.Text)

            ' Taxable value is salary minus recovered, passed through NonNegativeValue. For
            ' example, 1000 and 300 give 700.
            Me.txtTP1.Text = NonNegativeValue(CheckNumericValue(txtSalary1.Text) - CheckNumericValue(Me.txtAmoRec1.Text))
            ' Reading the stored value back from the taxable box makes it match exactly what the
            ' box shows.
            TravellingTouringInfoPerquisiteDetails.MonthlyPerquisiteValue(0) = CheckNumericValue(txtTP1.Text)
            TravelTourAccomodationInfoSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Same steps as row 1, writing index 1.
    ''' </summary>
    Private Sub txtSalary2_TextChanged(sender As Object, e As EventArgs) Handles txtSalary2.TextChanged, txtAmoRec2.TextChanged
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))

            TravellingTouringInfoPerquisiteDetails.MonthlyGrossValue(1) = CheckNumericValue(txtSalary2.Text)
            TravellingTouringInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(1) = CheckNumericValue(txtAmoRec2.Text)

            Me.txtTP2.Text = NonNegativeValue(CheckNumericValue(txtSalary2.Text) - CheckNumericValue(Me.txtAmoRec2.Text))
            TravellingTouringInfoPerquisiteDetails.MonthlyPerquisiteValue(1) = CheckNumericValue(txtTP2.Text)
            TravelTourAccomodationInfoSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Same steps as row 1, writing index 2.
    ''' </summary>
    Private Sub txtSalary3_TextChanged(sender As Object, e As EventArgs) Handles txtSalary3.TextChanged, txtAmoRec3.TextChanged
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))

            TravellingTouringInfoPerquisiteDetails.MonthlyGrossValue(2) = CheckNumericValue(txtSalary3.Text)
            TravellingTouringInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(2) = CheckNumericValue(txtAmoRec3.Text)

            Me.txtTP3.Text = NonNegativeValue(CheckNumericValue(txtSalary3.Text) - CheckNumericValue(Me.txtAmoRec3.Text))
            TravellingTouringInfoPerquisiteDetails.MonthlyPerquisiteValue(2) = CheckNumericValue(txtTP3.Text)
            TravelTourAccomodationInfoSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 4 writes index 3; any change to the cleaning pattern must be copied to all twelve
    ''' handlers.
    ''' </summary>
    Private Sub txtSalary4_TextChanged(sender As Object, e As EventArgs) Handles txtSalary4.TextChanged, txtAmoRec4.TextChanged
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))

            TravellingTouringInfoPerquisiteDetails.MonthlyGrossValue(3) = CheckNumericValue(txtSalary4.Text)
            TravellingTouringInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(3) = CheckNumericValue(txtAmoRec4.Text)

            Me.txtTP4.Text = NonNegativeValue(CheckNumericValue(txtSalary4.Text) - CheckNumericValue(Me.txtAmoRec4.Text))
            TravellingTouringInfoPerquisiteDetails.MonthlyPerquisiteValue(3) = CheckNumericValue(txtTP4.Text)
            TravelTourAccomodationInfoSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 5 writes index 4.
    ''' </summary>
    Private Sub txtSalary5_TextChanged(sender As Object, e As EventArgs) Handles txtSalary5.TextChanged, txtAmoRec5.TextChanged
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            TravellingTouringInfoPerquisiteDetails.MonthlyGrossValue(4) = CheckNumericValue(txtSalary5.Text)
            TravellingTouringInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(4) = CheckNumericValue(txtAmoRec5.Text)

            Me.txtTP5.Text = NonNegativeValue(CheckNumericValue(txtSalary5.Text) - CheckNumericValue(Me.txtAmoRec5.Text))
            TravellingTouringInfoPerquisiteDetails.MonthlyPerquisiteValue(4) = CheckNumericValue(txtTP5.Text)
            TravelTourAccomodationInfoSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 6 writes index 5.
    ''' </summary>
    Private Sub txtSalary6_TextChanged(sender As Object, e As EventArgs) Handles txtSalary6.TextChanged, txtAmoRec6.TextChanged
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            TravellingTouringInfoPerquisiteDetails.MonthlyGrossValue(5) = CheckNumericValue(txtSalary6.Text)
            TravellingTouringInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(5) = CheckNumericValue(txtAmoRec6.Text)

            Me.txtTP6.Text = NonNegativeValue(CheckNumericValue(txtSalary6.Text) - CheckNumericValue(Me.txtAmoRec6.Text))
            TravellingTouringInfoPerquisiteDetails.MonthlyPerquisiteValue(5) = CheckNumericValue(txtTP6.Text)
            TravelTourAccomodationInfoSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 7 writes index 6.
    ''' </summary>
    Private Sub txtSalary7_TextChanged(sender As Object, e As EventArgs) Handles txtSalary7.TextChanged, txtAmoRec7.TextChanged
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            TravellingTouringInfoPerquisiteDetails.MonthlyGrossValue(6) = CheckNumericValue(txtSalary7.Text)
            TravellingTouringInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(6) = CheckNumericValue(txtAmoRec7.Text)

            Me.txtTP7.Text = NonNegativeValue(CheckNumericValue(txtSalary7.Text) - CheckNumericValue(Me.txtAmoRec7.Text))
            TravellingTouringInfoPerquisiteDetails.MonthlyPerquisiteValue(6) = CheckNumericValue(txtTP7.Text)
            TravelTourAccomodationInfoSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 8 writes index 7.
    ''' </summary>
    Private Sub txtSalary8_TextChanged(sender As Object, e As EventArgs) Handles txtSalary8.TextChanged, txtAmoRec8.TextChanged
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            TravellingTouringInfoPerquisiteDetails.MonthlyGrossValue(7) = CheckNumericValue(txtSalary8.Text)
            TravellingTouringInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(7) = CheckNumericValue(txtAmoRec8.Text)

            Me.txtTP8.Text = NonNegativeValue(CheckNumericValue(txtSalary8.Text) - CheckNumericValue(Me.txtAmoRec8.Text))
            TravellingTouringInfoPerquisiteDetails.MonthlyPerquisiteValue(7) = CheckNumericValue(txtTP8.Text)
            TravelTourAccomodationInfoSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 9 writes index 8.
    ''' </summary>
    Private Sub txtSalary9_TextChanged(sender As Object, e As EventArgs) Handles txtSalary9.TextChanged, txtAmoRec9.TextChanged
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            TravellingTouringInfoPerquisiteDetails.MonthlyGrossValue(8) = CheckNumericValue(txtSalary9.Text)
            TravellingTouringInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(8) = CheckNumericValue(txtAmoRec9.Text)

            Me.txtTP9.Text = NonNegativeValue(CheckNumericValue(txtSalary9.Text) - CheckNumericValue(Me.txtAmoRec9.Text))
            TravellingTouringInfoPerquisiteDetails.MonthlyPerquisiteValue(8) = CheckNumericValue(txtTP9.Text)
            TravelTourAccomodationInfoSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 10 writes index 9.
    ''' </summary>
    Private Sub txtSalary10_TextChanged(sender As Object, e As EventArgs) Handles txtSalary10.TextChanged, txtAmoRec10.TextChanged
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            TravellingTouringInfoPerquisiteDetails.MonthlyGrossValue(9) = CheckNumericValue(txtSalary10.Text)
            TravellingTouringInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(9) = CheckNumericValue(txtAmoRec10.Text)

            Me.txtTP10.Text = NonNegativeValue(CheckNumericValue(txtSalary10.Text) - CheckNumericValue(Me.txtAmoRec10.Text))
            TravellingTouringInfoPerquisiteDetails.MonthlyPerquisiteValue(9) = CheckNumericValue(txtTP10.Text)
            TravelTourAccomodationInfoSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 11 writes index 10.
    ''' </summary>
    Private Sub txtSalary11_TextChanged(sender As Object, e As EventArgs) Handles txtSalary11.TextChanged, txtAmoRec11.TextChanged
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            TravellingTouringInfoPerquisiteDetails.MonthlyGrossValue(10) = CheckNumericValue(txtSalary11.Text)
            TravellingTouringInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(10) = CheckNumericValue(txtAmoRec11.Text)

            Me.txtTP11.Text = NonNegativeValue(CheckNumericValue(txtSalary11.Text) - CheckNumericValue(Me.txtAmoRec11.Text))
            TravellingTouringInfoPerquisiteDetails.MonthlyPerquisiteValue(10) = CheckNumericValue(txtTP11.Text)
            TravelTourAccomodationInfoSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 12 writes index 11, the last slot of each monthly array.
    ''' </summary>
    Private Sub txtSalary12_TextChanged(sender As Object, e As EventArgs) Handles txtSalary12.TextChanged, txtAmoRec12.TextChanged
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            TravellingTouringInfoPerquisiteDetails.MonthlyGrossValue(11) = CheckNumericValue(txtSalary12.Text)
            TravellingTouringInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(11) = CheckNumericValue(txtAmoRec12.Text)

            Me.txtTP12.Text = NonNegativeValue(CheckNumericValue(txtSalary12.Text) - CheckNumericValue(Me.txtAmoRec12.Text))
            TravellingTouringInfoPerquisiteDetails.MonthlyPerquisiteValue(11) = CheckNumericValue(txtTP12.Text)
            TravelTourAccomodationInfoSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Recomputes the three totals from the box texts, not from the details object, with
    ''' non-numeric text counted as 0. SaveData writes these totals to the parent row, so they must
    ''' be current before it runs.
    ''' </summary>
    Public Sub TravelTourAccomodationInfoSumFunc()
        Me.txtSalaryTotal.Text = CStr(CheckNumericValue(txtSalary1.Text) + CheckNumericValue(txtSalary2.Text) + CheckNumericValue(txtSalary3.Text) + CheckNumericValue(txtSalary4.Text) + CheckNumericValue(txtSalary5.Text) + CheckNumericValue(txtSalary6.Text) + CheckNumericValue(txtSalary7.Text) + CheckNumericValue(txtSalary8.Text) + CheckNumericValue(txtSalary9.Text) + CheckNumericValue(txtSalary10.Text) + CheckNumericValue(txtSalary11.Text) + CheckNumericValue(txtSalary12.Text))
        Me.txtAmoRecTotal.Text = CStr(CheckNumericValue(txtAmoRec1.Text) + CheckNumericValue(txtAmoRec2.Text) + CheckNumericValue(txtAmoRec3.Text) + CheckNumericValue(txtAmoRec4.Text) + CheckNumericValue(txtAmoRec5.Text) + CheckNumericValue(txtAmoRec6.Text) + CheckNumericValue(txtAmoRec7.Text) + CheckNumericValue(txtAmoRec8.Text) + CheckNumericValue(txtAmoRec9.Text) + CheckNumericValue(txtAmoRec10.Text) + CheckNumericValue(txtAmoRec11.Text) + CheckNumericValue(txtAmoRec12.Text))
        Me.txtTaxablePerquisiteTotal.Text = CStr(CheckNumericValue(txtTP1.Text) + CheckNumericValue(txtTP2.Text) + CheckNumericValue(txtTP3.Text) + CheckNumericValue(txtTP4.Text) + CheckNumericValue(txtTP5.Text) + CheckNumericValue(txtTP6.Text) + CheckNumericValue(txtTP7.Text) + CheckNumericValue(txtTP8.Text) + CheckNumericValue(txtTP9.Text) + CheckNumericValue(txtTP10.Text) + CheckNumericValue(txtTP11.Text) + CheckNumericValue(txtTP12.Text))
    End Sub

    ''' <summary>
    ''' Returns True only when the write succeeds. It returns False if no salary record exists, if
    ''' any error provider reports an error, or if an exception is raised, and in those cases the
    ''' form stays open.
    ''' </summary>
    Public Function SaveData() As Boolean
        SaveData = False

        ' Without a salary record for this deductee and year, nothing is written and no message is
        ' shown here.
        If ClsDLDataManager.CheckSalaryPresent(SalaryObject.Salaryid) = False Then
            Exit Function
        End If
        Try
            ' When ErrorFlag reports an error, the empty branch skips the whole save and the
            ' result stays False.
            If ErrorFlag(ErrProv) Then
            Else
                If IsFormLoaded Then
                    ' The select matches no rows, so only the table's column layout is taken from
                    ' it. The monthly rows come from the details object's DataSet table.
                    ClsDLDataManager.SaveDT(TravellingTouringInfoPerquisiteDetails.DSTravelTourAccomodationInfoPerquisite.Tables("PerquisiteTravelTourAccomodationInfo"), "SELECT * FROM PerquisiteTravelTourAccomodationInfo WHERE 1=2", "")
                    ' The parent row is updated only if it already exists. Single quotes in the ID
                    ' are doubled so they stay inside the SQL string literal.
                    If ClsDLDataManager.ReturnDT("SELECT * FROM PerquisiteTravelTourAccomodation WHERE ID='" & Replace(ParentRefID, "'", "''") & "'").Rows.Count > 0 Then
                        ' Writes the three totals, the perquisite name from the form, the current
                        ' user and today's date, and sets IsPerquisiteComputed to 1 for the parent
                        ' row.
                        ClsDLDataManager.executequery("UPDATE PerquisiteTravelTourAccomodation SET PerquisiteName='" & Replace(CType(Me.NameOfPerquisitetxt, Telerik.WinControls.UI.RadTextBox).Text, "'", "''") & "', GrossValue=" & CheckNumericValue(txtSalaryTotal.Text) & ", AmountRecoveredFromEmployee=" & CheckNumericValue(txtAmoRecTotal.Text) & ", PerquisiteValue=" & CheckNumericValue(txtTaxablePerquisiteTotal.Text) & ", UpdatedBy='" & Replace(My.Settings.gCurrentUserID, "'", "''") & "', UpdatedDate='" & ConvertDateForSQL(Date.Now.ToShortDateString) & "', IsPerquisiteComputed=1 WHERE ID='" & Replace(ParentRefID, "'", "''") & "'", True)
                    End If
                End If

                ' Rebuilds the details object from storage, and the fill below shows the reloaded
                ' values before the form closes.
                TravellingTouringInfoPerquisiteDetails = New ClsClientTravellingTouringInfoPerquisiteDetails2021(ParentRefID, My.Settings.gCurrentUserID, PerquisiteName, False)

                TravelTourAccomodationInfoFill()

                SaveData = True
                ' The confirmation is shown before closing, so the form stays visible until the
                ' user acknowledges it.
                ShowMessage("Records saved/updated successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                Me.Close()
            End If
        Catch ex As Exception
            ' Any exception from the writes is shown as a message, and the form stays open with
            ' the edits still in place.
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Function

    Private Sub btnSave_Click(sender As System.Object, e As System.EventArgs) Handles btnSave.Click
        ' The Boolean result is not used; success and failure are reported by SaveData's own
        ' messages and by whether the form closes.
        SaveData()
    End Sub

    Private Sub save_grid_changes_and_exit_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub

    Private Sub resetButton_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub cancelButton_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub

    Private Sub PictureBox1_MouseHover(sender As Object, e As EventArgs) Handles PictureBox1.MouseHover
        Try
            ' Explains the Gross Value column when the pointer rests on the info picture.
            Dim strToolTip As String = "Amount spent by employer/ Value at which similar facilities are offered by other agencies to the public"
            tl.IsBalloon = False
            tl.Active = True
            tl.ToolTipIcon = ToolTipIcon.None
            tl.ToolTipTitle = "Gross Value"
            tl.SetToolTip(PictureBox1, (strToolTip))

            ' Shown immediately for 4000 milliseconds; any exception raised while showing it is
            ' caught and ignored, so hovering does not interrupt the user.
            tl.Show(strToolTip, PictureBox1, 4000)

        Catch ex As Exception

        End Try
    End Sub
End Class

' Option Compare Text makes every string =, <> comparison in this file case-insensitive, though
' not the Regex calls. The form loads, edits and recalculates a table of twelve rows of vehicle
' expenditure figures held in the details object AutomotiveConveyancePerquisiteDetails, and the
' radio buttons switch between Panel1 and the row table in Panel2. HillyAreaFill builds a fresh
' details object and, in annual mode, copies its twelve entries into the row boxes. Each row's
' TextChanged handler cleans the input, writes the row back at its zero-based index and recomputes
' that row's perquisite. IsFormLoaded is the shared guard: it is False while boxes are filled by
' code, so the handlers skip recalculation.
Option Compare Text
Imports System.Text.RegularExpressions
Imports Telerik.WinControls.UI
Partial Public Class frmAutomotiveConveyancePerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Prefills official expenditure, sets the panel layout, selects the radio button that matches
    ''' IsYearly, and fills the rows while IsFormLoaded is False.
    ''' </summary>
    Private Sub frmHillyAreaAllowance_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call GlobalRevisedFunction.ChangeBackGroundImage(Me)
        ' Each row's official expenditure starts at 900. In monthly mode HillyAreaFill does not
        ' overwrite these values. In annual mode the stored values replace them.
        txtOfficialExpenditure1.Text = 900
        txtOfficialExpenditure2.Text = 900
        txtOfficialExpenditure3.Text = 900
        txtOfficialExpenditure4.Text = 900
        txtOfficialExpenditure5.Text = 900
        txtOfficialExpenditure6.Text = 900
        txtOfficialExpenditure7.Text = 900
        txtOfficialExpenditure8.Text = 900
        txtOfficialExpenditure9.Text = 900
        txtOfficialExpenditure10.Text = 900
        txtOfficialExpenditure11.Text = 900
        txtOfficialExpenditure12.Text = 900
        ' Panel1 is shown and Panel2, which holds the row boxes, is hidden. The annual radio
        ' button reverses this.
        AutomotiveConveyancePerquisiteContainer.Panel1Collapsed = False
        AutomotiveConveyancePerquisiteContainer.Panel2Collapsed = True
        Me.Height = 565
        Me.Width = 753
        ' KeyPreview lets the form's KeyDown handler see Enter and Escape before the focused text
        ' box does.
        Me.KeyPreview = True

        ' Checking a radio button below raises its CheckedChanged handler. With the guard False,
        ' that handler only toggles the panels and does not clear or reload the rows.
        IsFormLoaded = False
        If IsYearly = False Then
            RadioMonthly.Checked = True
        Else
            RadioAnnually.Checked = True
        End If
        Call HillyAreaFill(IsYearly)
        IsFormLoaded = True
    End Sub

    ''' <summary>
    ''' Remembers which editable row box last got focus, so the Enter key handler knows which column
    ''' and row to copy from.
    ''' </summary>
    Private Sub txtTaxResearch1_GotFocus(sender As Object, e As EventArgs) Handles _
       txtAmoRec1.GotFocus, txtAmoRec2.GotFocus, txtAmoRec3.GotFocus, txtAmoRec4.GotFocus, txtAmoRec5.GotFocus, txtAmoRec6.GotFocus, txtAmoRec7.GotFocus, txtAmoRec8.GotFocus, txtAmoRec9.GotFocus, txtAmoRec10.GotFocus, txtAmoRec11.GotFocus, txtAmoRec12.GotFocus, txtOfficialExpenditure1.GotFocus, txtOfficialExpenditure2.GotFocus, txtOfficialExpenditure3.GotFocus, txtOfficialExpenditure4.GotFocus, txtOfficialExpenditure5.GotFocus, txtOfficialExpenditure6.GotFocus, txtOfficialExpenditure7.GotFocus, txtOfficialExpenditure8.GotFocus, txtOfficialExpenditure9.GotFocus, txtOfficialExpenditure10.GotFocus, txtOfficialExpenditure11.GotFocus, txtOfficialExpenditure12.GotFocus, txtExpenditureEmployer1.GotFocus, txtExpenditureEmployer2.GotFocus, txtExpenditureEmployer3.GotFocus, txtExpenditureEmployer4.GotFocus, txtExpenditureEmployer5.GotFocus, txtExpenditureEmployer6.GotFocus, txtExpenditureEmployer7.GotFocus, txtExpenditureEmployer8.GotFocus, txtExpenditureEmployer9.GotFocus, txtExpenditureEmployer10.GotFocus, txtExpenditureEmployer11.GotFocus, txtExpenditureEmployer12.GotFocus
        SelectedTextBox = sender.name
    End Sub

    ''' <summary>
    ''' Escape closes the form. Enter copies the remembered box's value into the later rows of the
    ''' same column.
    ''' </summary>
    Private Sub frmTribalScheduledAreaAllowance_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        If e.KeyCode = Keys.Enter And SelectedTextBox <> "" Then

            Dim Ctrl As Control = Nothing

            ' Find with True searches nested containers, so the box is found inside the split
            ' container's panels.
            Dim objFind As Object = Me.Controls.Find(SelectedTextBox, True)
            If objFind.Length = 1 Then
                Ctrl = objFind(0)
            End If
            ' Nothing is copied unless focus is still in the remembered box. Pressing Enter
            ' elsewhere after leaving it does nothing.
            If Not Ctrl.ContainsFocus Then Exit Sub

            ' The text is read first, then replaced by a value suited to the control's type. A
            ' drop-down list gives its selected index and a check box gives True as -1 and False
            ' as 0.
            Dim dblVal As Double = CheckNumericValue(Ctrl.Text)
            If TypeOf Ctrl Is RadTextBox Then
                dblVal = CheckNumericValue(CType(Ctrl, RadTextBox).Text)
            ElseIf TypeOf Ctrl Is RadDropDownList Then
                dblVal = CType(Ctrl, RadDropDownList).SelectedIndex
            ElseIf TypeOf Ctrl Is CheckBox Then
                dblVal = CType(Ctrl, CheckBox).Checked
            End If

            Dim PrevCtrlName As String = ""
            ' The name is split into its numeric suffix and its prefix. For example, "txtAmoRec3"
            ' gives index 3 and prefix "txtAmoRec", so the loop targets txtAmoRec4 through
            ' txtAmoRec12.
            Dim iCurrentIndex As Integer = Regex.Match(SelectedTextBox, "\d+").Value
            Dim sSelectedName As String = Regex.Replace(SelectedTextBox, "\d+", "")
            Dim Control As Control
            ' Only the direct children of Panel2 are visited. Boxes nested deeper inside Panel2
            ' are not filled.
            For Each Control In AutomotiveConveyancePerquisiteContainer.Panel2.Controls
                PrevCtrlName = Regex.Replace(Control.Name, "\d+", "")
                If PrevCtrlName.ToLower = sSelectedName.ToLower Then
                    ' Only rows after the current one are changed, and disabled boxes are skipped.
                    ' Row 3 with value 500 fills rows 4 to 12 with 500.
                    If CInt(Regex.Match(Control.Name, "\d+").Value) > iCurrentIndex Then
                        If Control.Enabled = True Then
                            If TypeOf Control Is RadTextBox Then
                                ' Setting Text raises that box's TextChanged handler where one is
                                ' attached. Because IsFormLoaded is True here, that row is
                                ' recalculated as each value is copied in.
                                Control.Text = dblVal
                            ElseIf TypeOf Control Is RadDropDownList Then
                                CType(Control, RadDropDownList).SelectedIndex = dblVal
                            ElseIf TypeOf Ctrl Is CheckBox Then
                                CType(Control, CheckBox).Checked = IIf(dblVal = 0, False, True)
                            End If
                        End If
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' CheckedChanged fires both when the button is checked and when it is unchecked, so this
    ''' handler also runs when the user switches to annual.
    ''' </summary>
    Private Sub RadioMonthly_CheckedChanged(sender As Object, e As EventArgs) Handles RadioMonthly.CheckedChanged
        AutomotiveConveyancePerquisiteContainer.Panel1Collapsed = False
        AutomotiveConveyancePerquisiteContainer.Panel2Collapsed = True
        ' The guard keeps the clearing and reloading from running while the form loads.
        If IsFormLoaded Then
            IsYearly = False
            If RadioMonthly.Checked Then
                ' Switching to monthly resets every row box in Panel2 to "0". The TextChanged
                ' handlers then write zeros into the details object.
                Call ClearSalaryForm()
            Else
                ' On uncheck, the annual data is reloaded. The guard is lowered so the fill's Text
                ' assignments do not trigger recalculation.
                IsFormLoaded = False
                Call HillyAreaFill(RadioAnnually.Checked)
                IsFormLoaded = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the row table. IsYearly is only recorded after load, so the form's initial radio
    ''' selection does not change it.
    ''' </summary>
    Private Sub RadioAnnually_CheckedChanged(sender As Object, e As EventArgs) Handles RadioAnnually.CheckedChanged
        AutomotiveConveyancePerquisiteContainer.Panel1Collapsed = True
        AutomotiveConveyancePerquisiteContainer.Panel2Collapsed = False
        If IsFormLoaded Then
            IsYearly = True
        End If
    End Sub
    ''' <summary>
    ''' Returns the input when IsNumeric accepts it and 0 otherwise. Both "" and "abc" give 0, and
    ''' "12." gives 12. IIf evaluates both branches.
    ''' </summary>
    Function CheckNumericValue(ByVal strValue As Object) As Double
        Return IIf(IsNumeric(strValue), strValue, 0)
    End Function
    ''' <summary>
    ''' Because of Option Compare Text, "enabled" and "ENABLED" also match. Any other action string
    ''' leaves the box unchanged.
    ''' </summary>
    Sub EnableDisableControl(ByVal obj As RadTextBox, ByVal Action As String)
        If Action = "Enabled" Then
            obj.Enabled = True
            obj.BackColor = Color.White
        ElseIf Action = "Disabled" Then
            obj.Enabled = False
            obj.BackColor = Color.LightGray
        End If
        ' Pending messages are processed so the colour change repaints before the caller goes on.
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Sets every RadTextBox that is a direct child of Panel2 to "0", including the perquisite
    ''' boxes.
    ''' </summary>
    Sub ClearSalaryForm()
        ' An error on one control moves on to the next statement instead of stopping the loop.
        On Error Resume Next
        Dim Control As Control
        For Each Control In AutomotiveConveyancePerquisiteContainer.Panel2.Controls
            If TypeOf Control Is RadTextBox Then
                Control.Text = "0"
            End If
        Next
    End Sub
#Region "Hilly Area"
    ''' <summary>
    ''' Callers lower IsFormLoaded first. The Text assignments here raise the row handlers, which
    ''' would otherwise recalculate and write values back into the object while it is only half
    ''' loaded.
    ''' </summary>
    Sub HillyAreaFill(Optional ByVal IsYear As Boolean = False)
        ' A new details object is built each time from ParentRefID, the current user ID and False,
        ' which discards any unsaved edits held in the previous instance.
        AutomotiveConveyancePerquisiteDetails = Nothing
        AutomotiveConveyancePerquisiteDetails = New DataAccessLayer.ClsClientAutomotiveConveyancePerquisiteDetails2021(ParentRefID, My.Settings.gCurrentUserID, False)
        'IsYear - True =Yearly, False =Monthly
        If Not IsYear Then

        Else
            ' Array index 0 maps to row box 1, and so on, up to index 11 for row 12.
            txtExpenditureEmployer1.Text = AutomotiveConveyancePerquisiteDetails.MonthlyExpenditureIncurredByEmployer(0)
            txtOfficialExpenditure1.Text = AutomotiveConveyancePerquisiteDetails.MonthlyExpenditureForOfficialPurpose(0)
            txtAmoRec1.Text = AutomotiveConveyancePerquisiteDetails.MonthlyAmountRecoveredFromEmployee(0)
            txtPerquisite1.Text = AutomotiveConveyancePerquisiteDetails.MonthlyPerquisiteValue(0)

            txtExpenditureEmployer2.Text = AutomotiveConveyancePerquisiteDetails.MonthlyExpenditureIncurredByEmployer(1)
            txtOfficialExpenditure2.Text = AutomotiveConveyancePerquisiteDetails.MonthlyExpenditureForOfficialPurpose(1)
            txtAmoRec2.Text = AutomotiveConveyancePerquisiteDetails.MonthlyAmountRecoveredFromEmployee(1)
            txtPerquisite2.Text = AutomotiveConveyancePerquisiteDetails.MonthlyPerquisiteValue(1)

            txtExpenditureEmployer3.Text = AutomotiveConveyancePerquisiteDetails.MonthlyExpenditureIncurredByEmployer(2)
            txtOfficialExpenditure3.Text = AutomotiveConveyancePerquisiteDetails.MonthlyExpenditureForOfficialPurpose(2)
            txtAmoRec3.Text = AutomotiveConveyancePerquisiteDetails.MonthlyAmountRecoveredFromEmployee(2)
            txtPerquisite3.Text = AutomotiveConveyancePerquisiteDetails.MonthlyPerquisiteValue(2)

            txtExpenditureEmployer4.Text = AutomotiveConveyancePerquisiteDetails.MonthlyExpenditureIncurredByEmployer(3)
            txtOfficialExpenditure4.Text = AutomotiveConveyancePerquisiteDetails.MonthlyExpenditureForOfficialPurpose(3)
            txtAmoRec4.Text = AutomotiveConveyancePerquisiteDetails.MonthlyAmountRecoveredFromEmployee(3)
            txtPerquisite4.Text = AutomotiveConveyancePerquisiteDetails.MonthlyPerquisiteValue(3)


            txtExpenditureEmployer5.Text = AutomotiveConveyancePerquisiteDetails.MonthlyExpenditureIncurredByEmployer(4)
            txtOfficialExpenditure5.Text = AutomotiveConveyancePerquisiteDetails.MonthlyExpenditureForOfficialPurpose(4)
            txtAmoRec5.Text = AutomotiveConveyancePerquisiteDetails.MonthlyAmountRecoveredFromEmployee(4)
            txtPerquisite5.Text = AutomotiveConveyancePerquisiteDetails.MonthlyPerquisiteValue(4)

            txtExpenditureEmployer6.Text = AutomotiveConveyancePerquisiteDetails.MonthlyExpenditureIncurredByEmployer(5)
            txtOfficialExpenditure6.Text = AutomotiveConveyancePerquisiteDetails.MonthlyExpenditureForOfficialPurpose(5)
            txtAmoRec6.Text = AutomotiveConveyancePerquisiteDetails.MonthlyAmountRecoveredFromEmployee(5)
            txtPerquisite6.Text = AutomotiveConveyancePerquisiteDetails.MonthlyPerquisiteValue(5)

            txtExpenditureEmployer7.Text = AutomotiveConveyancePerquisiteDetails.MonthlyExpenditureIncurredByEmployer(6)
            txtOfficialExpenditure7.Text = AutomotiveConveyancePerquisiteDetails.MonthlyExpenditureForOfficialPurpose(6)
            txtAmoRec7.Text = AutomotiveConveyancePerquisiteDetails.MonthlyAmountRecoveredFromEmployee(6)
            txtPerquisite7.Text = AutomotiveConveyancePerquisiteDetails.MonthlyPerquisiteValue(6)

            txtExpenditureEmployer8.Text = AutomotiveConveyancePerquisiteDetails.MonthlyExpenditureIncurredByEmployer(7)
            txtOfficialExpenditure8.Text = AutomotiveConveyancePerquisiteDetails.MonthlyExpenditureForOfficialPurpose(7)
            txtAmoRec8.Text = AutomotiveConveyancePerquisiteDetails.MonthlyAmountRecoveredFromEmployee(7)
            txtPerquisite8.Text = AutomotiveConveyancePerquisiteDetails.MonthlyPerquisiteValue(7)


            txtExpenditureEmployer9.Text = AutomotiveConveyancePerquisiteDetails.MonthlyExpenditureIncurredByEmployer(8)
            txtOfficialExpenditure9.Text = AutomotiveConveyancePerquisiteDetails.MonthlyExpenditureForOfficialPurpose(8)
            txtAmoRec9.Text = AutomotiveConveyancePerquisiteDetails.MonthlyAmountRecoveredFromEmployee(8)
            txtPerquisite9.Text = AutomotiveConveyancePerquisiteDetails.MonthlyPerquisiteValue(8)


            txtExpenditureEmployer10.Text = AutomotiveConveyancePerquisiteDetails.MonthlyExpenditureIncurredByEmployer(9)
            txtOfficialExpenditure10.Text = AutomotiveConveyancePerquisiteDetails.MonthlyExpenditureForOfficialPurpose(9)
            txtAmoRec10.Text = AutomotiveConveyancePerquisiteDetails.MonthlyAmountRecoveredFromEmployee(9)
            txtPerquisite10.Text = AutomotiveConveyancePerquisiteDetails.MonthlyPerquisiteValue(9)


            txtExpenditureEmployer11.Text = AutomotiveConveyancePerquisiteDetails.MonthlyExpenditureIncurredByEmployer(10)
            txtOfficialExpenditure11.Text = AutomotiveConveyancePerquisiteDetails.MonthlyExpenditureForOfficialPurpose(10)
            txtAmoRec11.Text = AutomotiveConveyancePerquisiteDetails.MonthlyAmountRecoveredFromEmployee(10)
            txtPerquisite11.Text = AutomotiveConveyancePerquisiteDetails.MonthlyPerquisiteValue(10)


            txtExpenditureEmployer12.Text = AutomotiveConveyancePerquisiteDetails.MonthlyExpenditureIncurredByEmployer(11)
            txtOfficialExpenditure12.Text = AutomotiveConveyancePerquisiteDetails.MonthlyExpenditureForOfficialPurpose(11)
            txtAmoRec12.Text = AutomotiveConveyancePerquisiteDetails.MonthlyAmountRecoveredFromEmployee(11)
            txtPerquisite12.Text = AutomotiveConveyancePerquisiteDetails.MonthlyPerquisiteValue(11)

        End If
        ' The sum routine runs in both modes, so the totals reflect whatever the rows now hold.
        AutomotiveSumFunc()
        ' IsDataPresent is read from the class itself, not from the instance built above. Reset is
        ' available only when it reports stored data.
        If DataAccessLayer.ClsClientAutomotiveConveyancePerquisiteDetails2021.IsDataPresent Then
            resetButton.Enabled = True
        Else
            resetButton.Enabled = False
        End If
    End Sub


    ''' <summary>
    ''' Floors the result at zero. For example, 1000 - 900 - 200 = -100 gives 0, while 2000 - 900 -
    ''' 300 = 800 is returned unchanged.
    ''' </summary>
    Private Function CalculatePerquisiteValue(value As Double) As Double
        If value < 0 Then
            Return 0
        Else

            Return value
        End If
    End Function

    ''' <summary>
    ''' Handles all four boxes of row 1, including the perquisite box. Writing the perquisite below
    ''' raises this handler again, and the second pass recomputes the same value.
    ''' </summary>
    Private Sub txtOfficialExpenditure1_TextChanged(sender As Object, e As EventArgs) Handles txtOfficialExpenditure1.TextChanged, txtAmoRec1.TextChanged, txtPerquisite1.TextChanged, txtExpenditureEmployer1.TextChanged

        If IsFormLoaded Then


            ' The pattern removes lowercase letters and every non-word character except '.', including
            ' ',' and '-'. "1,200" becomes 1200. A clean number is left as typed, so "12." stays. Any text still not numeric after this becomes 0.
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))


            ' The cleaned inputs are stored at index 0, the slot HillyAreaFill reads for row 1.
            AutomotiveConveyancePerquisiteDetails.MonthlyExpenditureIncurredByEmployer(0) = CheckNumericValue(txtExpenditureEmployer1.Text)
            AutomotiveConveyancePerquisiteDetails.MonthlyExpenditureForOfficialPurpose(0) = CheckNumericValue(txtOfficialExpenditure1.Text)

            AutomotiveConveyancePerquisiteDetails.MonthlyAmountRecoveredFromEmployee(0) = CheckNumericValue(txtAmoRec1.Text)

            ' Perquisite = expenditure by employer - official expenditure - amount recovered,
            ' floored at zero. For example, 1500 - 900 - 100 gives 500.
            txtPerquisite1.Text = CalculatePerquisiteValue(CheckNumericValue(txtExpenditureEmployer1.Text) - CheckNumericValue(txtOfficialExpenditure1.Text) - CheckNumericValue(txtAmoRec1.Text))
            ' The stored perquisite is read back from the box, so it matches the shown text
            ' exactly.
            AutomotiveConveyancePerquisiteDetails.MonthlyPerquisiteValue(0) = CheckNumericValue(txtPerquisite1.Text)
            Call AutomotiveSumFunc()

        End If

    End Sub

    ''' <summary>
    ''' Handles row 2 in the same way, with every value stored at index 1.
    ''' </summary>
    Private Sub txtOfficialExpenditure2_TextChanged(sender As Object, e As EventArgs) Handles txtOfficialExpenditure2.TextChanged, txtAmoRec2.TextChanged, txtPerquisite2.TextChanged, txtExpenditureEmployer2.TextChanged
        If IsFormLoaded Then


            ' The same cleaning as row 1. Because [a-z] is case-sensitive and \w keeps capitals,
            ' "12A" is left as typed, fails IsNumeric and becomes 0.
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))

            AutomotiveConveyancePerquisiteDetails.MonthlyExpenditureIncurredByEmployer(1) = CheckNumericValue(txtExpenditureEmployer2.Text)
            AutomotiveConveyancePerquisiteDetails.MonthlyExpenditureForOfficialPurpose(1) = CheckNumericValue(txtOfficialExpenditure2.Text)

            AutomotiveConveyancePerquisiteDetails.MonthlyAmountRecoveredFromEmployee(1) = CheckNumericValue(txtAmoRec2.Text)
            ' Uses the same formula and zero floor as row 1. For example, 1000 - 900 - 50 gives
            ' 50.
            txtPerquisite2.Text = CalculatePerquisiteValue(CheckNumericValue(txtExpenditureEmployer2.Text) - CheckNumericValue(txtOfficialExpenditure2.Text) - CheckNumericValue(txtAmoRec2.Text))
            AutomotiveConveyancePerquisiteDetails.MonthlyPerquisiteValue(1) = CheckNumericValue(txtPerquisite2.Text)
            Call AutomotiveSumFunc()
        End If
    End Sub

#End Region
End Class

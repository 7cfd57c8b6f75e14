' Lets the user enter, for one named allowance, twelve monthly amounts received and exempted,
' works out each month's taxable amount and three yearly totals, and saves them. The constructor
' sets the parent record ID and the allowance name. Load then fills the boxes from a
' ClsClientOtherTaxableInfoAllowanceDetails2021 object while IsFormLoaded is False, so the
' TextChanged handlers stay idle. It turns the flag on before NewTaxRegime runs. From then on,
' each edit to a received or exempted box updates that month in the shared details object and
' refreshes the totals. SaveData writes the object's table and the totals to the parent row, then
' reloads the data and closes the form.
Option Compare Text
Imports System.Text.RegularExpressions
Imports Telerik.WinControls.UI
Imports DataAccessLayer

Public Class frmOtherTaxableInfoAllowance
    Public AllowanceName As String = ""
    ''' <summary>
    ''' Gates the twelve TextChanged handlers. While it is False, setting box text only changes the
    ''' display and does not write into the details object.
    ''' </summary>
    Dim IsFormLoaded As Boolean = False
    ''' <summary>
    ''' Read from settings when the form is created. SalaryObject loads this deductee's salary data
    ''' for gCurrentFinyear and supplies regime115BAC and Salaryid to the form.
    ''' </summary>
    Dim empid As String = My.Settings.G_DeducteeID
    Dim SalaryObject As New ClsDLSalaryDetails(empid, gCurrentFinyear, False)
    Public ParentRefID As String = ""
    ''' <summary>
    ''' Built as a field initializer, before the constructor body assigns ParentRefID and
    ''' AllowanceName, so this first instance gets both as empty strings. OtherTaxableInfoFill
    ''' replaces it with one for the real values, but only when AllowanceName is not blank.
    ''' </summary>
    Public OtherTaxableInfoAllowanceDetails As New ClsClientOtherTaxableInfoAllowanceDetails2021(ParentRefID, My.Settings.gCurrentUserID, AllowanceName, False)
    ''' <summary>
    ''' Twelve slots, indexed 0 to 11, which Load pairs with txtEA1 to txtEA12. SaveData checks them
    ''' through ErrorFlag before writing.
    ''' </summary>
    Dim ErrProv(11) As ErrorProvider
    ''' <summary>
    ''' Holds the name of the entry box that last got focus. KeyDown uses it to find the box whose
    ''' value Enter copies.
    ''' </summary>
    Dim SelectedTextBox As String = ""
    Private Sub frmOtherTaxableInfoAllowance_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        GlobalRevisedFunction.ChangeBackGroundImage(Me)
        ' Needed so the form's KeyDown sees Escape and Enter even when they are pressed inside a
        ' child text box.
        Me.KeyPreview = True
        AddErrorProvider1(txtEA1, ErrProv, 0)
        AddErrorProvider1(txtEA2, ErrProv, 1)
        AddErrorProvider1(txtEA3, ErrProv, 2)
        AddErrorProvider1(txtEA4, ErrProv, 3)
        AddErrorProvider1(txtEA5, ErrProv, 4)
        AddErrorProvider1(txtEA6, ErrProv, 5)
        AddErrorProvider1(txtEA7, ErrProv, 6)
        AddErrorProvider1(txtEA8, ErrProv, 7)
        AddErrorProvider1(txtEA9, ErrProv, 8)
        AddErrorProvider1(txtEA10, ErrProv, 9)
        AddErrorProvider1(txtEA11, ErrProv, 10)
        AddErrorProvider1(txtEA12, ErrProv, 11)
        Me.Height = 560
        Me.Width = 753
        ' The fill runs with the flag off, so loading values does not echo back through the
        ' handlers. The flag is turned on before NewTaxRegime so that its zeroing does run them.
        IsFormLoaded = False
        OtherTaxableInfoFill()
        IsFormLoaded = True
        NewTaxRegime()
    End Sub

    Private Sub txtTaxResearch1_GotFocus(sender As Object, e As EventArgs) Handles txtEA1.GotFocus, txtEA2.GotFocus, txtEA3.GotFocus, txtEA4.GotFocus, txtEA5.GotFocus, txtEA6.GotFocus, txtEA7.GotFocus, txtEA8.GotFocus, txtEA9.GotFocus, txtEA10.GotFocus, txtEA11.GotFocus, txtEA12.GotFocus,
                txtAllowanceReceived1.GotFocus, txtAllowanceReceived2.GotFocus, txtAllowanceReceived3.GotFocus, txtAllowanceReceived4.GotFocus, txtAllowanceReceived5.GotFocus, txtAllowanceReceived6.GotFocus, txtAllowanceReceived7.GotFocus, txtAllowanceReceived8.GotFocus, txtAllowanceReceived9.GotFocus, txtAllowanceReceived10.GotFocus, txtAllowanceReceived11.GotFocus, txtAllowanceReceived12.GotFocus
        ' Only the twenty-four received and exempted boxes record their name here, so Enter
        ' copying works only from them. The name stays set after focus moves elsewhere, which is
        ' why KeyDown checks ContainsFocus.
        SelectedTextBox = sender.name
    End Sub
    Private Sub frmOtherTaxableInfoAllowance_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        ' Enter copies the focused box's value to the later months of the same column. For
        ' example, Enter in txtEA3 holding 500 sets txtEA4 through txtEA12 to 500, skipping any
        ' disabled box.
        If e.KeyCode = Keys.Enter And SelectedTextBox <> "" Then
            Dim TextBoxCurrentValue As Double
            Dim currentControl As Control = Nothing
            ' Searches child controls at every depth for the stored name. currentControl is set
            ' only when exactly one match is found.
            Dim CurrentTextBoxArr = Me.Controls.Find(SelectedTextBox, True)
            If CurrentTextBoxArr.Length = 1 Then
                currentControl = CurrentTextBoxArr(0)
            End If
            ' Stops the copy when the stored box no longer has focus, for example after the user
            ' has clicked a button.
            If Not currentControl.ContainsFocus Then Exit Sub
            TextBoxCurrentValue = CheckNumericValue(currentControl.Text)

            ' For a text box, the value read on the line above is read again through the
            ' RadTextBox type. The other branches take a list index or a checked state instead.
            If TypeOf (currentControl) Is RadTextBox Then
                TextBoxCurrentValue = CheckNumericValue(CType(currentControl, RadTextBox).Text)

            ElseIf TypeOf (currentControl) Is RadDropDownList Then
                TextBoxCurrentValue = CType(currentControl, RadDropDownList).SelectedIndex

            ElseIf TypeOf (currentControl) Is CheckBox Then
                TextBoxCurrentValue = CType(currentControl, CheckBox).Checked

            End If
            Dim CurrentControlName As String = ""
            ' Splits the name into its number and its prefix. For example, "txtAllowanceReceived4"
            ' gives 4 and "txtAllowanceReceived", so only that column is matched below.
            Dim currentCtrlCount As Integer = CType(System.Text.RegularExpressions.Regex.Match(SelectedTextBox, "\d+").Value, Integer)
            Dim CurrentSelectedTextBoxName As String = System.Text.RegularExpressions.Regex.Replace(SelectedTextBox, "\d+", "")
            ' Only the direct children of Panel1 are scanned. A box held inside another container
            ' on the panel is not reached.
            For Each ctrl As Control In Panel1.Controls
                CurrentControlName = System.Text.RegularExpressions.Regex.Replace(ctrl.Name, "\d+", "")
                If CurrentControlName.ToLower = CurrentSelectedTextBoxName.ToLower Then
                    If CType(System.Text.RegularExpressions.Regex.Match(ctrl.Name, "\d+").Value, Integer) > currentCtrlCount Then
                        If ctrl.Enabled Then
                            If TypeOf (ctrl) Is RadTextBox Then
                                ' Each assignment raises that month's TextChanged handler, so the
                                ' month's taxable amount and the totals are recomputed for every
                                ' box that receives the copied value.
                                ctrl.Text = TextBoxCurrentValue

                            ElseIf TypeOf (ctrl) Is RadDropDownList Then
                                CType(ctrl, RadDropDownList).SelectedIndex = TextBoxCurrentValue

                            ElseIf TypeOf (currentControl) Is CheckBox Then
                                CType(ctrl, CheckBox).Checked = TextBoxCurrentValue
                            End If
                        End If
                    End If
                End If
            Next
        End If
    End Sub
    Sub New(ByVal AllowanceNameProvider As String, ByVal SelectedParentRefID As String)
        ' This call is required by the designer.
        InitializeComponent()
        ParentRefID = SelectedParentRefID
        AllowanceName = AllowanceNameProvider
        ' Shows the allowance name. SaveData writes this box's text, not AllowanceName, to the
        ' parent row.
        NameOfAllowancetxt.Text = AllowanceNameProvider
        ' Add any initialization after the InitializeComponent() call.
    End Sub
    Function CheckNumericValue(ByVal strValue) As Double
        ' IIf evaluates both branches. A numeric input is converted to Double on return, and
        ' anything else gives 0. For example, "12.5" gives 12.5, while "" or "abc" gives 0.
        Return IIf(IsNumeric(strValue), strValue, 0)
    End Function

#Region "CAUSES CODE"
    Sub EnableDisableControl(ByVal obj As Telerik.WinControls.UI.RadTextBox, ByVal Action As String)
        ' Under Option Compare Text these tests ignore case. Any other Action value leaves the box
        ' unchanged, but DoEvents still runs.
        If Action = "Enabled" Then
            obj.Enabled = True
            obj.BackColor = Color.White
        ElseIf Action = "Disabled" Then
            obj.Enabled = False
            obj.BackColor = Color.LightGray
        End If
        ' Processes queued window messages so the colour change can repaint before the caller
        ' moves on to the next box.
        Application.DoEvents()
    End Sub
    Sub NewTaxRegime()
        ' When the salary record reports regime115BAC, all twelve exempted boxes are locked at 0
        ' and cannot be edited.
        If SalaryObject.regime115BAC Then
            EnableDisableControl(txtEA1, "Disabled")
            ' IsFormLoaded is already True here, so each assignment fires that month's handler. It
            ' zeroes the exempted amount in the details object and recomputes taxable from the
            ' received amount alone. For example, received 1000 with exempted 400 is recalculated
            ' with exempted 0.
            txtEA1.Text = 0
            EnableDisableControl(txtEA2, "Disabled")
            txtEA2.Text = 0
            EnableDisableControl(txtEA3, "Disabled")
            txtEA3.Text = 0
            EnableDisableControl(txtEA4, "Disabled")
            txtEA4.Text = 0
            EnableDisableControl(txtEA5, "Disabled")
            txtEA5.Text = 0
            EnableDisableControl(txtEA6, "Disabled")
            txtEA6.Text = 0
            EnableDisableControl(txtEA7, "Disabled")
            txtEA7.Text = 0
            EnableDisableControl(txtEA8, "Disabled")
            txtEA8.Text = 0
            EnableDisableControl(txtEA9, "Disabled")
            txtEA9.Text = 0
            EnableDisableControl(txtEA10, "Disabled")
            txtEA10.Text = 0
            EnableDisableControl(txtEA11, "Disabled")
            txtEA11.Text = 0
            EnableDisableControl(txtEA12, "Disabled")
            txtEA12.Text = 0
        End If
    End Sub
#End Region
    Sub OtherTaxableInfoFill()
        ' With a blank allowance name nothing is loaded. The boxes keep their designer values and
        ' the totals are not computed.
        If AllowanceName.Trim = "" Then Exit Sub
        OtherTaxableInfoAllowanceDetails = New ClsClientOtherTaxableInfoAllowanceDetails2021(ParentRefID, My.Settings.gCurrentUserID, AllowanceName, False)
        ' Array index n fills the boxes numbered n+1, so index 0 goes to the month 1 boxes and
        ' index 11 to the month 12 boxes. When SaveData calls this, IsFormLoaded is True, so each
        ' assignment also runs the TextChanged handlers and writes values back into the object.
        txtAllowanceReceived1.Text = OtherTaxableInfoAllowanceDetails.MonthlyHRAReceived(0)
        txtEA1.Text = OtherTaxableInfoAllowanceDetails.MonthlyExemptedAllowance(0)
        txtTA1.Text = OtherTaxableInfoAllowanceDetails.MonthlyTaxableAllowance(0)

        txtAllowanceReceived2.Text = OtherTaxableInfoAllowanceDetails.MonthlyHRAReceived(1)
        txtEA2.Text = OtherTaxableInfoAllowanceDetails.MonthlyExemptedAllowance(1)
        txtTA2.Text = OtherTaxableInfoAllowanceDetails.MonthlyTaxableAllowance(1)

        txtAllowanceReceived3.Text = OtherTaxableInfoAllowanceDetails.MonthlyHRAReceived(2)
        txtEA3.Text = OtherTaxableInfoAllowanceDetails.MonthlyExemptedAllowance(2)
        txtTA3.Text = OtherTaxableInfoAllowanceDetails.MonthlyTaxableAllowance(2)

        txtAllowanceReceived4.Text = OtherTaxableInfoAllowanceDetails.MonthlyHRAReceived(3)
        txtEA4.Text = OtherTaxableInfoAllowanceDetails.MonthlyExemptedAllowance(3)
        txtTA4.Text = OtherTaxableInfoAllowanceDetails.MonthlyTaxableAllowance(3)

        txtAllowanceReceived5.Text = OtherTaxableInfoAllowanceDetails.MonthlyHRAReceived(4)
        txtEA5.Text = OtherTaxableInfoAllowanceDetails.MonthlyExemptedAllowance(4)
        txtTA5.Text = OtherTaxableInfoAllowanceDetails.MonthlyTaxableAllowance(4)

        txtAllowanceReceived6.Text = OtherTaxableInfoAllowanceDetails.MonthlyHRAReceived(5)
        txtEA6.Text = OtherTaxableInfoAllowanceDetails.MonthlyExemptedAllowance(5)
        txtTA6.Text = OtherTaxableInfoAllowanceDetails.MonthlyTaxableAllowance(5)

        txtAllowanceReceived7.Text = OtherTaxableInfoAllowanceDetails.MonthlyHRAReceived(6)
        txtEA7.Text = OtherTaxableInfoAllowanceDetails.MonthlyExemptedAllowance(6)
        txtTA7.Text = OtherTaxableInfoAllowanceDetails.MonthlyTaxableAllowance(6)

        txtAllowanceReceived8.Text = OtherTaxableInfoAllowanceDetails.MonthlyHRAReceived(7)
        txtEA8.Text = OtherTaxableInfoAllowanceDetails.MonthlyExemptedAllowance(7)
        txtTA8.Text = OtherTaxableInfoAllowanceDetails.MonthlyTaxableAllowance(7)

        txtAllowanceReceived9.Text = OtherTaxableInfoAllowanceDetails.MonthlyHRAReceived(8)
        txtEA9.Text = OtherTaxableInfoAllowanceDetails.MonthlyExemptedAllowance(8)
        txtTA9.Text = OtherTaxableInfoAllowanceDetails.MonthlyTaxableAllowance(8)

        txtAllowanceReceived10.Text = OtherTaxableInfoAllowanceDetails.MonthlyHRAReceived(9)
        txtEA10.Text = OtherTaxableInfoAllowanceDetails.MonthlyExemptedAllowance(9)
        txtTA10.Text = OtherTaxableInfoAllowanceDetails.MonthlyTaxableAllowance(9)

        txtAllowanceReceived11.Text = OtherTaxableInfoAllowanceDetails.MonthlyHRAReceived(10)
        txtEA11.Text = OtherTaxableInfoAllowanceDetails.MonthlyExemptedAllowance(10)
        txtTA11.Text = OtherTaxableInfoAllowanceDetails.MonthlyTaxableAllowance(10)

        txtAllowanceReceived12.Text = OtherTaxableInfoAllowanceDetails.MonthlyHRAReceived(11)
        txtEA12.Text = OtherTaxableInfoAllowanceDetails.MonthlyExemptedAllowance(11)
        txtTA12.Text = OtherTaxableInfoAllowanceDetails.MonthlyTaxableAllowance(11)

        ' Computes the totals once after all twelve rows are filled, because the TextChanged
        ' handlers did not run during the load.
        OtherTaxableInfoSumFunc()
    End Sub
    Private Sub txtAllowanceReceived1_TextChanged(sender As Object, e As EventArgs) Handles txtAllowanceReceived1.TextChanged, txtEA1.TextChanged
        ' Handles both the received and the exempted box of month 1, which is index 0. The eleven
        ' handlers below repeat this logic for months 2 to 12 with indices 1 to 11.
        If IsFormLoaded Then
            ' Every character other than a digit or decimal point is stripped. A minus sign goes
            ' with them, so "-300" becomes 300. Anything still not numeric becomes 0.
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[^0-9.]") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[^0-9.]", ""))
            ' Assigning sender.Text above raises TextChanged again, so the handler runs once more
            ' with the cleaned text before this line continues. An emptied box becomes 0 because
            ' IsNumeric of an empty string is False.
            OtherTaxableInfoAllowanceDetails.MonthlyHRAReceived(0) = CheckNumericValue(txtAllowanceReceived1.Text)
            OtherTaxableInfoAllowanceDetails.MonthlyExemptedAllowance(0) = CheckNumericValue(txtEA1.Text)
            ' Taxable is received minus exempted, passed through NonNegativeValue. For example,
            ' received 5000 and exempted 1200 give 3800. The object is then given the box's text
            ' read back as a number, not the raw difference.
            txtTA1.Text = NonNegativeValue(CheckNumericValue(txtAllowanceReceived1.Text) - CheckNumericValue(txtEA1.Text))
            OtherTaxableInfoAllowanceDetails.MonthlyTaxableAllowance(0) = CheckNumericValue(txtTA1.Text)
            ' The totals are refreshed after every keystroke that changes either box of the month.
            OtherTaxableInfoSumFunc()
        End If
    End Sub
    Private Sub txtAllowanceReceived2_TextChanged(sender As Object, e As EventArgs) Handles txtAllowanceReceived2.TextChanged, txtEA2.TextChanged
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[^0-9.]") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[^0-9.]", ""))
            OtherTaxableInfoAllowanceDetails.MonthlyHRAReceived(1) = CheckNumericValue(txtAllowanceReceived2.Text)
            OtherTaxableInfoAllowanceDetails.MonthlyExemptedAllowance(1) = CheckNumericValue(txtEA2.Text)
            txtTA2.Text = NonNegativeValue(CheckNumericValue(txtAllowanceReceived2.Text) - CheckNumericValue(txtEA2.Text))
            OtherTaxableInfoAllowanceDetails.MonthlyTaxableAllowance(1) = CheckNumericValue(txtTA2.Text)
            OtherTaxableInfoSumFunc()
        End If
    End Sub
    Private Sub txtAllowanceReceived3_TextChanged(sender As Object, e As EventArgs) Handles txtAllowanceReceived3.TextChanged, txtEA3.TextChanged
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[^0-9.]") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[^0-9.]", ""))
            OtherTaxableInfoAllowanceDetails.MonthlyHRAReceived(2) = CheckNumericValue(txtAllowanceReceived3.Text)
            OtherTaxableInfoAllowanceDetails.MonthlyExemptedAllowance(2) = CheckNumericValue(txtEA3.Text)
            txtTA3.Text = NonNegativeValue(CheckNumericValue(txtAllowanceReceived3.Text) - CheckNumericValue(txtEA3.Text))
            OtherTaxableInfoAllowanceDetails.MonthlyTaxableAllowance(2) = CheckNumericValue(txtTA3.Text)
            OtherTaxableInfoSumFunc()
        End If
    End Sub
    Private Sub txtAllowanceReceived4_TextChanged(sender As Object, e As EventArgs) Handles txtAllowanceReceived4.TextChanged, txtEA4.TextChanged
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[^0-9.]") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[^0-9.]", ""))
            OtherTaxableInfoAllowanceDetails.MonthlyHRAReceived(3) = CheckNumericValue(txtAllowanceReceived4.Text)
            OtherTaxableInfoAllowanceDetails.MonthlyExemptedAllowance(3) = CheckNumericValue(txtEA4.Text)
            txtTA4.Text = NonNegativeValue(CheckNumericValue(txtAllowanceReceived4.Text) - CheckNumericValue(txtEA4.Text))
            OtherTaxableInfoAllowanceDetails.MonthlyTaxableAllowance(3) = CheckNumericValue(txtTA4.Text)
            OtherTaxableInfoSumFunc()
        End If
    End Sub
    Private Sub txtAllowanceReceived5_TextChanged(sender As Object, e As EventArgs) Handles txtAllowanceReceived5.TextChanged, txtEA5.TextChanged
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[^0-9.]") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[^0-9.]", ""))
            OtherTaxableInfoAllowanceDetails.MonthlyHRAReceived(4) = CheckNumericValue(txtAllowanceReceived5.Text)
            OtherTaxableInfoAllowanceDetails.MonthlyExemptedAllowance(4) = CheckNumericValue(txtEA5.Text)
            txtTA5.Text = NonNegativeValue(CheckNumericValue(txtAllowanceReceived5.Text) - CheckNumericValue(txtEA5.Text))
            OtherTaxableInfoAllowanceDetails.MonthlyTaxableAllowance(4) = CheckNumericValue(txtTA5.Text)
            OtherTaxableInfoSumFunc()
        End If
    End Sub
    Private Sub txtAllowanceReceived6_TextChanged(sender As Object, e As EventArgs) Handles txtAllowanceReceived6.TextChanged, txtEA6.TextChanged
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[^0-9.]") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[^0-9.]", ""))
            OtherTaxableInfoAllowanceDetails.MonthlyHRAReceived(5) = CheckNumericValue(txtAllowanceReceived6.Text)
            OtherTaxableInfoAllowanceDetails.MonthlyExemptedAllowance(5) = CheckNumericValue(txtEA6.Text)
            txtTA6.Text = NonNegativeValue(CheckNumericValue(txtAllowanceReceived6.Text) - CheckNumericValue(txtEA6.Text))
            OtherTaxableInfoAllowanceDetails.MonthlyTaxableAllowance(5) = CheckNumericValue(txtTA6.Text)
            OtherTaxableInfoSumFunc()
        End If
    End Sub
    Private Sub txtAllowanceReceived7_TextChanged(sender As Object, e As EventArgs) Handles txtAllowanceReceived7.TextChanged, txtEA7.TextChanged
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[^0-9.]") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[^0-9.]", ""))
            OtherTaxableInfoAllowanceDetails.MonthlyHRAReceived(6) = CheckNumericValue(txtAllowanceReceived7.Text)
            OtherTaxableInfoAllowanceDetails.MonthlyExemptedAllowance(6) = CheckNumericValue(txtEA7.Text)
            txtTA7.Text = NonNegativeValue(CheckNumericValue(txtAllowanceReceived7.Text) - CheckNumericValue(txtEA7.Text))
            OtherTaxableInfoAllowanceDetails.MonthlyTaxableAllowance(6) = CheckNumericValue(txtTA7.Text)
            OtherTaxableInfoSumFunc()
        End If
    End Sub
    Private Sub txtAllowanceReceived8_TextChanged(sender As Object, e As EventArgs) Handles txtAllowanceReceived8.TextChanged, txtEA8.TextChanged
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[^0-9.]") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[^0-9.]", ""))
            OtherTaxableInfoAllowanceDetails.MonthlyHRAReceived(7) = CheckNumericValue(txtAllowanceReceived8.Text)
            OtherTaxableInfoAllowanceDetails.MonthlyExemptedAllowance(7) = CheckNumericValue(txtEA8.Text)
            txtTA8.Text = NonNegativeValue(CheckNumericValue(txtAllowanceReceived8.Text) - CheckNumericValue(txtEA8.Text))
            OtherTaxableInfoAllowanceDetails.MonthlyTaxableAllowance(7) = CheckNumericValue(txtTA8.Text)
            OtherTaxableInfoSumFunc()
        End If
    End Sub
    Private Sub txtAllowanceReceived9_TextChanged(sender As Object, e As EventArgs) Handles txtAllowanceReceived9.TextChanged, txtEA9.TextChanged
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[^0-9.]") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[^0-9.]", ""))
            OtherTaxableInfoAllowanceDetails.MonthlyHRAReceived(8) = CheckNumericValue(txtAllowanceReceived9.Text)
            OtherTaxableInfoAllowanceDetails.MonthlyExemptedAllowance(8) = CheckNumericValue(txtEA9.Text)
            txtTA9.Text = NonNegativeValue(CheckNumericValue(txtAllowanceReceived9.Text) - CheckNumericValue(txtEA9.Text))
            OtherTaxableInfoAllowanceDetails.MonthlyTaxableAllowance(8) = CheckNumericValue(txtTA9.Text)
            OtherTaxableInfoSumFunc()
        End If
    End Sub
    Private Sub txtAllowanceReceived10_TextChanged(sender As Object, e As EventArgs) Handles txtAllowanceReceived10.TextChanged, txtEA10.TextChanged
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[^0-9.]") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[^0-9.]", ""))
            OtherTaxableInfoAllowanceDetails.MonthlyHRAReceived(9) = CheckNumericValue(txtAllowanceReceived10.Text)
            OtherTaxableInfoAllowanceDetails.MonthlyExemptedAllowance(9) = CheckNumericValue(txtEA10.Text)
            txtTA10.Text = NonNegativeValue(CheckNumericValue(txtAllowanceReceived10.Text) - CheckNumericValue(txtEA10.Text))
            OtherTaxableInfoAllowanceDetails.MonthlyTaxableAllowance(9) = CheckNumericValue(txtTA10.Text)
            OtherTaxableInfoSumFunc()
        End If
    End Sub
    Private Sub txtAllowanceReceived11_TextChanged(sender As Object, e As EventArgs) Handles txtAllowanceReceived11.TextChanged, txtEA11.TextChanged
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[^0-9.]") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[^0-9.]", ""))
            OtherTaxableInfoAllowanceDetails.MonthlyHRAReceived(10) = CheckNumericValue(txtAllowanceReceived11.Text)
            OtherTaxableInfoAllowanceDetails.MonthlyExemptedAllowance(10) = CheckNumericValue(txtEA11.Text)
            txtTA11.Text = NonNegativeValue(CheckNumericValue(txtAllowanceReceived11.Text) - CheckNumericValue(txtEA11.Text))
            OtherTaxableInfoAllowanceDetails.MonthlyTaxableAllowance(10) = CheckNumericValue(txtTA11.Text)
            OtherTaxableInfoSumFunc()
        End If
    End Sub
    Private Sub txtAllowanceReceived12_TextChanged(sender As Object, e As EventArgs) Handles txtAllowanceReceived12.TextChanged, txtEA12.TextChanged
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[^0-9.]") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[^0-9.]", ""))
            OtherTaxableInfoAllowanceDetails.MonthlyHRAReceived(11) = CheckNumericValue(txtAllowanceReceived12.Text)
            OtherTaxableInfoAllowanceDetails.MonthlyExemptedAllowance(11) = CheckNumericValue(txtEA12.Text)
            txtTA12.Text = NonNegativeValue(CheckNumericValue(txtAllowanceReceived12.Text) - CheckNumericValue(txtEA12.Text))
            OtherTaxableInfoAllowanceDetails.MonthlyTaxableAllowance(11) = CheckNumericValue(txtTA12.Text)
            OtherTaxableInfoSumFunc()
        End If
    End Sub
    Sub OtherTaxableInfoSumFunc()
        ' The totals are read from the box text rather than from the details object, and any
        ' non-numeric box counts as 0. Each Double sum is shown as text, and SaveData later parses
        ' that text back.
        MonthlyDATotal.Text = CheckNumericValue(txtAllowanceReceived1.Text) + CheckNumericValue(txtAllowanceReceived2.Text) + CheckNumericValue(txtAllowanceReceived3.Text) + CheckNumericValue(txtAllowanceReceived4.Text) + CheckNumericValue(txtAllowanceReceived5.Text) + CheckNumericValue(txtAllowanceReceived6.Text) + CheckNumericValue(txtAllowanceReceived7.Text) + CheckNumericValue(txtAllowanceReceived8.Text) + CheckNumericValue(txtAllowanceReceived9.Text) + CheckNumericValue(txtAllowanceReceived10.Text) + CheckNumericValue(txtAllowanceReceived11.Text) + CheckNumericValue(txtAllowanceReceived12.Text)
        MonthlyEATotal.Text = CheckNumericValue(txtEA1.Text) + CheckNumericValue(txtEA2.Text) + CheckNumericValue(txtEA3.Text) + CheckNumericValue(txtEA4.Text) + CheckNumericValue(txtEA5.Text) + CheckNumericValue(txtEA6.Text) + CheckNumericValue(txtEA7.Text) + CheckNumericValue(txtEA8.Text) + CheckNumericValue(txtEA9.Text) + CheckNumericValue(txtEA10.Text) + CheckNumericValue(txtEA11.Text) + CheckNumericValue(txtEA12.Text)
        MonthlyTATotal.Text = CheckNumericValue(txtTA1.Text) + CheckNumericValue(txtTA2.Text) + CheckNumericValue(txtTA3.Text) + CheckNumericValue(txtTA4.Text) + CheckNumericValue(txtTA5.Text) + CheckNumericValue(txtTA6.Text) + CheckNumericValue(txtTA7.Text) + CheckNumericValue(txtTA8.Text) + CheckNumericValue(txtTA9.Text) + CheckNumericValue(txtTA10.Text) + CheckNumericValue(txtTA11.Text) + CheckNumericValue(txtTA12.Text)
    End Sub
    ''' <summary>
    ''' Returns True only after a completed write and reload. Every early exit leaves it False.
    ''' </summary>
    Function SaveData() As Boolean
        SaveData = False
        ' Without a stored salary record for this deductee and year, the function returns False
        ' without showing any message.
        If Not ClsDLDataManager.CheckSalaryPresent(SalaryObject.Salaryid) Then
            Exit Function
        End If
        Try
            ' ErrorFlag is given the twelve providers attached to the exempted boxes. When it
            ' returns True, nothing is written.
            If ErrorFlag(ErrProv) = True Then Exit Function
            If IsFormLoaded Then
                ' Passes the details object's allowance table along with a select whose condition
                ' 1=2 can match no rows.
                ClsDLDataManager.SaveDT(OtherTaxableInfoAllowanceDetails.DSOtherTaxableAllow.Tables("AllowanceOtherTaxableInfo"), "SELECT * FROM AllowanceOtherTaxableInfo WHERE 1=2", "")
                ' Single quotes in the ID are doubled so the value stays inside its SQL string
                ' literal. The same is done for the name and the user ID in the update.
                Dim dt = ClsDLDataManager.ReturnDT("SELECT * FROM AllowanceOtherTaxable WHERE ID='" & Replace(ParentRefID, "'", "''") & "'")
                ' The monthly table has already been written above, but the yearly totals are
                ' stored only when the parent row with this ID exists.
                If dt.Rows.Count > 0 Then
                    ' The yearly totals come from the three total boxes. The Updated columns are
                    ' set on every save.
                    ' IsAllowanceComputed is set to 1.
                    ClsDLDataManager.executequery("UPDATE AllowanceOtherTaxable SET AllowanceName='" & Replace(NameOfAllowancetxt.Text, "'", "''") & "', AllowanceReceived=" & CheckNumericValue(MonthlyDATotal.Text) & ", ExemptedAllowance=" & CheckNumericValue(MonthlyEATotal.Text) & ", TaxableAllowance=" & CheckNumericValue(MonthlyTATotal.Text) & ", UpdatedBy='" & Replace(My.Settings.gCurrentUserID, "'", "''") & "', UpdatedDate='" & ConvertDateForSQL(Date.Now.ToShortDateString) & "', IsAllowanceComputed=1 WHERE ID='" & Replace(ParentRefID, "'", "''") & "'", True)
                End If
            End If

            ' Rebuilds the details object from storage, so the form and the object reflect what
            ' was actually saved.
            OtherTaxableInfoAllowanceDetails = New ClsClientOtherTaxableInfoAllowanceDetails2021(ParentRefID, My.Settings.gCurrentUserID, AllowanceName, False)
            OtherTaxableInfoFill()
            SaveData = True
            ShowMessage("Records saved/updated successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
            Me.Close()

        Catch ex As Exception
            ' An exception raised before SaveData is set True shows its message and leaves the
            ' form open, with the result still False.
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Function
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        ' The Boolean result is discarded. SaveData shows its own messages and closes the form on
        ' success.
        SaveData()
    End Sub

    Private Sub save_grid_changes_and_exit_Click(sender As Object, e As EventArgs)
        ' Closes without calling SaveData, so edits held only in the details object are not
        ' written.
        Me.Close()
    End Sub

    Private Sub resetButton_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub cancelButton_Click(sender As Object, e As EventArgs)
        ' Closes without calling SaveData, so edits held only in the details object are not
        ' written.
        Me.Close()
    End Sub
End Class

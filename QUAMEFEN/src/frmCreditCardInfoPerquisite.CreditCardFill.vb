' Shows and edits twelve numbered rows of monthly credit card perquisite figures. Each row has an
' amount spent, an amount for official use, an amount recovered and a computed taxable amount.
' CreditCardInfoFill builds the details object and copies its twelve monthly values into the row
' boxes. Each row's TextChanged handler cleans the typed text, writes the row's inputs back into
' that same object at the row's index, gets the taxable amount from the Perquisites calculator and
' refreshes the totals. The details object is the state shared by filling, editing and totalling.
' Pressing Enter copies the value of the box named in SelectedTextBox down to later-numbered boxes
' of the same kind.
Option Compare Text

Imports System.Text.RegularExpressions
Imports DataAccessLayer
Imports Telerik.WinControls

Partial Public Class frmCreditCardInfoPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Set by the constructor; CreditCardInfoFill does nothing while this is blank.
    ''' </summary>
    Public PerquisiteName As String = ""
    ''' <summary>
    ''' Every TextChanged handler here exits while this is False, so text set before it turns True
    ''' is shown without any recalculation or write-back.
    ''' </summary>
    Dim IsFormLoaded As Boolean = False
    ''' <summary>
    ''' Read once from settings when the form instance is created, before the constructor body runs.
    ''' </summary>
    Dim empid As String = My.Settings.G_DeducteeID
    Dim SalaryObject As New DataAccessLayer.ClsDLSalaryDetails(empid, gCurrentFinyear, False)
    Dim ParentRefID As String = ""

    ''' <summary>
    ''' Field initializers run before the constructor body, so this first object is built with an
    ''' empty ParentRefID and an empty PerquisiteName. CreditCardInfoFill replaces it with one built
    ''' from the values the constructor stored.
    ''' </summary>
    Dim CreditCardInfoPerquisiteDetails As New DataAccessLayer.ClsClientCreditCardInfoPerquisiteDetails2021(ParentRefID, My.Settings.gCurrentUserID, PerquisiteName, False)
    Dim PerquisiteCalculation As New ClsSalaryCalculation.Perquisites
    ''' <summary>
    ''' The upper bound of 11 gives twelve slots, indices 0 to 11, the same count as the monthly
    ''' rows.
    ''' </summary>
    Dim ErrProv(11) As System.Windows.Forms.ErrorProvider
    ''' <summary>
    ''' Name of the control whose value Enter copies downward; while it is empty, Enter does nothing
    ''' but Escape still closes the form.
    ''' </summary>
    Dim SelectedTextBox As String = ""

    Private Sub frmCreditCardInfoPerquisite_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If

        ' Copies the selected box's value into every later-numbered, enabled box of the same kind
        ' in Panel1. For example, with "500" in txtAmountSpent3, boxes txtAmountSpent4 through
        ' txtAmountSpent12 all receive 500.
        If e.KeyCode = Keys.Enter And SelectedTextBox <> "" Then
            Dim FoundTextBox As Control = Nothing
            Dim gResults
            Dim gTextBox As Double
            '================================= Getting RadTextbox control from panel
            gResults = Me.Controls.Find(SelectedTextBox, True)
            If gResults.Length = 1 Then
                FoundTextBox = gResults(0)
            Else
                'TextBox not found!
            End If
            ' The copy happens only while the found control or one of its children has focus, so
            ' Enter pressed elsewhere changes nothing.
            If Not FoundTextBox.ContainsFocus Then Exit Sub
            ' Text goes through CheckNumericValue, so text that is not numeric copies as 0. A
            ' drop-down copies its SelectedIndex, and a checkbox copies Checked converted to
            ' Double.
            gTextBox = CheckNumericValue(FoundTextBox.Text)
            If TypeOf FoundTextBox Is Telerik.WinControls.UI.RadTextBox Then
                gTextBox = CheckNumericValue(CType(FoundTextBox, Telerik.WinControls.UI.RadTextBox).Text)
            ElseIf TypeOf FoundTextBox Is Telerik.WinControls.UI.RadDropDownList Then
                gTextBox = (CType(FoundTextBox, Telerik.WinControls.UI.RadDropDownList).SelectedIndex)
            ElseIf TypeOf FoundTextBox Is System.Windows.Forms.CheckBox Then
                gTextBox = (CType(FoundTextBox, CheckBox).Checked)
            End If
            '================================= End of Getting RadTextbox from panel
            Dim WhereAmI As String = ""
            ' The first run of digits is the row number and the rest is the kind:
            ' "txtAmountSpent3" gives 3 and "txtAmountSpent". The selected name must contain
            ' digits for this Integer conversion.
            Dim IndexOfSeletedTextBox As Integer = Regex.Match(SelectedTextBox, "\d+").Value
            Dim TextNameOnlySelected As String = Regex.Replace(SelectedTextBox, "\d+", "")
            ' Only the direct children of Panel1 are scanned, although Find above also looks
            ' inside nested containers.
            For Each ctl As Control In Panel1.Controls
                WhereAmI = Regex.Replace(ctl.Name, "\d+", "")
                ' Lowercasing both sides makes the kind match ignore case.
                If WhereAmI.ToLower = TextNameOnlySelected.ToLower Then
                    ' Only strictly higher numbers are written, so the source box and the rows
                    ' above it keep their values.
                    If CInt(Regex.Match(ctl.Name, "\d+").Value) > IndexOfSeletedTextBox Then
                        If ctl.Enabled Then '*** ONLY IF ENABLED
                            If TypeOf ctl Is Telerik.WinControls.UI.RadTextBox Then
                                ' Setting Text raises that box's TextChanged, so a row handler
                                ' such as txtSalary4_TextChanged recalculates that row once
                                ' IsFormLoaded is True.
                                ctl.Text = gTextBox
                            ElseIf TypeOf ctl Is Telerik.WinControls.UI.RadDropDownList Then
                                CType(ctl, Telerik.WinControls.UI.RadDropDownList).SelectedIndex = gTextBox
                            ElseIf TypeOf FoundTextBox Is System.Windows.Forms.CheckBox Then
                                ' Any nonzero copied value checks the box, and zero clears it.
                                CType(ctl, CheckBox).Checked = gTextBox <> 0
                            End If
                        End If
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Only stores the identifiers and shows the name; the boxes stay empty until
    ''' CreditCardInfoFill is called.
    ''' </summary>
    Public Sub New(PerquisiteNameProvider As String, SelectedParentRefID As String)

        ' This call is required by the designer.
        Me.InitializeComponent()
        Me.ParentRefID = SelectedParentRefID
        PerquisiteName = PerquisiteNameProvider
        Me.NameOfPerquisitetxt.Text = PerquisiteNameProvider
    End Sub

    Public Function CheckNumericValue(strValue) As Double
        ' IIf evaluates both branches, and the result converts to Double: "12.5" gives 12.5, while
        ' "", "abc" or Nothing give 0.
        Return IIf(IsNumeric(strValue), strValue, 0)
    End Function
    ''' <summary>
    ''' Under Option Compare Text the Action check ignores case; any other string leaves the box as
    ''' it is. DoEvents lets the enable state and colour repaint at once.
    ''' </summary>
    Public Sub EnableDisableControl(ByVal obj As Telerik.WinControls.UI.RadTextBox, ByVal Action As String)
        If Action = "Enabled" Then
            obj.Enabled = True
            obj.BackColor = Color.White
        ElseIf Action = "Disabled" Then
            obj.Enabled = False
            obj.BackColor = Color.LightGray
        End If
        Application.DoEvents()
    End Sub
    Public Sub CreditCardInfoFill()
        ' A name that is empty or only spaces leaves every box untouched.
        If PerquisiteName.Trim = "" Then Exit Sub
        ' Rebuilt here with the constructor's ParentRefID and PerquisiteName, and the TextChanged
        ' handlers then write into this new object.
        CreditCardInfoPerquisiteDetails = New DataAccessLayer.ClsClientCreditCardInfoPerquisiteDetails2021(ParentRefID, My.Settings.gCurrentUserID, PerquisiteName, False)
        ' Row n reads monthly index n - 1. If IsFormLoaded is already True, each assignment fires
        ' that row's handler, which writes the value back and recalculates; otherwise the stored
        ' values are shown as they are.
        txtAmountSpent1.Text = CreditCardInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(0)
        txtSalary1.Text = CreditCardInfoPerquisiteDetails.MonthlyAmountSpentForOfficialUse(0)
        txtAmoRec1.Text = CreditCardInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(0)
        txtTP1.Text = CreditCardInfoPerquisiteDetails.MonthlyPerquisiteValue(0)

        txtAmountSpent2.Text = CreditCardInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(1)
        txtSalary2.Text = CreditCardInfoPerquisiteDetails.MonthlyAmountSpentForOfficialUse(1)
        txtAmoRec2.Text = CreditCardInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(1)
        txtTP2.Text = CreditCardInfoPerquisiteDetails.MonthlyPerquisiteValue(1)

        txtAmountSpent3.Text = CreditCardInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(2)
        txtSalary3.Text = CreditCardInfoPerquisiteDetails.MonthlyAmountSpentForOfficialUse(2)
        txtAmoRec3.Text = CreditCardInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(2)
        txtTP3.Text = CreditCardInfoPerquisiteDetails.MonthlyPerquisiteValue(2)

        txtAmountSpent4.Text = CreditCardInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(3)
        txtSalary4.Text = CreditCardInfoPerquisiteDetails.MonthlyAmountSpentForOfficialUse(3)
        txtAmoRec4.Text = CreditCardInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(3)
        txtTP4.Text = CreditCardInfoPerquisiteDetails.MonthlyPerquisiteValue(3)

        txtAmountSpent5.Text = CreditCardInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(4)
        txtSalary5.Text = CreditCardInfoPerquisiteDetails.MonthlyAmountSpentForOfficialUse(4)
        txtAmoRec5.Text = CreditCardInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(4)
        txtTP5.Text = CreditCardInfoPerquisiteDetails.MonthlyPerquisiteValue(4)

        txtAmountSpent6.Text = CreditCardInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(5)
        txtSalary6.Text = CreditCardInfoPerquisiteDetails.MonthlyAmountSpentForOfficialUse(5)
        txtAmoRec6.Text = CreditCardInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(5)
        txtTP6.Text = CreditCardInfoPerquisiteDetails.MonthlyPerquisiteValue(5)

        txtAmountSpent7.Text = CreditCardInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(6)
        txtSalary7.Text = CreditCardInfoPerquisiteDetails.MonthlyAmountSpentForOfficialUse(6)
        txtAmoRec7.Text = CreditCardInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(6)
        txtTP7.Text = CreditCardInfoPerquisiteDetails.MonthlyPerquisiteValue(6)

        txtAmountSpent8.Text = CreditCardInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(7)
        txtSalary8.Text = CreditCardInfoPerquisiteDetails.MonthlyAmountSpentForOfficialUse(7)
        txtAmoRec8.Text = CreditCardInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(7)
        txtTP8.Text = CreditCardInfoPerquisiteDetails.MonthlyPerquisiteValue(7)

        txtAmountSpent9.Text = CreditCardInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(8)
        txtSalary9.Text = CreditCardInfoPerquisiteDetails.MonthlyAmountSpentForOfficialUse(8)
        txtAmoRec9.Text = CreditCardInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(8)
        txtTP9.Text = CreditCardInfoPerquisiteDetails.MonthlyPerquisiteValue(8)

        txtAmountSpent10.Text = CreditCardInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(9)
        txtSalary10.Text = CreditCardInfoPerquisiteDetails.MonthlyAmountSpentForOfficialUse(9)
        txtAmoRec10.Text = CreditCardInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(9)
        txtTP10.Text = CreditCardInfoPerquisiteDetails.MonthlyPerquisiteValue(9)

        txtAmountSpent11.Text = CreditCardInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(10)
        txtSalary11.Text = CreditCardInfoPerquisiteDetails.MonthlyAmountSpentForOfficialUse(10)
        txtAmoRec11.Text = CreditCardInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(10)
        txtTP11.Text = CreditCardInfoPerquisiteDetails.MonthlyPerquisiteValue(10)

        txtAmountSpent12.Text = CreditCardInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(11)
        txtSalary12.Text = CreditCardInfoPerquisiteDetails.MonthlyAmountSpentForOfficialUse(11)
        txtAmoRec12.Text = CreditCardInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(11)
        txtTP12.Text = CreditCardInfoPerquisiteDetails.MonthlyPerquisiteValue(11)
        ' Totals are refreshed once, after all twelve rows are filled.
        CreditCardInfoSumFunc()
    End Sub

    ''' <summary>
    ''' Handles all four boxes of row 1 and keeps monthly index 0 of the details object in step with
    ''' them.
    ''' </summary>
    Private Sub txtSalary1_TextChanged(sender As Object, e As EventArgs) Handles txtSalary1.TextChanged, txtTP1.TextChanged, txtAmoRec1.TextChanged, txtAmountSpent1.TextChanged
        ' Fills and Enter copies made before the form is marked loaded skip the cleanup, the
        ' write-back and the recalculation.
        If IsFormLoaded = False Then Exit Sub
        ' This strips lowercase letters and every run of non-word characters but the point, so "1,250" becomes
        ' "1250". Anything left that is not numeric becomes 0. The computed txtTP1 is not cleaned.
        If sender.name.ToString.Contains("txtTP") = False AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
        ' When the cleanup changes sender.Text, the assignment re-enters this handler with numeric
        ' text. For example, "Rs. 500" loses the "s" and the space, leaves "R.500", which is not
        ' numeric, and becomes 0. The three inputs are stored before the taxable amount is
        ' computed.
        CreditCardInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(0) = CheckNumericValue(txtAmountSpent1.Text)
        CreditCardInfoPerquisiteDetails.MonthlyAmountSpentForOfficialUse(0) = CheckNumericValue(txtSalary1.Text)
        CreditCardInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(0) = CheckNumericValue(txtAmoRec1.Text)
        Dim ResultPerquisites As New ClsSalaryCalculation.Perquisites.PerquisiteResults
        ' Each box is re-read through CheckNumericValue, so a blank input counts as 0 in the
        ' calculation.
        ResultPerquisites = PerquisiteCalculation.CalculateCreditCardPerquisite(CheckNumericValue(txtAmountSpent1.Text), CheckNumericValue(txtSalary1.Text), CheckNumericValue(txtAmoRec1.Text))
        ' When the taxable amount changes, writing txtTP1 raises its TextChanged and re-enters
        ' this handler. That pass skips the cleanup because the name contains "txtTP" and
        ' recomputes from the same inputs.
        txtTP1.Text = ResultPerquisites.TaxableAmount
        ' The stored value is read back from the box text, so it matches what is displayed.
        CreditCardInfoPerquisiteDetails.MonthlyPerquisiteValue(0) = CheckNumericValue(txtTP1.Text)
        CreditCardInfoSumFunc()
    End Sub
    ''' <summary>
    ''' Same steps as row 1, for the row 2 boxes and monthly index 1.
    ''' </summary>
    Private Sub txtSalary2_TextChanged(sender As Object, e As EventArgs) Handles txtSalary2.TextChanged, txtTP2.TextChanged, txtAmoRec2.TextChanged, txtAmountSpent2.TextChanged
        If IsFormLoaded = False Then Exit Sub
        If sender.name.ToString.Contains("txtTP") = False AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
        CreditCardInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(1) = CheckNumericValue(txtAmountSpent2.Text)
        CreditCardInfoPerquisiteDetails.MonthlyAmountSpentForOfficialUse(1) = CheckNumericValue(txtSalary2.Text)
        CreditCardInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(1) = CheckNumericValue(txtAmoRec2.Text)
        Dim ResultPerquisites As New ClsSalaryCalculation.Perquisites.PerquisiteResults
        ResultPerquisites = PerquisiteCalculation.CalculateCreditCardPerquisite(CheckNumericValue(txtAmountSpent2.Text), CheckNumericValue(txtSalary2.Text), CheckNumericValue(txtAmoRec2.Text))
        txtTP2.Text = ResultPerquisites.TaxableAmount
        CreditCardInfoPerquisiteDetails.MonthlyPerquisiteValue(1) = CheckNumericValue(txtTP2.Text)
        CreditCardInfoSumFunc()
    End Sub
    ''' <summary>
    ''' Same steps as row 1, for the row 3 boxes and monthly index 2.
    ''' </summary>
    Private Sub txtSalary3_TextChanged(sender As Object, e As EventArgs) Handles txtSalary3.TextChanged, txtTP3.TextChanged, txtAmoRec3.TextChanged, txtAmountSpent3.TextChanged
        If IsFormLoaded = False Then Exit Sub
        If sender.name.ToString.Contains("txtTP") = False AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
        CreditCardInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(2) = CheckNumericValue(txtAmountSpent3.Text)
        CreditCardInfoPerquisiteDetails.MonthlyAmountSpentForOfficialUse(2) = CheckNumericValue(txtSalary3.Text)
        CreditCardInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(2) = CheckNumericValue(txtAmoRec3.Text)
        Dim ResultPerquisites As New ClsSalaryCalculation.Perquisites.PerquisiteResults
        ResultPerquisites = PerquisiteCalculation.CalculateCreditCardPerquisite(CheckNumericValue(txtAmountSpent3.Text), CheckNumericValue(txtSalary3.Text), CheckNumericValue(txtAmoRec3.Text))
        txtTP3.Text = ResultPerquisites.TaxableAmount
        CreditCardInfoPerquisiteDetails.MonthlyPerquisiteValue(2) = CheckNumericValue(txtTP3.Text)
        CreditCardInfoSumFunc()
    End Sub

    ''' <summary>
    ''' Same steps as row 1, for the row 4 boxes and monthly index 3.
    ''' </summary>
    Private Sub txtSalary4_TextChanged(sender As Object, e As EventArgs) Handles txtSalary4.TextChanged, txtTP4.TextChanged, txtAmoRec4.TextChanged, txtAmountSpent4.TextChanged
        If IsFormLoaded = False Then Exit Sub
        If sender.name.ToString.Contains("txtTP") = False AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
        CreditCardInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(3) = CheckNumericValue(txtAmountSpent4.Text)
        CreditCardInfoPerquisiteDetails.MonthlyAmountSpentForOfficialUse(3) = CheckNumericValue(txtSalary4.Text)
        CreditCardInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(3) = CheckNumericValue(txtAmoRec4.Text)
        Dim ResultPerquisites As New ClsSalaryCalculation.Perquisites.PerquisiteResults
        ResultPerquisites = PerquisiteCalculation.CalculateCreditCardPerquisite(CheckNumericValue(txtAmountSpent4.Text), CheckNumericValue(txtSalary4.Text), CheckNumericValue(txtAmoRec4.Text))
        txtTP4.Text = ResultPerquisites.TaxableAmount
        CreditCardInfoPerquisiteDetails.MonthlyPerquisiteValue(3) = CheckNumericValue(txtTP4.Text)
        CreditCardInfoSumFunc()
    End Sub

    ''' <summary>
    ''' Same steps as row 1, for the row 5 boxes and monthly index 4; the taxable box txtTP5 is
    ''' excluded from cleanup as in the other rows.
    ''' </summary>
    Private Sub txtSalary5_TextChanged(sender As Object, e As EventArgs) Handles txtSalary5.TextChanged, txtTP5.TextChanged, txtAmoRec5.TextChanged, txtAmountSpent5.TextChanged
        If IsFormLoaded = False Then Exit Sub
        If sender.name.ToString.Contains("txtTP") = False AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
        CreditCardInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(4) = CheckNumericValue(txtAmountSpent5.Text)
        CreditCardInfoPerquisiteDetails.MonthlyAmountSpentForOfficialUse(4) = CheckNumericValue(txtSalary5.Text)
        CreditCardInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(4) = CheckNumericValue(txtAmoRec5.Text)
        Dim ResultPerquisites As New ClsSalaryCalculation.Perquisites.PerquisiteResults
        ResultPerquisites = PerquisiteCalculation.CalculateCreditCardPerquisite(CheckNumericValue(txtAmountSpent5.Text), CheckNumericValue(txtSalary5.Text), CheckNumericValue(txtAmoRec5.Text))
        txtTP5.Text = ResultPerquisites.TaxableAmount
        CreditCardInfoPerquisiteDetails.MonthlyPerquisiteValue(4) = CheckNumericValue(txtTP5.Text)
        CreditCardInfoSumFunc()
    End Sub

End Class

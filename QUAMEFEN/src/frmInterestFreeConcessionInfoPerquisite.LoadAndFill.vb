' Loads and edits twelve monthly rows of interest-free or concessional loan perquisite data. The
' constructor stores the parent record ID. Load then picks the loan-type radio from the database
' and calls FreeTransportInfoFill, which builds the details object and copies its month arrays
' (indices 0 to 11) into the boxes numbered 1 to 12. That copy runs while IsFormLoaded is False,
' so the change handler stays idle. After that, edits to month 1 recompute its values and write
' them back into index 0 of the same details object, and Enter in a focused month box copies its
' value to the later months of the same column.
Option Compare Text
Partial Public Class frmInterestFreeConcessionInfoPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Friend so the caller can set it after New; Load shows it in NameOfPerquisitetxt and
    ''' FreeTransportInfoFill passes it to the details object.
    ''' </summary>
    Friend PerquisiteName As String = ""
    ''' <summary>
    ''' Set by the constructor; it keys both the Type lookup in Load and the details object built in
    ''' FreeTransportInfoFill.
    ''' </summary>
    Friend ParentRefID As String = ""
    ''' <summary>
    ''' False while the boxes are being filled, which makes the month-1 TextChanged handler exit at
    ''' once so loaded values are neither recalculated nor written back.
    ''' </summary>
    Private IsFormLoaded As Boolean = False
    Dim empid As String = My.Settings.G_DeducteeID
    Dim SalaryObject As New DataAccessLayer.ClsDLSalaryDetails(empid, gCurrentFinyear, False)
    ''' <summary>
    ''' Field initializers run before the constructor body, so this instance is built with an empty
    ''' ParentRefID and PerquisiteName; FreeTransportInfoFill replaces it with one built from the
    ''' real values.
    ''' </summary>
    Dim LoanFreeConcessionInfoPerquisiteDetails As New DataAccessLayer.ClsClientLoanFreeConcessionInfoPerquisiteDetails2021(ParentRefID, My.Settings.gCurrentUserID, PerquisiteName, False)
    ''' <summary>
    ''' One-slot array; AddErrorProvider1 fills index 0 for the name box, and KeyDown clears it on
    ''' every key.
    ''' </summary>
    Dim ErrProv(0) As ErrorProvider
    ''' <summary>
    ''' Name of the last focused month box; KeyDown takes its text prefix as the column and its
    ''' digits as the month to copy from.
    ''' </summary>
    Dim SelectedTextBox As String = ""
    ''' <summary>
    ''' True while a month-1 recalculation writes txtMonInt1, so the nested TextChanged that write
    ''' raises skips the subtraction that would overwrite txtTP1; each run of the handler resets it
    ''' to False at its end.
    ''' </summary>
    Dim Calculating As Boolean = False
    Dim IsRadioCanceled As Boolean = False

    Private Sub frmLoanFreeConcessionInfoPerquisite_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        GlobalRevisedFunction.ChangeBackGroundImage(Me)

        ' KeyPreview lets the form's KeyDown see Escape and Enter before the focused box does.
        Me.KeyPreview = True
        ' Single quotes are doubled so an ID containing one stays inside the SQL literal.
        Dim ParentRefTypeD As String = DataAccessLayer.ClsDLDataManager.GetScalarValue("SELECT [Type] FROM PerquisiteInterestFreeConcessionalLoan WHERE ID='" & Replace(ParentRefID, "'", "''") & "'")
        ' A Type of 1 selects the other-loan option; any other value selects medical loan,
        ' including a missing or non-numeric one, which CheckNumericValue turns into 0.
        If CheckNumericValue(ParentRefTypeD) = 1 Then
            AnyOtherLoanRadio.Checked = True
        Else
            MedicalLoanRadio.Checked = True
        End If
        NameOfPerquisitetxt.Text = PerquisiteName
        modCommon.AddErrorProvider1(NameOfPerquisitetxt, ErrProv, 0)
        ' Filling with IsFormLoaded False keeps the TextChanged handler from acting on the loaded
        ' values.
        IsFormLoaded = False
        FreeTransportInfoFill()
        IsFormLoaded = True
    End Sub

    Private Sub frmLoanFreeConcessionInfoPerquisite_GotFocus(ByVal sender As Object, e As EventArgs) Handles _
        txtMaxMonOut1.GotFocus, txtMaxMonOut10.GotFocus, txtMaxMonOut11.GotFocus, txtMaxMonOut12.GotFocus,
        txtMaxMonOut2.GotFocus, txtMaxMonOut3.GotFocus, txtMaxMonOut4.GotFocus, txtMaxMonOut5.GotFocus,
         txtMaxMonOut6.GotFocus, txtMaxMonOut7.GotFocus, txtMaxMonOut8.GotFocus, txtMaxMonOut9.GotFocus, txtMonInt1.GotFocus,
         txtMonInt10.GotFocus, txtMonInt11.GotFocus, txtMonInt12.GotFocus, txtMonInt2.GotFocus, txtMonInt3.GotFocus, txtMonInt4.GotFocus,
         txtMonInt5.GotFocus, txtMonInt6.GotFocus, txtMonInt7.GotFocus, txtMonInt8.GotFocus, txtMonInt9.GotFocus,
         txtAmoRec1.GotFocus, txtAmoRec10.GotFocus, txtAmoRec11.GotFocus, txtAmoRec12.GotFocus, txtAmoRec2.GotFocus, txtAmoRec3.GotFocus, txtAmoRec4.GotFocus, txtAmoRec5.GotFocus,
         txtAmoRec6.GotFocus, txtAmoRec7.GotFocus, txtAmoRec8.GotFocus, txtAmoRec9.GotFocus, txtTP1.GotFocus, txtTP10.GotFocus, txtTP11.GotFocus, txtTP12.GotFocus, txtTP2.GotFocus,
         txtTP3.GotFocus, txtTP4.GotFocus, txtTP5.GotFocus, txtTP6.GotFocus, txtTP7.GotFocus, txtTP8.GotFocus, txtTP9.GotFocus
        ' Only the 48 month boxes are wired here, so the Enter fill-down works only after one of
        ' them has had focus.
        SelectedTextBox = sender.name
    End Sub
    Private Sub frmLoanFreeConcessionInfoPerquisite_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ClearError(ErrProv)
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        If e.KeyCode = Keys.Enter And SelectedTextBox <> "" Then
            Dim dCurrValue As Control = Nothing
            ' Searches child containers too; a name that matches no control, or more than one,
            ' leaves dCurrValue as Nothing.
            Dim ctrls = Me.Controls.Find(SelectedTextBox, True)
            If ctrls.Length = 1 Then
                dCurrValue = ctrls(0)
            End If
            ' Enter is ignored once focus has left the remembered box.
            If Not dCurrValue.ContainsFocus Then Exit Sub
            Dim dCurrText As Double = CheckNumericValue(dCurrValue.Text)
            If TypeOf dCurrValue Is Telerik.WinControls.UI.RadTextBox Then
                dCurrText = CheckNumericValue(DirectCast(dCurrValue, Telerik.WinControls.UI.RadTextBox).Text)
            ElseIf TypeOf dCurrValue Is Telerik.WinControls.UI.RadDropDownList Then
                dCurrText = DirectCast(dCurrValue, Telerik.WinControls.UI.RadDropDownList).SelectedIndex
            ElseIf TypeOf dCurrValue Is CheckBox Then
                dCurrText = CInt(DirectCast(dCurrValue, CheckBox).Checked)
            End If
            Dim dControlNames As String = ""
            ' Splits the name into its month number and its column prefix, e.g. "txtMonInt3" gives
            ' 3 and "txtMonInt".
            Dim iCurrPrefix As Integer = System.Text.RegularExpressions.Regex.Match(SelectedTextBox, "\d+").Value
            Dim sCurrText As String = System.Text.RegularExpressions.Regex.Replace(SelectedTextBox, "\d+", "")
            ' Fill-down: every enabled control in Panel3 with the same prefix (compared
            ' case-insensitively) and a higher number gets the value, so Enter in txtMonInt3
            ' holding 500 sets txtMonInt4 through txtMonInt12 to 500.
            For Each obj As Control In Panel3.Controls
                dControlNames = System.Text.RegularExpressions.Regex.Replace(obj.Name, "\d+", "")
                If dControlNames.ToLower = sCurrText.ToLower Then
                    If CInt(System.Text.RegularExpressions.Regex.Match(obj.Name, "\d+").Value) > iCurrPrefix Then
                        If obj.Enabled = True Then
                            If TypeOf obj Is Telerik.WinControls.UI.RadTextBox Then
                                obj.Text = dCurrText
                            ElseIf TypeOf obj Is Telerik.WinControls.UI.RadDropDownList Then
                                DirectCast(obj, Telerik.WinControls.UI.RadDropDownList).SelectedIndex = dCurrText
                            ElseIf TypeOf dCurrValue Is CheckBox Then
                                DirectCast(obj, CheckBox).Checked = dCurrText
                            End If
                        End If
                    End If
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' The argument is stored as ParentRefID; PerquisiteName is still empty at this point, so Load
    ''' fills the name box again.
    ''' </summary>
    Public Sub New(ByVal PerquisiteNameProvider As String)
        MyBase.New()

        ' This call is required by the designer.
        InitializeComponent()
        ParentRefID = PerquisiteNameProvider

        NameOfPerquisitetxt.Text = PerquisiteName
    End Sub
    ''' <summary>
    ''' Returns the value itself when IsNumeric accepts it and 0 otherwise, e.g. "12.5" gives 12.5
    ''' while "" or "abc" gives 0.
    ''' </summary>
    Public Function CheckNumericValue(strValue As Object) As Double
        Return IIf(IsNumeric(strValue), strValue, 0)
    End Function
    ''' <summary>
    ''' Blank input becomes 0 and a trailing dot is completed, so "12." returns 12.0; values outside
    ''' 0 to 100 are also returned through CDec, e.g. "150" gives 150, and text that CSng cannot
    ''' parse throws.
    ''' </summary>
    Public Function CheckPercentValue(ByVal sInput As Object) As Decimal
        If sInput.ToString.Trim = "" Then sInput = 0
        If sInput.ToString.EndsWith(".") Then sInput = sInput & "0"
        If CSng(sInput) <= 100 And CSng(sInput) >= 0 Then
            sInput = CDec(sInput)
        End If
        Return CDec(sInput)
    End Function
    ''' <summary>
    ''' Only the exact strings "Enabled" and "Disabled" have any effect; DoEvents lets the colour
    ''' change paint at once.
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

    Public Sub FreeTransportInfoFill()
        ' Rebuilt here so it uses the ParentRefID and PerquisiteName current at fill time rather
        ' than the empty values from field initialization.
        LoanFreeConcessionInfoPerquisiteDetails = New DataAccessLayer.ClsClientLoanFreeConcessionInfoPerquisiteDetails2021(ParentRefID, My.Settings.gCurrentUserID, PerquisiteName, False)
        ' Any nonzero flag checks the box.
        UncoveredLoanCheckBox1.Checked = IIf(LoanFreeConcessionInfoPerquisiteDetails.IsMedicalLoanCheckedId(0) = 0, False, True)
        txtSBIInterestRate.Text = LoanFreeConcessionInfoPerquisiteDetails.InterestRateSbi(0)
        txtInterestRecovered.Text = LoanFreeConcessionInfoPerquisiteDetails.InterestRateEmployee(0)

        ' Array index i feeds the boxes numbered i+1, so index 0 is month 1 and index 11 is month
        ' 12.
        txtMaxMonOut1.Text = LoanFreeConcessionInfoPerquisiteDetails.MonthlyMaxMonthlyOutstanding(0)
        txtMonInt1.Text = LoanFreeConcessionInfoPerquisiteDetails.MonthlyMonthlyInterest(0)
        txtAmoRec1.Text = LoanFreeConcessionInfoPerquisiteDetails.MonthlyInterestRecovered(0)
        txtTP1.Text = LoanFreeConcessionInfoPerquisiteDetails.MonthlyPerquisiteValue(0)
        txtMaxMonOut2.Text = LoanFreeConcessionInfoPerquisiteDetails.MonthlyMaxMonthlyOutstanding(1)
        txtMonInt2.Text = LoanFreeConcessionInfoPerquisiteDetails.MonthlyMonthlyInterest(1)
        txtAmoRec2.Text = LoanFreeConcessionInfoPerquisiteDetails.MonthlyInterestRecovered(1)
        txtTP2.Text = LoanFreeConcessionInfoPerquisiteDetails.MonthlyPerquisiteValue(1)
        txtMaxMonOut3.Text = LoanFreeConcessionInfoPerquisiteDetails.MonthlyMaxMonthlyOutstanding(2)
        txtMonInt3.Text = LoanFreeConcessionInfoPerquisiteDetails.MonthlyMonthlyInterest(2)
        txtAmoRec3.Text = LoanFreeConcessionInfoPerquisiteDetails.MonthlyInterestRecovered(2)
        txtTP3.Text = LoanFreeConcessionInfoPerquisiteDetails.MonthlyPerquisiteValue(2)
        txtMaxMonOut4.Text = LoanFreeConcessionInfoPerquisiteDetails.MonthlyMaxMonthlyOutstanding(3)
        txtMonInt4.Text = LoanFreeConcessionInfoPerquisiteDetails.MonthlyMonthlyInterest(3)
        txtAmoRec4.Text = LoanFreeConcessionInfoPerquisiteDetails.MonthlyInterestRecovered(3)
        txtTP4.Text = LoanFreeConcessionInfoPerquisiteDetails.MonthlyPerquisiteValue(3)
        txtMaxMonOut5.Text = LoanFreeConcessionInfoPerquisiteDetails.MonthlyMaxMonthlyOutstanding(4)
        txtMonInt5.Text = LoanFreeConcessionInfoPerquisiteDetails.MonthlyMonthlyInterest(4)
        txtAmoRec5.Text = LoanFreeConcessionInfoPerquisiteDetails.MonthlyInterestRecovered(4)
        txtTP5.Text = LoanFreeConcessionInfoPerquisiteDetails.MonthlyPerquisiteValue(4)
        txtMaxMonOut6.Text = LoanFreeConcessionInfoPerquisiteDetails.MonthlyMaxMonthlyOutstanding(5)
        txtMonInt6.Text = LoanFreeConcessionInfoPerquisiteDetails.MonthlyMonthlyInterest(5)
        txtAmoRec6.Text = LoanFreeConcessionInfoPerquisiteDetails.MonthlyInterestRecovered(5)
        txtTP6.Text = LoanFreeConcessionInfoPerquisiteDetails.MonthlyPerquisiteValue(5)
        txtMaxMonOut7.Text = LoanFreeConcessionInfoPerquisiteDetails.MonthlyMaxMonthlyOutstanding(6)
        txtMonInt7.Text = LoanFreeConcessionInfoPerquisiteDetails.MonthlyMonthlyInterest(6)
        txtAmoRec7.Text = LoanFreeConcessionInfoPerquisiteDetails.MonthlyInterestRecovered(6)
        txtTP7.Text = LoanFreeConcessionInfoPerquisiteDetails.MonthlyPerquisiteValue(6)
        txtMaxMonOut8.Text = LoanFreeConcessionInfoPerquisiteDetails.MonthlyMaxMonthlyOutstanding(7)
        txtMonInt8.Text = LoanFreeConcessionInfoPerquisiteDetails.MonthlyMonthlyInterest(7)
        txtAmoRec8.Text = LoanFreeConcessionInfoPerquisiteDetails.MonthlyInterestRecovered(7)
        txtTP8.Text = LoanFreeConcessionInfoPerquisiteDetails.MonthlyPerquisiteValue(7)
        txtMaxMonOut9.Text = LoanFreeConcessionInfoPerquisiteDetails.MonthlyMaxMonthlyOutstanding(8)
        txtMonInt9.Text = LoanFreeConcessionInfoPerquisiteDetails.MonthlyMonthlyInterest(8)
        txtAmoRec9.Text = LoanFreeConcessionInfoPerquisiteDetails.MonthlyInterestRecovered(8)
        txtTP9.Text = LoanFreeConcessionInfoPerquisiteDetails.MonthlyPerquisiteValue(8)
        txtMaxMonOut10.Text = LoanFreeConcessionInfoPerquisiteDetails.MonthlyMaxMonthlyOutstanding(9)
        txtMonInt10.Text = LoanFreeConcessionInfoPerquisiteDetails.MonthlyMonthlyInterest(9)
        txtAmoRec10.Text = LoanFreeConcessionInfoPerquisiteDetails.MonthlyInterestRecovered(9)
        txtTP10.Text = LoanFreeConcessionInfoPerquisiteDetails.MonthlyPerquisiteValue(9)
        txtMaxMonOut11.Text = LoanFreeConcessionInfoPerquisiteDetails.MonthlyMaxMonthlyOutstanding(10)
        txtMonInt11.Text = LoanFreeConcessionInfoPerquisiteDetails.MonthlyMonthlyInterest(10)
        txtAmoRec11.Text = LoanFreeConcessionInfoPerquisiteDetails.MonthlyInterestRecovered(10)
        txtTP11.Text = LoanFreeConcessionInfoPerquisiteDetails.MonthlyPerquisiteValue(10)
        txtMaxMonOut12.Text = LoanFreeConcessionInfoPerquisiteDetails.MonthlyMaxMonthlyOutstanding(11)
        txtMonInt12.Text = LoanFreeConcessionInfoPerquisiteDetails.MonthlyMonthlyInterest(11)
        txtAmoRec12.Text = LoanFreeConcessionInfoPerquisiteDetails.MonthlyInterestRecovered(11)
        txtTP12.Text = LoanFreeConcessionInfoPerquisiteDetails.MonthlyPerquisiteValue(11)

        ' Totals are refreshed once, after all twelve rows are loaded.
        ConcessionalLoanSumFunc()
    End Sub
    ''' <summary>
    ''' Handles month 1 only; a change to any of its three boxes updates index 0 of the details
    ''' arrays.
    ''' </summary>
    Private Sub txtMonInt1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMonInt1.TextChanged, txtAmoRec1.TextChanged, txtMaxMonOut1.TextChanged
        If IsFormLoaded = False Then Exit Sub
        ' Writing "0" raises TextChanged again, and that nested run completes its own work before
        ' this one continues.
        If sender.Text = "" Then
            sender.Text = "0"
        End If
        ' Strips runs of letters that follow a character other than @ or a dot, e.g. "12abc"
        ' becomes "12"; a letter at the very start is kept because the look-behind needs a
        ' preceding character.
        sender.Text = System.Text.RegularExpressions.Regex.Replace(sender.Text, "(?<=[^@\.])[a-z-A-Z]+", "")

        ' Of the three wired boxes, only a change to the maximum outstanding triggers a full
        ' recalculation from the SBI rate, the recovered-interest rate and the outstanding amount.
        If sender.name = "txtMaxMonOut1" Or sender.name = "txtInterestRecovered" Then
            Calculating = True
            Dim tempObject As New DataAccessLayer.ClsSalaryCalculation.Perquisites
            Dim tempPerquisiteInterestFreeConcessionalLoanValuesResults As New DataAccessLayer.ClsSalaryCalculation.Perquisites.PerquisiteInterestFreeConcessionalLoanValuesResults
            tempPerquisiteInterestFreeConcessionalLoanValuesResults = tempObject.CalculateInterestFreePerquisite(txtSBIInterestRate.Text, txtInterestRecovered.Text, CheckNumericValue(txtMaxMonOut1.Text))
            txtMonInt1.Text = tempPerquisiteInterestFreeConcessionalLoanValuesResults.Monthlyinterest
            txtAmoRec1.Text = tempPerquisiteInterestFreeConcessionalLoanValuesResults.Amountrecoveredfromemployee
            txtTP1.Text = tempPerquisiteInterestFreeConcessionalLoanValuesResults.Taxablevalueofperquisite

        Else
            If Calculating = False Then
                ' Otherwise the taxable value is interest minus amount recovered, e.g. 1000 - 400
                ' gives 600; a negative difference is kept as it is.
                txtTP1.Text = CheckNumericValue(txtMonInt1.Text) - CheckNumericValue(txtAmoRec1.Text)
            End If
        End If
        ' Writes back into the same object FreeTransportInfoFill loaded, so its month-1 entries
        ' follow the boxes before the totals are refreshed.
        LoanFreeConcessionInfoPerquisiteDetails.MonthlyMonthlyInterest(0) = CheckNumericValue(txtMonInt1.Text)
        LoanFreeConcessionInfoPerquisiteDetails.MonthlyInterestRecovered(0) = CheckNumericValue(txtAmoRec1.Text)
        LoanFreeConcessionInfoPerquisiteDetails.MonthlyMaxMonthlyOutstanding(0) = CheckNumericValue(txtMaxMonOut1.Text)
        LoanFreeConcessionInfoPerquisiteDetails.MonthlyPerquisiteValue(0) = CheckNumericValue(txtTP1.Text)
        ConcessionalLoanSumFunc()
        Calculating = False
    End Sub
End Class

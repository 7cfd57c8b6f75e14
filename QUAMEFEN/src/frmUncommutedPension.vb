' Form for entering up to twelve rows of uncommuted pension, each row a pension amount and a
' taxable retirement benefit, for the deductee in My.Settings.G_DeducteeID and the current
' financial year. Field initialisers find the salary record and its ParentRefID, and Load copies
' the stored rows into the boxes while IsFormLoaded is False, so the TextChanged handlers stay
' idle during that fill. After load, each edit is cleaned and stored in UncommutedPensionDetails,
' turned into a taxable amount by RetirementBenefits.UncommutedPensionCalculation, and added into
' the two totals. SaveData writes the rows and summary totals back and reloads; reset deletes the
' rows and zeroes the summary.
Option Compare Text

Imports System
Imports DataAccessLayer.ClsSalaryCalculation
Imports System.Text.RegularExpressions

Public Class frmUncommutedPension
    ''' <summary>
    ''' Every TextChanged handler and the save branch check this flag; it stays False while Load
    ''' fills the boxes, so that fill neither runs the calculation nor writes back into
    ''' UncommutedPensionDetails.
    ''' </summary>
    Dim IsFormLoaded As Boolean = False
    ''' <summary>
    ''' Field initialisers run in declaration order, so empid must come before SalaryObject, and
    ''' SalaryObject before ParentRefID and UncommutedPensionDetails, since each one uses the one
    ''' declared before it.
    ''' </summary>
    Dim empid As String = My.Settings.G_DeducteeID
    Dim SalaryObject As New DataAccessLayer.ClsDLSalaryDetails(empid, gCurrentFinyear, False)

    ''' <summary>
    ''' Detail rows point at their summary through ParentRefID, and reset deletes rows by it; the
    ''' summary row itself is found by SalaryObject.Salaryid.
    ''' </summary>
    Public ParentRefID As String = DataAccessLayer.ClsUncommutedPension.GetParentRefIDBySalaryID(SalaryObject.Salaryid)
    ''' <summary>
    ''' Nothing in the form sets this to True; the summary updates in SaveData and reset write
    ''' IsYearly=0 as a literal.
    ''' </summary>
    Dim IsYearly As Boolean = False
    ''' <summary>
    ''' Read and written at indexes 0 to 11, where box n maps to index n-1; UncommutedPension
    ''' replaces this object on load and after each save.
    ''' </summary>
    Public UncommutedPensionDetails As New DataAccessLayer.ClsUncommutedPension(ParentRefID, IsYearly, My.Settings.gCurrentUserID, False)
    ''' <summary>
    ''' Name of the last pension or taxable box that got focus, used by the Enter fill-down in the
    ''' KeyDown handler; it stays empty until such a box is focused.
    ''' </summary>
    Dim SelectedTextBox As String = ""

    Private Sub frmUncommutedPension_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        GlobalRevisedFunction.ChangeBackGroundImage(Me)
        Me.Height = 560
        Me.Width = 753
        ' KeyPreview lets the form's KeyDown handler see Escape and Enter before the focused box
        ' does.
        Me.KeyPreview = True
        ' Cleared before the fill so that the 24 text assignments in UncommutedPension skip the
        ' handlers' calculation; it is set to True only after the fill.
        IsFormLoaded = False
        UncommutedPension(IsYearly)

        IsFormLoaded = True
    End Sub
    ''' <summary>
    ''' All 24 entry boxes share this handler; sender.name is late-bound on Object, which works only
    ''' with Option Strict off.
    ''' </summary>
    Private Sub txtTaxResearch1_GotFocus(sender As Object, e As EventArgs) Handles txtPensionAmount1.GotFocus, txtTaxableRetirementBenefit1.GotFocus, txtPensionAmount2.GotFocus, txtTaxableRetirementBenefit2.GotFocus, txtPensionAmount3.GotFocus, txtTaxableRetirementBenefit3.GotFocus, txtPensionAmount4.GotFocus, txtTaxableRetirementBenefit4.GotFocus, txtPensionAmount5.GotFocus, txtTaxableRetirementBenefit5.GotFocus, txtPensionAmount6.GotFocus, txtTaxableRetirementBenefit6.GotFocus, txtPensionAmount7.GotFocus, txtTaxableRetirementBenefit7.GotFocus, txtPensionAmount8.GotFocus, txtTaxableRetirementBenefit8.GotFocus, txtPensionAmount9.GotFocus, txtTaxableRetirementBenefit9.GotFocus, txtPensionAmount10.GotFocus, txtTaxableRetirementBenefit10.GotFocus, txtPensionAmount11.GotFocus, txtTaxableRetirementBenefit11.GotFocus, txtPensionAmount12.GotFocus, txtTaxableRetirementBenefit12.GotFocus
        SelectedTextBox = sender.name
    End Sub
    ''' <summary>
    ''' Escape closes the form. Enter copies the value of the remembered box down its column; for
    ''' example, Enter in txtPensionAmount3 holding 500 sets txtPensionAmount4 through
    ''' txtPensionAmount12 to 500.
    ''' </summary>
    Private Sub frmTribalScheduledAreaAllowance_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        If e.KeyCode = Keys.Enter And SelectedTextBox <> "" Then
            Dim ctrlname As Control = Nothing
            ' Passing True makes Find search nested containers, so a box inside Panel2 is still
            ' found.
            Dim ctrl = Controls.Find(SelectedTextBox, True)
            If ctrl.Length = 1 Then
                ctrlname = ctrl(0)
            End If
            ' The fill-down runs only while the remembered box still has focus, so pressing Enter
            ' after moving to a button does nothing.
            If Not ctrlname.ContainsFocus Then Exit Sub
            ' Non-numeric text reads as 0, so pressing Enter on text such as "abc" fills zeros
            ' down the column.
            Dim ctrlvalue As Double = CheckNumericValue(ctrlname.Text)
            If TypeOf ctrlname Is Telerik.WinControls.UI.RadTextBox Then ctrlvalue = CheckNumericValue(CType(ctrlname, Telerik.WinControls.UI.RadTextBox).Text)
            If TypeOf ctrlname Is Telerik.WinControls.UI.RadDropDownList Then ctrlvalue = CType(ctrlname, Telerik.WinControls.UI.RadDropDownList).SelectedIndex
            ' VB converts True to -1, so a checked CheckBox gives -1, and assigning that back to
            ' Checked gives True.
            If TypeOf ctrlname Is CheckBox Then ctrlvalue = CType(ctrlname, CheckBox).Checked
            Dim strFldName As String = ""
            ' nameVal is the row number from the first run of digits in the name (12 for
            ' txtPensionAmount12); nameVal1 is the name with its digits removed, which identifies
            ' the column.
            Dim nameVal As Integer = CInt(Regex.Match(SelectedTextBox, "\d+").Value)
            Dim nameVal1 = Regex.Replace(SelectedTextBox, "\d+", "")
            ' Only direct children of Panel2 are scanned, and both names are lower-cased before
            ' comparing. A target gets the value only if its row number is greater and it is
            ' enabled. A changed text raises that box's TextChanged, which recalculates its row
            ' and the totals, so a value copied down the taxable column is replaced by each row's
            ' computed amount.
            For Each ctrl2 As Control In Panel2.Controls
                strFldName = Regex.Replace(ctrl2.Name, "\d+", "")
                If strFldName.ToLower = nameVal1.ToLower Then
                    If CInt(Regex.Match(ctrl2.Name, "\d+").Value) > nameVal Then
                        If ctrl2.Enabled Then
                            If TypeOf ctrl2 Is Telerik.WinControls.UI.RadTextBox Then
                                ' ctrlvalue is a Double, so the box gets its string form, and
                                ' trailing zeros after the decimal point are lost.
                                ctrl2.Text = ctrlvalue
                            ElseIf TypeOf ctrl2 Is Telerik.WinControls.UI.RadDropDownList Then
                                ' The Double is converted implicitly to an Integer index.
                                CType(ctrl2, Telerik.WinControls.UI.RadDropDownList).SelectedIndex = ctrlvalue
                            ElseIf TypeOf ctrlname Is CheckBox Then
                                CType(ctrl2, CheckBox).Checked = ctrlvalue
                            End If
                        End If

                    End If
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' strValue is untyped and accepts any object; IIf evaluates both branches, and numeric text is
    ''' converted to Double on return, so "250" gives 250 and "12A" gives 0.
    ''' </summary>
    Function CheckNumericValue(ByVal strValue) As Double
        CheckNumericValue = IIf(IsNumeric(strValue), strValue, 0)
    End Function
    ''' <summary>
    ''' Option Compare Text makes the Action comparison case-insensitive, so "enabled" also matches;
    ''' any other string leaves the box unchanged. DoEvents lets the new colour paint before the
    ''' caller continues.
    ''' </summary>
    Sub EnableDisableControl(ByVal obj As Telerik.WinControls.UI.RadTextBox, ByVal Action As String)
        If Action = "Enabled" Then
            obj.Enabled = True
            obj.BackColor = System.Drawing.Color.White
        ElseIf Action = "Disabled" Then
            obj.Enabled = False
            obj.BackColor = System.Drawing.Color.LightGray
        End If
        Application.DoEvents()
    End Sub
    Sub UncommutedPension(Optional ByVal IsYear As Boolean = False)
        ' Builds a fresh details object from ParentRefID, so the boxes always show what is stored
        ' rather than earlier edits held in the old object.
        UncommutedPensionDetails = New DataAccessLayer.ClsUncommutedPension(ParentRefID, False, My.Settings.gCurrentUserID, False)
        ' Stored values reach the boxes by implicit conversion to text; index k fills row k+1 of
        ' both columns.
        txtPensionAmount1.Text = UncommutedPensionDetails.PensionAmount(0)
        txtTaxableRetirementBenefit1.Text = UncommutedPensionDetails.TaxableRetirementBenefit(0)
        txtPensionAmount2.Text = UncommutedPensionDetails.PensionAmount(1)
        txtTaxableRetirementBenefit2.Text = UncommutedPensionDetails.TaxableRetirementBenefit(1)
        txtPensionAmount3.Text = UncommutedPensionDetails.PensionAmount(2)
        txtTaxableRetirementBenefit3.Text = UncommutedPensionDetails.TaxableRetirementBenefit(2)
        txtPensionAmount4.Text = UncommutedPensionDetails.PensionAmount(3)
        txtTaxableRetirementBenefit4.Text = UncommutedPensionDetails.TaxableRetirementBenefit(3)
        txtPensionAmount5.Text = UncommutedPensionDetails.PensionAmount(4)
        txtTaxableRetirementBenefit5.Text = UncommutedPensionDetails.TaxableRetirementBenefit(4)
        txtPensionAmount6.Text = UncommutedPensionDetails.PensionAmount(5)
        txtTaxableRetirementBenefit6.Text = UncommutedPensionDetails.TaxableRetirementBenefit(5)
        txtPensionAmount7.Text = UncommutedPensionDetails.PensionAmount(6)
        txtTaxableRetirementBenefit7.Text = UncommutedPensionDetails.TaxableRetirementBenefit(6)
        txtPensionAmount8.Text = UncommutedPensionDetails.PensionAmount(7)
        txtTaxableRetirementBenefit8.Text = UncommutedPensionDetails.TaxableRetirementBenefit(7)
        txtPensionAmount9.Text = UncommutedPensionDetails.PensionAmount(8)
        txtTaxableRetirementBenefit9.Text = UncommutedPensionDetails.TaxableRetirementBenefit(8)
        txtPensionAmount10.Text = UncommutedPensionDetails.PensionAmount(9)
        txtTaxableRetirementBenefit10.Text = UncommutedPensionDetails.TaxableRetirementBenefit(9)
        txtPensionAmount11.Text = UncommutedPensionDetails.PensionAmount(10)
        txtTaxableRetirementBenefit11.Text = UncommutedPensionDetails.TaxableRetirementBenefit(10)
        txtPensionAmount12.Text = UncommutedPensionDetails.PensionAmount(11)
        txtTaxableRetirementBenefit12.Text = UncommutedPensionDetails.TaxableRetirementBenefit(11)
        ' The totals come from the box texts, not from the details object.
        UncommutedPensionSumFunc(IsYearly)

        ' IsDataPresent is read on the class itself, after the constructor above has run, and
        ' decides whether reset can be used.
        If DataAccessLayer.ClsUncommutedPension.IsDataPresent Then
            resetButton.Enabled = True
        Else
            resetButton.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' Both boxes of row 1 share this handler, so editing either one recomputes the taxable amount
    ''' from the pension amount and overwrites any taxable value typed by hand.
    ''' </summary>
    Private Sub txtPensionAmount1_TextChanged(sender As Object, e As EventArgs) Handles txtPensionAmount1.TextChanged, txtTaxableRetirementBenefit1.TextChanged
        If IsFormLoaded Then
            ' The regex is case-sensitive, so it strips lowercase letters and every non-word
            ' character except the decimal point, including the minus sign. A numeric result such
            ' as "12.50" is kept as typed and "-300" becomes 300, while "12A" is kept as is and
            ' then becomes 0 because it is not numeric.
            Dim strCleaned As String = Regex.Replace(sender.Text, "[a-z]|[^\w.]+", "")
            ' Writing sender.Text raises TextChanged again when the text changes; the second pass
            ' finds already-clean text and leaves it, which ends the recursion after one round.
            sender.Text = If(IsNumeric(strCleaned), strCleaned, CheckNumericValue(strCleaned).ToString())
            ' The taxable value stored here is replaced below once the calculation returns, and
            ' only that second store remains.
            UncommutedPensionDetails.PensionAmount(0) = CheckNumericValue(txtPensionAmount1.Text)
            UncommutedPensionDetails.TaxableRetirementBenefit(0) = CheckNumericValue(txtTaxableRetirementBenefit1.Text)
            Dim retirement As New DataAccessLayer.ClsSalaryCalculation.RetirementBenefits()
            Dim retirementresults As RetirementBenefits.RetirementResults = New RetirementBenefits.RetirementResults()
            ' The taxable amount depends only on this row's pension amount and gCurrentFinyear.
            retirementresults = retirement.UncommutedPensionCalculation(CheckNumericValue(txtPensionAmount1.Text), gCurrentFinyear)
            ' When this text differs, assigning it re-enters the handler through the taxable box,
            ' which repeats the same calculation once and finds nothing more to change.
            txtTaxableRetirementBenefit1.Text = retirementresults.TaxableAmount
            UncommutedPensionDetails.TaxableRetirementBenefit(0) = CheckNumericValue(txtTaxableRetirementBenefit1.Text)
            ' After each edit, the totals are rebuilt from all 24 boxes.
            UncommutedPensionSumFunc(IsYearly)
        End If

    End Sub
    ''' <summary>
    ''' Rows 2 to 12 clean text differently from row 1: the text is rewritten only if it is not
    ''' numeric, or has a lowercase letter or a non-word character other than the point. So "1,200"
    ''' becomes 1200, "-300" becomes 300, "12.5" stays as typed, and "12A" becomes 0 because
    ''' uppercase letters survive the regex.
    ''' </summary>
    Private Sub txtPensionAmount2_TextChanged(sender As Object, e As EventArgs) Handles txtPensionAmount2.TextChanged, txtTaxableRetirementBenefit2.TextChanged
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ' Row 2 maps to index 1; each later handler follows the same pattern, with row n at
            ' index n-1.
            UncommutedPensionDetails.PensionAmount(1) = CheckNumericValue(txtPensionAmount2.Text)
            UncommutedPensionDetails.TaxableRetirementBenefit(1) = CheckNumericValue(txtTaxableRetirementBenefit2.Text)
            Dim retirement As New DataAccessLayer.ClsSalaryCalculation.RetirementBenefits()
            Dim retirementresults As RetirementBenefits.RetirementResults = New RetirementBenefits.RetirementResults()
            retirementresults = retirement.UncommutedPensionCalculation(CheckNumericValue(txtPensionAmount2.Text), gCurrentFinyear)
            txtTaxableRetirementBenefit2.Text = retirementresults.TaxableAmount
            UncommutedPensionDetails.TaxableRetirementBenefit(1) = CheckNumericValue(txtTaxableRetirementBenefit2.Text)
            UncommutedPensionSumFunc(IsYearly)
        End If
    End Sub
    ''' <summary>
    ''' Row 3 follows the same steps as row 2, at index 2.
    ''' </summary>
    Private Sub txtPensionAmount3_TextChanged(sender As Object, e As EventArgs) Handles txtPensionAmount3.TextChanged, txtTaxableRetirementBenefit3.TextChanged
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            UncommutedPensionDetails.PensionAmount(2) = CheckNumericValue(txtPensionAmount3.Text)
            UncommutedPensionDetails.TaxableRetirementBenefit(2) = CheckNumericValue(txtTaxableRetirementBenefit3.Text)
            Dim retirement As New DataAccessLayer.ClsSalaryCalculation.RetirementBenefits()
            Dim retirementresults As RetirementBenefits.RetirementResults = New RetirementBenefits.RetirementResults()
            retirementresults = retirement.UncommutedPensionCalculation(CheckNumericValue(txtPensionAmount3.Text), gCurrentFinyear)
            txtTaxableRetirementBenefit3.Text = retirementresults.TaxableAmount
            UncommutedPensionDetails.TaxableRetirementBenefit(2) = CheckNumericValue(txtTaxableRetirementBenefit3.Text)
            UncommutedPensionSumFunc(IsYearly)
        End If
    End Sub
    Private Sub txtPensionAmount4_TextChanged(sender As Object, e As EventArgs) Handles txtPensionAmount4.TextChanged, txtTaxableRetirementBenefit4.TextChanged
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            UncommutedPensionDetails.PensionAmount(3) = CheckNumericValue(txtPensionAmount4.Text)
            UncommutedPensionDetails.TaxableRetirementBenefit(3) = CheckNumericValue(txtTaxableRetirementBenefit4.Text)
            Dim retirement As New DataAccessLayer.ClsSalaryCalculation.RetirementBenefits()
            Dim retirementresults As RetirementBenefits.RetirementResults = New RetirementBenefits.RetirementResults()
            retirementresults = retirement.UncommutedPensionCalculation(CheckNumericValue(txtPensionAmount4.Text), gCurrentFinyear)
            txtTaxableRetirementBenefit4.Text = retirementresults.TaxableAmount
            UncommutedPensionDetails.TaxableRetirementBenefit(3) = CheckNumericValue(txtTaxableRetirementBenefit4.Text)
            UncommutedPensionSumFunc(IsYearly)
        End If
    End Sub
    Private Sub txtPensionAmount5_TextChanged(sender As Object, e As EventArgs) Handles txtPensionAmount5.TextChanged, txtTaxableRetirementBenefit5.TextChanged
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            UncommutedPensionDetails.PensionAmount(4) = CheckNumericValue(txtPensionAmount5.Text)
            UncommutedPensionDetails.TaxableRetirementBenefit(4) = CheckNumericValue(txtTaxableRetirementBenefit5.Text)
            Dim retirement As New DataAccessLayer.ClsSalaryCalculation.RetirementBenefits()
            Dim retirementresults As RetirementBenefits.RetirementResults = New RetirementBenefits.RetirementResults()
            retirementresults = retirement.UncommutedPensionCalculation(CheckNumericValue(txtPensionAmount5.Text), gCurrentFinyear)
            txtTaxableRetirementBenefit5.Text = retirementresults.TaxableAmount
            UncommutedPensionDetails.TaxableRetirementBenefit(4) = CheckNumericValue(txtTaxableRetirementBenefit5.Text)
            UncommutedPensionSumFunc(IsYearly)
        End If
    End Sub
    Private Sub txtPensionAmount6_TextChanged(sender As Object, e As EventArgs) Handles txtPensionAmount6.TextChanged, txtTaxableRetirementBenefit6.TextChanged
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            UncommutedPensionDetails.PensionAmount(5) = CheckNumericValue(txtPensionAmount6.Text)
            UncommutedPensionDetails.TaxableRetirementBenefit(5) = CheckNumericValue(txtTaxableRetirementBenefit6.Text)
            Dim retirement As New DataAccessLayer.ClsSalaryCalculation.RetirementBenefits()
            Dim retirementresults As RetirementBenefits.RetirementResults = New RetirementBenefits.RetirementResults()
            retirementresults = retirement.UncommutedPensionCalculation(CheckNumericValue(txtPensionAmount6.Text), gCurrentFinyear)
            txtTaxableRetirementBenefit6.Text = retirementresults.TaxableAmount
            UncommutedPensionDetails.TaxableRetirementBenefit(5) = CheckNumericValue(txtTaxableRetirementBenefit6.Text)
            UncommutedPensionSumFunc(IsYearly)
        End If
    End Sub
    Private Sub txtPensionAmount7_TextChanged(sender As Object, e As EventArgs) Handles txtPensionAmount7.TextChanged, txtTaxableRetirementBenefit7.TextChanged
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            UncommutedPensionDetails.PensionAmount(6) = CheckNumericValue(txtPensionAmount7.Text)
            UncommutedPensionDetails.TaxableRetirementBenefit(6) = CheckNumericValue(txtTaxableRetirementBenefit7.Text)
            Dim retirement As New DataAccessLayer.ClsSalaryCalculation.RetirementBenefits()
            Dim retirementresults As RetirementBenefits.RetirementResults = New RetirementBenefits.RetirementResults()
            retirementresults = retirement.UncommutedPensionCalculation(CheckNumericValue(txtPensionAmount7.Text), gCurrentFinyear)
            txtTaxableRetirementBenefit7.Text = retirementresults.TaxableAmount
            UncommutedPensionDetails.TaxableRetirementBenefit(6) = CheckNumericValue(txtTaxableRetirementBenefit7.Text)
            UncommutedPensionSumFunc(IsYearly)
        End If
    End Sub
    Private Sub txtPensionAmount8_TextChanged(sender As Object, e As EventArgs) Handles txtPensionAmount8.TextChanged, txtTaxableRetirementBenefit8.TextChanged
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            UncommutedPensionDetails.PensionAmount(7) = CheckNumericValue(txtPensionAmount8.Text)
            UncommutedPensionDetails.TaxableRetirementBenefit(7) = CheckNumericValue(txtTaxableRetirementBenefit8.Text)
            Dim retirement As New DataAccessLayer.ClsSalaryCalculation.RetirementBenefits()
            Dim retirementresults As RetirementBenefits.RetirementResults = New RetirementBenefits.RetirementResults()
            retirementresults = retirement.UncommutedPensionCalculation(CheckNumericValue(txtPensionAmount8.Text), gCurrentFinyear)
            txtTaxableRetirementBenefit8.Text = retirementresults.TaxableAmount
            UncommutedPensionDetails.TaxableRetirementBenefit(7) = CheckNumericValue(txtTaxableRetirementBenefit8.Text)
            UncommutedPensionSumFunc(IsYearly)
        End If
    End Sub
    Private Sub txtPensionAmount9_TextChanged(sender As Object, e As EventArgs) Handles txtPensionAmount9.TextChanged, txtTaxableRetirementBenefit9.TextChanged
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            UncommutedPensionDetails.PensionAmount(8) = CheckNumericValue(txtPensionAmount9.Text)
            UncommutedPensionDetails.TaxableRetirementBenefit(8) = CheckNumericValue(txtTaxableRetirementBenefit9.Text)
            Dim retirement As New DataAccessLayer.ClsSalaryCalculation.RetirementBenefits()
            Dim retirementresults As RetirementBenefits.RetirementResults = New RetirementBenefits.RetirementResults()
            retirementresults = retirement.UncommutedPensionCalculation(CheckNumericValue(txtPensionAmount9.Text), gCurrentFinyear)
            txtTaxableRetirementBenefit9.Text = retirementresults.TaxableAmount
            UncommutedPensionDetails.TaxableRetirementBenefit(8) = CheckNumericValue(txtTaxableRetirementBenefit9.Text)
            UncommutedPensionSumFunc(IsYearly)
        End If
    End Sub
    Private Sub txtPensionAmount10_TextChanged(sender As Object, e As EventArgs) Handles txtPensionAmount10.TextChanged, txtTaxableRetirementBenefit10.TextChanged
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            UncommutedPensionDetails.PensionAmount(9) = CheckNumericValue(txtPensionAmount10.Text)
            UncommutedPensionDetails.TaxableRetirementBenefit(9) = CheckNumericValue(txtTaxableRetirementBenefit10.Text)
            Dim retirement As New DataAccessLayer.ClsSalaryCalculation.RetirementBenefits()
            Dim retirementresults As RetirementBenefits.RetirementResults = New RetirementBenefits.RetirementResults()
            retirementresults = retirement.UncommutedPensionCalculation(CheckNumericValue(txtPensionAmount10.Text), gCurrentFinyear)
            txtTaxableRetirementBenefit10.Text = retirementresults.TaxableAmount
            UncommutedPensionDetails.TaxableRetirementBenefit(9) = CheckNumericValue(txtTaxableRetirementBenefit10.Text)
            UncommutedPensionSumFunc(IsYearly)
        End If
    End Sub
    Private Sub txtPensionAmount11_TextChanged(sender As Object, e As EventArgs) Handles txtPensionAmount11.TextChanged, txtTaxableRetirementBenefit11.TextChanged
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            UncommutedPensionDetails.PensionAmount(10) = CheckNumericValue(txtPensionAmount11.Text)
            UncommutedPensionDetails.TaxableRetirementBenefit(10) = CheckNumericValue(txtTaxableRetirementBenefit11.Text)
            Dim retirement As New DataAccessLayer.ClsSalaryCalculation.RetirementBenefits()
            Dim retirementresults As RetirementBenefits.RetirementResults = New RetirementBenefits.RetirementResults()
            retirementresults = retirement.UncommutedPensionCalculation(CheckNumericValue(txtPensionAmount11.Text), gCurrentFinyear)
            txtTaxableRetirementBenefit11.Text = retirementresults.TaxableAmount
            UncommutedPensionDetails.TaxableRetirementBenefit(10) = CheckNumericValue(txtTaxableRetirementBenefit11.Text)
            UncommutedPensionSumFunc(IsYearly)
        End If
    End Sub
    ''' <summary>
    ''' Row 12 is the last row and maps to index 11, the highest index the form uses.
    ''' </summary>
    Private Sub txtPensionAmount12_TextChanged(sender As Object, e As EventArgs) Handles txtPensionAmount12.TextChanged, txtTaxableRetirementBenefit12.TextChanged
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            UncommutedPensionDetails.PensionAmount(11) = CheckNumericValue(txtPensionAmount12.Text)
            UncommutedPensionDetails.TaxableRetirementBenefit(11) = CheckNumericValue(txtTaxableRetirementBenefit12.Text)
            Dim retirement As New DataAccessLayer.ClsSalaryCalculation.RetirementBenefits()
            Dim retirementresults As RetirementBenefits.RetirementResults = New RetirementBenefits.RetirementResults()
            retirementresults = retirement.UncommutedPensionCalculation(CheckNumericValue(txtPensionAmount12.Text), gCurrentFinyear)
            txtTaxableRetirementBenefit12.Text = retirementresults.TaxableAmount
            UncommutedPensionDetails.TaxableRetirementBenefit(11) = CheckNumericValue(txtTaxableRetirementBenefit12.Text)
            UncommutedPensionSumFunc(IsYearly)
        End If
    End Sub
    ''' <summary>
    ''' Adds up the twelve boxes of each column, counting non-numeric text as 0; pensions of 1000
    ''' and 2500 with the rest 0 give 3500. The Double sum reaches Text by implicit conversion.
    ''' </summary>
    Sub UncommutedPensionSumFunc(ByVal IsYearlyFlag As Boolean)
        txtTotalPensionAmount.Text = CheckNumericValue(txtPensionAmount1.Text) + CheckNumericValue(txtPensionAmount2.Text) + CheckNumericValue(txtPensionAmount3.Text) + CheckNumericValue(txtPensionAmount4.Text) + CheckNumericValue(txtPensionAmount5.Text) + CheckNumericValue(txtPensionAmount6.Text) + CheckNumericValue(txtPensionAmount7.Text) + CheckNumericValue(txtPensionAmount8.Text) + CheckNumericValue(txtPensionAmount9.Text) + CheckNumericValue(txtPensionAmount10.Text) + CheckNumericValue(txtPensionAmount11.Text) + CheckNumericValue(txtPensionAmount12.Text)
        txtTotalTaxableRetirementBenefit.Text = CheckNumericValue(txtTaxableRetirementBenefit1.Text) + CheckNumericValue(txtTaxableRetirementBenefit2.Text) + CheckNumericValue(txtTaxableRetirementBenefit3.Text) + CheckNumericValue(txtTaxableRetirementBenefit4.Text) + CheckNumericValue(txtTaxableRetirementBenefit5.Text) + CheckNumericValue(txtTaxableRetirementBenefit6.Text) + CheckNumericValue(txtTaxableRetirementBenefit7.Text) + CheckNumericValue(txtTaxableRetirementBenefit8.Text) + CheckNumericValue(txtTaxableRetirementBenefit9.Text) + CheckNumericValue(txtTaxableRetirementBenefit10.Text) + CheckNumericValue(txtTaxableRetirementBenefit11.Text) + CheckNumericValue(txtTaxableRetirementBenefit12.Text)
    End Sub

    ''' <summary>
    ''' Returns True only if the block runs without an exception; without a salary record it returns
    ''' False, with no save and no message.
    ''' </summary>
    Public Function SaveData() As Boolean

        Dim IsDataSaved As Boolean = False
        If Not DataAccessLayer.ClsDLDataManager.CheckSalaryPresent(SalaryObject.Salaryid) Then
            Return IsDataSaved
        End If

        Try
            If IsFormLoaded Then
                ' The select's WHERE 1=2 matches no rows, so it names the table for SaveDT without
                ' reading any data from it.
                DataAccessLayer.ClsDLDataManager.SaveDT(UncommutedPensionDetails.DSAccomodationHotelPerqu.Tables("RetirementBenefitUncommutedPension"), "SELECT * FROM RetirementBenefitUncommutedPension WHERE 1=2", "")
                ' A fresh details object is built once the table is written; UncommutedPension
                ' below replaces it again.
                UncommutedPensionDetails = New DataAccessLayer.ClsUncommutedPension(ParentRefID, IsYearly, My.Settings.gCurrentUserID, True)

                ' Updates the summary row found by the salary id: it gets the two box totals as
                ' received and taxable, exempted fixed at 0, and IsComputed set to 1. Doubled
                ' single quotes keep the id inside its SQL literal.
                DataAccessLayer.ClsDLDataManager.executequery("UPDATE RetirementBenefitUncommutedPensionSummary SET RetirementBenefitReceived=" & CheckNumericValue(txtTotalPensionAmount.Text) & ", RetirementBenefitExempted=0, RetirementBenefitTaxable=" & CheckNumericValue(txtTotalTaxableRetirementBenefit.Text) & ", IsComputed=1, IsYearly=0 WHERE ParentRefId='" & Replace(SalaryObject.Salaryid, "'", "''") & "'", True)
            End If
            ' Reloads the boxes from storage; IsFormLoaded is already True here, so any box whose
            ' text changes runs through its TextChanged handler again.
            UncommutedPension()
            IsDataSaved = True
            QUAMEFEN.ShowMessage("Records saved/updated successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        Catch ax As Exception
            QUAMEFEN.ShowMessage(ax.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        End Try
        Return IsDataSaved
    End Function
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        ' The result is ignored here, and the form stays open whether or not the save succeeded.
        SaveData()
    End Sub
    Private Sub save_grid_changes_and_exit_Click(sender As Object, e As EventArgs) Handles save_grid_changes_and_exit.Click
        ' Closes only when SaveData reports success, so a missing salary record or a failed save
        ' keeps the form open.
        If SaveData() Then Me.Close()
    End Sub
    ''' <summary>
    ''' After a Yes, deletes the detail rows under ParentRefID whose PeriodTypeID is above 0, zeroes
    ''' the summary's amounts and flags, and closes without reloading; No leaves everything as it
    ''' was.
    ''' </summary>
    Private Sub resetButton_Click(sender As Object, e As EventArgs) Handles resetButton.Click
        If (QUAMEFEN.ShowMessage("Do you want to delete all entries?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes) Then
            DataAccessLayer.ClsDLDataManager.executequery("DELETE FROM RetirementBenefitUncommutedPension WHERE RetirementBenefitUncommutedPensionSummaryId='" & Replace(ParentRefID, "'", "''") & "' AND PeriodTypeID > 0", True)
            DataAccessLayer.ClsDLDataManager.executequery("UPDATE RetirementBenefitUncommutedPensionSummary SET RetirementBenefitReceived=0,  RetirementBenefitExempted=0, RetirementBenefitTaxable=0, IsComputed=0, IsYearly=0 WHERE ParentRefId='" & Replace(SalaryObject.Salaryid, "'", "''") & "'", True)
            Me.Close()
        End If
    End Sub
    Private Sub cancelButton_Click(sender As Object, e As EventArgs) Handles cancelButton.Click
        ' Closes without calling SaveData.
        Me.Close()
    End Sub
End Class

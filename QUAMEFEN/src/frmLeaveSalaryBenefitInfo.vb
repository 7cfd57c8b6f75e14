' Edits ten months of basic salary, dearness allowance and commission for the current deductee's
' leave-salary record, keeps ClientLeaveBenefitInfo and the on-screen totals in step with every
' change, and saves the detail rows together with the ten-month total. The field initializers run
' in declaration order: the salary object for the deductee and year, then ParentRefID from its
' salary ID, then the benefit object for that parent. Load fills the boxes while IsFormLoaded is
' False, so the TextChanged handlers stay idle until then. Each later edit is cleaned, written
' into the object for its month, and the sums are recomputed. Pressing Enter copies the focused
' value into the later months of the same row.
Option Compare Text
Imports System.Text.RegularExpressions
Imports Telerik.WinControls.UI
Public Class frmLeaveSalaryBenefitInfo
    ''' <summary>
    ''' Gates the TextChanged handlers and the write-back in SaveData. It is False while the boxes
    ''' are being filled from stored data and True after that.
    ''' </summary>
    Dim IsFormLoaded As Boolean = False
    Dim empid As String = My.Settings.G_DeducteeID
    ''' <summary>
    ''' Must stay below empid, because VB runs instance field initializers top to bottom and this
    ''' constructor reads empid.
    ''' </summary>
    Dim SalaryObject As New DataAccessLayer.ClsDLSalaryDetails(empid, gCurrentFinyear, False)
    ''' <summary>
    ''' Derived from SalaryObject.Salaryid, so it has to be declared after SalaryObject. It keys the
    ''' benefit object, the existence check in SaveData and the parent row that gets updated.
    ''' </summary>
    Public ParentRefID As String = DataAccessLayer.ClsClientLeaveSalaryBenefit.GetParentRefIDBySalaryID(SalaryObject.Salaryid)
    ''' <summary>
    ''' Holds the in-memory month values. It is rebuilt from storage in GratuityInfoSumFunc's caller
    ''' GratuityLeaveBenefitInfoFill and again after a save, so unsaved edits in the old instance
    ''' are dropped at those points.
    ''' </summary>
    Public ClientLeaveBenefitInfo As DataAccessLayer.ClsClientLeaveSalaryBenefit = New DataAccessLayer.ClsClientLeaveSalaryBenefit(ParentRefID, My.Settings.gCurrentUserID, False)
    ''' <summary>
    ''' Name of the entry box that last got focus. KeyDown looks the control up by this name, and
    ''' the value is never cleared.
    ''' </summary>
    Dim SelectedTextBox As String = ""
    Private Sub frmLeaveSalaryBenefitInfo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ChangeBackGroundImage(Me)
        Me.Height = 560
        Me.Width = 753
        ' Without KeyPreview the form's KeyDown would not see Escape or Enter while a text box has
        ' focus.
        Me.KeyPreview = True
        ' Filling the boxes raises TextChanged. Keeping this False until the fill ends stops the
        ' handlers from rewriting the text or the object during the load.
        IsFormLoaded = False
        GratuityLeaveBenefitInfoFill()
        IsFormLoaded = True

    End Sub
    ''' <summary>
    ''' Shared by all thirty month entry boxes. The total and average boxes are not listed, so Enter
    ''' never copies from them.
    ''' </summary>
    Private Sub txtTaxResearch1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBasicM1.GotFocus, txtCom1M.GotFocus, txtDA1.GotFocus, txtDA3.GotFocus, txtDA4.GotFocus, txtDA5.GotFocus, txtBasicM7.GotFocus, txtBasicM8.GotFocus, txtCom10M.GotFocus, txtCom3M.GotFocus, txtCom6M.GotFocus, txtCom7M.GotFocus, txtBasicM10.GotFocus, txtBasicM6.GotFocus, txtBasicM5.GotFocus, txtBasicM4.GotFocus, txtBasicM3.GotFocus, txtBasicM2.GotFocus, txtDA2.GotFocus, txtBasicM9.GotFocus, txtDA9.GotFocus, txtDA8.GotFocus, txtCom9M.GotFocus, txtCom8M.GotFocus, txtCom5M.GotFocus, txtCom4M.GotFocus, txtCom2M.GotFocus, txtDA7.GotFocus, txtDA6.GotFocus, txtDA10.GotFocus
        SelectedTextBox = sender.name
    End Sub
    ''' <summary>
    ''' Escape closes the form without saving. Enter copies the focused box's value into the
    ''' same-kind boxes with higher month numbers.
    ''' </summary>
    Private Sub frmTribalScheduledAreaAllowance_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If

        ' The Enter branch still runs after the Escape branch, but only Enter can satisfy this
        ' condition.
        If e.KeyCode = Keys.Enter And SelectedTextBox <> "" Then
            Dim rctrl As Control = Nothing
            ' Searches nested containers, and only a single exact match is used.
            Dim num = Me.Controls.Find(SelectedTextBox, True)

            If num.Length = 1 Then
                rctrl = num(0)
            End If
            ' The form's KeyDown fires for any focused control. This check keeps the copy to the
            ' case where the remembered box still holds focus.
            If Not rctrl.ContainsFocus Then Exit Sub
            Dim selectedValue As Double = CheckNumericValue(rctrl.Text)
            ' A text box is read through CheckNumericValue, so non-numeric text copies as 0. A
            ' drop-down gives its index, and a check box converts True to -1 and False to 0 under
            ' VB rules.
            If TypeOf (rctrl) Is RadTextBox Then
                selectedValue = CheckNumericValue(CType(rctrl, Telerik.WinControls.UI.RadTextBox).Text)
            ElseIf TypeOf (rctrl) Is RadDropDownList Then
                selectedValue = CType(rctrl, Telerik.WinControls.UI.RadDropDownList).SelectedIndex
            ElseIf TypeOf (rctrl) Is CheckBox Then
                selectedValue = CType(CType(rctrl, CheckBox).Checked, Integer)
            End If
            Dim fCtrl As String = ""
            ' Splits the name into its month number and its row pattern, for example "txtCom3M"
            ' gives fIndex 3 and lCtrl "txtComM", and "txtBasicM3" gives 3 and "txtBasicM".
            Dim fIndex As Integer = CInt(Regex.Match(SelectedTextBox, "\d+").Value)
            Dim lCtrl As String = Regex.Replace(SelectedTextBox, "\d+", "")

            ' Only direct children of Panel1 are scanned. Totals such as "txtComTotal10M" strip to
            ' "txtComTotalM", which differs from "txtComM", so they are not overwritten.
            For Each ctrl As Control In Me.Panel1.Controls
                fCtrl = Regex.Replace(ctrl.Name, "\d+", "")
                ' Under Option Compare Text this equality is already case-insensitive. The ToLower
                ' calls keep it that way even if the option changes.
                If fCtrl.ToLower = lCtrl.ToLower Then
                    ' Only later months receive the value. Enter in txtDA3 with 500 sets txtDA4
                    ' through txtDA10, skipping any disabled box.
                    If CInt(Regex.Match(ctrl.Name, "\d+").Value) > fIndex Then
                        If ctrl.Enabled = True Then
                            If TypeOf (ctrl) Is RadTextBox Then
                                ' Each assignment raises that month's TextChanged handler, which
                                ' stores the value in the object and recomputes every sum once per
                                ' filled box.
                                ctrl.Text = selectedValue
                            ElseIf TypeOf (ctrl) Is RadDropDownList Then
                                CType(ctrl, Telerik.WinControls.UI.RadDropDownList).SelectedIndex = selectedValue
                            ElseIf TypeOf (rctrl) Is CheckBox Then
                                CType(ctrl, CheckBox).Checked = selectedValue
                            End If
                        End If
                    End If
                End If

            Next

        End If

    End Sub
    ''' <summary>
    ''' Non-numeric input of any kind, including empty text, becomes 0, so every sum below can add
    ''' box texts without failing. For example, "12.5" gives 12.5 and "abc" gives 0.
    ''' </summary>
    Function CheckNumericValue(strValue) As Double
        CheckNumericValue = CDbl(IIf(IsNumeric(strValue), strValue, 0))
    End Function
    Sub GratuityLeaveBenefitInfoFill()
        ' Reloads from storage before filling, so the boxes show saved values rather than anything
        ' left in the previous instance.
        ClientLeaveBenefitInfo = New DataAccessLayer.ClsClientLeaveSalaryBenefit(ParentRefID, My.Settings.gCurrentUserID, False)
        Me.txtBasicM1.Text = ClientLeaveBenefitInfo.BasicSalaryMonth1
        Me.txtBasicM2.Text = ClientLeaveBenefitInfo.BasicSalaryMonth2
        Me.txtBasicM3.Text = ClientLeaveBenefitInfo.BasicSalaryMonth3
        Me.txtBasicM4.Text = ClientLeaveBenefitInfo.BasicSalaryMonth4
        Me.txtBasicM5.Text = ClientLeaveBenefitInfo.BasicSalaryMonth5
        Me.txtBasicM6.Text = ClientLeaveBenefitInfo.BasicSalaryMonth6
        Me.txtBasicM7.Text = ClientLeaveBenefitInfo.BasicSalaryMonth7
        Me.txtBasicM8.Text = ClientLeaveBenefitInfo.BasicSalaryMonth8
        Me.txtBasicM9.Text = ClientLeaveBenefitInfo.BasicSalaryMonth9
        Me.txtBasicM10.Text = ClientLeaveBenefitInfo.BasicSalaryMonth10
        Me.txtDA1.Text = ClientLeaveBenefitInfo.DearnessAllowanceMonth1
        Me.txtDA2.Text = ClientLeaveBenefitInfo.DearnessAllowanceMonth2
        Me.txtDA3.Text = ClientLeaveBenefitInfo.DearnessAllowanceMonth3
        Me.txtDA4.Text = ClientLeaveBenefitInfo.DearnessAllowanceMonth4
        Me.txtDA5.Text = ClientLeaveBenefitInfo.DearnessAllowanceMonth5
        Me.txtDA6.Text = ClientLeaveBenefitInfo.DearnessAllowanceMonth6
        Me.txtDA7.Text = ClientLeaveBenefitInfo.DearnessAllowanceMonth7
        Me.txtDA8.Text = ClientLeaveBenefitInfo.DearnessAllowanceMonth8
        Me.txtDA9.Text = ClientLeaveBenefitInfo.DearnessAllowanceMonth9
        Me.txtDA10.Text = ClientLeaveBenefitInfo.DearnessAllowanceMonth10
        Me.txtCom1M.Text = ClientLeaveBenefitInfo.CommissionMonth1
        Me.txtCom2M.Text = ClientLeaveBenefitInfo.CommissionMonth2
        Me.txtCom3M.Text = ClientLeaveBenefitInfo.CommissionMonth3
        Me.txtCom4M.Text = ClientLeaveBenefitInfo.CommissionMonth4
        Me.txtCom5M.Text = ClientLeaveBenefitInfo.CommissionMonth5
        Me.txtCom6M.Text = ClientLeaveBenefitInfo.CommissionMonth6
        Me.txtCom7M.Text = ClientLeaveBenefitInfo.CommissionMonth7
        Me.txtCom8M.Text = ClientLeaveBenefitInfo.CommissionMonth8
        Me.txtCom9M.Text = ClientLeaveBenefitInfo.CommissionMonth9
        Me.txtCom10M.Text = ClientLeaveBenefitInfo.CommissionMonth10
        ' The total and average boxes are not stored fields, so they are derived once here from
        ' the freshly filled months.
        GratuityInfoSumFunc()
    End Sub
    Private Sub txtAllowanceReceived1_TextChanged(sender As Object, e As EventArgs) Handles txtDA1.TextChanged, txtCom1M.TextChanged, txtBasicM1.TextChanged
        If IsFormLoaded Then
            ' Removes lowercase letters and every non-word character but the point, including comma, minus sign
            ' and space, so "1,250" becomes 1250 and "12.5" stays 12.5. Anything left
            ' that is not numeric becomes 0. Setting Text here raises this handler again with text
            ' that is already clean.
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ' All three boxes of the month are read again, not just the sender, so the object
            ' matches the screen for that month whichever box changed.
            ClientLeaveBenefitInfo.BasicSalaryMonth1 = CheckNumericValue(Me.txtBasicM1.Text)
            ClientLeaveBenefitInfo.DearnessAllowanceMonth1 = CheckNumericValue(Me.txtDA1.Text)
            ClientLeaveBenefitInfo.CommissionMonth1 = CheckNumericValue(Me.txtCom1M.Text)
            ' The month total, the column totals and the averages all depend on this month, so
            ' everything is recomputed after each keystroke.
            GratuityInfoSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Months 2 to 10 also list the month's total box. A change written to that total therefore
    ''' runs the same cleanup, object update and recomputation.
    ''' </summary>
    Private Sub txtAllowanceReceived2_TextChanged(sender As Object, e As EventArgs) Handles txtDA2.TextChanged, txtCom2M.TextChanged, txtBasicM2.TextChanged, txtTotSal2M.TextChanged
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClientLeaveBenefitInfo.BasicSalaryMonth2 = CheckNumericValue(Me.txtBasicM2.Text)
            ClientLeaveBenefitInfo.DearnessAllowanceMonth2 = CheckNumericValue(Me.txtDA2.Text)
            ClientLeaveBenefitInfo.CommissionMonth2 = CheckNumericValue(Me.txtCom2M.Text)
            GratuityInfoSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Same steps as month 1, applied to the month-3 boxes and the month-3 fields of the object.
    ''' </summary>
    Private Sub txtAllowanceReceived3_TextChanged(sender As Object, e As EventArgs) Handles txtDA3.TextChanged, txtCom3M.TextChanged, txtBasicM3.TextChanged, txtTotSal3M.TextChanged
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClientLeaveBenefitInfo.BasicSalaryMonth3 = CheckNumericValue(Me.txtBasicM3.Text)
            ClientLeaveBenefitInfo.DearnessAllowanceMonth3 = CheckNumericValue(Me.txtDA3.Text)
            ClientLeaveBenefitInfo.CommissionMonth3 = CheckNumericValue(Me.txtCom3M.Text)
            GratuityInfoSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Same steps as month 1, applied to month 4.
    ''' </summary>
    Private Sub txtAllowanceReceived4_TextChanged(sender As Object, e As EventArgs) Handles txtDA4.TextChanged, txtCom4M.TextChanged, txtBasicM4.TextChanged, txtTotSal4M.TextChanged
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClientLeaveBenefitInfo.BasicSalaryMonth4 = CheckNumericValue(Me.txtBasicM4.Text)
            ClientLeaveBenefitInfo.DearnessAllowanceMonth4 = CheckNumericValue(Me.txtDA4.Text)
            ClientLeaveBenefitInfo.CommissionMonth4 = CheckNumericValue(Me.txtCom4M.Text)
            GratuityInfoSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Same steps as month 1, applied to month 5.
    ''' </summary>
    Private Sub txtAllowanceReceived5_TextChanged(sender As Object, e As EventArgs) Handles txtDA5.TextChanged, txtCom5M.TextChanged, txtBasicM5.TextChanged, txtTotSal5M.TextChanged
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClientLeaveBenefitInfo.BasicSalaryMonth5 = CheckNumericValue(Me.txtBasicM5.Text)
            ClientLeaveBenefitInfo.DearnessAllowanceMonth5 = CheckNumericValue(Me.txtDA5.Text)
            ClientLeaveBenefitInfo.CommissionMonth5 = CheckNumericValue(Me.txtCom5M.Text)
            GratuityInfoSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Same steps as month 1, applied to month 6.
    ''' </summary>
    Private Sub txtAllowanceReceived6_TextChanged(sender As Object, e As EventArgs) Handles txtDA6.TextChanged, txtCom6M.TextChanged, txtBasicM6.TextChanged, txtTotSal6M.TextChanged
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClientLeaveBenefitInfo.BasicSalaryMonth6 = CheckNumericValue(Me.txtBasicM6.Text)
            ClientLeaveBenefitInfo.DearnessAllowanceMonth6 = CheckNumericValue(Me.txtDA6.Text)
            ClientLeaveBenefitInfo.CommissionMonth6 = CheckNumericValue(Me.txtCom6M.Text)
            GratuityInfoSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Same steps as month 1, applied to month 7.
    ''' </summary>
    Private Sub txtAllowanceReceived7_TextChanged(sender As Object, e As EventArgs) Handles txtDA7.TextChanged, txtCom7M.TextChanged, txtBasicM7.TextChanged, txtTotSal7M.TextChanged
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClientLeaveBenefitInfo.BasicSalaryMonth7 = CheckNumericValue(Me.txtBasicM7.Text)
            ClientLeaveBenefitInfo.DearnessAllowanceMonth7 = CheckNumericValue(Me.txtDA7.Text)
            ClientLeaveBenefitInfo.CommissionMonth7 = CheckNumericValue(Me.txtCom7M.Text)
            GratuityInfoSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Same steps as month 1, applied to month 8.
    ''' </summary>
    Private Sub txtAllowanceReceived8_TextChanged(sender As Object, e As EventArgs) Handles txtDA8.TextChanged, txtCom8M.TextChanged, txtBasicM8.TextChanged, txtTotSal8M.TextChanged
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClientLeaveBenefitInfo.BasicSalaryMonth8 = CheckNumericValue(Me.txtBasicM8.Text)
            ClientLeaveBenefitInfo.DearnessAllowanceMonth8 = CheckNumericValue(Me.txtDA8.Text)
            ClientLeaveBenefitInfo.CommissionMonth8 = CheckNumericValue(Me.txtCom8M.Text)
            GratuityInfoSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Same steps as month 1, applied to month 9.
    ''' </summary>
    Private Sub txtAllowanceReceived9_TextChanged(sender As Object, e As EventArgs) Handles txtDA9.TextChanged, txtCom9M.TextChanged, txtBasicM9.TextChanged, txtTotSal9M.TextChanged
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClientLeaveBenefitInfo.BasicSalaryMonth9 = CheckNumericValue(Me.txtBasicM9.Text)
            ClientLeaveBenefitInfo.DearnessAllowanceMonth9 = CheckNumericValue(Me.txtDA9.Text)
            ClientLeaveBenefitInfo.CommissionMonth9 = CheckNumericValue(Me.txtCom9M.Text)
            GratuityInfoSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Same steps as month 1, applied to month 10.
    ''' </summary>
    Private Sub txtAllowanceReceived10_TextChanged(sender As Object, e As EventArgs) Handles txtDA10.TextChanged, txtCom10M.TextChanged, txtBasicM10.TextChanged, txtTotSal10M.TextChanged
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClientLeaveBenefitInfo.BasicSalaryMonth10 = CheckNumericValue(Me.txtBasicM10.Text)
            ClientLeaveBenefitInfo.DearnessAllowanceMonth10 = CheckNumericValue(Me.txtDA10.Text)
            ClientLeaveBenefitInfo.CommissionMonth10 = CheckNumericValue(Me.txtCom10M.Text)
            GratuityInfoSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Works from the box texts rather than the object, so it can run before IsFormLoaded is set.
    ''' Month totals must be written first, because the grand total below reads those boxes back.
    ''' Example: basic 10000, DA 2000 and commission 500 give a month total of 12500.
    ''' </summary>
    Sub GratuityInfoSumFunc()
        'Monthwise sum
        Me.txtTotSal1M.Text = CheckNumericValue(Me.txtBasicM1.Text) + CheckNumericValue(Me.txtDA1.Text) + CheckNumericValue(Me.txtCom1M.Text)
        Me.txtTotSal2M.Text = CheckNumericValue(Me.txtBasicM2.Text) + CheckNumericValue(Me.txtDA2.Text) + CheckNumericValue(Me.txtCom2M.Text)
        Me.txtTotSal3M.Text = CheckNumericValue(Me.txtBasicM3.Text) + CheckNumericValue(Me.txtDA3.Text) + CheckNumericValue(Me.txtCom3M.Text)
        Me.txtTotSal4M.Text = CheckNumericValue(Me.txtBasicM4.Text) + CheckNumericValue(Me.txtDA4.Text) + CheckNumericValue(Me.txtCom4M.Text)
        Me.txtTotSal5M.Text = CheckNumericValue(Me.txtBasicM5.Text) + CheckNumericValue(Me.txtDA5.Text) + CheckNumericValue(Me.txtCom5M.Text)
        Me.txtTotSal6M.Text = CheckNumericValue(Me.txtBasicM6.Text) + CheckNumericValue(Me.txtDA6.Text) + CheckNumericValue(Me.txtCom6M.Text)
        Me.txtTotSal7M.Text = CheckNumericValue(Me.txtBasicM7.Text) + CheckNumericValue(Me.txtDA7.Text) + CheckNumericValue(Me.txtCom7M.Text)
        Me.txtTotSal8M.Text = CheckNumericValue(Me.txtBasicM8.Text) + CheckNumericValue(Me.txtDA8.Text) + CheckNumericValue(Me.txtCom8M.Text)
        Me.txtTotSal9M.Text = CheckNumericValue(Me.txtBasicM9.Text) + CheckNumericValue(Me.txtDA9.Text) + CheckNumericValue(Me.txtCom9M.Text)
        Me.txtTotSal10M.Text = CheckNumericValue(Me.txtBasicM10.Text) + CheckNumericValue(Me.txtDA10.Text) + CheckNumericValue(Me.txtCom10M.Text)

        'Categorywise sum
        Me.txtBasicTotal10M.Text = CheckNumericValue(Me.txtBasicM1.Text) + CheckNumericValue(Me.txtBasicM2.Text) + CheckNumericValue(Me.txtBasicM3.Text) + CheckNumericValue(Me.txtBasicM4.Text) + CheckNumericValue(Me.txtBasicM5.Text) + CheckNumericValue(Me.txtBasicM6.Text) + CheckNumericValue(Me.txtBasicM7.Text) + CheckNumericValue(Me.txtBasicM8.Text) + CheckNumericValue(Me.txtBasicM9.Text) + CheckNumericValue(Me.txtBasicM10.Text)
        Me.txtDATotal10M.Text = CheckNumericValue(Me.txtDA1.Text) + CheckNumericValue(Me.txtDA2.Text) + CheckNumericValue(Me.txtDA3.Text) + CheckNumericValue(Me.txtDA4.Text) + CheckNumericValue(Me.txtDA5.Text) + CheckNumericValue(Me.txtDA6.Text) + CheckNumericValue(Me.txtDA7.Text) + CheckNumericValue(Me.txtDA8.Text) + CheckNumericValue(Me.txtDA9.Text) + CheckNumericValue(Me.txtDA10.Text)
        Me.txtComTotal10M.Text = CheckNumericValue(Me.txtCom1M.Text) + CheckNumericValue(Me.txtCom2M.Text) + CheckNumericValue(Me.txtCom3M.Text) + CheckNumericValue(Me.txtCom4M.Text) + CheckNumericValue(Me.txtCom5M.Text) + CheckNumericValue(Me.txtCom6M.Text) + CheckNumericValue(Me.txtCom7M.Text) + CheckNumericValue(Me.txtCom8M.Text) + CheckNumericValue(Me.txtCom9M.Text) + CheckNumericValue(Me.txtCom10M.Text)
        ' Adds the ten month-total boxes that were just written. It equals the sum of the three
        ' column totals, because each month total is the sum of its three entries.
        Me.txtTotSalTotal10M.Text = CheckNumericValue(Me.txtTotSal1M.Text) + CheckNumericValue(Me.txtTotSal2M.Text) + CheckNumericValue(Me.txtTotSal3M.Text) + CheckNumericValue(Me.txtTotSal4M.Text) + CheckNumericValue(Me.txtTotSal5M.Text) + CheckNumericValue(Me.txtTotSal6M.Text) + CheckNumericValue(Me.txtTotSal7M.Text) + CheckNumericValue(Me.txtTotSal8M.Text) + CheckNumericValue(Me.txtTotSal9M.Text) + CheckNumericValue(Me.txtTotSal10M.Text)

        ' Average Calculation
        Me.txtBasicAverageSal.Text = Math.Round(CheckNumericValue(Me.txtBasicTotal10M.Text) / 10)
        Me.txtDAAverageSal.Text = Math.Round(CheckNumericValue(Me.txtDATotal10M.Text) / 10)
        Me.txtComAverageSal.Text = Math.Round(CheckNumericValue(Me.txtComTotal10M.Text) / 10)
        Me.txtTotSalAverageSal.Text = Math.Round(CheckNumericValue(Me.txtTotSalTotal10M.Text) / 10)

    End Sub
    ''' <summary>
    ''' Returns True only after the writes, the reload and the message all succeed. An absent salary
    ''' record exits silently with False, and any exception is shown while the form stays open.
    ''' </summary>
    Function SaveData() As Boolean
        SaveData = False
        If DataAccessLayer.ClsDLDataManager.CheckSalaryPresent(SalaryObject.Salaryid) = False Then
            Exit Function
        End If
        Try
            If IsFormLoaded Then
                ' Writes the detail table held in ClientLeaveBenefitInfo's data set. The query
                ' matches no rows and only names the target table and its columns.
                DataAccessLayer.ClsDLDataManager.SaveDT(ClientLeaveBenefitInfo.DSLeaveSalaryGratuity.Tables("RetirementBenefitLeaveSalaryDetail"), "SELECT * FROM RetirementBenefitLeaveSalaryDetail WHERE 1=2", "")
                ' The parent row is updated only if it already exists. Single quotes in
                ' ParentRefID are doubled so the value stays inside its SQL string literal.
                If DataAccessLayer.ClsDLDataManager.ReturnDT("SELECT * FROM RetirementBenefitLeaveSalary WHERE ID='" & Replace(ParentRefID, "'", "''") & "'").Rows.Count > 0 Then
                    ' Stores the grand total read back from its box and sets both flags to 1,
                    ' marking the total as computed and auto-entered. It also stamps the current
                    ' user and today's date.
                    DataAccessLayer.ClsDLDataManager.executequery("UPDATE RetirementBenefitLeaveSalary SET Last10MonthTotalSalary='" & CheckNumericValue(Me.txtTotSalTotal10M.Text) & "', IsLast10MonthTotalSalaryComputed=1, IsLast10MonthTotalSalaryAutoEntry=1, UpdatedBy='" & Replace(My.Settings.gCurrentUserID, "'", "''") & "', UpdatedDate='" & DataAccessLayer.ModCommon.ConvertDateForSQL(System.DateTime.Now.ToShortDateString()) & "' WHERE ID='" & Replace(ParentRefID, "'", "''") & "'", True)
                End If
            End If
            ' Reloads so the object reflects what is now stored. The form closes right after this,
            ' so the reload happens just before closing.
            ClientLeaveBenefitInfo = New DataAccessLayer.ClsClientLeaveSalaryBenefit(ParentRefID, My.Settings.gCurrentUserID, False)
            SaveData = True
            ShowMessage("Records saved/updated successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
            Me.Close()
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        End Try

    End Function
    ''' <summary>
    ''' Passes the result of SaveData on to nobody; success or failure is shown to the user by
    ''' SaveData itself.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        SaveData()
    End Sub
    Private Sub save_grid_changes_and_exit_Click(sender As Object, e As EventArgs)
        ' Closes without saving. Edits made since the last save exist only in
        ' ClientLeaveBenefitInfo and the boxes.
        Me.Close()
    End Sub
    Private Sub resetButton_Click(sender As Object, e As EventArgs)


    End Sub
    Private Sub cancelButton_Click(sender As Object, e As EventArgs)

        ' Closes without saving, the same as Escape.
        Me.Close()

    End Sub

End Class

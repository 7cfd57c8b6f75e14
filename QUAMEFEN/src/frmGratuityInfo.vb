' Shows, edits and saves ten months of basic salary, dearness allowance and commission for one
' gratuity record, along with per-month totals, per-column totals and ten-month averages. The
' field initializers find the record when the form is constructed: the deductee ID gives a salary
' object, its Salaryid gives ParentRefID, and ParentRefID loads ClientGratuityInfoDetails2021. The
' Load handler copies that record into the text boxes through GratuityInfoFill. After loading,
' each month's TextChanged handler cleans the typed text, writes that month's three values into
' the record and calls GratuityInfoSumFunc to recompute every total. SaveData stores the record,
' stamps the parent RetirementBenefitGratuity row with the average total salary, reloads the
' record and closes the form.
Option Compare Text
Imports System.Text.RegularExpressions
Imports Telerik.WinControls.UI
Imports DataAccessLayer
Imports GenricClass

Public Class frmGratuityInfo

    ''' <summary>
    ''' Stays False while Load fills the boxes, so the TextChanged handlers skip cleaning, writing
    ''' back and summing for each assignment; Load sets it True once the fill and the first sum are
    ''' done.
    ''' </summary>
    Dim IsFormLoaded As Boolean = False
    ''' <summary>
    ''' These initializers run top to bottom when the form is constructed, and each one uses the one
    ''' before it: empid feeds SalaryObject, its Salaryid feeds ParentRefID, and ParentRefID feeds
    ''' the record. Reordering these lines would pass values that have not been set yet.
    ''' </summary>
    Dim empid As String = My.Settings.G_DeducteeID
    Dim SalaryObject As New ClsDLSalaryDetails(empid, gCurrentFinyear, False)
    Public ParentRefID As String = ClsClientGratuityInfoDetails2021.GetParentRefIDBySalaryID(SalaryObject.Salaryid)
    ''' <summary>
    ''' Shared working copy of the gratuity record. The TextChanged handlers write into it, SaveData
    ''' persists its DSGratuity table, and GratuityInfoFill and SaveData replace it with a fresh
    ''' load.
    ''' </summary>
    Public ClientGratuityInfoDetails2021 As New ClsClientGratuityInfoDetails2021(ParentRefID, My.Settings.gCurrentUserID, False)

    Private Sub frmGratuityInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ChangeBackGroundImage(Me)
        Me.Height = 560
        Me.Width = 753
        ' With KeyPreview on, the form's KeyDown handler sees Escape and Enter before the focused
        ' text box does.
        Me.KeyPreview = True
        IsFormLoaded = False

        GratuityInfoFill()

        IsFormLoaded = True
    End Sub

    ''' <summary>
    ''' Returns strValue as a Double when IsNumeric accepts it, and 0 otherwise. For example, "12.5"
    ''' gives 12.5, while "", "abc" and Nothing give 0. Every total and every value written to the
    ''' record passes through here, so blank or invalid boxes count as zero.
    ''' </summary>
    Public Function CheckNumericValue(ByVal strValue) As Double
        ''' Purpose:   To Convert non Convertible data in Numeric Value.
        ''' Arguments: Input value to be checked
        ''' Output: Double Value 0 if empty or not numeric otherwise Numeric value
        CheckNumericValue = IIf(IsNumeric(strValue), strValue, 0)
    End Function

    Public Sub GratuityInfoFill()
        ' Reloads from ParentRefID before filling, so the boxes show the stored values and drop
        ' any unsaved edits. When this runs after load, as it does from SaveData, each assignment
        ' below raises the month handlers.
        ClientGratuityInfoDetails2021 = New ClsClientGratuityInfoDetails2021(ParentRefID, My.Settings.gCurrentUserID, False)
        ' Basic salary
        txtBasicM1.Text = ClientGratuityInfoDetails2021.BasicSalaryMonth1
        txtBasicM2.Text = ClientGratuityInfoDetails2021.BasicSalaryMonth2
        txtBasicM3.Text = ClientGratuityInfoDetails2021.BasicSalaryMonth3
        txtBasicM4.Text = ClientGratuityInfoDetails2021.BasicSalaryMonth4
        txtBasicM5.Text = ClientGratuityInfoDetails2021.BasicSalaryMonth5
        txtBasicM6.Text = ClientGratuityInfoDetails2021.BasicSalaryMonth6
        txtBasicM7.Text = ClientGratuityInfoDetails2021.BasicSalaryMonth7
        txtBasicM8.Text = ClientGratuityInfoDetails2021.BasicSalaryMonth8
        txtBasicM9.Text = ClientGratuityInfoDetails2021.BasicSalaryMonth9
        txtBasicM10.Text = ClientGratuityInfoDetails2021.BasicSalaryMonth10


        ' Dearness allowance (forming part of salary)
        txtDA1.Text = ClientGratuityInfoDetails2021.DearnessAllowanceMonth1
        txtDA2.Text = ClientGratuityInfoDetails2021.DearnessAllowanceMonth2
        txtDA3.Text = ClientGratuityInfoDetails2021.DearnessAllowanceMonth3
        txtDA4.Text = ClientGratuityInfoDetails2021.DearnessAllowanceMonth4
        txtDA5.Text = ClientGratuityInfoDetails2021.DearnessAllowanceMonth5
        txtDA6.Text = ClientGratuityInfoDetails2021.DearnessAllowanceMonth6
        txtDA7.Text = ClientGratuityInfoDetails2021.DearnessAllowanceMonth7
        txtDA8.Text = ClientGratuityInfoDetails2021.DearnessAllowanceMonth8
        txtDA9.Text = ClientGratuityInfoDetails2021.DearnessAllowanceMonth9
        txtDA10.Text = ClientGratuityInfoDetails2021.DearnessAllowanceMonth10

        ' Commission based on % of turnover
        txtCom1M.Text = ClientGratuityInfoDetails2021.CommissionMonth1

        txtCom2M.Text = ClientGratuityInfoDetails2021.CommissionMonth2

        txtCom3M.Text = ClientGratuityInfoDetails2021.CommissionMonth3

        txtCom4M.Text = ClientGratuityInfoDetails2021.CommissionMonth4

        txtCom5M.Text = ClientGratuityInfoDetails2021.CommissionMonth5

        txtCom6M.Text = ClientGratuityInfoDetails2021.CommissionMonth6

        txtCom7M.Text = ClientGratuityInfoDetails2021.CommissionMonth7

        txtCom8M.Text = ClientGratuityInfoDetails2021.CommissionMonth8

        txtCom9M.Text = ClientGratuityInfoDetails2021.CommissionMonth9

        txtCom10M.Text = ClientGratuityInfoDetails2021.CommissionMonth10

        ' Recomputes the totals from the boxes just filled, because the record supplies only the
        ' thirty entry values.
        GratuityInfoSumFunc()

    End Sub


    ''' <summary>
    ''' One handler per month, wired to that month's three entry boxes. Whichever box changed, all
    ''' three of the month's values are re-read, so the record never holds a stale value for a box
    ''' that did not raise the event.
    ''' </summary>
    Private Sub txtAllowanceReceived1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
       txtBasicM1.TextChanged, txtDA1.TextChanged, txtCom1M.TextChanged
        If IsFormLoaded = True Then
            ' Strips lowercase letters and every non-word character but '.', including ',' and '-',
            ' then falls back to 0 when the rest is not numeric. For example, "1,500" becomes
            ' "1500". Writing the cleaned value back can raise TextChanged again, but cleaning
            ' "1500" gives "1500", so repeated passes settle on the same text.
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ' Values go into the record as Doubles through CheckNumericValue, so an empty box is
            ' stored as 0.
            ClientGratuityInfoDetails2021.BasicSalaryMonth1 = CheckNumericValue(txtBasicM1.Text)
            ClientGratuityInfoDetails2021.DearnessAllowanceMonth1 = CheckNumericValue(txtDA1.Text)
            ClientGratuityInfoDetails2021.CommissionMonth1 = CheckNumericValue(txtCom1M.Text)
            ' Called last, after the record is updated, so the totals reflect the cleaned text.
            GratuityInfoSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Same steps as the month 1 handler, for month 2. It is also wired to txtTotSal2M, so when
    ''' GratuityInfoSumFunc changes that total, this handler runs again: it cleans the total's text,
    ''' re-reads the month's three entry values and sums again.
    ''' </summary>
    Private Sub txtAllowanceReceived2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
       txtBasicM2.TextChanged, txtDA2.TextChanged, txtCom2M.TextChanged, txtTotSal2M.TextChanged
        If IsFormLoaded = True Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClientGratuityInfoDetails2021.BasicSalaryMonth2 = CheckNumericValue(txtBasicM2.Text)
            ClientGratuityInfoDetails2021.DearnessAllowanceMonth2 = CheckNumericValue(txtDA2.Text)
            ClientGratuityInfoDetails2021.CommissionMonth2 = CheckNumericValue(txtCom2M.Text)
            GratuityInfoSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Month 3 version of the handler, including the hookup to that month's total box.
    ''' </summary>
    Private Sub txtAllowanceReceived3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
       txtBasicM3.TextChanged, txtDA3.TextChanged, txtCom3M.TextChanged, txtTotSal3M.TextChanged
        If IsFormLoaded = True Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClientGratuityInfoDetails2021.BasicSalaryMonth3 = CheckNumericValue(txtBasicM3.Text)
            ClientGratuityInfoDetails2021.DearnessAllowanceMonth3 = CheckNumericValue(txtDA3.Text)
            ClientGratuityInfoDetails2021.CommissionMonth3 = CheckNumericValue(txtCom3M.Text)
            GratuityInfoSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Month 4 version of the handler, including the hookup to that month's total box.
    ''' </summary>
    Private Sub txtAllowanceReceived4_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
       txtBasicM4.TextChanged, txtDA4.TextChanged, txtCom4M.TextChanged, txtTotSal4M.TextChanged
        If IsFormLoaded = True Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClientGratuityInfoDetails2021.BasicSalaryMonth4 = CheckNumericValue(txtBasicM4.Text)
            ClientGratuityInfoDetails2021.DearnessAllowanceMonth4 = CheckNumericValue(txtDA4.Text)
            ClientGratuityInfoDetails2021.CommissionMonth4 = CheckNumericValue(txtCom4M.Text)
            GratuityInfoSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Month 5 version of the handler, including the hookup to that month's total box.
    ''' </summary>
    Private Sub txtAllowanceReceived5_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
      txtBasicM5.TextChanged, txtDA5.TextChanged, txtCom5M.TextChanged, txtTotSal5M.TextChanged
        If IsFormLoaded = True Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClientGratuityInfoDetails2021.BasicSalaryMonth5 = CheckNumericValue(txtBasicM5.Text)
            ClientGratuityInfoDetails2021.DearnessAllowanceMonth5 = CheckNumericValue(txtDA5.Text)
            ClientGratuityInfoDetails2021.CommissionMonth5 = CheckNumericValue(txtCom5M.Text)
            GratuityInfoSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Month 6 version of the handler, including the hookup to that month's total box.
    ''' </summary>
    Private Sub txtAllowanceReceived6_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
    txtBasicM6.TextChanged, txtDA6.TextChanged, txtCom6M.TextChanged, txtTotSal6M.TextChanged
        If IsFormLoaded = True Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClientGratuityInfoDetails2021.BasicSalaryMonth6 = CheckNumericValue(txtBasicM6.Text)
            ClientGratuityInfoDetails2021.DearnessAllowanceMonth6 = CheckNumericValue(txtDA6.Text)
            ClientGratuityInfoDetails2021.CommissionMonth6 = CheckNumericValue(txtCom6M.Text)
            GratuityInfoSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Month 7 version of the handler, including the hookup to that month's total box.
    ''' </summary>
    Private Sub txtAllowanceReceived7_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
       txtBasicM7.TextChanged, txtDA7.TextChanged, txtCom7M.TextChanged, txtTotSal7M.TextChanged
        If IsFormLoaded = True Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClientGratuityInfoDetails2021.BasicSalaryMonth7 = CheckNumericValue(txtBasicM7.Text)
            ClientGratuityInfoDetails2021.DearnessAllowanceMonth7 = CheckNumericValue(txtDA7.Text)
            ClientGratuityInfoDetails2021.CommissionMonth7 = CheckNumericValue(txtCom7M.Text)
            GratuityInfoSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Month 8 version of the handler, including the hookup to that month's total box.
    ''' </summary>
    Private Sub txtAllowanceReceived8_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
       txtBasicM8.TextChanged, txtDA8.TextChanged, txtCom8M.TextChanged, txtTotSal8M.TextChanged
        If IsFormLoaded = True Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClientGratuityInfoDetails2021.BasicSalaryMonth8 = CheckNumericValue(txtBasicM8.Text)
            ClientGratuityInfoDetails2021.DearnessAllowanceMonth8 = CheckNumericValue(txtDA8.Text)
            ClientGratuityInfoDetails2021.CommissionMonth8 = CheckNumericValue(txtCom8M.Text)
            GratuityInfoSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Month 9 version of the handler, including the hookup to that month's total box.
    ''' </summary>
    Private Sub txtAllowanceReceived9_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
     txtBasicM9.TextChanged, txtDA9.TextChanged, txtCom9M.TextChanged, txtTotSal9M.TextChanged
        If IsFormLoaded = True Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClientGratuityInfoDetails2021.BasicSalaryMonth9 = CheckNumericValue(txtBasicM9.Text)
            ClientGratuityInfoDetails2021.DearnessAllowanceMonth9 = CheckNumericValue(txtDA9.Text)
            ClientGratuityInfoDetails2021.CommissionMonth9 = CheckNumericValue(txtCom9M.Text)
            GratuityInfoSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Month 10 version of the handler, including the hookup to that month's total box.
    ''' </summary>
    Private Sub txtAllowanceReceived10_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
      txtBasicM10.TextChanged, txtDA10.TextChanged, txtCom10M.TextChanged, txtTotSal10M.TextChanged
        If IsFormLoaded = True Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClientGratuityInfoDetails2021.BasicSalaryMonth10 = CheckNumericValue(txtBasicM10.Text)
            ClientGratuityInfoDetails2021.DearnessAllowanceMonth10 = CheckNumericValue(txtDA10.Text)
            ClientGratuityInfoDetails2021.CommissionMonth10 = CheckNumericValue(txtCom10M.Text)
            GratuityInfoSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Reads every value from the boxes, not from the record, so it shows exactly what is on
    ''' screen. Each sum is a Double that becomes text when assigned. For example, basic 10000, DA
    ''' 2000 and commission 500 in month 1 make txtTotSal1M "12500".
    ''' </summary>
    Public Sub GratuityInfoSumFunc()

        ' The ten monthly row totals must be written first, because the grand total below reads
        ' them back from their boxes.
        txtTotSal1M.Text = CheckNumericValue(txtBasicM1.Text) + CheckNumericValue(txtDA1.Text) + _
                                CheckNumericValue(txtCom1M.Text)
        txtTotSal2M.Text = CheckNumericValue(txtBasicM2.Text) + CheckNumericValue(txtDA2.Text) + _
                                CheckNumericValue(txtCom2M.Text)
        txtTotSal3M.Text = CheckNumericValue(txtBasicM3.Text) + CheckNumericValue(txtDA3.Text) + _
                                CheckNumericValue(txtCom3M.Text)
        txtTotSal4M.Text = CheckNumericValue(txtBasicM4.Text) + CheckNumericValue(txtDA4.Text) + _
                                CheckNumericValue(txtCom4M.Text)
        txtTotSal5M.Text = CheckNumericValue(txtBasicM5.Text) + CheckNumericValue(txtDA5.Text) + _
                                CheckNumericValue(txtCom5M.Text)
        txtTotSal6M.Text = CheckNumericValue(txtBasicM6.Text) + CheckNumericValue(txtDA6.Text) + _
                                CheckNumericValue(txtCom6M.Text)
        txtTotSal7M.Text = CheckNumericValue(txtBasicM7.Text) + CheckNumericValue(txtDA7.Text) + _
                                CheckNumericValue(txtCom7M.Text)
        txtTotSal8M.Text = CheckNumericValue(txtBasicM8.Text) + CheckNumericValue(txtDA8.Text) + _
                                CheckNumericValue(txtCom8M.Text)
        txtTotSal9M.Text = CheckNumericValue(txtBasicM9.Text) + CheckNumericValue(txtDA9.Text) + _
                                CheckNumericValue(txtCom9M.Text)
        txtTotSal10M.Text = CheckNumericValue(txtBasicM10.Text) + CheckNumericValue(txtDA10.Text) + _
                               CheckNumericValue(txtCom10M.Text)

        ' The column total adds all ten months, and an empty month adds 0.
        txtBasicTotal10M.Text = CheckNumericValue(txtBasicM1.Text) + CheckNumericValue(txtBasicM2.Text) + _
                                CheckNumericValue(txtBasicM3.Text) + CheckNumericValue(txtBasicM4.Text) + _
                                CheckNumericValue(txtBasicM5.Text) + CheckNumericValue(txtBasicM6.Text) + _
                                CheckNumericValue(txtBasicM7.Text) + CheckNumericValue(txtBasicM8.Text) + _
                                CheckNumericValue(txtBasicM9.Text) + CheckNumericValue(txtBasicM10.Text)

        txtDATotal10M.Text = CheckNumericValue(txtDA1.Text) + CheckNumericValue(txtDA2.Text) + _
                                CheckNumericValue(txtDA3.Text) + CheckNumericValue(txtDA4.Text) + _
                                CheckNumericValue(txtDA5.Text) + CheckNumericValue(txtDA6.Text) + _
                                CheckNumericValue(txtDA7.Text) + CheckNumericValue(txtDA8.Text) + _
                                CheckNumericValue(txtDA9.Text) + CheckNumericValue(txtDA10.Text)

        txtComTotal10M.Text = CheckNumericValue(txtCom1M.Text) + CheckNumericValue(txtCom2M.Text) + _
                                CheckNumericValue(txtCom3M.Text) + CheckNumericValue(txtCom4M.Text) + _
                                CheckNumericValue(txtCom5M.Text) + CheckNumericValue(txtCom6M.Text) + _
                                CheckNumericValue(txtCom7M.Text) + CheckNumericValue(txtCom8M.Text) + _
                                CheckNumericValue(txtCom9M.Text) + CheckNumericValue(txtCom10M.Text)

        ' Adds the month totals, so it equals the sum of the three column totals.
        txtTotSalTotal10M.Text = CheckNumericValue(txtTotSal1M.Text) + CheckNumericValue(txtTotSal2M.Text) + _
                                     CheckNumericValue(txtTotSal3M.Text) + CheckNumericValue(txtTotSal4M.Text) + _
                                     CheckNumericValue(txtTotSal5M.Text) + CheckNumericValue(txtTotSal6M.Text) + _
                                     CheckNumericValue(txtTotSal7M.Text) + CheckNumericValue(txtTotSal8M.Text) + _
                                     CheckNumericValue(txtTotSal9M.Text) + CheckNumericValue(txtTotSal10M.Text)


        ' Always divides by 10, however many months are filled in. Ten months of 10000 give 10000,
        ' but three months of 10000 give 3000. Math.Round rounds halves to the nearest even
        ' number, so 125/10 = 12.5 shows 12 and 135/10 = 13.5 shows 14.
        txtBasicAverageSal.Text = Math.Round(CheckNumericValue(txtBasicTotal10M.Text) / 10)

        txtDAAverageSal.Text = Math.Round(CheckNumericValue(txtDATotal10M.Text) / 10)

        txtComAverageSal.Text = Math.Round(CheckNumericValue(txtComTotal10M.Text) / 10)

        ' This average total salary is the figure SaveData writes to the parent row.
        txtTotSalAverageSal.Text = Math.Round(CheckNumericValue(txtTotSalTotal10M.Text) / 10)


    End Sub

    ''' <summary>
    ''' Returns True only when both writes complete without an exception. It returns False straight
    ''' away when no salary record exists for Salaryid, and it also returns False when an exception
    ''' is caught after the error message is shown.
    ''' </summary>
    Public Function SaveData() As Boolean
        SaveData = False
        If ClsDLDataManager.CheckSalaryPresent(SalaryObject.Salaryid) = False Then
            Exit Function
        End If
        Try
            If IsFormLoaded = True Then

                ' Persists the in-memory RetirementBenefitGratuitySalaryDetail table. The select
                ' matches no rows (1=2), so it fetches no existing data.
                ClsDLDataManager.SaveDT(ClientGratuityInfoDetails2021.DSGratuity.Tables("RetirementBenefitGratuitySalaryDetail"), "SELECT * FROM RetirementBenefitGratuitySalaryDetail WHERE 1=2", "")


                ' The parent row is updated only if it already exists; when no row matches
                ' ParentRefID, nothing is inserted. Single quotes in the ID are doubled so the ID
                ' stays inside its SQL string literal.
                If ClsDLDataManager.ReturnDT("SELECT * FROM RetirementBenefitGratuity WHERE ID='" & Replace(ParentRefID, "'", "''") & "'").Rows.Count > 0 Then
                    'RetirementBenefitGratuity
                    ClsDLDataManager.executequery("UPDATE RetirementBenefitGratuity SET " &
                                                  "Last10MonthAvgSalary='" & CheckNumericValue(txtTotSalAverageSal.Text) & "', " &
                                                  "IsLast10MonthAvgSalaryComputed=1, " &
                                                  "IsLast10MonthAvgSalaryAutoEntry=1, " &
                                                  "UpdatedBy='" & Replace(My.Settings.gCurrentUserID, "'", "''") & "', " &
                                                  "UpdatedDate='" & ConvertDateForSQL(Date.Now.ToShortDateString) & "' " &
                                                  "WHERE ID='" & Replace(ParentRefID, "'", "''") & "'", True)
                End If

            End If

            ' Runs after both writes, so the reload and the refill that follows show what was just
            ' stored.
            ClientGratuityInfoDetails2021 = New ClsClientGratuityInfoDetails2021(ParentRefID, My.Settings.gCurrentUserID, False)
            GratuityInfoFill()
            SaveData = True
            ShowMessage("Records saved/updated successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)

            ' Runs only after the success message, so on an exception the form stays open with the
            ' user's entries.
            Me.Close()

        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Function

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' The Boolean result is not used here; failures are reported by SaveData's own message.
        SaveData()
    End Sub

    Private Sub save_grid_changes_and_exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub


    Private Sub resetButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Closes without calling SaveData, so edits are not written to the database by this form.
    ''' </summary>
    Private Sub cancelButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub


    ''' <summary>
    ''' Name of the last entry box that got focus, from the thirty basic, DA and commission boxes
    ''' wired below. Total and average boxes never set it. KeyDown uses it to find the column to
    ''' copy down.
    ''' </summary>
    Private SelectedTextBox As String = ""
    Private Sub txtTaxResearch1_GotFocus(ByVal sender As Object, ByVal e As EventArgs) _
      Handles txtBasicM4.GotFocus, txtBasicM10.GotFocus, txtBasicM9.GotFocus, txtBasicM8.GotFocus, txtBasicM7.GotFocus, _
              txtBasicM6.GotFocus, txtBasicM5.GotFocus, txtBasicM3.GotFocus, txtBasicM2.GotFocus, txtBasicM1.GotFocus, _
              txtDA9.GotFocus, txtDA8.GotFocus, txtDA7.GotFocus, txtDA6.GotFocus, txtDA5.GotFocus, txtDA4.GotFocus, _
              txtDA3.GotFocus, txtDA2.GotFocus, txtDA10.GotFocus, txtDA1.GotFocus, _
              txtCom9M.GotFocus, txtCom8M.GotFocus, txtCom7M.GotFocus, txtCom6M.GotFocus, txtCom5M.GotFocus, txtCom4M.GotFocus, _
              txtCom3M.GotFocus, txtCom2M.GotFocus, txtCom10M.GotFocus, txtCom1M.GotFocus

        SelectedTextBox = sender.name
    End Sub

    ''' <summary>
    ''' Escape closes without saving. Enter runs the column copy described below.
    ''' </summary>
    Private Sub frmGratuityInfo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If

        ' Enter copies the focused box's value into every later, enabled month of the same column.
        ' For example, Enter in txtDA3 fills txtDA4 to txtDA10. Each copy raises TextChanged, so
        ' the record and totals follow. SelectedTextBox is never cleared, so Enter copies only
        ' while that box still has focus.
        If e.KeyCode = Keys.Enter And SelectedTextBox <> "" Then
            Dim CurrentControl As Control = Nothing
            ' The search also looks inside child containers. A match is used only when exactly one
            ' control has that name.
            Dim cnt = Me.Controls.Find(SelectedTextBox, True)
            If cnt.Length = 1 Then CurrentControl = cnt(0)
            If Not CurrentControl.ContainsFocus Then Exit Sub

            ' The value to copy is read as a Double. A RadDropDownList gives its SelectedIndex,
            ' and a CheckBox gives its Checked state converted to a number.
            Dim CurrentControlValue As Double = CheckNumericValue(CurrentControl.Text)
            If TypeOf CurrentControl Is RadTextBox Then
                CurrentControlValue = CheckNumericValue(CType(CurrentControl, RadTextBox).Text)
            ElseIf TypeOf CurrentControl Is RadDropDownList Then
                CurrentControlValue = CType(CurrentControl, RadDropDownList).SelectedIndex
            ElseIf TypeOf CurrentControl Is CheckBox Then
                CurrentControlValue = CType(CurrentControl, CheckBox).Checked
            End If

            Dim Panel2Control As Control
            Dim Columnname2 As String = ""

            ' Splits the name into its month number and its column name. For example, "txtCom3M"
            ' gives 3 and "txtComM", and "txtDA10" gives 10 and "txtDA".
            Dim Columnno1 As Integer = System.Text.RegularExpressions.Regex.Match(SelectedTextBox, "\d+").Value
            Dim ColumnName1Only As String = System.Text.RegularExpressions.Regex.Replace(SelectedTextBox, "\d+", "")
            Dim Columnno2 As Integer
            ' Only Panel1's direct children are scanned, unlike the recursive Find above.
            For Each Panel2Control In Panel1.Controls
                Columnname2 = System.Text.RegularExpressions.Regex.Replace(Panel2Control.Name, "\d+", "")
                ' Names match without regard to case, through both ToLower and Option Compare
                ' Text. Total boxes never match: "txtBasicTotal10M" reduces to "txtBasicTotalM",
                ' which differs from "txtBasicM".
                If Columnname2.ToLower = ColumnName1Only.ToLower Then
                    Columnno2 = System.Text.RegularExpressions.Regex.Match(Panel2Control.Name, "\d+").Value

                    ' Only months after the source box are filled. Months before it and the box
                    ' itself keep their values.
                    If Columnno2 > Columnno1 Then
                        If Panel2Control.Enabled = True Then
                            If TypeOf Panel2Control Is RadTextBox Then
                                ' Assigning the Double turns it into text, for example 1500
                                ' becomes "1500". That change raises the month's TextChanged
                                ' handler, which updates the record and the totals.
                                CType(Panel2Control, RadTextBox).Text = CurrentControlValue
                            ElseIf TypeOf Panel2Control Is RadDropDownList Then
                                CType(Panel2Control, RadDropDownList).SelectedIndex = CurrentControlValue
                            ElseIf TypeOf CurrentControl Is CheckBox Then
                                CType(Panel2Control, CheckBox).Checked = (CurrentControlValue <> 0)
                            End If
                        End If
                    End If
                End If
            Next

        End If
    End Sub

End Class

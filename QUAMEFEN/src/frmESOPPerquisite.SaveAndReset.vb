' Handles the ESOP perquisite grid on this form: row edits, the column totals, saving and
' resetting. Each row handler fires only once IsFormLoaded is True. It cleans the typed number and
' copies the row's boxes into the EsopPerquisiteDetailss arrays at index row minus one. It then
' computes the taxable amount through PerquisiteCalculation and refreshes the totals with
' EsopSumFunc. SaveData checks the visible name fields against ErrProv, indexed the same way, then
' writes the detail table and the summary row. The reset button deletes either every row or only
' the checked rows, then reloads through frmEsop_Load.
Option Compare Text

Partial Class frmESOPPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Closes without calling SaveData, so values held only in EsopPerquisiteDetailss are not
    ''' written to the database.
    ''' </summary>
    Private Sub cancelButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cancelButton.Click
        Me.Close()
    End Sub

#Region "Events"

    ''' <summary>
    ''' Runs for every box in screen row 23, which is stored at array index 22, including the name
    ''' box NOP23 and the result box txtTP23.
    ''' </summary>
    Private Sub txtSalary23_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSalary23.TextChanged, txtTP23.TextChanged, txtAmoRec23.TextChanged, NOP23.TextChanged, txtAmountSpent23.TextChanged
        'Check if element is loaded on screen
        If IsFormLoaded = True Then
            'Check for Text field changed events and make sure that if elemant is not other perquisite name do number check
            If sender.name.ToString().Contains("NOP") = False Then
                ' The pattern removes lowercase letters and every non-word character but the decimal
                ' point, the minus sign included, so "-12.5" becomes "12.5". Uppercase letters are
                ' kept, because Option Compare Text does not apply to Regex, and they make the
                ' text non-numeric, so it reads back as 0. Writing Text raises this handler again.
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            '== Value transfer code block starts ===========================================
            'Transfer UI data to class object so that it can be saved later
            EsopPerquisiteDetailss.MonthlyPricePerShareGivenToEmployee(22) = CheckNumericValue(txtSalary23.Text)
            ' The name goes in as typed, because NOP boxes skip the numeric cleanup above.
            EsopPerquisiteDetailss.MonthlyPerquisiteName(22) = NOP23.Text
            ' txtAmountSpent23 feeds MonthlyNumberOfShareIssuedByEmployer, and the calculation
            ' below reads the same box as its third argument, so both must change together.
            EsopPerquisiteDetailss.MonthlyNumberOfShareIssuedByEmployer(22) = CheckNumericValue(txtAmountSpent23.Text)

            ' txtAmoRec23 feeds the fair market value slot; it is also the calculation's first
            ' argument.
            EsopPerquisiteDetailss.MonthlyFairMarketValuePerShare(22) = CheckNumericValue(txtAmoRec23.Text)


            '== Calculation Handling starts ================================================
            Dim Results As New DataAccessLayer.ClsSalaryCalculation.Perquisites.PerquisiteResults

            ' Arguments go in the order txtAmoRec23, txtSalary23, txtAmountSpent23, each forced to
            ' a Double, so a non-numeric box counts as 0. The New on the previous line is replaced
            ' by this result.
            Results = PerquisiteCalculation.CalculateESOPPerqusite(CheckNumericValue(txtAmoRec23.Text), CheckNumericValue(txtSalary23.Text), CheckNumericValue(txtAmountSpent23.Text))
            ' Anything typed into txtTP23 is overwritten by the calculated amount. Because txtTP23
            ' is one of this handler's own controls, a changed value re-enters the handler, and
            ' that nested pass recomputes from the same inputs and writes the same result.
            txtTP23.Text = Results.TaxableAmount


            ' The amount is read back through CheckNumericValue, so a non-numeric TaxableAmount is
            ' stored as 0.
            EsopPerquisiteDetailss.MonthlyPerquisiteValue(22) = CheckNumericValue(txtTP23.Text)
            'Mark that the calculation is not made
            EsopPerquisiteDetailss.MonthlyIsPerquisiteComputed(22) = False

            '== Calculation Handling ends ==================================================
            'Sum it all up!
            EsopSumFunc()

        End If
    End Sub

    ''' <summary>
    ''' Same flow as the row 23 handler, for screen row 24 at array index 23.
    ''' </summary>
    Private Sub txtSalary24_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTP24.TextChanged, txtAmoRec24.TextChanged, txtSalary24.TextChanged, NOP24.TextChanged, txtAmountSpent24.TextChanged
        'Check if element is loaded on screen
        If IsFormLoaded = True Then
            'Check for Text field changed events and make sure that if elemant is not other perquisite name do number check
            If sender.name.ToString().Contains("NOP") = False Then
                ' Same cleanup as row 23; writing sender.Text re-enters this handler with the
                ' cleaned value.
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            '== Value transfer code block starts ===========================================
            'Transfer UI data to class object so that it can be saved later
            EsopPerquisiteDetailss.MonthlyPricePerShareGivenToEmployee(23) = CheckNumericValue(txtSalary24.Text)
            ' Kept as raw text, like row 23's name.
            EsopPerquisiteDetailss.MonthlyPerquisiteName(23) = NOP24.Text
            ' Must stay paired with the third calculation argument below.
            EsopPerquisiteDetailss.MonthlyNumberOfShareIssuedByEmployer(23) = CheckNumericValue(txtAmountSpent24.Text)

            ' Must stay paired with the first calculation argument below.
            EsopPerquisiteDetailss.MonthlyFairMarketValuePerShare(23) = CheckNumericValue(txtAmoRec24.Text)


            '== Calculation Handling starts ================================================
            Dim Results As New DataAccessLayer.ClsSalaryCalculation.Perquisites.PerquisiteResults

            ' Same argument order as row 23: fair market value box, price box, then share count
            ' box.
            Results = PerquisiteCalculation.CalculateESOPPerqusite(CheckNumericValue(txtAmoRec24.Text), CheckNumericValue(txtSalary24.Text), CheckNumericValue(txtAmountSpent24.Text))
            ' Overwrites any manual entry, and a changed value re-enters this handler.
            txtTP24.Text = Results.TaxableAmount


            ' A non-numeric result is stored as 0.
            EsopPerquisiteDetailss.MonthlyPerquisiteValue(23) = CheckNumericValue(txtTP24.Text)
            'Mark that the calculation is not made
            EsopPerquisiteDetailss.MonthlyIsPerquisiteComputed(23) = False

            '== Calculation Handling ends ==================================================
            'Sum it all up!
            EsopSumFunc()

        End If
    End Sub

    ''' <summary>
    ''' Recomputes both totals from all 24 rows on every call, so one edit in any row refreshes
    ''' them. Non-numeric boxes add 0: if txtTP1 holds "100", txtTP24 holds "50.5" and the rest are
    ''' non-numeric, the taxable total is 150.5.
    ''' </summary>
    Public Sub EsopSumFunc()

        ' The Double sum is turned into text implicitly when assigned to Text.
        txtAmountSpentTotal.Text = CheckNumericValue(txtAmountSpent1.Text) + CheckNumericValue(txtAmountSpent2.Text) + CheckNumericValue(txtAmountSpent3.Text) + CheckNumericValue(txtAmountSpent4.Text) + CheckNumericValue(txtAmountSpent5.Text) + CheckNumericValue(txtAmountSpent6.Text) + CheckNumericValue(txtAmountSpent7.Text) + CheckNumericValue(txtAmountSpent8.Text) + CheckNumericValue(txtAmountSpent9.Text) + CheckNumericValue(txtAmountSpent10.Text) + CheckNumericValue(txtAmountSpent11.Text) + CheckNumericValue(txtAmountSpent12.Text) + CheckNumericValue(txtAmountSpent13.Text) + CheckNumericValue(txtAmountSpent14.Text) + CheckNumericValue(txtAmountSpent15.Text) + CheckNumericValue(txtAmountSpent16.Text) + CheckNumericValue(txtAmountSpent17.Text) + CheckNumericValue(txtAmountSpent18.Text) + CheckNumericValue(txtAmountSpent19.Text) + CheckNumericValue(txtAmountSpent20.Text) + CheckNumericValue(txtAmountSpent21.Text) + CheckNumericValue(txtAmountSpent22.Text) + CheckNumericValue(txtAmountSpent23.Text) + CheckNumericValue(txtAmountSpent24.Text)

        ' SaveData writes this total to the summary row, so it must be current before saving.
        txtTaxablePerquisiteTotal.Text = CheckNumericValue(txtTP1.Text) + CheckNumericValue(txtTP2.Text) + CheckNumericValue(txtTP3.Text) + CheckNumericValue(txtTP4.Text) + CheckNumericValue(txtTP5.Text) + CheckNumericValue(txtTP6.Text) + CheckNumericValue(txtTP7.Text) + CheckNumericValue(txtTP8.Text) + CheckNumericValue(txtTP9.Text) + CheckNumericValue(txtTP10.Text) + CheckNumericValue(txtTP11.Text) + CheckNumericValue(txtTP12.Text) + CheckNumericValue(txtTP13.Text) + CheckNumericValue(txtTP14.Text) + CheckNumericValue(txtTP15.Text) + CheckNumericValue(txtTP16.Text) + CheckNumericValue(txtTP17.Text) + CheckNumericValue(txtTP18.Text) + CheckNumericValue(txtTP19.Text) + CheckNumericValue(txtTP20.Text) + CheckNumericValue(txtTP21.Text) + CheckNumericValue(txtTP22.Text) + CheckNumericValue(txtTP23.Text) + CheckNumericValue(txtTP24.Text)

    End Sub

    ''' <summary>
    ''' strValue is untyped, so any object is accepted. IIf evaluates both branches and the chosen
    ''' one is converted to Double: "12.5" gives 12.5 and "abc" gives 0.
    ''' </summary>
    Public Function CheckNumericValue(ByVal strValue) As Double
        Return IIf(IsNumeric(strValue), strValue, 0)
    End Function

    ''' <summary>
    ''' Under Option Compare Text the = tests ignore case, so "disabled" also matches. Any other
    ''' Action leaves the control as it is but still pumps messages.
    ''' </summary>
    Public Sub EnableDisableControl(ByVal obj As Telerik.WinControls.UI.RadTextBox, ByVal Action As String)
        If Action = "Enabled" Then
            obj.Enabled = True
            obj.BackColor = Color.White
        ElseIf Action = "Disabled" Then
            obj.Enabled = False
            obj.BackColor = Color.LightGray
        End If
        ' Processes pending window messages so the colour change paints at once; other queued
        ' events can run here too.
        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' When user presses Save Button...handle saving functionality.
    ''' </summary>
    Public Function SaveData() As Boolean
        ' Starts as False, so every early exit below reports failure to the caller.
        SaveData = False

        ' With no salary record the method returns False without showing any message.
        If DataAccessLayer.ClsDLDataManager.CheckSalaryPresent(SalaryObject.Salaryid) = False Then
            Exit Function
        End If

        Try
            '== Issue an error if mandatory fields are not filled ==========================
            Dim k As Integer = 0

            'Make sure to reset mandatory field and then check in loop below
            For Each Ctrl As Control In Panel2.Controls
                ' Hidden rows are skipped, so only rows on screen are checked for a name.
                If Ctrl.Visible Then
                    If Ctrl.Name.Contains("NOP") Then
                        Ctrl.Tag = "Mandatory"
                        ' The row number comes from the name: "NOP23" gives 23, and ErrProv(22) is
                        ' used. A name that does not convert to a number throws here, and the
                        ' Catch below reports it.
                        k = Ctrl.Name.Replace("NOP", "")
                        ' Called with False for each visible name box before the error check that
                        ' follows.
                        SetControlerror(CType(Ctrl, Telerik.WinControls.UI.RadTextBox), ErrProv(k - 1), False)
                        WinFormsStandIn.SetBlinkRate(ErrProv(k - 1), 0)
                    End If
                End If
            Next

            ' Any error left on a row provider or on CompErrProv stops the save.
            If ErrorFlag(ErrProv) = True Then Exit Function
            If ErrorFlag(CompErrProv) = True Then Exit Function
            If EsopPerquisiteDetailss Is Nothing Then Exit Function


            ' When IsFormLoaded is False both writes are skipped, and the method still reports
            ' success.
            If IsFormLoaded = True Then
                ' The WHERE 1=2 query matches no rows, so it can yield only the table's column
                ' layout. The summary update after it stores the current taxable total and sets
                ' IsPerquisiteComputed to 1 for this salary.
                DataAccessLayer.ClsDLDataManager.SaveDT(EsopPerquisiteDetailss.DSEsopPerquisite.Tables("PerquisiteEsop"), "SELECT * FROM PerquisiteEsop WHERE 1=2", "")

                'Updating summary
                DataAccessLayer.ClsDLDataManager.executequery("UPDATE PerquisiteEsopSummary SET TaxablePerquisites=" & CheckNumericValue(txtTaxablePerquisiteTotal.Text) & ", IsPerquisiteComputed=1, IsYearly=0 WHERE ParentRefId='" & SalaryObject.Salaryid & "'", True)
            End If

            ' Set only after both writes return without throwing.
            SaveData = True
            ShowMessage("Records saved/updated successfully.")

        Catch ex As Exception
            ' Any exception from the checks or the writes is shown to the user, and the method
            ' returns False.
            ShowMessage(ex.Message)
        End Try


    End Function

#Region "C_UD_UCommon_BR"

    ''' <summary>
    ''' The form stays open when SaveData returns False, so the user can correct the rows.
    ''' </summary>
    Private Sub save_grid_changes_and_exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles save_grid_changes_and_exit.Click
        If SaveData() = True Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Has two modes. With CheckBoxMain ticked it wipes every row for this summary; otherwise it
    ''' deletes only the individually checked rows.
    ''' </summary>
    Private Sub resetButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles resetButton.Click

        If CheckBoxMain.Checked Then
            ' Answering No to the first question falls through to the Exit Sub below without
            ' deleting anything.
            If ShowMessage("Do you want to delete all entries?", MessageBoxButtons.YesNo) = System.Windows.Forms.DialogResult.Yes Then
                If ShowMessage("All corresponding data will also be deleted are you sure?", MessageBoxButtons.YesNo) = System.Windows.Forms.DialogResult.Yes Then

                    'Remove it from database.  
                    DataAccessLayer.ClsDLDataManager.executequery("DELETE FROM PerquisiteEsop WHERE PerquisiteEsopSummaryId='" & ParentRefID & "'", True)
                    ' Resets the summary to a zero, uncomputed state so it matches the now empty
                    ' detail table.
                    DataAccessLayer.ClsDLDataManager.executequery("UPDATE PerquisiteEsopSummary SET TaxablePerquisites=0, IsPerquisiteComputed=0, IsYearly=0 WHERE ParentRefId='" & SalaryObject.Salaryid & "'", True)
                    CheckBoxMain.Checked = False
                    ' Reloads the grid from the database so the screen shows the deleted state.
                    frmEsop_Load(sender, e)
                    ClearAllErrors()
                Else
                    Exit Sub
                End If
            End If

            ' The wipe-all path never reaches the per-row deletes below.
            Exit Sub
        End If

        ' The in-memory table is written first, then each checked row is deleted by its ID, and
        ' the form is reloaded from the database at the end.
        If ShowMessage("Do you want to delete all blank entries?", MessageBoxButtons.YesNo) = System.Windows.Forms.DialogResult.Yes Then
            DataAccessLayer.ClsDLDataManager.SaveDT(EsopPerquisiteDetailss.DSEsopPerquisite.Tables("PerquisiteEsop"), "SELECT * FROM PerquisiteEsop WHERE 1=2", "")

            'Delete from database.  
            If CheckBox1.Checked Then
                ' Each row's CheckBox Tag holds that row's ID; unchecked rows are left alone.
                DataAccessLayer.ClsDLDataManager.executequery("DELETE FROM PerquisiteEsop WHERE ID='" & CheckBox1.Tag & "'", True)
                CheckBox1.Checked = False
            End If
            If CheckBox2.Checked Then
                DataAccessLayer.ClsDLDataManager.executequery("DELETE FROM PerquisiteEsop WHERE ID='" & CheckBox2.Tag & "'", True)
                CheckBox2.Checked = False
            End If
            If CheckBox3.Checked Then
                DataAccessLayer.ClsDLDataManager.executequery("DELETE FROM PerquisiteEsop WHERE ID='" & CheckBox3.Tag & "'", True)
                CheckBox3.Checked = False
            End If
            If CheckBox4.Checked Then
                DataAccessLayer.ClsDLDataManager.executequery("DELETE FROM PerquisiteEsop WHERE ID='" & CheckBox4.Tag & "'", True)
                CheckBox4.Checked = False
            End If
            If CheckBox5.Checked Then
                DataAccessLayer.ClsDLDataManager.executequery("DELETE FROM PerquisiteEsop WHERE ID='" & CheckBox5.Tag & "'", True)
                CheckBox5.Checked = False
            End If
            If CheckBox6.Checked Then
                DataAccessLayer.ClsDLDataManager.executequery("DELETE FROM PerquisiteEsop WHERE ID='" & CheckBox6.Tag & "'", True)
                CheckBox6.Checked = False
            End If
            If CheckBox7.Checked Then
                DataAccessLayer.ClsDLDataManager.executequery("DELETE FROM PerquisiteEsop WHERE ID='" & CheckBox7.Tag & "'", True)
                CheckBox7.Checked = False
            End If
            If CheckBox8.Checked Then
                DataAccessLayer.ClsDLDataManager.executequery("DELETE FROM PerquisiteEsop WHERE ID='" & CheckBox8.Tag & "'", True)
                CheckBox8.Checked = False
            End If
            If CheckBox9.Checked Then
                DataAccessLayer.ClsDLDataManager.executequery("DELETE FROM PerquisiteEsop WHERE ID='" & CheckBox9.Tag & "'", True)
                CheckBox9.Checked = False
            End If
            If CheckBox10.Checked Then
                DataAccessLayer.ClsDLDataManager.executequery("DELETE FROM PerquisiteEsop WHERE ID='" & CheckBox10.Tag & "'", True)
                CheckBox10.Checked = False
            End If
            If CheckBox11.Checked Then
                DataAccessLayer.ClsDLDataManager.executequery("DELETE FROM PerquisiteEsop WHERE ID='" & CheckBox11.Tag & "'", True)
                CheckBox11.Checked = False
            End If
            If CheckBox12.Checked Then
                DataAccessLayer.ClsDLDataManager.executequery("DELETE FROM PerquisiteEsop WHERE ID='" & CheckBox12.Tag & "'", True)
                CheckBox12.Checked = False
            End If
            If CheckBox13.Checked Then
                DataAccessLayer.ClsDLDataManager.executequery("DELETE FROM PerquisiteEsop WHERE ID='" & CheckBox13.Tag & "'", True)
                CheckBox13.Checked = False
            End If
            If CheckBox14.Checked Then
                DataAccessLayer.ClsDLDataManager.executequery("DELETE FROM PerquisiteEsop WHERE ID='" & CheckBox14.Tag & "'", True)
                CheckBox14.Checked = False
            End If
            If CheckBox15.Checked Then
                DataAccessLayer.ClsDLDataManager.executequery("DELETE FROM PerquisiteEsop WHERE ID='" & CheckBox15.Tag & "'", True)
                CheckBox15.Checked = False
            End If
            If CheckBox16.Checked Then
                DataAccessLayer.ClsDLDataManager.executequery("DELETE FROM PerquisiteEsop WHERE ID='" & CheckBox16.Tag & "'", True)
                CheckBox16.Checked = False
            End If
            If CheckBox17.Checked Then
                DataAccessLayer.ClsDLDataManager.executequery("DELETE FROM PerquisiteEsop WHERE ID='" & CheckBox17.Tag & "'", True)
                CheckBox17.Checked = False
            End If
            If CheckBox18.Checked Then
                DataAccessLayer.ClsDLDataManager.executequery("DELETE FROM PerquisiteEsop WHERE ID='" & CheckBox18.Tag & "'", True)
                CheckBox18.Checked = False
            End If
            If CheckBox19.Checked Then
                DataAccessLayer.ClsDLDataManager.executequery("DELETE FROM PerquisiteEsop WHERE ID='" & CheckBox19.Tag & "'", True)
                CheckBox19.Checked = False
            End If
            If CheckBox20.Checked Then
                DataAccessLayer.ClsDLDataManager.executequery("DELETE FROM PerquisiteEsop WHERE ID='" & CheckBox20.Tag & "'", True)
                CheckBox20.Checked = False
            End If
            If CheckBox21.Checked Then
                DataAccessLayer.ClsDLDataManager.executequery("DELETE FROM PerquisiteEsop WHERE ID='" & CheckBox21.Tag & "'", True)
                CheckBox21.Checked = False
            End If
            If CheckBox22.Checked Then
                DataAccessLayer.ClsDLDataManager.executequery("DELETE FROM PerquisiteEsop WHERE ID='" & CheckBox22.Tag & "'", True)
                CheckBox22.Checked = False
            End If
            If CheckBox23.Checked Then
                DataAccessLayer.ClsDLDataManager.executequery("DELETE FROM PerquisiteEsop WHERE ID='" & CheckBox23.Tag & "'", True)
                CheckBox23.Checked = False
            End If
            If CheckBox24.Checked Then
                DataAccessLayer.ClsDLDataManager.executequery("DELETE FROM PerquisiteEsop WHERE ID='" & CheckBox24.Tag & "'", True)
                CheckBox24.Checked = False
            End If

        Else
            Exit Sub
        End If
        ' Runs only after the per-row path; answering No above returns before this reload.
        frmEsop_Load(sender, e)
        ClearAllErrors()

    End Sub

#End Region

#End Region

    ''' <summary>
    ''' Bound to Click, not CheckStateChanged, so code that sets CheckBoxMain.Checked, such as the
    ''' reset path, does not run it.
    ''' </summary>
    Private Sub CheckBoxMain_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxMain.Click
        If CheckBoxMain.Checked Then
            For Each ctrl As Control In Panel2.Controls
                ' Only visible row boxes are ticked, which limits a later reset to the rows shown.
                If TypeOf ctrl Is CheckBox Then
                    If CType(ctrl, CheckBox).Visible Then
                        CType(ctrl, CheckBox).Checked = True
                    End If
                End If
            Next

            resetButton.Enabled = True

        Else
            ' Unticking clears all 24 row boxes by name, whether they are visible or not.
            CheckBox1.Checked = False
            CheckBox2.Checked = False
            CheckBox3.Checked = False
            CheckBox4.Checked = False
            CheckBox5.Checked = False
            CheckBox6.Checked = False
            CheckBox7.Checked = False
            CheckBox8.Checked = False
            CheckBox9.Checked = False
            CheckBox10.Checked = False
            CheckBox11.Checked = False
            CheckBox12.Checked = False
            CheckBox13.Checked = False
            CheckBox14.Checked = False
            CheckBox15.Checked = False
            CheckBox16.Checked = False
            CheckBox17.Checked = False
            CheckBox18.Checked = False
            CheckBox19.Checked = False
            CheckBox20.Checked = False
            CheckBox21.Checked = False
            CheckBox22.Checked = False
            CheckBox23.Checked = False
            CheckBox24.Checked = False

            resetButton.Enabled = False

        End If
    End Sub


End Class

' Handles edits to rows six through twelve of a twelve-row credit card perquisite grid, keeps the
' per-row arrays of CreditCardInfoPerquisiteDetails in step with the text boxes, and saves the
' result. Each row's handler first cleans the typed text. It then copies the three input columns
' into the arrays at the row's zero-based index, asks PerquisiteCalculation for the taxable
' amount, and writes that amount to the row's txtTP box and array slot. Finally it calls
' CreditCardInfoSumFunc to refresh the four column totals. SaveData writes the detail table and
' updates the parent PerquisiteCreditCard row with the totals. It then rebuilds the details
' object, refills the form and closes it.
Imports System.Text.RegularExpressions
Imports DataAccessLayer
Partial Public Class frmCreditCardInfoPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' One handler serves all four boxes of row six, including the computed txtTP6, so a change in
    ''' any column recomputes the whole row. The later handlers repeat this pattern, with row n
    ''' always using array index n - 1.
    ''' </summary>
    Private Sub txtSalary6_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAmountSpent6.TextChanged, txtSalary6.TextChanged, txtTP6.TextChanged, txtAmoRec6.TextChanged
        ' While IsFormLoaded is False, text changes update neither the arrays nor the totals, so
        ' values set while the form is filling are not recomputed here.
        If IsFormLoaded = True Then
            ' Keeps digits, uppercase letters, underscores and '.'. Every other character, including
            ' '-', is removed before CheckNumericValue. If this changes the text,
            ' TextChanged fires again for the same box. The computed txtTP6 is not cleaned: a result
            ' such as 9.09494701772928E-13 would lose its minus.
            If sender.name.ToString.Contains("txtTP") = False AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))

            ' Row six maps to index 5 of every Monthly array. These three slots hold the inputs,
            ' and MonthlyPerquisiteValue(5) holds the result.
            CreditCardInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(5) = CheckNumericValue(txtAmountSpent6.Text)
            CreditCardInfoPerquisiteDetails.MonthlyAmountSpentForOfficialUse(5) = CheckNumericValue(txtSalary6.Text)
            CreditCardInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(5) = CheckNumericValue(txtAmoRec6.Text)


            Dim obj2 As New ClsSalaryCalculation.Perquisites.PerquisiteResults
            ' The inputs are read again from the boxes rather than from the array slots just set,
            ' so both paths see the same CheckNumericValue results.
            obj2 = PerquisiteCalculation.CalculateCreditCardPerquisite(CheckNumericValue(txtAmountSpent6.Text), CheckNumericValue(txtSalary6.Text), CheckNumericValue(txtAmoRec6.Text))
            ' Assigning TaxableAmount converts it to text. When the text differs, TextChanged on
            ' txtTP6 re-enters this handler with txtTP6 as sender, and that pass skips cleaning
            ' and recomputes the same row.
            txtTP6.Text = obj2.TaxableAmount


            ' The slot is filled from the box text, so it holds the value after the string round
            ' trip and CheckNumericValue, not the raw TaxableAmount.
            CreditCardInfoPerquisiteDetails.MonthlyPerquisiteValue(5) = CheckNumericValue(txtTP6.Text)
            ' Totals are refreshed last, after this row's txtTP box already shows its new value.
            CreditCardInfoSumFunc()

        End If
    End Sub
    ''' <summary>
    ''' Row seven, stored at index 6 of each Monthly array.
    ''' </summary>
    Private Sub txtSalary7_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAmountSpent7.TextChanged, txtSalary7.TextChanged, txtTP7.TextChanged, txtAmoRec7.TextChanged
        If IsFormLoaded = True Then
            ' sender is typed Object, so sender.name and sender.Text are late-bound calls. For
            ' example, typing "12,5a0" matches the pattern, and the replace removes ',' and 'a' to
            ' leave "1250" before CheckNumericValue.
            If sender.name.ToString.Contains("txtTP") = False AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            CreditCardInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(6) = CheckNumericValue(txtAmountSpent7.Text)
            CreditCardInfoPerquisiteDetails.MonthlyAmountSpentForOfficialUse(6) = CheckNumericValue(txtSalary7.Text)
            CreditCardInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(6) = CheckNumericValue(txtAmoRec7.Text)


            Dim objPer As New ClsSalaryCalculation.Perquisites.PerquisiteResults
            ' The PerquisiteResults created by New on the line above is replaced at once by the
            ' returned result.
            objPer = PerquisiteCalculation.CalculateCreditCardPerquisite(CheckNumericValue(txtAmountSpent7.Text), CheckNumericValue(txtSalary7.Text), CheckNumericValue(txtAmoRec7.Text))
            txtTP7.Text = objPer.TaxableAmount


            CreditCardInfoPerquisiteDetails.MonthlyPerquisiteValue(6) = CheckNumericValue(txtTP7.Text)
            CreditCardInfoSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Row eight, stored at index 7.
    ''' </summary>
    Private Sub txtSalary8_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAmountSpent8.TextChanged, txtSalary8.TextChanged, txtTP8.TextChanged, txtAmoRec8.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("txtTP") = False AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            CreditCardInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(7) = CheckNumericValue(txtAmountSpent8.Text)
            CreditCardInfoPerquisiteDetails.MonthlyAmountSpentForOfficialUse(7) = CheckNumericValue(txtSalary8.Text)
            CreditCardInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(7) = CheckNumericValue(txtAmoRec8.Text)

            Dim obj9 As New ClsSalaryCalculation.Perquisites.PerquisiteResults
            obj9 = PerquisiteCalculation.CalculateCreditCardPerquisite(CheckNumericValue(txtAmountSpent8.Text), CheckNumericValue(txtSalary8.Text), CheckNumericValue(txtAmoRec8.Text))
            ' This write re-enters the handler through the txtTP8.TextChanged clause above.
            txtTP8.Text = obj9.TaxableAmount

            CreditCardInfoPerquisiteDetails.MonthlyPerquisiteValue(7) = CheckNumericValue(txtTP8.Text)
            CreditCardInfoSumFunc()

        End If
    End Sub
    ''' <summary>
    ''' Row nine, stored at index 8. For example, txtAmountSpent9 feeds
    ''' MonthlyAmountSpentByEmployer(8).
    ''' </summary>
    Private Sub txtSalary9_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAmountSpent9.TextChanged, txtSalary9.TextChanged, txtTP9.TextChanged, txtAmoRec9.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("txtTP") = False AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            CreditCardInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(8) = CheckNumericValue(txtAmountSpent9.Text)
            CreditCardInfoPerquisiteDetails.MonthlyAmountSpentForOfficialUse(8) = CheckNumericValue(txtSalary9.Text)
            CreditCardInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(8) = CheckNumericValue(txtAmoRec9.Text)

            Dim obj10 As New ClsSalaryCalculation.Perquisites.PerquisiteResults
            obj10 = PerquisiteCalculation.CalculateCreditCardPerquisite(CheckNumericValue(txtAmountSpent9.Text), CheckNumericValue(txtSalary9.Text), CheckNumericValue(txtAmoRec9.Text))
            txtTP9.Text = obj10.TaxableAmount

            CreditCardInfoPerquisiteDetails.MonthlyPerquisiteValue(8) = CheckNumericValue(txtTP9.Text)
            CreditCardInfoSumFunc()

        End If
    End Sub
    ''' <summary>
    ''' Row ten, stored at index 9.
    ''' </summary>
    Private Sub txtSalary10_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAmountSpent10.TextChanged, txtSalary10.TextChanged, txtTP10.TextChanged, txtAmoRec10.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("txtTP") = False AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            CreditCardInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(9) = CheckNumericValue(txtAmountSpent10.Text)
            CreditCardInfoPerquisiteDetails.MonthlyAmountSpentForOfficialUse(9) = CheckNumericValue(txtSalary10.Text)
            CreditCardInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(9) = CheckNumericValue(txtAmoRec10.Text)

            Dim obj11 As New ClsSalaryCalculation.Perquisites.PerquisiteResults
            obj11 = PerquisiteCalculation.CalculateCreditCardPerquisite(CheckNumericValue(txtAmountSpent10.Text), CheckNumericValue(txtSalary10.Text), CheckNumericValue(txtAmoRec10.Text))
            txtTP10.Text = obj11.TaxableAmount

            CreditCardInfoPerquisiteDetails.MonthlyPerquisiteValue(9) = CheckNumericValue(txtTP10.Text)
            CreditCardInfoSumFunc()

        End If
    End Sub
    ''' <summary>
    ''' Row eleven, stored at index 10.
    ''' </summary>
    Private Sub txtSalary11_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAmountSpent11.TextChanged, txtSalary11.TextChanged, txtTP11.TextChanged, txtAmoRec11.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("txtTP") = False AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            CreditCardInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(10) = CheckNumericValue(txtAmountSpent11.Text)
            CreditCardInfoPerquisiteDetails.MonthlyAmountSpentForOfficialUse(10) = CheckNumericValue(txtSalary11.Text)
            CreditCardInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(10) = CheckNumericValue(txtAmoRec11.Text)

            Dim obj12 As New ClsSalaryCalculation.Perquisites.PerquisiteResults
            obj12 = PerquisiteCalculation.CalculateCreditCardPerquisite(CheckNumericValue(txtAmountSpent11.Text), CheckNumericValue(txtSalary11.Text), CheckNumericValue(txtAmoRec11.Text))
            txtTP11.Text = obj12.TaxableAmount

            CreditCardInfoPerquisiteDetails.MonthlyPerquisiteValue(10) = CheckNumericValue(txtTP11.Text)
            CreditCardInfoSumFunc()

        End If
    End Sub
    ''' <summary>
    ''' Row twelve, the last one, stored at index 11, the top index used by any handler here.
    ''' </summary>
    Private Sub txtSalary12_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAmountSpent12.TextChanged, txtSalary12.TextChanged, txtTP12.TextChanged, txtAmoRec12.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("txtTP") = False AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            CreditCardInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(11) = CheckNumericValue(txtAmountSpent12.Text)
            CreditCardInfoPerquisiteDetails.MonthlyAmountSpentForOfficialUse(11) = CheckNumericValue(txtSalary12.Text)
            CreditCardInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(11) = CheckNumericValue(txtAmoRec12.Text)

            Dim obj13 As New ClsSalaryCalculation.Perquisites.PerquisiteResults
            obj13 = PerquisiteCalculation.CalculateCreditCardPerquisite(CheckNumericValue(txtAmountSpent12.Text), CheckNumericValue(txtSalary12.Text), CheckNumericValue(txtAmoRec12.Text))
            txtTP12.Text = obj13.TaxableAmount

            ' After this line MonthlyPerquisiteValue(11) matches the text shown in txtTP12.
            CreditCardInfoPerquisiteDetails.MonthlyPerquisiteValue(11) = CheckNumericValue(txtTP12.Text)
            CreditCardInfoSumFunc()


        End If
    End Sub

    ''' <summary>
    ''' Recomputes every total from all twelve boxes of each column rather than adjusting by a
    ''' single change. Any handler can therefore call it, and the totals stay correct whichever row
    ''' changed.
    ''' </summary>
    Public Sub CreditCardInfoSumFunc()
        ' Each box passes through CheckNumericValue before it is added. For example, if row six
        ' reads 1000, row seven reads 500 and the rest read as zero, the total is 1500.
        txtAmountSpentTotal.Text = CheckNumericValue(txtAmountSpent1.Text) + CheckNumericValue(txtAmountSpent2.Text) + CheckNumericValue(txtAmountSpent3.Text) + CheckNumericValue(txtAmountSpent4.Text) + CheckNumericValue(txtAmountSpent5.Text) + CheckNumericValue(txtAmountSpent6.Text) + CheckNumericValue(txtAmountSpent7.Text) + CheckNumericValue(txtAmountSpent8.Text) + CheckNumericValue(txtAmountSpent9.Text) + CheckNumericValue(txtAmountSpent10.Text) + CheckNumericValue(txtAmountSpent11.Text) + CheckNumericValue(txtAmountSpent12.Text)
        txtSalaryTotal.Text = CheckNumericValue(txtSalary1.Text) + CheckNumericValue(txtSalary2.Text) + CheckNumericValue(txtSalary3.Text) + CheckNumericValue(txtSalary4.Text) + CheckNumericValue(txtSalary5.Text) + CheckNumericValue(txtSalary6.Text) + CheckNumericValue(txtSalary7.Text) + CheckNumericValue(txtSalary8.Text) + CheckNumericValue(txtSalary9.Text) + CheckNumericValue(txtSalary10.Text) + CheckNumericValue(txtSalary11.Text) + CheckNumericValue(txtSalary12.Text)
        txtAmoRecTotal.Text = CheckNumericValue(txtAmoRec1.Text) + CheckNumericValue(txtAmoRec2.Text) + CheckNumericValue(txtAmoRec3.Text) + CheckNumericValue(txtAmoRec4.Text) + CheckNumericValue(txtAmoRec5.Text) + CheckNumericValue(txtAmoRec6.Text) + CheckNumericValue(txtAmoRec7.Text) + CheckNumericValue(txtAmoRec8.Text) + CheckNumericValue(txtAmoRec9.Text) + CheckNumericValue(txtAmoRec10.Text) + CheckNumericValue(txtAmoRec11.Text) + CheckNumericValue(txtAmoRec12.Text)
        ' Adds the displayed txtTP texts rather than the MonthlyPerquisiteValue array, so this
        ' total follows what the boxes show.
        txtTaxablePerquisiteTotal.Text = CheckNumericValue(txtTP1.Text) + CheckNumericValue(txtTP2.Text) + CheckNumericValue(txtTP3.Text) + CheckNumericValue(txtTP4.Text) + CheckNumericValue(txtTP5.Text) + CheckNumericValue(txtTP6.Text) + CheckNumericValue(txtTP7.Text) + CheckNumericValue(txtTP8.Text) + CheckNumericValue(txtTP9.Text) + CheckNumericValue(txtTP10.Text) + CheckNumericValue(txtTP11.Text) + CheckNumericValue(txtTP12.Text)
    End Sub

    ''' <summary>
    ''' Returns True only when the whole sequence reaches the success message. Every earlier exit
    ''' leaves the initial False in place.
    ''' </summary>
    Public Function SaveData() As Boolean
        SaveData = False
        ' Nothing is saved without a salary record for SalaryObject.Salaryid. This exit shows no
        ' message.
        If ClsDLDataManager.CheckSalaryPresent(SalaryObject.Salaryid) = False Then

            Return False
        End If

        Try
            ' Exit Try jumps past all saving with SaveData still False and no message, and the
            ' form stays open.
            If ErrorFlag(ErrProv) = True Then
                Exit Try
            End If

            ' When IsFormLoaded is False both database writes are skipped, but the reload, success
            ' message and close below still run.
            If IsFormLoaded = True Then
                ' The WHERE 1=2 query matches no rows, so it supplies only the table's columns to
                ' SaveDT, which then writes the in-memory PerquisiteCreditCardInfo table.
                ClsDLDataManager.SaveDT(CreditCardInfoPerquisiteDetails.DSCreditCardInfoPerquisite.Tables("PerquisiteCreditCardInfo"), "SELECT * FROM PerquisiteCreditCardInfo WHERE 1=2", "")
                ' ParentRefID has its single quotes doubled before it is placed inside the quoted
                ' literal. The parent row is only updated if it already exists, and no row is
                ' inserted here.
                If ClsDLDataManager.ReturnDT("SELECT * FROM PerquisiteCreditCard WHERE ID='" & Replace(ParentRefID, "'", "''") & "'").Rows.Count > 0 Then
                    ' Stores the four column totals and marks the perquisite as computed. Numeric
                    ' totals go in unquoted from CheckNumericValue, and text values have their
                    ' quotes doubled.
                    ClsDLDataManager.executequery("UPDATE PerquisiteCreditCard SET PerquisiteName='" & Replace(NameOfPerquisitetxt.Text, "'", "''") & "', AmountSpentByEmployer=" & CheckNumericValue(txtAmountSpentTotal.Text) & ", AmountSpentForOfficialUse=" & CheckNumericValue(txtSalaryTotal.Text) & ", AmountRecoveredFromEmployee=" & CheckNumericValue(txtAmoRecTotal.Text) & ", PerquisiteValue=" & CheckNumericValue(txtTaxablePerquisiteTotal.Text) & ", UpdatedBy='" & My.Settings.gCurrentUserID & "', UpdatedDate='" & ConvertDateForSQL(Date.Now.ToShortDateString) & "', IsPerquisiteComputed=" & 1 & " WHERE ID='" & Replace(ParentRefID, "'", "''") & "'", True)
                End If
            End If

            ' The details object is rebuilt for the same ParentRefID, user and PerquisiteName,
            ' discarding the arrays the handlers filled, and the form boxes are then refilled from
            ' it.
            CreditCardInfoPerquisiteDetails = New ClsClientCreditCardInfoPerquisiteDetails2021(Me.ParentRefID, My.Settings.gCurrentUserID, Me.PerquisiteName, False)
            Call CreditCardInfoFill()

            ' SaveData is set to True before the message and Close.
            SaveData = True
            ShowMessage("Records saved/updated successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
            Me.Close()
        Catch ex As Exception
            ' Any exception from the writes or the reload is shown as its message. The function
            ' then returns False unless it failed after SaveData was already set to True.
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Function
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        ' The Boolean result of SaveData is ignored, because SaveData already shows its own
        ' messages and closes the form on success.
        SaveData()
    End Sub

    Private Sub save_grid_changes_and_exit_Click(sender As Object, e As EventArgs)
        ' Closes the form without calling SaveData, so edits since the last save are not written.
        ' This method has no Handles clause in this file.
        Me.Close()
    End Sub

    Private Sub resetButton_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Closes the form without calling SaveData, so unsaved edits are dropped.
    ''' </summary>
    Private Sub cancelButton_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub
End Class

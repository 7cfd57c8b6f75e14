' Saves and resets the loan perquisite rows and summary of one salary record, working on the
' form's text boxes and on the shared perquisite dataset. Numeric input is read through
' CheckNumericValue, and the 24 taxable perquisite boxes are summed into one total. SaveData
' writes the dataset's table and then stores that total on the summary row keyed by
' SalaryObject.Salaryid. Reset deletes either every row for ParentRefID or only the checked rows,
' then reruns the form's load handler to refill the screen. Option Compare Text makes the string
' "=" tests below ignore case, so "enabled" matches "Enabled".
Option Compare Text

Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports DataAccessLayer

Partial Public Class frmInterestFreeConcessionPerquisite
    Inherits RadForm

    ''' <summary>
    ''' Flags the second box when its number is larger than the first box's number, and clears the
    ''' flag otherwise. Non-numeric text counts as 0, so an empty first box with 500 in the second
    ''' shows the error. The error is set on xObjExemp only, so the other box never carries a
    ''' message from here.
    ''' </summary>
    Function SetControlErr(ByRef xObjInput As RadTextBox, ByRef xObjExemp As RadTextBox, ByRef ErrProv As ErrorProvider) As Boolean
        ' Equal values, such as 300 and 300, take the Else branch and clear any earlier error.
        If CheckNumericValue(xObjExemp.Text) > CheckNumericValue(xObjInput.Text) Then
            ErrProv.SetError(xObjExemp, "Amount Recovered must be less than Salary Provided to Servant.")
        Else
            ErrProv.SetError(xObjExemp, "")
        End If
    End Function

    ''' <summary>
    ''' Recomputes the total from the 24 boxes each time it is called; nothing else in this file
    ''' refreshes the total text box.
    ''' </summary>
    Public Sub DomesticServantSumFunc()

        ' Each box goes through CheckNumericValue, so blank or non-numeric boxes add 0. For
        ' example, "100", "abc", "" and "50" give 150. The Double sum is turned into text when it
        ' is assigned.
        txtTaxablePerquisiteTotal.Text = CheckNumericValue(txtTP1.Text) + CheckNumericValue(txtTP2.Text) + CheckNumericValue(txtTP3.Text) + CheckNumericValue(txtTP4.Text) + CheckNumericValue(txtTP5.Text) + CheckNumericValue(txtTP6.Text) + CheckNumericValue(txtTP7.Text) + CheckNumericValue(txtTP8.Text) + CheckNumericValue(txtTP9.Text) + CheckNumericValue(txtTP10.Text) + CheckNumericValue(txtTP11.Text) + CheckNumericValue(txtTP12.Text) + CheckNumericValue(txtTP13.Text) + CheckNumericValue(txtTP14.Text) + CheckNumericValue(txtTP15.Text) + CheckNumericValue(txtTP16.Text) + CheckNumericValue(txtTP17.Text) + CheckNumericValue(txtTP18.Text) + CheckNumericValue(txtTP19.Text) + CheckNumericValue(txtTP20.Text) + CheckNumericValue(txtTP21.Text) + CheckNumericValue(txtTP22.Text) + CheckNumericValue(txtTP23.Text) + CheckNumericValue(txtTP24.Text)

    End Sub

    ''' <summary>
    ''' The parameter is untyped and so is an Object. IsNumeric decides whether the text is used or
    ''' replaced by 0, and the result is converted to Double on return: "12.5" gives 12.5, while ""
    ''' and "abc" give 0.
    ''' </summary>
    Function CheckNumericValue(ByVal strValue) As Double
        ' IIf evaluates both arguments before choosing one. The conversion to Double happens only
        ' on the chosen value, so non-numeric text does not throw here.
        Return IIf(IsNumeric(strValue), strValue, 0)
    End Function
    ''' <summary>
    ''' Changes the colour as well as the Enabled flag, so that a disabled box looks locked.
    ''' </summary>
    Sub EnableDisableControl(ByVal obj As RadTextBox, ByVal Action As String)
        ' Because of Option Compare Text, any casing of "Enabled" or "Disabled" matches. Any other
        ' Action value leaves the box untouched.
        If Action = "Enabled" Then
            obj.Enabled = True
            obj.BackColor = Color.White
        ElseIf Action = "Disabled" Then
            obj.Enabled = False
            obj.BackColor = Color.LightGray
        End If
        ' Lets pending window messages run so the colour change is painted before the caller
        ' continues.
        Application.DoEvents()

    End Sub
    ''' <summary>
    ''' Prepares a value for use inside a single-quoted SQL literal by doubling each apostrophe; for
    ''' example, O'Neil becomes O''Neil. Concatenating with "" turns Nothing into an empty string.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        Return Replace(CStr("" & value), "'", "''")
    End Function
    ''' <summary>
    ''' Returns True only when the method gets past both guards and the Try block finishes. An
    ''' exception shows its message and leaves the result False, which keeps the form open in the
    ''' caller.
    ''' </summary>
    Function SaveData() As Boolean
        SaveData = False
        ' This check runs before the Try block and exits silently with False, so a missing salary
        ' record gives the user no message.
        If DataAccessLayer.ClsDLDataManager.CheckSalaryPresent(SalaryObject.Salaryid) = False Then Exit Function
        Try
            ' With no details object there is nothing to write, so the method returns False
            ' without a message.
            If InterestFreeConcessionalLoanPerquisiteDetails Is Nothing Then Exit Function
            ' When the form has not finished loading, both writes are skipped, but the method
            ' still returns True and reports success.
            If IsFormLoaded = True Then
                ' Pushes pending changes in the in-memory table back to the database. The select
                ' matches no rows, so it serves only as the table shape for the save call.
                DataAccessLayer.ClsDLDataManager.SaveDT(InterestFreeConcessionalLoanPerquisiteDetails.DSInterestFreeConcessionalLoanPerquisite.Tables("PerquisiteInterestFreeConcessionalLoan"), "SELECT * FROM PerquisiteInterestFreeConcessionalLoan WHERE 1=2", "")
                ' Reads the total text box as it currently stands, so the total must be
                ' recalculated before saving or a stale figure is stored. The summary row is
                ' matched by the salary id, not by ParentRefID, and is marked as computed and not
                ' yearly.
                ClsDLDataManager.executequery("UPDATE PerquisiteInterestFreeConcessionalLoanSummary SET  TaxablePerquisites=" & CheckNumericValue(txtTaxablePerquisiteTotal.Text) & ", IsPerquisiteComputed=1, IsYearly=0 WHERE ParentRefId='" & SqlText(SalaryObject.Salaryid) & "'", True)
            End If
            ' Set before the message box, so the success result does not depend on the user
            ' dismissing the dialog.
            SaveData = True
            ShowMessage("Records saved/updated successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        End Try

    End Function
    ''' <summary>
    ''' Closes the form only when SaveData returns True; on any failure the form stays open with its
    ''' entries intact.
    ''' </summary>
    Private Sub save_grid_changes_and_exit_Click(sender As Object, e As EventArgs) Handles save_grid_changes_and_exit.Click
        If SaveData() Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' CheckBoxMain selects between deleting everything for this record and deleting only the rows
    ''' whose check boxes are ticked.
    ''' </summary>
    Private Sub resetButton_Click(sender As Object, e As EventArgs) Handles resetButton.Click
        ' The delete-all path needs two Yes answers; a No at either prompt ends the handler with
        ' nothing changed.
        If CheckBoxMain.Checked = True Then
            If ShowMessage("Do you want to delete all entries?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then
                If ShowMessage("All corresponding data will also be deleted are you sure?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then
                    ' Both tables are cleared by the summary id held in ParentRefID. Every info
                    ' row is removed first, then every loan row.
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteInterestFreeConcessionalLoanInfo WHERE PerquisiteInterestFreeConcessionalLoanSummaryId='" & SqlText(ParentRefID) & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteInterestFreeConcessionalLoan WHERE PerquisiteInterestFreeConcessionalLoanSummaryId='" & SqlText(ParentRefID) & "'", True)
                    ' Resets the summary row to zero and not computed, matched by salary id, which
                    ' mirrors the fields that SaveData sets.
                    ClsDLDataManager.executequery("UPDATE PerquisiteInterestFreeConcessionalLoanSummary SET TaxablePerquisites=0, IsPerquisiteComputed=0, IsYearly=0 WHERE ParentRefId='" & SqlText(SalaryObject.Salaryid) & "'", True)
                    ' Unticked before the reload, so the next reset starts in selective mode
                    ' unless the user ticks it again.
                    CheckBoxMain.Checked = False
                    ' Reruns the load handler to rebuild the controls from the now emptied tables.
                    frmInterestFreeConcessionalLoan_Load(sender, e)
                End If
            End If
        Else
            ' In selective mode one Yes covers every ticked row; boxes 1 to 24 are checked in
            ' order.
            If ShowMessage("Do you want to delete all blank entries?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then
                ' Saves pending table edits before any delete, so rows entered since the last save
                ' reach the database first.
                DataAccessLayer.ClsDLDataManager.SaveDT(InterestFreeConcessionalLoanPerquisiteDetails.DSInterestFreeConcessionalLoanPerquisite.Tables("PerquisiteInterestFreeConcessionalLoan"), "SELECT * FROM PerquisiteInterestFreeConcessionalLoan WHERE 1=2", "")
                ' Each numbered block repeats the same two deletes for its own row. The info row
                ' is matched by summary id plus the name in NOPn, and the loan row by the ID kept
                ' in the check box's Tag.
                If CheckBox1.Checked = True Then
                    ' The name is read from NOP1 at the moment of the click, so editing that box
                    ' before reset changes which info rows match.
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteInterestFreeConcessionalLoanInfo WHERE PerquisiteInterestFreeConcessionalLoanSummaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(NOP1.Text) & "'", True)
                    ' Tag holds the row's database ID, and SqlText makes a missing Tag an empty
                    ' string before it is placed in the query.
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteInterestFreeConcessionalLoan WHERE ID='" & SqlText(CheckBox1.Tag) & "'", True)
                    ' Unticking after the deletes keeps the box from triggering again on a later
                    ' reset.
                    CheckBox1.Checked = False
                End If
                ' The same two deletes and the untick as for row 1, here for row 2's name box and
                ' Tag.
                If CheckBox2.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteInterestFreeConcessionalLoanInfo WHERE PerquisiteInterestFreeConcessionalLoanSummaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(NOP2.Text) & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteInterestFreeConcessionalLoan WHERE ID='" & SqlText(CheckBox2.Tag) & "'", True)
                    CheckBox2.Checked = False
                End If
                If CheckBox3.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteInterestFreeConcessionalLoanInfo WHERE PerquisiteInterestFreeConcessionalLoanSummaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(NOP3.Text) & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteInterestFreeConcessionalLoan WHERE ID='" & SqlText(CheckBox3.Tag) & "'", True)
                    CheckBox3.Checked = False
                End If
                If CheckBox4.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteInterestFreeConcessionalLoanInfo WHERE PerquisiteInterestFreeConcessionalLoanSummaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(NOP4.Text) & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteInterestFreeConcessionalLoan WHERE ID='" & SqlText(CheckBox4.Tag) & "'", True)
                    CheckBox4.Checked = False
                End If
                If CheckBox5.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteInterestFreeConcessionalLoanInfo WHERE PerquisiteInterestFreeConcessionalLoanSummaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(NOP5.Text) & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteInterestFreeConcessionalLoan WHERE ID='" & SqlText(CheckBox5.Tag) & "'", True)
                    CheckBox5.Checked = False
                End If
                If CheckBox6.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteInterestFreeConcessionalLoanInfo WHERE PerquisiteInterestFreeConcessionalLoanSummaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(NOP6.Text) & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteInterestFreeConcessionalLoan WHERE ID='" & SqlText(CheckBox6.Tag) & "'", True)
                    CheckBox6.Checked = False
                End If
                If CheckBox7.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteInterestFreeConcessionalLoanInfo WHERE PerquisiteInterestFreeConcessionalLoanSummaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(NOP7.Text) & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteInterestFreeConcessionalLoan WHERE ID='" & SqlText(CheckBox7.Tag) & "'", True)
                    CheckBox7.Checked = False
                End If
                If CheckBox8.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteInterestFreeConcessionalLoanInfo WHERE PerquisiteInterestFreeConcessionalLoanSummaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(NOP8.Text) & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteInterestFreeConcessionalLoan WHERE ID='" & SqlText(CheckBox8.Tag) & "'", True)
                    CheckBox8.Checked = False
                End If
                If CheckBox9.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteInterestFreeConcessionalLoanInfo WHERE PerquisiteInterestFreeConcessionalLoanSummaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(NOP9.Text) & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteInterestFreeConcessionalLoan WHERE ID='" & SqlText(CheckBox9.Tag) & "'", True)
                    CheckBox9.Checked = False
                End If
                If CheckBox10.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteInterestFreeConcessionalLoanInfo WHERE PerquisiteInterestFreeConcessionalLoanSummaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(NOP10.Text) & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteInterestFreeConcessionalLoan WHERE ID='" & SqlText(CheckBox10.Tag) & "'", True)
                    CheckBox10.Checked = False
                End If
                If CheckBox11.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteInterestFreeConcessionalLoanInfo WHERE PerquisiteInterestFreeConcessionalLoanSummaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(NOP11.Text) & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteInterestFreeConcessionalLoan WHERE ID='" & SqlText(CheckBox11.Tag) & "'", True)
                    CheckBox11.Checked = False
                End If
                If CheckBox12.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteInterestFreeConcessionalLoanInfo WHERE PerquisiteInterestFreeConcessionalLoanSummaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(NOP12.Text) & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteInterestFreeConcessionalLoan WHERE ID='" & SqlText(CheckBox12.Tag) & "'", True)
                    CheckBox12.Checked = False
                End If
                If CheckBox13.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteInterestFreeConcessionalLoanInfo WHERE PerquisiteInterestFreeConcessionalLoanSummaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(NOP13.Text) & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteInterestFreeConcessionalLoan WHERE ID='" & SqlText(CheckBox13.Tag) & "'", True)
                    CheckBox13.Checked = False
                End If
                If CheckBox14.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteInterestFreeConcessionalLoanInfo WHERE PerquisiteInterestFreeConcessionalLoanSummaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(NOP14.Text) & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteInterestFreeConcessionalLoan WHERE ID='" & SqlText(CheckBox14.Tag) & "'", True)
                    CheckBox14.Checked = False
                End If
                If CheckBox15.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteInterestFreeConcessionalLoanInfo WHERE PerquisiteInterestFreeConcessionalLoanSummaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(NOP15.Text) & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteInterestFreeConcessionalLoan WHERE ID='" & SqlText(CheckBox15.Tag) & "'", True)
                    CheckBox15.Checked = False
                End If
                If CheckBox16.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteInterestFreeConcessionalLoanInfo WHERE PerquisiteInterestFreeConcessionalLoanSummaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(NOP16.Text) & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteInterestFreeConcessionalLoan WHERE ID='" & SqlText(CheckBox16.Tag) & "'", True)
                    CheckBox16.Checked = False
                End If
                If CheckBox17.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteInterestFreeConcessionalLoanInfo WHERE PerquisiteInterestFreeConcessionalLoanSummaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(NOP17.Text) & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteInterestFreeConcessionalLoan WHERE ID='" & SqlText(CheckBox17.Tag) & "'", True)
                    CheckBox17.Checked = False
                End If
                If CheckBox18.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteInterestFreeConcessionalLoanInfo WHERE PerquisiteInterestFreeConcessionalLoanSummaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(NOP18.Text) & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteInterestFreeConcessionalLoan WHERE ID='" & SqlText(CheckBox18.Tag) & "'", True)
                    CheckBox18.Checked = False
                End If
                If CheckBox19.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteInterestFreeConcessionalLoanInfo WHERE PerquisiteInterestFreeConcessionalLoanSummaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(NOP19.Text) & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteInterestFreeConcessionalLoan WHERE ID='" & SqlText(CheckBox19.Tag) & "'", True)
                    CheckBox19.Checked = False
                End If
                If CheckBox20.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteInterestFreeConcessionalLoanInfo WHERE PerquisiteInterestFreeConcessionalLoanSummaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(NOP20.Text) & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteInterestFreeConcessionalLoan WHERE ID='" & SqlText(CheckBox20.Tag) & "'", True)
                    CheckBox20.Checked = False
                End If
                If CheckBox21.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteInterestFreeConcessionalLoanInfo WHERE PerquisiteInterestFreeConcessionalLoanSummaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(NOP21.Text) & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteInterestFreeConcessionalLoan WHERE ID='" & SqlText(CheckBox21.Tag) & "'", True)
                    CheckBox21.Checked = False
                End If
                If CheckBox22.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteInterestFreeConcessionalLoanInfo WHERE PerquisiteInterestFreeConcessionalLoanSummaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(NOP22.Text) & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteInterestFreeConcessionalLoan WHERE ID='" & SqlText(CheckBox22.Tag) & "'", True)
                    CheckBox22.Checked = False
                End If
                If CheckBox23.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteInterestFreeConcessionalLoanInfo WHERE PerquisiteInterestFreeConcessionalLoanSummaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(NOP23.Text) & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteInterestFreeConcessionalLoan WHERE ID='" & SqlText(CheckBox23.Tag) & "'", True)
                    CheckBox23.Checked = False
                End If
                ' The last of the 24 blocks; this branch does not update the summary row's total.
                If CheckBox24.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteInterestFreeConcessionalLoanInfo WHERE PerquisiteInterestFreeConcessionalLoanSummaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(NOP24.Text) & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteInterestFreeConcessionalLoan WHERE ID='" & SqlText(CheckBox24.Tag) & "'", True)
                    CheckBox24.Checked = False
                End If
            Else
                ' Answering No skips both the deletes and the reload below.
                Exit Sub
            End If
            ' This reload runs only after a Yes to the prompt above; a No leaves the screen as it
            ' is. The delete-all branch reloads only after both confirmations.
            frmInterestFreeConcessionalLoan_Load(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Closes without calling SaveData, so edits made since the last save are not written by this
    ''' handler.
    ''' </summary>
    Private Sub cancelButton_Click(sender As Object, e As EventArgs) Handles cancelButton.Click
        Me.Close()
    End Sub
End Class

' Handles saving and on-screen editing of an interest-free or concessional loan perquisite entry.
' The two radio handlers set the shared field radiochecker to 1 for the any-other-loan case and 0
' for the medical case, move the rate inputs, and clear the form when the user confirms a type
' switch after load. The two rate text handlers clamp their percentage to 0–100, store it in
' element 0 of the details object, and then recompute all twelve monthly interest rows through
' their handlers. SaveData writes the details table, updates the parent row keyed by ParentRefID,
' rebuilds the details object and closes the form. Most handlers act only once IsFormLoaded is
' True, so control changes made during setup leave the stored data alone.
Option Compare Text
Imports System.Text.RegularExpressions
Imports DataAccessLayer
Imports Telerik.WinControls.UI

Partial Public Class frmInterestFreeConcessionInfoPerquisite
    Inherits Telerik.WinControls.UI.RadForm


    ''' <summary>
    ''' Returns True only when the salary record exists, no error provider is flagged, and the
    ''' database writes (made only when the form is loaded) finish without an exception; any
    ''' exception shows its message and returns False.
    ''' </summary>
    Public Function SaveData() As Boolean
        SaveData = False
        ' A missing salary record ends the function with False and no message, before any
        ' validation runs.
        If ClsDLDataManager.CheckSalaryPresent(SalaryObject.Salaryid) = False Then
            Exit Function
        End If
        Try
            ' Passes False for the name field's error provider before ErrorFlag checks the whole
            ' provider set; any provider still flagged stops the save.
            SetControlerror(NameOfPerquisitetxt, ErrProv(0), False)
            If ErrorFlag(ErrProv) = True Then Exit Function

            If IsFormLoaded = True Then

                ' Reads the loan type currently stored for the parent row so that a change of
                ' radio type can be detected before it is overwritten.
                Dim tra As String = ClsDLDataManager.GetScalarValue("SELECT [Type] FROM PerquisiteInterestFreeConcessionalLoan WHERE ID='" & Replace(ParentRefID, "'", "''") & "'")

                ' Example: a stored Type of 0 (medical) with radiochecker now 1 asks for
                ' confirmation, and answering No returns False with nothing written.
                If CheckNumericValue(tra) <> radiochecker Then
                    If ShowMessage("This will overwrite the existing data. " &
                        "Do you want to continue?",
                        MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = DialogResult.No Then
                        Return False
                    End If
                End If

                ' The WHERE 1=2 query returns no rows and serves only to describe the table's
                ' columns for saving the in-memory details table.
                ClsDLDataManager.SaveDT(LoanFreeConcessionInfoPerquisiteDetails.DSLoanFreeConcessionInfoPerquisite.Tables("PerquisiteInterestFreeConcessionalLoanInfo"), "SELECT * FROM PerquisiteInterestFreeConcessionalLoanInfo WHERE 1=2", "")

                ' Marks the parent row as computed and stores the name, the current type, the
                ' taxable total and the current user, with single quotes doubled in the text
                ' values.
                ClsDLDataManager.executequery("UPDATE PerquisiteInterestFreeConcessionalLoan SET PerquisiteName='" & Replace(NameOfPerquisitetxt.Text, "'", "''") & "', Type=" & CheckNumericValue(radiochecker) &
                                          ", PerquisiteValue=" & CheckNumericValue(txtTaxablePerquisiteTotal.Text) &
                                                                        ", UpdatedBy='" & My.Settings.gCurrentUserID & "', UpdatedDate='" & ConvertDateForSQL(DateTime.Now.ToShortDateString()) & "', IsPerquisiteComputed=1 " &
                                                       " WHERE ID='" & Replace(ParentRefID, "'", "''") & "'", True)


            End If


            ' Creates a new details object for the same parent after the save, replacing the one
            ' the form was editing.
            LoanFreeConcessionInfoPerquisiteDetails = New ClsClientLoanFreeConcessionInfoPerquisiteDetails2021(ParentRefID, My.Settings.gCurrentUserID, PerquisiteName, False)

            SaveData = True
            ShowMessage("Records saved/updated successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
            ' The form closes only after a successful save; after an exception it stays open with
            ' the entered data still in place.
            Me.Close()
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)

        End Try
    End Function

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' The Boolean result is not used here because SaveData already reports success or failure
        ' to the user.
        SaveData()
    End Sub

    Private Sub save_grid_changes_and_exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub resetButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub cancelButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub AnyOtherLoanRadio_CheckedChanged(sender As Object, e As EventArgs) Handles AnyOtherLoanRadio.CheckedChanged
        ' IsRadioCanceled is set while a handler re-checks the other radio, so reverting a
        ' cancelled switch causes no second prompt and no clearing.
        If IsRadioCanceled Then
            Exit Sub
        End If


        If IsFormLoaded = True Then
            ' radiochecker still holds the previous type here, so any value other than 1 means the
            ' user is switching away from the medical case.
            If radiochecker <> 1 Then
                If MsgBox("Your entered data will be lost. Do you want to continue?", MsgBoxStyle.OkCancel, sProdName) = MsgBoxResult.Cancel Then
                    IsRadioCanceled = True
                    MedicalLoanRadio.Checked = True
                    IsRadioCanceled = False
                    Exit Sub
                End If
                Call ClearForm()
                ' Resets the uncovered-loan flag because the medical-only checkbox does not apply
                ' to this loan type.
                LoanFreeConcessionInfoPerquisiteDetails.IsMedicalLoanCheckedID(0) = 0

            End If
        End If

        ' Set only after the prompt, so a cancelled switch leaves the previous type in place.
        radiochecker = 1
        If AnyOtherLoanRadio.Checked = True Then
            ' Moves the rate inputs and labels ten pixels higher than in the medical layout,
            ' because the uncovered-loan checkbox is hidden here.
            txtSBIInterestRate.Location = New Point(606, 57)
            txtInterestRecovered.Location = New Point(606, 81)

            Label19.Location = New Point(9, 61)
            Label21.Location = New Point(9, 80)

            Panel3.Location = New Point(12, 108)
            UncoveredLoanCheckBox1.Visible = False
            Panel3.Visible = True
            DescriptionLabel.Visible = True

            DescriptionLabel.Text = "Nothing would be charged to tax if the amount of loans are pretty not exceeding in the aggregate Rs. 20,000."
        End If

    End Sub

    Private Sub MedicalLoanRadio_CheckedChanged(sender As Object, e As EventArgs) Handles MedicalLoanRadio.CheckedChanged
        If IsRadioCanceled Then
            Exit Sub
        End If
        If IsFormLoaded = True Then
            ' Mirrors the any-other-loan handler with type 0; unlike that handler, the layout
            ' below runs whether this radio was checked or unchecked.
            If radiochecker <> 0 Then
                If MsgBox("Your entered data will be lost. Do you want to continue?", MsgBoxStyle.OkCancel, sProdName) = MsgBoxResult.Cancel Then
                    IsRadioCanceled = True
                    AnyOtherLoanRadio.Checked = True
                    IsRadioCanceled = False
                    Exit Sub
                End If
                Call ClearForm()
                LoanFreeConcessionInfoPerquisiteDetails.IsMedicalLoanCheckedID(0) = 0

            End If
        End If
        radiochecker = 0

        txtSBIInterestRate.Location = New Point(606, 67)
        txtInterestRecovered.Location = New Point(606, 91)

        Label19.Location = New Point(9, 71)
        Label21.Location = New Point(9, 90)

        Panel3.Location = New Point(12, 118)
        UncoveredLoanCheckBox1.Visible = True
        ' Calls the checkbox handler directly so that panel and rate-field visibility match the
        ' checkbox's current state.
        UncoveredLoanCheckBox1_CheckStateChanged(sender, e)


        DescriptionLabel.Text = "Nothing would be charged to tax in respect of loan granted for medical treatment of diseases specified in rule 3A." & vbCrLf & "The above exemption shall not apply to so much of the loan as has been reimbursed to the employee under any medical insurance scheme."
    End Sub

    Private Sub txtSBIInterestRate_TextChanged(sender As Object, e As EventArgs) Handles txtSBIInterestRate.TextChanged
        If IsFormLoaded = True Then
            ' An emptied box is set to 0 so the percent checks and the conversion below always
            ' have a value to work on.
            If sender.Text = "" Then
                sender.Text = "0"
            End If
            ' Removes runs of letters and hyphens that follow a character other than @ or a
            ' period, while a run at the very start is kept; example: "8x5" becomes "85".
            sender.Text = Regex.Replace(sender.Text, "(?<=[^@\.])[a-z-A-Z]+", "")

            ' Clamps the rate to 0–100; for example, typing 150 turns the box into 100.
            If CheckPercentValue(txtSBIInterestRate.Text) > 100 Then
                txtSBIInterestRate.Text = 100
            End If
            If CheckPercentValue(txtSBIInterestRate.Text) < 0 Then
                txtSBIInterestRate.Text = 0
            End If

            ' Element 0 of the details arrays holds the single rate for this entry, which the
            ' monthly calculations below then read.
            LoanFreeConcessionInfoPerquisiteDetails.InterestRateSbi(0) = Convert.ToDouble(CheckPercentValue(txtSBIInterestRate.Text))

            ' Recomputes every month's row so each interest figure reflects the new rate; each
            ' call receives that month's outstanding box as sender.
            txtMonInt1_TextChanged(txtMaxMonOut1, e)
            txtMonInt2_TextChanged(txtMaxMonOut2, e)
            txtMonInt3_TextChanged(txtMaxMonOut3, e)
            txtMonInt4_TextChanged(txtMaxMonOut4, e)
            txtMonInt5_TextChanged(txtMaxMonOut5, e)
            txtMonInt6_TextChanged(txtMaxMonOut6, e)
            txtMonInt7_TextChanged(txtMaxMonOut7, e)
            txtMonInt8_TextChanged(txtMaxMonOut8, e)
            txtMonInt9_TextChanged(txtMaxMonOut9, e)
            txtMonInt10_TextChanged(txtMaxMonOut10, e)
            txtMonInt11_TextChanged(txtMaxMonOut11, e)
            txtMonInt12_TextChanged(txtMaxMonOut12, e)

        End If

    End Sub

    Private Sub txtInterestRecovered_TextChanged(sender As Object, e As EventArgs) Handles txtInterestRecovered.TextChanged
        If IsFormLoaded = True Then
            If sender.Text = "" Then
                sender.Text = "0"
            End If
            sender.Text = Regex.Replace(sender.Text, "(?<=[^@\.])[a-z-A-Z]+", "")

            If CheckPercentValue(txtInterestRecovered.Text) > 100 Then
                txtInterestRecovered.Text = 100
            End If
            If CheckPercentValue(txtInterestRecovered.Text) < 0 Then
                txtInterestRecovered.Text = 0
            End If

            LoanFreeConcessionInfoPerquisiteDetails.InterestRateEmployee(0) = Convert.ToDouble(CheckPercentValue(txtInterestRecovered.Text))

            ' Here the rate box itself is passed as sender to each monthly handler, unlike the
            ' bank-rate handler, which passes each month's outstanding box.
            txtMonInt1_TextChanged(sender, e)
            txtMonInt2_TextChanged(sender, e)
            txtMonInt3_TextChanged(sender, e)
            txtMonInt4_TextChanged(sender, e)
            txtMonInt5_TextChanged(sender, e)
            txtMonInt6_TextChanged(sender, e)
            txtMonInt7_TextChanged(sender, e)
            txtMonInt8_TextChanged(sender, e)
            txtMonInt9_TextChanged(sender, e)
            txtMonInt10_TextChanged(sender, e)
            txtMonInt11_TextChanged(sender, e)
            txtMonInt12_TextChanged(sender, e)
        End If

    End Sub

    Private Sub UncoveredLoanCheckBox1_CheckStateChanged(sender As Object, e As EventArgs) Handles UncoveredLoanCheckBox1.CheckStateChanged
        ' Shows every rate control first and hides them only for the medical case with the
        ' checkbox cleared, so every other case leaves them visible.
        txtSBIInterestRate.Visible = True
        txtInterestRecovered.Visible = True
        Label19.Visible = True
        Label21.Visible = True
        Panel3.Visible = True
        DescriptionLabel.Visible = True
        If MedicalLoanRadio.Checked = True Then
            If Not UncoveredLoanCheckBox1.Checked Then
                Panel3.Visible = False
                DescriptionLabel.Visible = False
                Label19.Visible = False
                Label21.Visible = False
                txtSBIInterestRate.Visible = False
                txtInterestRecovered.Visible = False
            End If
        End If
        If IsFormLoaded = True Then

            ' Stores 1 when checked and 0 when cleared, and only after load, so setting the
            ' checkbox during setup does not change the stored flag.
            LoanFreeConcessionInfoPerquisiteDetails.IsMedicalLoanCheckedID(0) = IIf(UncoveredLoanCheckBox1.Checked, 1, 0)

        End If
    End Sub

    Public Sub ClearForm()
        ' Errors raised while setting a control's text are skipped so that the remaining boxes are
        ' still cleared.
        On Error Resume Next

        Dim item As Control
        ' Only RadTextBox controls placed directly inside the two panels are reset to 0; nested
        ' controls and other control types keep their values.
        For Each item In Panel1.Controls
            If TypeOf item Is RadTextBox Then
                item.Text = "0"
            End If
        Next
        For Each item In Panel3.Controls
            If TypeOf item Is RadTextBox Then
                item.Text = "0"
            End If
        Next
    End Sub

End Class

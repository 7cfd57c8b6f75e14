' Keeps numbered rows 1 to 12 of rent-paid, amount-recovered and taxable-perquisite boxes in step
' with each row's selector, and saves the result. The dropdown and checkbox handlers enable or
' disable a row's two entry boxes, zero the ones they disable, and then call that row's txtSalary
' handler. FreeEducationInfoSumFunc adds each column's numbered boxes into its total box. SaveData
' writes the detail table held by UseOfMovableAssetInfoPerquisiteDetails, copies the totals into
' the parent PerquisiteUseOfMovableAsset row, rebuilds the details object and closes the form.
' IsFormLoaded gates most of this, so events raised while the form is still being filled neither
' reset values nor show messages.
Option Explicit On
Imports DataAccessLayer
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Data
Imports Telerik.WinControls.Data
Imports GenricClass

Partial Public Class frmUseOfMovableAssetInfoPerquisite
    Inherits Telerik.WinControls.UI.RadForm


    ''' <summary>
    ''' Builds the three total boxes by passing each numbered box (1 to 12) through
    ''' CheckNumericValue and adding the results. The results are written back as text, so later
    ''' code that needs the totals reads them from these boxes, not from the detail rows.
    ''' </summary>
    Sub FreeEducationInfoSumFunc()
        txtRentPaidTotal.Text = CheckNumericValue(txtRentPaid1.Text) + CheckNumericValue(txtRentPaid2.Text) + CheckNumericValue(txtRentPaid3.Text) + CheckNumericValue(txtRentPaid4.Text) + CheckNumericValue(txtRentPaid5.Text) + CheckNumericValue(txtRentPaid6.Text) + CheckNumericValue(txtRentPaid7.Text) + CheckNumericValue(txtRentPaid8.Text) + CheckNumericValue(txtRentPaid9.Text) + CheckNumericValue(txtRentPaid10.Text) + CheckNumericValue(txtRentPaid11.Text) + CheckNumericValue(txtRentPaid12.Text)

        txtAmoRecTotal.Text = CheckNumericValue(txtAmoRec1.Text) + CheckNumericValue(txtAmoRec2.Text) + CheckNumericValue(txtAmoRec3.Text) + CheckNumericValue(txtAmoRec4.Text) + CheckNumericValue(txtAmoRec5.Text) + CheckNumericValue(txtAmoRec6.Text) + CheckNumericValue(txtAmoRec7.Text) + CheckNumericValue(txtAmoRec8.Text) + CheckNumericValue(txtAmoRec9.Text) + CheckNumericValue(txtAmoRec10.Text) + CheckNumericValue(txtAmoRec11.Text) + CheckNumericValue(txtAmoRec12.Text)

        txtTaxablePerquisiteTotal.Text = CheckNumericValue(txtTP1.Text) + CheckNumericValue(txtTP2.Text) + CheckNumericValue(txtTP3.Text) + CheckNumericValue(txtTP4.Text) + CheckNumericValue(txtTP5.Text) + CheckNumericValue(txtTP6.Text) + CheckNumericValue(txtTP7.Text) + CheckNumericValue(txtTP8.Text) + CheckNumericValue(txtTP9.Text) + CheckNumericValue(txtTP10.Text) + CheckNumericValue(txtTP11.Text) + CheckNumericValue(txtTP12.Text)
        ' Only the taxable total is rounded. It is read back from the box just written, and
        ' Math.Round rounds a half to the nearest even whole number by default: 1234.5 becomes
        ' 1234, while 1235.5 becomes 1236. The rent and recovered totals keep any fractions.
        txtTaxablePerquisiteTotal.Text = Math.Round(CheckNumericValue(txtTaxablePerquisiteTotal.Text))
    End Sub


    ''' <summary>
    ''' Returns True only when the whole save path finishes and the form has been closed. A False
    ''' result means a precondition failed or an exception was shown to the user.
    ''' </summary>
    Function SaveData() As Boolean
        ' Set first so that every Exit Function below leaves the result as False.
        SaveData = False

        ' This check sits before the Try block, so an exception from it goes to the caller instead
        ' of the message box below. A missing salary record ends the save silently.
        If Not ClsDLDataManager.CheckSalaryPresent(SalaryObject.Salaryid) Then
            Exit Function
        End If

        Try
            ' Any error still flagged on the form's error provider stops the save before anything
            ' is written.
            If ErrorFlag(Me.ErrProv) = True Then Exit Function
            ' When the form is not marked loaded, both database writes are skipped. The code still
            ' rebuilds the details object, returns True and closes the form.
            If IsFormLoaded Then
                ' The select matches no rows because 1=2 is never true. It serves only to describe
                ' the table's columns for writing back the rows held in the
                ' PerquisiteUseOfMovableAssetInfo table of the dataset.
                ClsDLDataManager.SaveDT(UseOfMovableAssetInfoPerquisiteDetails.DSUseOfMovableAssetInfoPerquisite.Tables("PerquisiteUseOfMovableAssetInfo"), "SELECT * FROM PerquisiteUseOfMovableAssetInfo WHERE 1=2", "")
                ' The parent row is updated only if a row with ParentRefID already exists. No row
                ' is inserted here, so a missing parent leaves the detail rows saved without
                ' updated totals.
                If ClsDLDataManager.ReturnDT("SELECT * FROM PerquisiteUseOfMovableAsset WHERE ID='" & ParentRefID & "'").Rows.Count > 0 Then
                    ' The totals come from the text boxes, not from the rows, so they must be
                    ' current before saving. Quotes in the name are doubled to keep it inside the
                    ' SQL string literal. The update date gets only the date part of the current
                    ' time.
                    ClsDLDataManager.executequery("UPDATE PerquisiteUseOfMovableAsset SET PerquisiteName='" & NameOfPerquisitetxt.Text.Replace("'", "''") & "', ActualCostOfAsset='" & CheckNumericValue(txtActualCostOfAsset.Text) & "', RentPaidByEmployer=" & CheckNumericValue(txtRentPaidTotal.Text) & ", AmountRecoveredFromEmployee=" & CheckNumericValue(txtAmoRecTotal.Text) & ", PerquisiteValue=" & CheckNumericValue(txtTaxablePerquisiteTotal.Text) & ", UpdatedBy='" & My.Settings.gCurrentUserID & "', UpdatedDate='" & ConvertDateForSQL(Date.Now.ToShortDateString) & "', IsPerquisiteComputed=1 WHERE ID='" & ParentRefID & "'", True)
                End If
            End If
            ' Replaces the details object with a new one built from the same parent ID, user and
            ' perquisite name. Its previous dataset is discarded after being written above.
            UseOfMovableAssetInfoPerquisiteDetails = New ClsClientUseOfMovableAssetInfoPerquisiteDetails2021(ParentRefID, My.Settings.gCurrentUserID, PerquisiteName, False)
            SaveData = True
            ' The success message is shown before the form closes, so the user confirms it while
            ' the form is still open.
            ShowMessage("Records saved/updated successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
            Me.Close()
        Catch ex As Exception
            ' Any exception inside the Try, from either database write or from the object rebuild,
            ' shows its text and leaves the form open with SaveData still False.
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Function


    ''' <summary>
    ''' The Boolean result of SaveData is not used; its failure paths already show a message or stay
    ''' silent.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        SaveData()
    End Sub

    ''' <summary>
    ''' Only closes the form; nothing in this handler writes data.
    ''' </summary>
    Private Sub save_grid_changes_and_exit_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub

    Private Sub resetButton_Click(sender As Object, e As EventArgs)
    End Sub


    ''' <summary>
    ''' Closes without calling SaveData, so unsaved edits on the form are not written by this path.
    ''' </summary>
    Private Sub cancelButton_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub


    ''' <summary>
    ''' Row 1 selector. Index 0 turns off the row's rent and recovered boxes and sets them to zero.
    ''' Any other index turns them on, and index 1 also shows the computers/laptops notice.
    ''' </summary>
    Private Sub ddFacilityProvided1_SelectedIndexChanged(sender As Object, e As PositionChangedEventArgs) Handles ddFacilityProvided1.SelectedIndexChanged
        If IsFormLoaded = True Then
            If ddFacilityProvided1.SelectedIndex = 0 Then
                EnableDisableControl(txtAmoRec1, "Disabled") : EnableDisableControl(txtRentPaid1, "Disabled")
                ' The boxes are zeroed after being disabled and before the row handler below runs,
                ' so that handler sees zeros for a row with nothing selected.
                txtRentPaid1.Text = "0" : txtAmoRec1.Text = "0"
            Else
                If ddFacilityProvided1.SelectedIndex = 1 Then ShowMessageR()
                EnableDisableControl(txtAmoRec1, "Enabled") : EnableDisableControl(txtRentPaid1, "Enabled")
            End If
        End If
        ' Runs even when IsFormLoaded is False, unlike the branch above, so the row handler is
        ' reached during loading too. The dropdown is passed as the sender.
        txtSalary1_TextChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Row 2 selector, with the same index rules as row 1: index 0 clears and locks the row, index
    ''' 1 adds the notice.
    ''' </summary>
    Private Sub ddFacilityProvided2_SelectedIndexChanged(sender As Object, e As PositionChangedEventArgs) Handles ddFacilityProvided2.SelectedIndexChanged
        If IsFormLoaded = True Then
            If ddFacilityProvided2.SelectedIndex = 0 Then
                EnableDisableControl(txtAmoRec2, "Disabled") : EnableDisableControl(txtRentPaid2, "Disabled")
                txtRentPaid2.Text = "0" : txtAmoRec2.Text = "0"
            Else
                If ddFacilityProvided2.SelectedIndex = 1 Then ShowMessageR()
                EnableDisableControl(txtAmoRec2, "Enabled") : EnableDisableControl(txtRentPaid2, "Enabled")
            End If
        End If
        txtSalary2_TextChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Row 3 selector. The boxes are left as they are when moving to a non-zero index; only index 0
    ''' resets them.
    ''' </summary>
    Private Sub ddFacilityProvided3_SelectedIndexChanged(sender As Object, e As PositionChangedEventArgs) Handles ddFacilityProvided3.SelectedIndexChanged
        If IsFormLoaded = True Then
            If ddFacilityProvided3.SelectedIndex = 0 Then
                EnableDisableControl(txtAmoRec3, "Disabled") : EnableDisableControl(txtRentPaid3, "Disabled")
                txtRentPaid3.Text = "0" : txtAmoRec3.Text = "0"
            Else
                If ddFacilityProvided3.SelectedIndex = 1 Then ShowMessageR()
                EnableDisableControl(txtAmoRec3, "Enabled") : EnableDisableControl(txtRentPaid3, "Enabled")
            End If
        End If
        txtSalary3_TextChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Row 4 selector, driving txtAmoRec4 and txtRentPaid4.
    ''' </summary>
    Private Sub ddFacilityProvided4_SelectedIndexChanged(sender As Object, e As PositionChangedEventArgs) Handles ddFacilityProvided4.SelectedIndexChanged
        If IsFormLoaded = True Then
            If ddFacilityProvided4.SelectedIndex = 0 Then
                EnableDisableControl(txtAmoRec4, "Disabled") : EnableDisableControl(txtRentPaid4, "Disabled")
                txtRentPaid4.Text = "0" : txtAmoRec4.Text = "0"
            Else
                If ddFacilityProvided4.SelectedIndex = 1 Then ShowMessageR()
                EnableDisableControl(txtAmoRec4, "Enabled") : EnableDisableControl(txtRentPaid4, "Enabled")
            End If
        End If
        txtSalary4_TextChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Row 5 selector. The follow-up call to txtSalary5_TextChanged happens whatever the loaded
    ''' state.
    ''' </summary>
    Private Sub ddFacilityProvided5_SelectedIndexChanged(sender As Object, e As PositionChangedEventArgs) Handles ddFacilityProvided5.SelectedIndexChanged
        If IsFormLoaded = True Then
            If ddFacilityProvided5.SelectedIndex = 0 Then
                EnableDisableControl(txtAmoRec5, "Disabled") : EnableDisableControl(txtRentPaid5, "Disabled")
                txtRentPaid5.Text = "0" : txtAmoRec5.Text = "0"
            Else
                If ddFacilityProvided5.SelectedIndex = 1 Then ShowMessageR()
                EnableDisableControl(txtAmoRec5, "Enabled") : EnableDisableControl(txtRentPaid5, "Enabled")
            End If
        End If
        txtSalary5_TextChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Row 6 selector. Re-selecting index 0 zeroes the row again, even if the row was already zero.
    ''' </summary>
    Private Sub ddFacilityProvided6_SelectedIndexChanged(sender As Object, e As PositionChangedEventArgs) Handles ddFacilityProvided6.SelectedIndexChanged
        If IsFormLoaded = True Then
            If ddFacilityProvided6.SelectedIndex = 0 Then
                EnableDisableControl(txtAmoRec6, "Disabled") : EnableDisableControl(txtRentPaid6, "Disabled")
                txtRentPaid6.Text = "0" : txtAmoRec6.Text = "0"
            Else
                If ddFacilityProvided6.SelectedIndex = 1 Then ShowMessageR()
                EnableDisableControl(txtAmoRec6, "Enabled") : EnableDisableControl(txtRentPaid6, "Enabled")
            End If
        End If
        txtSalary6_TextChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Row 7 selector, driving txtAmoRec7 and txtRentPaid7.
    ''' </summary>
    Private Sub ddFacilityProvided7_SelectedIndexChanged(sender As Object, e As PositionChangedEventArgs) Handles ddFacilityProvided7.SelectedIndexChanged
        If IsFormLoaded = True Then
            If ddFacilityProvided7.SelectedIndex = 0 Then
                EnableDisableControl(txtAmoRec7, "Disabled") : EnableDisableControl(txtRentPaid7, "Disabled")
                txtRentPaid7.Text = "0" : txtAmoRec7.Text = "0"
            Else
                If ddFacilityProvided7.SelectedIndex = 1 Then ShowMessageR()
                EnableDisableControl(txtAmoRec7, "Enabled") : EnableDisableControl(txtRentPaid7, "Enabled")
            End If
        End If
        txtSalary7_TextChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Row 8 selector, with the same index rules as row 1.
    ''' </summary>
    Private Sub ddFacilityProvided8_SelectedIndexChanged(sender As Object, e As PositionChangedEventArgs) Handles ddFacilityProvided8.SelectedIndexChanged
        If IsFormLoaded = True Then
            If ddFacilityProvided8.SelectedIndex = 0 Then
                EnableDisableControl(txtAmoRec8, "Disabled") : EnableDisableControl(txtRentPaid8, "Disabled")
                txtRentPaid8.Text = "0" : txtAmoRec8.Text = "0"
            Else
                If ddFacilityProvided8.SelectedIndex = 1 Then ShowMessageR()
                EnableDisableControl(txtAmoRec8, "Enabled") : EnableDisableControl(txtRentPaid8, "Enabled")
            End If
        End If
        txtSalary8_TextChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Row 9 selector. Index 1 still enables the boxes after the notice; the notice only informs.
    ''' </summary>
    Private Sub ddFacilityProvided9_SelectedIndexChanged(sender As Object, e As PositionChangedEventArgs) Handles ddFacilityProvided9.SelectedIndexChanged
        If IsFormLoaded = True Then
            If ddFacilityProvided9.SelectedIndex = 0 Then
                EnableDisableControl(txtAmoRec9, "Disabled") : EnableDisableControl(txtRentPaid9, "Disabled")
                txtRentPaid9.Text = "0" : txtAmoRec9.Text = "0"
            Else
                If ddFacilityProvided9.SelectedIndex = 1 Then ShowMessageR()
                EnableDisableControl(txtAmoRec9, "Enabled") : EnableDisableControl(txtRentPaid9, "Enabled")
            End If
        End If
        txtSalary9_TextChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Row 10 selector, driving txtAmoRec10 and txtRentPaid10.
    ''' </summary>
    Private Sub ddFacilityProvided10_SelectedIndexChanged(sender As Object, e As PositionChangedEventArgs) Handles ddFacilityProvided10.SelectedIndexChanged
        If IsFormLoaded = True Then
            If ddFacilityProvided10.SelectedIndex = 0 Then
                EnableDisableControl(txtAmoRec10, "Disabled") : EnableDisableControl(txtRentPaid10, "Disabled")
                txtRentPaid10.Text = "0" : txtAmoRec10.Text = "0"
            Else
                If ddFacilityProvided10.SelectedIndex = 1 Then ShowMessageR()
                EnableDisableControl(txtAmoRec10, "Enabled") : EnableDisableControl(txtRentPaid10, "Enabled")
            End If
        End If
        txtSalary10_TextChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Row 11 selector, with the same index rules as row 1.
    ''' </summary>
    Private Sub ddFacilityProvided11_SelectedIndexChanged(sender As Object, e As PositionChangedEventArgs) Handles ddFacilityProvided11.SelectedIndexChanged
        If IsFormLoaded = True Then
            If ddFacilityProvided11.SelectedIndex = 0 Then
                EnableDisableControl(txtAmoRec11, "Disabled") : EnableDisableControl(txtRentPaid11, "Disabled")
                txtRentPaid11.Text = "0" : txtAmoRec11.Text = "0"
            Else
                If ddFacilityProvided11.SelectedIndex = 1 Then ShowMessageR()
                EnableDisableControl(txtAmoRec11, "Enabled") : EnableDisableControl(txtRentPaid11, "Enabled")
            End If
        End If
        txtSalary11_TextChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Row 12 selector. It ends by calling txtSalary12_TextChanged, the last of the row handlers
    ''' reached from the dropdowns.
    ''' </summary>
    Private Sub ddFacilityProvided12_SelectedIndexChanged(sender As Object, e As PositionChangedEventArgs) Handles ddFacilityProvided12.SelectedIndexChanged
        If IsFormLoaded = True Then
            If ddFacilityProvided12.SelectedIndex = 0 Then
                EnableDisableControl(txtAmoRec12, "Disabled") : EnableDisableControl(txtRentPaid12, "Disabled")
                txtRentPaid12.Text = "0" : txtAmoRec12.Text = "0"
            Else
                If ddFacilityProvided12.SelectedIndex = 1 Then ShowMessageR()
                EnableDisableControl(txtAmoRec12, "Enabled") : EnableDisableControl(txtRentPaid12, "Enabled")
            End If
        End If
        txtSalary12_TextChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Shared by every dropdown handler for index 1. When AutoValueSender is True the notice is
    ''' suppressed, so a value set in code does not prompt the user.
    ''' </summary>
    Sub ShowMessageR()
        If AutoValueSender = False Then ShowMessage("Nothing will be charge to tax in case of Computers/Laptops.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
    End Sub
    ''' <summary>
    ''' Row 1 checkbox. Unlike the dropdown, unchecking also zeroes txtTP1. The whole body,
    ''' including the row handler call, runs only after loading.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        If IsFormLoaded = True Then
            If CheckBox1.Checked = True Then
                EnableDisableControl(txtAmoRec1, "Enabled")
                EnableDisableControl(txtRentPaid1, "Enabled")
            Else
                ' Assigning the number 0 to Text stores the string "0" through implicit
                ' conversion. The three boxes are cleared before they are disabled.
                txtAmoRec1.Text = 0
                txtRentPaid1.Text = 0
                txtTP1.Text = 0
                EnableDisableControl(txtAmoRec1, "Disabled")
                EnableDisableControl(txtRentPaid1, "Disabled")
            End If
            ' Passes txtAmoRec1 as the sender rather than the checkbox, so the row handler is
            ' called as if the recovered box had changed.
            txtSalary1_TextChanged(txtAmoRec1, e)
        End If
    End Sub

    ''' <summary>
    ''' Row 2 checkbox. Checking only re-enables the boxes and keeps whatever values they hold.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2.CheckedChanged
        If IsFormLoaded = True Then
            If CheckBox2.Checked = True Then
                EnableDisableControl(txtAmoRec2, "Enabled")
                EnableDisableControl(txtRentPaid2, "Enabled")
            Else
                txtAmoRec2.Text = 0
                txtRentPaid2.Text = 0
                txtTP2.Text = 0
                EnableDisableControl(txtAmoRec2, "Disabled")
                EnableDisableControl(txtRentPaid2, "Disabled")
            End If
            ' Same sender substitution as row 1, using txtAmoRec2.
            txtSalary2_TextChanged(txtAmoRec2, e)
        End If
    End Sub

    ''' <summary>
    ''' Row 3 checkbox. Unchecking zeroes rent, recovered and taxable values, then locks the two
    ''' entry boxes.
    ''' </summary>
    Private Sub CheckBox3_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox3.CheckedChanged
        If IsFormLoaded = True Then
            If CheckBox3.Checked = True Then
                EnableDisableControl(txtAmoRec3, "Enabled")
                EnableDisableControl(txtRentPaid3, "Enabled")
            Else
                txtAmoRec3.Text = 0
                txtRentPaid3.Text = 0
                txtTP3.Text = 0
                EnableDisableControl(txtAmoRec3, "Disabled")
                EnableDisableControl(txtRentPaid3, "Disabled")
            End If
            txtSalary3_TextChanged(txtAmoRec3, e)
        End If
    End Sub

    ''' <summary>
    ''' Row 4 checkbox. A change raised while IsFormLoaded is False does nothing at all, not even
    ''' the row handler call.
    ''' </summary>
    Private Sub CheckBox4_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox4.CheckedChanged
        If IsFormLoaded = True Then
            If CheckBox4.Checked = True Then
                EnableDisableControl(txtAmoRec4, "Enabled")
                EnableDisableControl(txtRentPaid4, "Enabled")
            Else
                txtAmoRec4.Text = 0
                txtRentPaid4.Text = 0
                txtTP4.Text = 0
                EnableDisableControl(txtAmoRec4, "Disabled")
                EnableDisableControl(txtRentPaid4, "Disabled")
            End If
            txtSalary4_TextChanged(txtAmoRec4, e)
        End If
    End Sub

    ''' <summary>
    ''' Row 5 checkbox, handled like row 1, with txtAmoRec5 passed on as the sender.
    ''' </summary>
    Private Sub CheckBox5_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox5.CheckedChanged
        If IsFormLoaded = True Then
            If CheckBox5.Checked = True Then
                EnableDisableControl(txtAmoRec5, "Enabled")
                EnableDisableControl(txtRentPaid5, "Enabled")
            Else
                txtAmoRec5.Text = 0
                txtRentPaid5.Text = 0
                txtTP5.Text = 0
                EnableDisableControl(txtAmoRec5, "Disabled")
                EnableDisableControl(txtRentPaid5, "Disabled")
            End If
            txtSalary5_TextChanged(txtAmoRec5, e)
        End If
    End Sub

    ''' <summary>
    ''' Row 6 checkbox. The taxable box txtTP6 is zeroed here but is never enabled or disabled by
    ''' this handler.
    ''' </summary>
    Private Sub CheckBox6_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox6.CheckedChanged
        If IsFormLoaded = True Then
            If CheckBox6.Checked = True Then
                EnableDisableControl(txtAmoRec6, "Enabled")
                EnableDisableControl(txtRentPaid6, "Enabled")
            Else
                txtAmoRec6.Text = 0
                txtRentPaid6.Text = 0
                txtTP6.Text = 0
                EnableDisableControl(txtAmoRec6, "Disabled")
                EnableDisableControl(txtRentPaid6, "Disabled")
            End If
            txtSalary6_TextChanged(txtAmoRec6, e)
        End If
    End Sub

    ''' <summary>
    ''' Row 7 checkbox, handled like row 1.
    ''' </summary>
    Private Sub CheckBox7_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox7.CheckedChanged
        If IsFormLoaded = True Then
            If CheckBox7.Checked = True Then
                EnableDisableControl(txtAmoRec7, "Enabled")
                EnableDisableControl(txtRentPaid7, "Enabled")
            Else
                txtAmoRec7.Text = 0
                txtRentPaid7.Text = 0
                txtTP7.Text = 0
                EnableDisableControl(txtAmoRec7, "Disabled")
                EnableDisableControl(txtRentPaid7, "Disabled")
            End If
            txtSalary7_TextChanged(txtAmoRec7, e)
        End If
    End Sub

    ''' <summary>
    ''' Row 8 checkbox. The row handler runs for both checking and unchecking.
    ''' </summary>
    Private Sub CheckBox8_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox8.CheckedChanged
        If IsFormLoaded = True Then
            If CheckBox8.Checked = True Then
                EnableDisableControl(txtAmoRec8, "Enabled")
                EnableDisableControl(txtRentPaid8, "Enabled")
            Else
                txtAmoRec8.Text = 0
                txtRentPaid8.Text = 0
                txtTP8.Text = 0
                EnableDisableControl(txtAmoRec8, "Disabled")
                EnableDisableControl(txtRentPaid8, "Disabled")
            End If
            txtSalary8_TextChanged(txtAmoRec8, e)
        End If
    End Sub

    ''' <summary>
    ''' Row 9 checkbox, handled like row 1, with txtAmoRec9 passed on as the sender.
    ''' </summary>
    Private Sub CheckBox9_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox9.CheckedChanged
        If IsFormLoaded = True Then
            If CheckBox9.Checked = True Then
                EnableDisableControl(txtAmoRec9, "Enabled")
                EnableDisableControl(txtRentPaid9, "Enabled")
            Else
                txtAmoRec9.Text = 0
                txtRentPaid9.Text = 0
                txtTP9.Text = 0
                EnableDisableControl(txtAmoRec9, "Disabled")
                EnableDisableControl(txtRentPaid9, "Disabled")
            End If
            txtSalary9_TextChanged(txtAmoRec9, e)
        End If
    End Sub

    ''' <summary>
    ''' Row 10 checkbox. Unchecking zeroes all three of the row's boxes before they are locked.
    ''' </summary>
    Private Sub CheckBox10_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox10.CheckedChanged
        If IsFormLoaded = True Then
            If CheckBox10.Checked = True Then
                EnableDisableControl(txtAmoRec10, "Enabled")
                EnableDisableControl(txtRentPaid10, "Enabled")
            Else
                txtAmoRec10.Text = 0
                txtRentPaid10.Text = 0
                txtTP10.Text = 0
                EnableDisableControl(txtAmoRec10, "Disabled")
                EnableDisableControl(txtRentPaid10, "Disabled")
            End If
            txtSalary10_TextChanged(txtAmoRec10, e)
        End If
    End Sub

    ''' <summary>
    ''' Row 11 checkbox, handled like row 1; it ends by calling txtSalary11_TextChanged with
    ''' txtAmoRec11 as the sender.
    ''' </summary>
    Private Sub CheckBox11_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox11.CheckedChanged
        If IsFormLoaded = True Then
            If CheckBox11.Checked = True Then
                EnableDisableControl(txtAmoRec11, "Enabled")
                EnableDisableControl(txtRentPaid11, "Enabled")
            Else
                txtAmoRec11.Text = 0
                txtRentPaid11.Text = 0
                txtTP11.Text = 0
                EnableDisableControl(txtAmoRec11, "Disabled")
                EnableDisableControl(txtRentPaid11, "Disabled")
            End If
            txtSalary11_TextChanged(txtAmoRec11, e)
        End If
    End Sub

End Class

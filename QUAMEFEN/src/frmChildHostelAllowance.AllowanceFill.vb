' Copies one saved children hostel allowance record, fetched by ParentRefID through a freshly
' built details object, into the form's 24 numbered rows of controls. For each row, OtherFill
' reads the same position from the object's parallel lists. It fills the received, exempt and
' taxable boxes and the children list, and puts the entry's id into the Tag of both the row's
' check box and its MI control. A per-row computed flag then decides whether the row is locked.
' The details object lives in a variable outside the method, so code that runs after this call
' reads the record loaded here, and totals and panel layout are refreshed only after all rows are
' set.
Imports Telerik.WinControls.UI
Imports DataAccessLayer
Imports Telerik.WinControls

Partial Public Class frmChildHostelAllowance
    Inherits RadForm

#Region "To Move Other values to controls in PagelLoad"

    ''' <summary>
    ''' Fills the 24 rows of the screen from the saved allowance record for ParentRefID, locks the
    ''' rows already computed, then refreshes totals and panels. Row N of the controls always reads
    ''' index N - 1 of each list, so every list must hold at least 24 entries. For example, row 1
    ''' reads index 0 and row 24 reads index 23.
    ''' </summary>
    Sub OtherFill()

        ' A new details object is built on every call. Running this again therefore reloads the
        ' saved values and overwrites anything typed into the row controls since the last load.
        ChildrenHostelAllowanceDetails2021 = New ClsClientChildrenHostelAllowanceDetails2021(ParentRefID, My.Settings.gCurrentUserID, False)

        ' The stored value goes straight into Text with no formatting here, so what the box shows
        ' is the value's plain string conversion.
        txtAllowanceReceived1.Text = ChildrenHostelAllowanceDetails2021.MonthlyAllowanceReceived(0)
        ' The stored number of children is used as a list position, not matched against item text.
        ' Item k of the list must therefore stand for k children. For example, a saved count of 0
        ' selects the first item and a saved count of 2 selects the third.
        ddlNoOfChildren1.SelectedIndex = ChildrenHostelAllowanceDetails2021.MonthlyNumberOfChildren(0)
        ' Exempt and taxable amounts are shown exactly as stored. This method does not derive them
        ' from the amount received or the number of children.
        txtEA1.Text = ChildrenHostelAllowanceDetails2021.MonthlyExemptedAllowance(0)
        ' All four value controls of a row are written before the computed check below, so a
        ' locked row still displays its saved figures, and disabling only stops further edits.
        txtTA1.Text = ChildrenHostelAllowanceDetails2021.MonthlyTaxableAllowance(0)

        ' The check box and the MI control of a row carry the same AllowanceOtherUniqID in Tag, so
        ' either control leads back to the same saved entry. When a row's id source changes,
        ' change both assignments together.
        CheckBox1.Tag = ChildrenHostelAllowanceDetails2021.AllowanceOtherUniqID(0)
        ' Tag is typed Object, so the id is stored boxed, and code that reads it back must convert
        ' it to the type AllowanceOtherUniqID holds before comparing.
        MI1.Tag = ChildrenHostelAllowanceDetails2021.AllowanceOtherUniqID(0)

        ' A computed row is locked: the children list and all three amount boxes are disabled, so
        ' its saved figures stay as loaded.
        If ChildrenHostelAllowanceDetails2021.MonthlyIsAllowanceComputed(0) = True Then
            ' Example: with MonthlyIsAllowanceComputed(0) True, row 1 ends with ddlNoOfChildren1,
            ' txtAllowanceReceived1, txtEA1 and txtTA1 disabled, while neither branch touches
            ' CheckBox1 or MI1.
            ddlNoOfChildren1.Enabled = False
            ' The amount boxes go through EnableDisableControl, while the children list uses
            ' Enabled directly. Both steps are needed to lock the whole row.
            EnableDisableControl(txtAllowanceReceived1, "Disabled")
            ' The mode is passed as the string "Disabled", which the compiler cannot check, and
            ' every row uses this exact text, so keep it identical when editing any block.
            EnableDisableControl(txtEA1, "Disabled")
            EnableDisableControl(txtTA1, "Disabled")

        Else
            ' Only the children list is enabled on this path. The three amount boxes keep whatever
            ' state they already had before this call.
            ddlNoOfChildren1.Enabled = True
        End If

        ' Second row, index 1. Every block below repeats the first row's steps, with the list
        ' index one less than the number in the control names.
        txtAllowanceReceived2.Text = ChildrenHostelAllowanceDetails2021.MonthlyAllowanceReceived(1)
        ' Setting SelectedIndex can raise the list's selection-changed event, and if a handler is
        ' attached it runs at this point, when row 2's received box already holds the new value
        ' but its exempt and taxable boxes still hold their earlier text.
        ddlNoOfChildren2.SelectedIndex = ChildrenHostelAllowanceDetails2021.MonthlyNumberOfChildren(1)

        ' Exempt and taxable are written after the children list, so if a selection handler puts
        ' figures into these boxes, the stored figures written here replace them.
        txtEA2.Text = ChildrenHostelAllowanceDetails2021.MonthlyExemptedAllowance(1)
        txtTA2.Text = ChildrenHostelAllowanceDetails2021.MonthlyTaxableAllowance(1)

        ' The id comes from index 1, the same index as row 2's amounts, so the Tag and the figures
        ' beside it describe one saved entry.
        CheckBox2.Tag = ChildrenHostelAllowanceDetails2021.AllowanceOtherUniqID(1)
        MI2.Tag = ChildrenHostelAllowanceDetails2021.AllowanceOtherUniqID(1)

        ' Each row's lock depends only on its own flag. Example: flags True at index 0 and False
        ' at index 1 leave row 1 locked and row 2's children list enabled.
        If ChildrenHostelAllowanceDetails2021.MonthlyIsAllowanceComputed(1) = True Then
            ddlNoOfChildren2.Enabled = False
            EnableDisableControl(txtAllowanceReceived2, "Disabled")
            EnableDisableControl(txtEA2, "Disabled")
            EnableDisableControl(txtTA2, "Disabled")

        Else
            ddlNoOfChildren2.Enabled = True
        End If

        ' Row 3 reads index 2 from each of the six lists a block uses: received, children, exempt,
        ' taxable, id and the computed flag.
        txtAllowanceReceived3.Text = ChildrenHostelAllowanceDetails2021.MonthlyAllowanceReceived(2)
        ddlNoOfChildren3.SelectedIndex = ChildrenHostelAllowanceDetails2021.MonthlyNumberOfChildren(2)
        txtEA3.Text = ChildrenHostelAllowanceDetails2021.MonthlyExemptedAllowance(2)
        txtTA3.Text = ChildrenHostelAllowanceDetails2021.MonthlyTaxableAllowance(2)

        CheckBox3.Tag = ChildrenHostelAllowanceDetails2021.AllowanceOtherUniqID(2)
        ' Ids are assigned before and apart from the computed test, so rows that stay editable
        ' carry an id in Tag just as locked rows do.
        MI3.Tag = ChildrenHostelAllowanceDetails2021.AllowanceOtherUniqID(2)

        ' ddlNoOfChildren is set in both branches, so after this call its Enabled state matches
        ' the flag in either direction, including a row that an earlier load locked and that is
        ' not computed now.
        If ChildrenHostelAllowanceDetails2021.MonthlyIsAllowanceComputed(2) = True Then
            ddlNoOfChildren3.Enabled = False
            EnableDisableControl(txtAllowanceReceived3, "Disabled")
            EnableDisableControl(txtEA3, "Disabled")
            EnableDisableControl(txtTA3, "Disabled")

        Else
            ddlNoOfChildren3.Enabled = True
        End If

        txtAllowanceReceived4.Text = ChildrenHostelAllowanceDetails2021.MonthlyAllowanceReceived(3)
        ' A stored count maps onto an item only when the list holds at least count plus one items.
        ' Example: a stored count of 3 at index 3 selects the fourth item of ddlNoOfChildren4.
        ddlNoOfChildren4.SelectedIndex = ChildrenHostelAllowanceDetails2021.MonthlyNumberOfChildren(3)
        txtEA4.Text = ChildrenHostelAllowanceDetails2021.MonthlyExemptedAllowance(3)
        txtTA4.Text = ChildrenHostelAllowanceDetails2021.MonthlyTaxableAllowance(3)

        CheckBox4.Tag = ChildrenHostelAllowanceDetails2021.AllowanceOtherUniqID(3)
        MI4.Tag = ChildrenHostelAllowanceDetails2021.AllowanceOtherUniqID(3)

        If ChildrenHostelAllowanceDetails2021.MonthlyIsAllowanceComputed(3) = True Then
            ddlNoOfChildren4.Enabled = False
            ' The received box is disabled, not cleared, so a computed row keeps showing the
            ' amount that was saved with it.
            EnableDisableControl(txtAllowanceReceived4, "Disabled")
            EnableDisableControl(txtEA4, "Disabled")
            EnableDisableControl(txtTA4, "Disabled")

        Else
            ddlNoOfChildren4.Enabled = True
        End If

        txtAllowanceReceived5.Text = ChildrenHostelAllowanceDetails2021.MonthlyAllowanceReceived(4)
        ' Each block's index arguments must stay in step with its numbered control names, and if
        ' these indexes were changed to 3, row 5 would repeat row 4's entry and entry 4 would not
        ' be shown at all.
        ddlNoOfChildren5.SelectedIndex = ChildrenHostelAllowanceDetails2021.MonthlyNumberOfChildren(4)
        txtEA5.Text = ChildrenHostelAllowanceDetails2021.MonthlyExemptedAllowance(4)
        txtTA5.Text = ChildrenHostelAllowanceDetails2021.MonthlyTaxableAllowance(4)

        CheckBox5.Tag = ChildrenHostelAllowanceDetails2021.AllowanceOtherUniqID(4)
        MI5.Tag = ChildrenHostelAllowanceDetails2021.AllowanceOtherUniqID(4)

        ' If any read or assignment above throws, for example because a list is shorter than
        ' expected, the rows after it keep their previous values, ids and enabled state, and
        ' neither OtherSumFunc nor NumberOfPanelsLoader runs.
        If ChildrenHostelAllowanceDetails2021.MonthlyIsAllowanceComputed(4) = True Then
            ddlNoOfChildren5.Enabled = False
            EnableDisableControl(txtAllowanceReceived5, "Disabled")
            EnableDisableControl(txtEA5, "Disabled")
            EnableDisableControl(txtTA5, "Disabled")

        Else
            ddlNoOfChildren5.Enabled = True
        End If

        ' This write does not look at whether an earlier load disabled txtAllowanceReceived6, so
        ' the new record's amount is assigned either way before the lock is decided again.
        txtAllowanceReceived6.Text = ChildrenHostelAllowanceDetails2021.MonthlyAllowanceReceived(5)
        ddlNoOfChildren6.SelectedIndex = ChildrenHostelAllowanceDetails2021.MonthlyNumberOfChildren(5)
        txtEA6.Text = ChildrenHostelAllowanceDetails2021.MonthlyExemptedAllowance(5)
        txtTA6.Text = ChildrenHostelAllowanceDetails2021.MonthlyTaxableAllowance(5)

        CheckBox6.Tag = ChildrenHostelAllowanceDetails2021.AllowanceOtherUniqID(5)
        MI6.Tag = ChildrenHostelAllowanceDetails2021.AllowanceOtherUniqID(5)

        ' Example: a record whose flags are True at indexes 0 to 5 and False from 6 to 23 ends
        ' with rows 1 to 6 fully locked and the children lists of rows 7 to 24 enabled.
        If ChildrenHostelAllowanceDetails2021.MonthlyIsAllowanceComputed(5) = True Then
            ddlNoOfChildren6.Enabled = False
            EnableDisableControl(txtAllowanceReceived6, "Disabled")
            EnableDisableControl(txtEA6, "Disabled")
            EnableDisableControl(txtTA6, "Disabled")

        Else
            ddlNoOfChildren6.Enabled = True
        End If

        ' Every value is read from the details object at the moment it is written, and nothing is
        ' cached between rows, so all 24 rows mirror the object built at the start of this call.
        txtAllowanceReceived7.Text = ChildrenHostelAllowanceDetails2021.MonthlyAllowanceReceived(6)
        ddlNoOfChildren7.SelectedIndex = ChildrenHostelAllowanceDetails2021.MonthlyNumberOfChildren(6)
        txtEA7.Text = ChildrenHostelAllowanceDetails2021.MonthlyExemptedAllowance(6)
        txtTA7.Text = ChildrenHostelAllowanceDetails2021.MonthlyTaxableAllowance(6)

        CheckBox7.Tag = ChildrenHostelAllowanceDetails2021.AllowanceOtherUniqID(6)
        MI7.Tag = ChildrenHostelAllowanceDetails2021.AllowanceOtherUniqID(6)

        If ChildrenHostelAllowanceDetails2021.MonthlyIsAllowanceComputed(6) = True Then
            ddlNoOfChildren7.Enabled = False
            EnableDisableControl(txtAllowanceReceived7, "Disabled")
            EnableDisableControl(txtEA7, "Disabled")
            EnableDisableControl(txtTA7, "Disabled")

        Else
            ddlNoOfChildren7.Enabled = True
        End If

        txtAllowanceReceived8.Text = ChildrenHostelAllowanceDetails2021.MonthlyAllowanceReceived(7)
        ddlNoOfChildren8.SelectedIndex = ChildrenHostelAllowanceDetails2021.MonthlyNumberOfChildren(7)
        txtEA8.Text = ChildrenHostelAllowanceDetails2021.MonthlyExemptedAllowance(7)
        txtTA8.Text = ChildrenHostelAllowanceDetails2021.MonthlyTaxableAllowance(7)

        ' After this block CheckBox8 and MI8 hold the id at index 7 of the record just loaded, and
        ' any id a previous load left on these controls is replaced.
        CheckBox8.Tag = ChildrenHostelAllowanceDetails2021.AllowanceOtherUniqID(7)
        MI8.Tag = ChildrenHostelAllowanceDetails2021.AllowanceOtherUniqID(7)

        ' The four disable steps reach the same end state in any order, since all four controls of
        ' row 8 are disabled once this branch finishes.
        If ChildrenHostelAllowanceDetails2021.MonthlyIsAllowanceComputed(7) = True Then
            ddlNoOfChildren8.Enabled = False
            EnableDisableControl(txtAllowanceReceived8, "Disabled")
            EnableDisableControl(txtEA8, "Disabled")
            EnableDisableControl(txtTA8, "Disabled")

        Else
            ddlNoOfChildren8.Enabled = True
        End If

        ' Row 9 follows the same fixed sequence as every row: received, children, exempt, taxable,
        ' both ids, then the lock. Keeping that sequence gives any change handlers the same view
        ' of each row.
        txtAllowanceReceived9.Text = ChildrenHostelAllowanceDetails2021.MonthlyAllowanceReceived(8)
        ddlNoOfChildren9.SelectedIndex = ChildrenHostelAllowanceDetails2021.MonthlyNumberOfChildren(8)
        txtEA9.Text = ChildrenHostelAllowanceDetails2021.MonthlyExemptedAllowance(8)
        txtTA9.Text = ChildrenHostelAllowanceDetails2021.MonthlyTaxableAllowance(8)

        CheckBox9.Tag = ChildrenHostelAllowanceDetails2021.AllowanceOtherUniqID(8)
        MI9.Tag = ChildrenHostelAllowanceDetails2021.AllowanceOtherUniqID(8)

        If ChildrenHostelAllowanceDetails2021.MonthlyIsAllowanceComputed(8) = True Then
            ddlNoOfChildren9.Enabled = False
            EnableDisableControl(txtAllowanceReceived9, "Disabled")
            EnableDisableControl(txtEA9, "Disabled")
            EnableDisableControl(txtTA9, "Disabled")

        Else
            ddlNoOfChildren9.Enabled = True
        End If

        ' Two-digit names keep the same offset, so txtAllowanceReceived10 reads entry 9, not entry
        ' 10.
        txtAllowanceReceived10.Text = ChildrenHostelAllowanceDetails2021.MonthlyAllowanceReceived(9)
        ddlNoOfChildren10.SelectedIndex = ChildrenHostelAllowanceDetails2021.MonthlyNumberOfChildren(9)
        txtEA10.Text = ChildrenHostelAllowanceDetails2021.MonthlyExemptedAllowance(9)
        txtTA10.Text = ChildrenHostelAllowanceDetails2021.MonthlyTaxableAllowance(9)

        CheckBox10.Tag = ChildrenHostelAllowanceDetails2021.AllowanceOtherUniqID(9)
        MI10.Tag = ChildrenHostelAllowanceDetails2021.AllowanceOtherUniqID(9)

        If ChildrenHostelAllowanceDetails2021.MonthlyIsAllowanceComputed(9) = True Then
            ddlNoOfChildren10.Enabled = False
            EnableDisableControl(txtAllowanceReceived10, "Disabled")
            EnableDisableControl(txtEA10, "Disabled")
            EnableDisableControl(txtTA10, "Disabled")

        Else
            ddlNoOfChildren10.Enabled = True
        End If

        txtAllowanceReceived11.Text = ChildrenHostelAllowanceDetails2021.MonthlyAllowanceReceived(10)
        ddlNoOfChildren11.SelectedIndex = ChildrenHostelAllowanceDetails2021.MonthlyNumberOfChildren(10)
        txtEA11.Text = ChildrenHostelAllowanceDetails2021.MonthlyExemptedAllowance(10)
        txtTA11.Text = ChildrenHostelAllowanceDetails2021.MonthlyTaxableAllowance(10)

        CheckBox11.Tag = ChildrenHostelAllowanceDetails2021.AllowanceOtherUniqID(10)
        MI11.Tag = ChildrenHostelAllowanceDetails2021.AllowanceOtherUniqID(10)

        ' The lock depends on the flag alone, not on the figures, so if index 10 is flagged, row
        ' 11 is locked even when its stored amounts are all zero.
        If ChildrenHostelAllowanceDetails2021.MonthlyIsAllowanceComputed(10) = True Then
            ddlNoOfChildren11.Enabled = False
            EnableDisableControl(txtAllowanceReceived11, "Disabled")
            EnableDisableControl(txtEA11, "Disabled")
            EnableDisableControl(txtTA11, "Disabled")

        Else
            ddlNoOfChildren11.Enabled = True
        End If

        ' Rows 1 to 11 are now set, and the blocks from here down use indexes 11 to 23 in the same
        ' pattern.
        txtAllowanceReceived12.Text = ChildrenHostelAllowanceDetails2021.MonthlyAllowanceReceived(11)
        ddlNoOfChildren12.SelectedIndex = ChildrenHostelAllowanceDetails2021.MonthlyNumberOfChildren(11)
        txtEA12.Text = ChildrenHostelAllowanceDetails2021.MonthlyExemptedAllowance(11)
        txtTA12.Text = ChildrenHostelAllowanceDetails2021.MonthlyTaxableAllowance(11)

        CheckBox12.Tag = ChildrenHostelAllowanceDetails2021.AllowanceOtherUniqID(11)
        MI12.Tag = ChildrenHostelAllowanceDetails2021.AllowanceOtherUniqID(11)

        If ChildrenHostelAllowanceDetails2021.MonthlyIsAllowanceComputed(11) = True Then
            ddlNoOfChildren12.Enabled = False
            EnableDisableControl(txtAllowanceReceived12, "Disabled")
            EnableDisableControl(txtEA12, "Disabled")
            EnableDisableControl(txtTA12, "Disabled")

        Else
            ddlNoOfChildren12.Enabled = True
        End If
        ' Row 13 reads index 12, keeping the same offset of one as every other row.
        txtAllowanceReceived13.Text = ChildrenHostelAllowanceDetails2021.MonthlyAllowanceReceived(12)
        ' A stored count beyond the last item of ddlNoOfChildren13 cannot be shown as a selection,
        ' so the list's item count sets the highest count this row can show.
        ddlNoOfChildren13.SelectedIndex = ChildrenHostelAllowanceDetails2021.MonthlyNumberOfChildren(12)
        txtEA13.Text = ChildrenHostelAllowanceDetails2021.MonthlyExemptedAllowance(12)
        txtTA13.Text = ChildrenHostelAllowanceDetails2021.MonthlyTaxableAllowance(12)

        CheckBox13.Tag = ChildrenHostelAllowanceDetails2021.AllowanceOtherUniqID(12)
        MI13.Tag = ChildrenHostelAllowanceDetails2021.AllowanceOtherUniqID(12)

        If ChildrenHostelAllowanceDetails2021.MonthlyIsAllowanceComputed(12) = True Then
            ddlNoOfChildren13.Enabled = False
            EnableDisableControl(txtAllowanceReceived13, "Disabled")
            EnableDisableControl(txtEA13, "Disabled")
            EnableDisableControl(txtTA13, "Disabled")

        Else
            ddlNoOfChildren13.Enabled = True
        End If

        ' Example: with index 13 holding received 1200, children 1, exempt 900 and taxable 300,
        ' row 14 shows 1200, selects the second list item, then shows 900 and 300.
        txtAllowanceReceived14.Text = ChildrenHostelAllowanceDetails2021.MonthlyAllowanceReceived(13)
        ddlNoOfChildren14.SelectedIndex = ChildrenHostelAllowanceDetails2021.MonthlyNumberOfChildren(13)
        txtEA14.Text = ChildrenHostelAllowanceDetails2021.MonthlyExemptedAllowance(13)
        txtTA14.Text = ChildrenHostelAllowanceDetails2021.MonthlyTaxableAllowance(13)

        CheckBox14.Tag = ChildrenHostelAllowanceDetails2021.AllowanceOtherUniqID(13)
        MI14.Tag = ChildrenHostelAllowanceDetails2021.AllowanceOtherUniqID(13)

        If ChildrenHostelAllowanceDetails2021.MonthlyIsAllowanceComputed(13) = True Then
            ddlNoOfChildren14.Enabled = False
            EnableDisableControl(txtAllowanceReceived14, "Disabled")
            EnableDisableControl(txtEA14, "Disabled")
            EnableDisableControl(txtTA14, "Disabled")

        Else
            ddlNoOfChildren14.Enabled = True
        End If

        txtAllowanceReceived15.Text = ChildrenHostelAllowanceDetails2021.MonthlyAllowanceReceived(14)
        ddlNoOfChildren15.SelectedIndex = ChildrenHostelAllowanceDetails2021.MonthlyNumberOfChildren(14)
        txtEA15.Text = ChildrenHostelAllowanceDetails2021.MonthlyExemptedAllowance(14)
        txtTA15.Text = ChildrenHostelAllowanceDetails2021.MonthlyTaxableAllowance(14)

        CheckBox15.Tag = ChildrenHostelAllowanceDetails2021.AllowanceOtherUniqID(14)
        MI15.Tag = ChildrenHostelAllowanceDetails2021.AllowanceOtherUniqID(14)

        ' The flag at index 14 is read once and governs all four of row 15's lock steps, so this
        ' branch never leaves the row partly locked.
        If ChildrenHostelAllowanceDetails2021.MonthlyIsAllowanceComputed(14) = True Then
            ddlNoOfChildren15.Enabled = False
            EnableDisableControl(txtAllowanceReceived15, "Disabled")
            EnableDisableControl(txtEA15, "Disabled")
            EnableDisableControl(txtTA15, "Disabled")

        Else
            ddlNoOfChildren15.Enabled = True
        End If

        txtAllowanceReceived16.Text = ChildrenHostelAllowanceDetails2021.MonthlyAllowanceReceived(15)
        ddlNoOfChildren16.SelectedIndex = ChildrenHostelAllowanceDetails2021.MonthlyNumberOfChildren(15)
        txtEA16.Text = ChildrenHostelAllowanceDetails2021.MonthlyExemptedAllowance(15)
        txtTA16.Text = ChildrenHostelAllowanceDetails2021.MonthlyTaxableAllowance(15)

        ' Example: if AllowanceOtherUniqID(15) holds 42, CheckBox16.Tag and MI16.Tag both hold 42
        ' after these two lines.
        CheckBox16.Tag = ChildrenHostelAllowanceDetails2021.AllowanceOtherUniqID(15)
        MI16.Tag = ChildrenHostelAllowanceDetails2021.AllowanceOtherUniqID(15)

        If ChildrenHostelAllowanceDetails2021.MonthlyIsAllowanceComputed(15) = True Then
            ddlNoOfChildren16.Enabled = False
            EnableDisableControl(txtAllowanceReceived16, "Disabled")
            EnableDisableControl(txtEA16, "Disabled")
            EnableDisableControl(txtTA16, "Disabled")

        Else
            ddlNoOfChildren16.Enabled = True
        End If

        ' Row 17 is written regardless of what rows 1 to 16 contain, because no block in this
        ' method reads another row's controls or values.
        txtAllowanceReceived17.Text = ChildrenHostelAllowanceDetails2021.MonthlyAllowanceReceived(16)
        ddlNoOfChildren17.SelectedIndex = ChildrenHostelAllowanceDetails2021.MonthlyNumberOfChildren(16)
        txtEA17.Text = ChildrenHostelAllowanceDetails2021.MonthlyExemptedAllowance(16)
        txtTA17.Text = ChildrenHostelAllowanceDetails2021.MonthlyTaxableAllowance(16)

        CheckBox17.Tag = ChildrenHostelAllowanceDetails2021.AllowanceOtherUniqID(16)
        MI17.Tag = ChildrenHostelAllowanceDetails2021.AllowanceOtherUniqID(16)

        If ChildrenHostelAllowanceDetails2021.MonthlyIsAllowanceComputed(16) = True Then
            ddlNoOfChildren17.Enabled = False
            EnableDisableControl(txtAllowanceReceived17, "Disabled")
            EnableDisableControl(txtEA17, "Disabled")
            EnableDisableControl(txtTA17, "Disabled")

        Else
            ddlNoOfChildren17.Enabled = True
        End If

        txtAllowanceReceived18.Text = ChildrenHostelAllowanceDetails2021.MonthlyAllowanceReceived(17)
        ' Example: for a record whose entry at index 17 is computed, ddlNoOfChildren18 shows the
        ' stored count and is then disabled, so the user cannot change that count.
        ddlNoOfChildren18.SelectedIndex = ChildrenHostelAllowanceDetails2021.MonthlyNumberOfChildren(17)
        txtEA18.Text = ChildrenHostelAllowanceDetails2021.MonthlyExemptedAllowance(17)
        txtTA18.Text = ChildrenHostelAllowanceDetails2021.MonthlyTaxableAllowance(17)

        CheckBox18.Tag = ChildrenHostelAllowanceDetails2021.AllowanceOtherUniqID(17)
        MI18.Tag = ChildrenHostelAllowanceDetails2021.AllowanceOtherUniqID(17)

        If ChildrenHostelAllowanceDetails2021.MonthlyIsAllowanceComputed(17) = True Then
            ddlNoOfChildren18.Enabled = False
            EnableDisableControl(txtAllowanceReceived18, "Disabled")
            EnableDisableControl(txtEA18, "Disabled")
            EnableDisableControl(txtTA18, "Disabled")

        Else
            ddlNoOfChildren18.Enabled = True
        End If

        ' Each block writes only its own numbered controls, so one row's block can be edited alone
        ' as long as its names and indexes stay in step.
        txtAllowanceReceived19.Text = ChildrenHostelAllowanceDetails2021.MonthlyAllowanceReceived(18)
        ddlNoOfChildren19.SelectedIndex = ChildrenHostelAllowanceDetails2021.MonthlyNumberOfChildren(18)
        txtEA19.Text = ChildrenHostelAllowanceDetails2021.MonthlyExemptedAllowance(18)
        txtTA19.Text = ChildrenHostelAllowanceDetails2021.MonthlyTaxableAllowance(18)

        CheckBox19.Tag = ChildrenHostelAllowanceDetails2021.AllowanceOtherUniqID(18)
        MI19.Tag = ChildrenHostelAllowanceDetails2021.AllowanceOtherUniqID(18)

        If ChildrenHostelAllowanceDetails2021.MonthlyIsAllowanceComputed(18) = True Then
            ddlNoOfChildren19.Enabled = False
            EnableDisableControl(txtAllowanceReceived19, "Disabled")
            EnableDisableControl(txtEA19, "Disabled")
            EnableDisableControl(txtTA19, "Disabled")

        Else
            ddlNoOfChildren19.Enabled = True
        End If

        ' Row 20 reads index 19, and across all rows this method reads indexes 0 to 23 of each
        ' list and nothing beyond.
        txtAllowanceReceived20.Text = ChildrenHostelAllowanceDetails2021.MonthlyAllowanceReceived(19)
        ddlNoOfChildren20.SelectedIndex = ChildrenHostelAllowanceDetails2021.MonthlyNumberOfChildren(19)
        txtEA20.Text = ChildrenHostelAllowanceDetails2021.MonthlyExemptedAllowance(19)
        txtTA20.Text = ChildrenHostelAllowanceDetails2021.MonthlyTaxableAllowance(19)

        CheckBox20.Tag = ChildrenHostelAllowanceDetails2021.AllowanceOtherUniqID(19)
        MI20.Tag = ChildrenHostelAllowanceDetails2021.AllowanceOtherUniqID(19)

        If ChildrenHostelAllowanceDetails2021.MonthlyIsAllowanceComputed(19) = True Then
            ddlNoOfChildren20.Enabled = False
            EnableDisableControl(txtAllowanceReceived20, "Disabled")
            EnableDisableControl(txtEA20, "Disabled")
            EnableDisableControl(txtTA20, "Disabled")

        Else
            ddlNoOfChildren20.Enabled = True
        End If

        txtAllowanceReceived21.Text = ChildrenHostelAllowanceDetails2021.MonthlyAllowanceReceived(20)
        ddlNoOfChildren21.SelectedIndex = ChildrenHostelAllowanceDetails2021.MonthlyNumberOfChildren(20)
        txtEA21.Text = ChildrenHostelAllowanceDetails2021.MonthlyExemptedAllowance(20)
        txtTA21.Text = ChildrenHostelAllowanceDetails2021.MonthlyTaxableAllowance(20)

        CheckBox21.Tag = ChildrenHostelAllowanceDetails2021.AllowanceOtherUniqID(20)
        MI21.Tag = ChildrenHostelAllowanceDetails2021.AllowanceOtherUniqID(20)

        ' A fully locked record disables four controls per row, 96 across the 24 rows, while the
        ' 48 ids in Tag are set in every case.
        If ChildrenHostelAllowanceDetails2021.MonthlyIsAllowanceComputed(20) = True Then
            ddlNoOfChildren21.Enabled = False
            EnableDisableControl(txtAllowanceReceived21, "Disabled")
            EnableDisableControl(txtEA21, "Disabled")
            EnableDisableControl(txtTA21, "Disabled")

        Else
            ddlNoOfChildren21.Enabled = True
        End If

        txtAllowanceReceived22.Text = ChildrenHostelAllowanceDetails2021.MonthlyAllowanceReceived(21)
        ddlNoOfChildren22.SelectedIndex = ChildrenHostelAllowanceDetails2021.MonthlyNumberOfChildren(21)
        txtEA22.Text = ChildrenHostelAllowanceDetails2021.MonthlyExemptedAllowance(21)
        txtTA22.Text = ChildrenHostelAllowanceDetails2021.MonthlyTaxableAllowance(21)

        CheckBox22.Tag = ChildrenHostelAllowanceDetails2021.AllowanceOtherUniqID(21)
        MI22.Tag = ChildrenHostelAllowanceDetails2021.AllowanceOtherUniqID(21)

        If ChildrenHostelAllowanceDetails2021.MonthlyIsAllowanceComputed(21) = True Then
            ddlNoOfChildren22.Enabled = False
            EnableDisableControl(txtAllowanceReceived22, "Disabled")
            EnableDisableControl(txtEA22, "Disabled")
            EnableDisableControl(txtTA22, "Disabled")

        Else
            ddlNoOfChildren22.Enabled = True
        End If

        ' Row 23 reads index 22, the second-to-last entry of a 24-entry list.
        txtAllowanceReceived23.Text = ChildrenHostelAllowanceDetails2021.MonthlyAllowanceReceived(22)
        ddlNoOfChildren23.SelectedIndex = ChildrenHostelAllowanceDetails2021.MonthlyNumberOfChildren(22)
        txtEA23.Text = ChildrenHostelAllowanceDetails2021.MonthlyExemptedAllowance(22)
        txtTA23.Text = ChildrenHostelAllowanceDetails2021.MonthlyTaxableAllowance(22)

        CheckBox23.Tag = ChildrenHostelAllowanceDetails2021.AllowanceOtherUniqID(22)
        MI23.Tag = ChildrenHostelAllowanceDetails2021.AllowanceOtherUniqID(22)

        If ChildrenHostelAllowanceDetails2021.MonthlyIsAllowanceComputed(22) = True Then
            ddlNoOfChildren23.Enabled = False
            EnableDisableControl(txtAllowanceReceived23, "Disabled")
            EnableDisableControl(txtEA23, "Disabled")
            EnableDisableControl(txtTA23, "Disabled")
        Else
            ddlNoOfChildren23.Enabled = True
        End If

        ' Last row: the controls numbered 24 read index 23. Adding a row would need a new block
        ' with controls numbered 25 reading index 24, and the lists would then have to hold 25
        ' entries.
        txtAllowanceReceived24.Text = ChildrenHostelAllowanceDetails2021.MonthlyAllowanceReceived(23)
        ' Example: a stored count of 4 at index 23 selects the fifth item of ddlNoOfChildren24.
        ddlNoOfChildren24.SelectedIndex = ChildrenHostelAllowanceDetails2021.MonthlyNumberOfChildren(23)
        txtEA24.Text = ChildrenHostelAllowanceDetails2021.MonthlyExemptedAllowance(23)
        txtTA24.Text = ChildrenHostelAllowanceDetails2021.MonthlyTaxableAllowance(23)

        ' After this line all 48 Tag slots, one check box and one MI control per row, hold ids
        ' from the record just loaded.
        CheckBox24.Tag = ChildrenHostelAllowanceDetails2021.AllowanceOtherUniqID(23)
        MI24.Tag = ChildrenHostelAllowanceDetails2021.AllowanceOtherUniqID(23)

        ' The last row has no special handling, and its lock follows its own flag exactly as rows
        ' 1 to 23 do.
        If ChildrenHostelAllowanceDetails2021.MonthlyIsAllowanceComputed(23) = True Then
            ddlNoOfChildren24.Enabled = False
            EnableDisableControl(txtAllowanceReceived24, "Disabled")
            EnableDisableControl(txtEA24, "Disabled")
            EnableDisableControl(txtTA24, "Disabled")

        Else
            ' With no flags set in the record, this Else runs for all 24 rows and every children
            ' list ends enabled before the totals are computed.
            ddlNoOfChildren24.Enabled = True
        End If

        ' Runs only after all 24 rows are set, so any value it reads from the row controls is the
        ' freshly loaded one.
        OtherSumFunc()

        ' Runs last, after the totals, so the panels are arranged from a fully filled and locked
        ' form.
        NumberOfPanelsLoader()

    End Sub
#End Region


End Class

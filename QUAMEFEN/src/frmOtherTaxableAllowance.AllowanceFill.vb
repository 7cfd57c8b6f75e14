' Reloads the form's 24 allowance rows from a freshly built
' ClsClientOtherTaxableAllowanceDetails2021 object. The fill first unchecks the checkboxes in
' Panel2 and blanks and hides the controls there that are visible. It then creates the detail
' object for ParentRefID and the current user. Each row N reads index N-1 of the object's indexed
' properties, and the row's computed flag decides whether its three amount boxes are passed to
' EnableDisableControl. Afterwards OtherTaxableSumFunc and NumberOfPanelsLoader run, and the reset
' button follows the class-level IsDataPresent value.
Imports QUAMEFEN.TelerikData
Imports QUAMEFEN.ITRData
Imports QUAMEFEN.GlobalClass
Imports DataAccessLayer 'Added From New DB class (New DB Class)
Imports DataAccessLayer.DBDataLayer.DBOperations
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.UI
Imports Telerik
Imports System.Data.SqlClient
Imports System.ServiceProcess

Partial Public Class frmOtherTaxableAllowance
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Rebuilds the row state from scratch on every call, so calling it again after the stored
    ''' records change shows the new data. It relies on the form field ParentRefID, replaces the
    ''' OtherTaxableAllowanceDetails field, and expects controls with suffixes 1 to 24 for the
    ''' received, name, exempted, taxable, checkbox and MI sets.
    ''' </summary>
    Sub OtherTaxableFill()

        ' Counter is set back to zero at the start of every fill. Nothing in this method
        ' increments it, so any code that reads it afterwards starts from zero after each reload.
        Me.Counter = 0
        ' Checkboxes are unchecked whether they are visible or not, unlike the next loop, which
        ' touches only visible controls. Only direct children of Panel2 are visited, so controls
        ' nested inside another container on the panel are not reached by either loop.
        For Each ctrl As Control In Panel2.Controls
            If TypeOf ctrl Is System.Windows.Forms.CheckBox Then
                ' The CType is needed because ctrl is typed as Control, which has no Checked
                ' property. The TypeOf test just above guarantees that the cast succeeds.
                CType(ctrl, System.Windows.Forms.CheckBox).Checked = False
            End If
        Next

        'before fill make text to empty
        For Each ctrl As Control In Panel2.Controls
            ' Only controls that are visible at this moment are blanked and hidden. A RadTextBox
            ' that was already hidden keeps whatever text it had until a row assignment below
            ' overwrites it.
            If (ctrl.Visible = True) Then
                ' Only RadTextBox controls have their Text cleared. Controls of other types, such
                ' as labels, keep their text but are still hidden by the next step.
                If TypeOf ctrl Is RadTextBox Then
                    ctrl.Text = ""
                End If
                ' Hiding applies to every visible control, not just text boxes, so after this loop
                ' nothing directly on the panel is showing. The row assignments below change Text
                ' and Tag but never Visible.
                ctrl.Visible = False
            End If
        Next

        ' A new detail object replaces the previous one on every call, so values from an earlier
        ' load are not carried over. It is built only after the panel has been cleared, so every
        ' read below comes from this one instance.
        OtherTaxableAllowanceDetails = New ClsClientOtherTaxableAllowanceDetails2021(ParentRefID, My.Settings.gCurrentUserID, False)


        ' Row 1 maps to index 0, and the same pattern repeats with row N reading index N-1; for
        ' example, row 12 reads index 11. The values are assigned straight to Text, so VB's
        ' implicit conversion decides how numbers appear in the boxes. Nothing checks how many
        ' entries the properties hold before indexes 0 through 23 are read.
        txtAllowanceReceived1.Text = OtherTaxableAllowanceDetails.MonthlyOtherTaxableReceived(0)
        NOA1.Text = OtherTaxableAllowanceDetails.MonthlyAllowanceName(0)
        txtEA1.Text = OtherTaxableAllowanceDetails.MonthlyExemptedAllowance(0)
        txtTA1.Text = OtherTaxableAllowanceDetails.MonthlyTaxableAllowance(0)
        ' The same unique ID goes into the Tag of both CheckBox1 and MI1, so either control
        ' carries the key of the record shown in row 1. Tag holds the value as an Object rather
        ' than as text.
        CheckBox1.Tag = OtherTaxableAllowanceDetails.AllowanceOtherTaxableUniqID(0)
        MI1.Tag = OtherTaxableAllowanceDetails.AllowanceOtherTaxableUniqID(0)

        ' When the row's computed flag is True, the received, exempted and taxable boxes each
        ' receive the "Disabled" mode, while the name box and the checkbox are not passed. A row
        ' whose flag is not True keeps the enabled state it already had, because this method never
        ' passes any other mode.
        If OtherTaxableAllowanceDetails.MonthlyIsAllowanceComputed(0) = True Then
            EnableDisableControl(txtAllowanceReceived1, "Disabled")
            EnableDisableControl(txtEA1, "Disabled")
            EnableDisableControl(txtTA1, "Disabled")
        End If

        ' Row 2 reads index 1. Every block from here to row 24 repeats the row 1 pattern, with
        ' only the control suffix and the index changed. To add or remove a row, edit one such
        ' block together with its matching controls, and keep the index one below the suffix.
        txtAllowanceReceived2.Text = OtherTaxableAllowanceDetails.MonthlyOtherTaxableReceived(1)
        NOA2.Text = OtherTaxableAllowanceDetails.MonthlyAllowanceName(1)
        txtEA2.Text = OtherTaxableAllowanceDetails.MonthlyExemptedAllowance(1)
        txtTA2.Text = OtherTaxableAllowanceDetails.MonthlyTaxableAllowance(1)
        CheckBox2.Tag = OtherTaxableAllowanceDetails.AllowanceOtherTaxableUniqID(1)
        MI2.Tag = OtherTaxableAllowanceDetails.AllowanceOtherTaxableUniqID(1)


        If OtherTaxableAllowanceDetails.MonthlyIsAllowanceComputed(1) = True Then
            EnableDisableControl(txtAllowanceReceived2, "Disabled")
            EnableDisableControl(txtEA2, "Disabled")
            EnableDisableControl(txtTA2, "Disabled")
        End If

        txtAllowanceReceived3.Text = OtherTaxableAllowanceDetails.MonthlyOtherTaxableReceived(2)
        NOA3.Text = OtherTaxableAllowanceDetails.MonthlyAllowanceName(2)
        txtEA3.Text = OtherTaxableAllowanceDetails.MonthlyExemptedAllowance(2)
        txtTA3.Text = OtherTaxableAllowanceDetails.MonthlyTaxableAllowance(2)
        CheckBox3.Tag = OtherTaxableAllowanceDetails.AllowanceOtherTaxableUniqID(2)
        MI3.Tag = OtherTaxableAllowanceDetails.AllowanceOtherTaxableUniqID(2)


        If OtherTaxableAllowanceDetails.MonthlyIsAllowanceComputed(2) = True Then
            EnableDisableControl(txtAllowanceReceived3, "Disabled")
            EnableDisableControl(txtEA3, "Disabled")
            EnableDisableControl(txtTA3, "Disabled")
        End If

        txtAllowanceReceived4.Text = OtherTaxableAllowanceDetails.MonthlyOtherTaxableReceived(3)
        NOA4.Text = OtherTaxableAllowanceDetails.MonthlyAllowanceName(3)
        txtEA4.Text = OtherTaxableAllowanceDetails.MonthlyExemptedAllowance(3)
        txtTA4.Text = OtherTaxableAllowanceDetails.MonthlyTaxableAllowance(3)
        CheckBox4.Tag = OtherTaxableAllowanceDetails.AllowanceOtherTaxableUniqID(3)
        MI4.Tag = OtherTaxableAllowanceDetails.AllowanceOtherTaxableUniqID(3)


        If OtherTaxableAllowanceDetails.MonthlyIsAllowanceComputed(3) = True Then
            EnableDisableControl(txtAllowanceReceived4, "Disabled")
            EnableDisableControl(txtEA4, "Disabled")
            EnableDisableControl(txtTA4, "Disabled")
        End If

        txtAllowanceReceived5.Text = OtherTaxableAllowanceDetails.MonthlyOtherTaxableReceived(4)
        NOA5.Text = OtherTaxableAllowanceDetails.MonthlyAllowanceName(4)
        txtEA5.Text = OtherTaxableAllowanceDetails.MonthlyExemptedAllowance(4)
        txtTA5.Text = OtherTaxableAllowanceDetails.MonthlyTaxableAllowance(4)
        CheckBox5.Tag = OtherTaxableAllowanceDetails.AllowanceOtherTaxableUniqID(4)
        MI5.Tag = OtherTaxableAllowanceDetails.AllowanceOtherTaxableUniqID(4)

        ' Row 5 uses index 4. As in every block, the flag test comes after the Text and Tag
        ' assignments, so a row whose boxes are disabled still shows its loaded amounts and
        ' carries its record key.
        If OtherTaxableAllowanceDetails.MonthlyIsAllowanceComputed(4) = True Then
            EnableDisableControl(txtAllowanceReceived5, "Disabled")
            EnableDisableControl(txtEA5, "Disabled")
            EnableDisableControl(txtTA5, "Disabled")
        End If

        txtAllowanceReceived6.Text = OtherTaxableAllowanceDetails.MonthlyOtherTaxableReceived(5)
        NOA6.Text = OtherTaxableAllowanceDetails.MonthlyAllowanceName(5)
        txtEA6.Text = OtherTaxableAllowanceDetails.MonthlyExemptedAllowance(5)
        txtTA6.Text = OtherTaxableAllowanceDetails.MonthlyTaxableAllowance(5)
        CheckBox6.Tag = OtherTaxableAllowanceDetails.AllowanceOtherTaxableUniqID(5)
        MI6.Tag = OtherTaxableAllowanceDetails.AllowanceOtherTaxableUniqID(5)

        If OtherTaxableAllowanceDetails.MonthlyIsAllowanceComputed(5) = True Then
            EnableDisableControl(txtAllowanceReceived6, "Disabled")
            EnableDisableControl(txtEA6, "Disabled")
            EnableDisableControl(txtTA6, "Disabled")
        End If

        txtAllowanceReceived7.Text = OtherTaxableAllowanceDetails.MonthlyOtherTaxableReceived(6)
        NOA7.Text = OtherTaxableAllowanceDetails.MonthlyAllowanceName(6)
        txtEA7.Text = OtherTaxableAllowanceDetails.MonthlyExemptedAllowance(6)
        txtTA7.Text = OtherTaxableAllowanceDetails.MonthlyTaxableAllowance(6)
        CheckBox7.Tag = OtherTaxableAllowanceDetails.AllowanceOtherTaxableUniqID(6)
        MI7.Tag = OtherTaxableAllowanceDetails.AllowanceOtherTaxableUniqID(6)

        If OtherTaxableAllowanceDetails.MonthlyIsAllowanceComputed(6) = True Then
            EnableDisableControl(txtAllowanceReceived7, "Disabled")
            EnableDisableControl(txtEA7, "Disabled")
            EnableDisableControl(txtTA7, "Disabled")
        End If

        txtAllowanceReceived8.Text = OtherTaxableAllowanceDetails.MonthlyOtherTaxableReceived(7)
        NOA8.Text = OtherTaxableAllowanceDetails.MonthlyAllowanceName(7)
        txtEA8.Text = OtherTaxableAllowanceDetails.MonthlyExemptedAllowance(7)
        txtTA8.Text = OtherTaxableAllowanceDetails.MonthlyTaxableAllowance(7)
        CheckBox8.Tag = OtherTaxableAllowanceDetails.AllowanceOtherTaxableUniqID(7)
        MI8.Tag = OtherTaxableAllowanceDetails.AllowanceOtherTaxableUniqID(7)


        If OtherTaxableAllowanceDetails.MonthlyIsAllowanceComputed(7) = True Then
            EnableDisableControl(txtAllowanceReceived8, "Disabled")
            EnableDisableControl(txtEA8, "Disabled")
            EnableDisableControl(txtTA8, "Disabled")
        End If

        txtAllowanceReceived9.Text = OtherTaxableAllowanceDetails.MonthlyOtherTaxableReceived(8)
        NOA9.Text = OtherTaxableAllowanceDetails.MonthlyAllowanceName(8)
        txtEA9.Text = OtherTaxableAllowanceDetails.MonthlyExemptedAllowance(8)
        txtTA9.Text = OtherTaxableAllowanceDetails.MonthlyTaxableAllowance(8)
        CheckBox9.Tag = OtherTaxableAllowanceDetails.AllowanceOtherTaxableUniqID(8)
        MI9.Tag = OtherTaxableAllowanceDetails.AllowanceOtherTaxableUniqID(8)


        If OtherTaxableAllowanceDetails.MonthlyIsAllowanceComputed(8) = True Then
            EnableDisableControl(txtAllowanceReceived9, "Disabled")
            EnableDisableControl(txtEA9, "Disabled")
            EnableDisableControl(txtTA9, "Disabled")
        End If

        ' Row 10 reads index 9. A mismatch between a suffix and its index here would show one
        ' record's amounts in another row's boxes without raising any error.
        txtAllowanceReceived10.Text = OtherTaxableAllowanceDetails.MonthlyOtherTaxableReceived(9)
        NOA10.Text = OtherTaxableAllowanceDetails.MonthlyAllowanceName(9)
        txtEA10.Text = OtherTaxableAllowanceDetails.MonthlyExemptedAllowance(9)
        txtTA10.Text = OtherTaxableAllowanceDetails.MonthlyTaxableAllowance(9)
        CheckBox10.Tag = OtherTaxableAllowanceDetails.AllowanceOtherTaxableUniqID(9)
        MI10.Tag = OtherTaxableAllowanceDetails.AllowanceOtherTaxableUniqID(9)


        If OtherTaxableAllowanceDetails.MonthlyIsAllowanceComputed(9) = True Then
            EnableDisableControl(txtAllowanceReceived10, "Disabled")
            EnableDisableControl(txtEA10, "Disabled")
            EnableDisableControl(txtTA10, "Disabled")
        End If

        ' Row 11 reads index 10. The Tag IDs are written before the computed flag is checked, so a
        ' disabled row still carries its record key in both its checkbox and its MI control.
        txtAllowanceReceived11.Text = OtherTaxableAllowanceDetails.MonthlyOtherTaxableReceived(10)
        NOA11.Text = OtherTaxableAllowanceDetails.MonthlyAllowanceName(10)
        txtEA11.Text = OtherTaxableAllowanceDetails.MonthlyExemptedAllowance(10)
        txtTA11.Text = OtherTaxableAllowanceDetails.MonthlyTaxableAllowance(10)
        CheckBox11.Tag = OtherTaxableAllowanceDetails.AllowanceOtherTaxableUniqID(10)
        MI11.Tag = OtherTaxableAllowanceDetails.AllowanceOtherTaxableUniqID(10)


        If OtherTaxableAllowanceDetails.MonthlyIsAllowanceComputed(10) = True Then
            EnableDisableControl(txtAllowanceReceived11, "Disabled")
            EnableDisableControl(txtEA11, "Disabled")
            EnableDisableControl(txtTA11, "Disabled")
        End If

        txtAllowanceReceived12.Text = OtherTaxableAllowanceDetails.MonthlyOtherTaxableReceived(11)
        NOA12.Text = OtherTaxableAllowanceDetails.MonthlyAllowanceName(11)
        txtEA12.Text = OtherTaxableAllowanceDetails.MonthlyExemptedAllowance(11)
        txtTA12.Text = OtherTaxableAllowanceDetails.MonthlyTaxableAllowance(11)
        CheckBox12.Tag = OtherTaxableAllowanceDetails.AllowanceOtherTaxableUniqID(11)

        ' The blank line between the checkbox Tag and MI12.Tag has no effect. Both Tags receive
        ' index 11, the same ID, just as in every other row.
        MI12.Tag = OtherTaxableAllowanceDetails.AllowanceOtherTaxableUniqID(11)


        If OtherTaxableAllowanceDetails.MonthlyIsAllowanceComputed(11) = True Then
            EnableDisableControl(txtAllowanceReceived12, "Disabled")
            EnableDisableControl(txtEA12, "Disabled")
            EnableDisableControl(txtTA12, "Disabled")
        End If

        txtAllowanceReceived13.Text = OtherTaxableAllowanceDetails.MonthlyOtherTaxableReceived(12)
        NOA13.Text = OtherTaxableAllowanceDetails.MonthlyAllowanceName(12)
        txtEA13.Text = OtherTaxableAllowanceDetails.MonthlyExemptedAllowance(12)
        txtTA13.Text = OtherTaxableAllowanceDetails.MonthlyTaxableAllowance(12)
        CheckBox13.Tag = OtherTaxableAllowanceDetails.AllowanceOtherTaxableUniqID(12)

        MI13.Tag = OtherTaxableAllowanceDetails.AllowanceOtherTaxableUniqID(12)


        If OtherTaxableAllowanceDetails.MonthlyIsAllowanceComputed(12) = True Then
            EnableDisableControl(txtAllowanceReceived13, "Disabled")
            EnableDisableControl(txtEA13, "Disabled")
            EnableDisableControl(txtTA13, "Disabled")
        End If

        txtAllowanceReceived14.Text = OtherTaxableAllowanceDetails.MonthlyOtherTaxableReceived(13)
        NOA14.Text = OtherTaxableAllowanceDetails.MonthlyAllowanceName(13)
        txtEA14.Text = OtherTaxableAllowanceDetails.MonthlyExemptedAllowance(13)
        txtTA14.Text = OtherTaxableAllowanceDetails.MonthlyTaxableAllowance(13)
        CheckBox14.Tag = OtherTaxableAllowanceDetails.AllowanceOtherTaxableUniqID(13)

        MI14.Tag = OtherTaxableAllowanceDetails.AllowanceOtherTaxableUniqID(13)

        If OtherTaxableAllowanceDetails.MonthlyIsAllowanceComputed(13) = True Then
            EnableDisableControl(txtAllowanceReceived14, "Disabled")
            EnableDisableControl(txtEA14, "Disabled")
            EnableDisableControl(txtTA14, "Disabled")
        End If

        txtAllowanceReceived15.Text = OtherTaxableAllowanceDetails.MonthlyOtherTaxableReceived(14)
        NOA15.Text = OtherTaxableAllowanceDetails.MonthlyAllowanceName(14)
        txtEA15.Text = OtherTaxableAllowanceDetails.MonthlyExemptedAllowance(14)
        txtTA15.Text = OtherTaxableAllowanceDetails.MonthlyTaxableAllowance(14)
        CheckBox15.Tag = OtherTaxableAllowanceDetails.AllowanceOtherTaxableUniqID(14)

        MI15.Tag = OtherTaxableAllowanceDetails.AllowanceOtherTaxableUniqID(14)


        If OtherTaxableAllowanceDetails.MonthlyIsAllowanceComputed(14) = True Then
            EnableDisableControl(txtAllowanceReceived15, "Disabled")
            EnableDisableControl(txtEA15, "Disabled")
            EnableDisableControl(txtTA15, "Disabled")
        End If

        txtAllowanceReceived16.Text = OtherTaxableAllowanceDetails.MonthlyOtherTaxableReceived(15)
        NOA16.Text = OtherTaxableAllowanceDetails.MonthlyAllowanceName(15)
        txtEA16.Text = OtherTaxableAllowanceDetails.MonthlyExemptedAllowance(15)
        txtTA16.Text = OtherTaxableAllowanceDetails.MonthlyTaxableAllowance(15)
        CheckBox16.Tag = OtherTaxableAllowanceDetails.AllowanceOtherTaxableUniqID(15)


        MI16.Tag = OtherTaxableAllowanceDetails.AllowanceOtherTaxableUniqID(15)

        If OtherTaxableAllowanceDetails.MonthlyIsAllowanceComputed(15) = True Then
            EnableDisableControl(txtAllowanceReceived16, "Disabled")
            EnableDisableControl(txtEA16, "Disabled")
            EnableDisableControl(txtTA16, "Disabled")
        End If

        txtAllowanceReceived17.Text = OtherTaxableAllowanceDetails.MonthlyOtherTaxableReceived(16)
        NOA17.Text = OtherTaxableAllowanceDetails.MonthlyAllowanceName(16)
        txtEA17.Text = OtherTaxableAllowanceDetails.MonthlyExemptedAllowance(16)
        txtTA17.Text = OtherTaxableAllowanceDetails.MonthlyTaxableAllowance(16)
        CheckBox17.Tag = OtherTaxableAllowanceDetails.AllowanceOtherTaxableUniqID(16)

        MI17.Tag = OtherTaxableAllowanceDetails.AllowanceOtherTaxableUniqID(16)

        If OtherTaxableAllowanceDetails.MonthlyIsAllowanceComputed(16) = True Then
            EnableDisableControl(txtAllowanceReceived17, "Disabled")
            EnableDisableControl(txtEA17, "Disabled")
            EnableDisableControl(txtTA17, "Disabled")
        End If

        txtAllowanceReceived18.Text = OtherTaxableAllowanceDetails.MonthlyOtherTaxableReceived(17)
        NOA18.Text = OtherTaxableAllowanceDetails.MonthlyAllowanceName(17)
        txtEA18.Text = OtherTaxableAllowanceDetails.MonthlyExemptedAllowance(17)
        txtTA18.Text = OtherTaxableAllowanceDetails.MonthlyTaxableAllowance(17)
        CheckBox18.Tag = OtherTaxableAllowanceDetails.AllowanceOtherTaxableUniqID(17)

        MI18.Tag = OtherTaxableAllowanceDetails.AllowanceOtherTaxableUniqID(17)


        If OtherTaxableAllowanceDetails.MonthlyIsAllowanceComputed(17) = True Then
            EnableDisableControl(txtAllowanceReceived18, "Disabled")
            EnableDisableControl(txtEA18, "Disabled")
            EnableDisableControl(txtTA18, "Disabled")
        End If

        txtAllowanceReceived19.Text = OtherTaxableAllowanceDetails.MonthlyOtherTaxableReceived(18)
        NOA19.Text = OtherTaxableAllowanceDetails.MonthlyAllowanceName(18)
        txtEA19.Text = OtherTaxableAllowanceDetails.MonthlyExemptedAllowance(18)
        txtTA19.Text = OtherTaxableAllowanceDetails.MonthlyTaxableAllowance(18)
        CheckBox19.Tag = OtherTaxableAllowanceDetails.AllowanceOtherTaxableUniqID(18)

        MI19.Tag = OtherTaxableAllowanceDetails.AllowanceOtherTaxableUniqID(18)


        If OtherTaxableAllowanceDetails.MonthlyIsAllowanceComputed(18) = True Then
            EnableDisableControl(txtAllowanceReceived19, "Disabled")
            EnableDisableControl(txtEA19, "Disabled")
            EnableDisableControl(txtTA19, "Disabled")
        End If
        ' Row 20 begins straight after row 19's End If, with no blank line, and reads index 19. It
        ' behaves exactly like the other rows.
        txtAllowanceReceived20.Text = OtherTaxableAllowanceDetails.MonthlyOtherTaxableReceived(19)
        NOA20.Text = OtherTaxableAllowanceDetails.MonthlyAllowanceName(19)
        txtEA20.Text = OtherTaxableAllowanceDetails.MonthlyExemptedAllowance(19)
        txtTA20.Text = OtherTaxableAllowanceDetails.MonthlyTaxableAllowance(19)
        CheckBox20.Tag = OtherTaxableAllowanceDetails.AllowanceOtherTaxableUniqID(19)


        MI20.Tag = OtherTaxableAllowanceDetails.AllowanceOtherTaxableUniqID(19)

        If OtherTaxableAllowanceDetails.MonthlyIsAllowanceComputed(19) = True Then
            EnableDisableControl(txtAllowanceReceived20, "Disabled")
            EnableDisableControl(txtEA20, "Disabled")
            EnableDisableControl(txtTA20, "Disabled")
        End If

        txtAllowanceReceived21.Text = OtherTaxableAllowanceDetails.MonthlyOtherTaxableReceived(20)
        NOA21.Text = OtherTaxableAllowanceDetails.MonthlyAllowanceName(20)
        txtEA21.Text = OtherTaxableAllowanceDetails.MonthlyExemptedAllowance(20)
        txtTA21.Text = OtherTaxableAllowanceDetails.MonthlyTaxableAllowance(20)
        CheckBox21.Tag = OtherTaxableAllowanceDetails.AllowanceOtherTaxableUniqID(20)


        MI21.Tag = OtherTaxableAllowanceDetails.AllowanceOtherTaxableUniqID(20)

        If OtherTaxableAllowanceDetails.MonthlyIsAllowanceComputed(20) = True Then
            EnableDisableControl(txtAllowanceReceived21, "Disabled")
            EnableDisableControl(txtEA21, "Disabled")
            EnableDisableControl(txtTA21, "Disabled")
        End If

        txtAllowanceReceived22.Text = OtherTaxableAllowanceDetails.MonthlyOtherTaxableReceived(21)
        NOA22.Text = OtherTaxableAllowanceDetails.MonthlyAllowanceName(21)
        txtEA22.Text = OtherTaxableAllowanceDetails.MonthlyExemptedAllowance(21)
        txtTA22.Text = OtherTaxableAllowanceDetails.MonthlyTaxableAllowance(21)
        CheckBox22.Tag = OtherTaxableAllowanceDetails.AllowanceOtherTaxableUniqID(21)

        MI22.Tag = OtherTaxableAllowanceDetails.AllowanceOtherTaxableUniqID(21)

        If OtherTaxableAllowanceDetails.MonthlyIsAllowanceComputed(21) = True Then
            EnableDisableControl(txtAllowanceReceived22, "Disabled")
            EnableDisableControl(txtEA22, "Disabled")
            EnableDisableControl(txtTA22, "Disabled")
        End If

        txtAllowanceReceived23.Text = OtherTaxableAllowanceDetails.MonthlyOtherTaxableReceived(22)
        NOA23.Text = OtherTaxableAllowanceDetails.MonthlyAllowanceName(22)
        txtEA23.Text = OtherTaxableAllowanceDetails.MonthlyExemptedAllowance(22)
        txtTA23.Text = OtherTaxableAllowanceDetails.MonthlyTaxableAllowance(22)
        CheckBox23.Tag = OtherTaxableAllowanceDetails.AllowanceOtherTaxableUniqID(22)

        MI23.Tag = OtherTaxableAllowanceDetails.AllowanceOtherTaxableUniqID(22)


        If OtherTaxableAllowanceDetails.MonthlyIsAllowanceComputed(22) = True Then
            EnableDisableControl(txtAllowanceReceived23, "Disabled")
            EnableDisableControl(txtEA23, "Disabled")
            EnableDisableControl(txtTA23, "Disabled")
        End If

        ' Row 24 reads index 23, the highest index used. Each indexed property on the detail
        ' object must therefore accept at least 24 positions for this method to reach the calls
        ' that follow.
        txtAllowanceReceived24.Text = OtherTaxableAllowanceDetails.MonthlyOtherTaxableReceived(23)
        NOA24.Text = OtherTaxableAllowanceDetails.MonthlyAllowanceName(23)
        txtEA24.Text = OtherTaxableAllowanceDetails.MonthlyExemptedAllowance(23)
        txtTA24.Text = OtherTaxableAllowanceDetails.MonthlyTaxableAllowance(23)
        CheckBox24.Tag = OtherTaxableAllowanceDetails.AllowanceOtherTaxableUniqID(23)


        MI24.Tag = OtherTaxableAllowanceDetails.AllowanceOtherTaxableUniqID(23)

        If OtherTaxableAllowanceDetails.MonthlyIsAllowanceComputed(23) = True Then
            EnableDisableControl(txtAllowanceReceived24, "Disabled")
            EnableDisableControl(txtEA24, "Disabled")
            EnableDisableControl(txtTA24, "Disabled")
        End If

        ' Runs only after all 24 rows have been written. Any totals it works out from the form
        ' therefore reflect the freshly loaded values rather than the text that was cleared above.
        OtherTaxableSumFunc()
        ' Called after the clearing loop has hidden the panel's controls and after every row holds
        ' data. No later statement in this method changes visibility, so whatever this call shows
        ' or hides is what the user sees.
        NumberOfPanelsLoader()
        ' IsDataPresent is read through the class name, so it is a Shared member rather than a
        ' property of the instance just built. The reset button is enabled only when it is True
        ' and disabled in every other case.
        If ClsClientOtherTaxableAllowanceDetails2021.IsDataPresent Then
            resetButton.Enabled = True
        Else
            resetButton.Enabled = False
        End If

    End Sub

End Class

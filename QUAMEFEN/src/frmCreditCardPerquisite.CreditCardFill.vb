' Loads the monthly credit-card perquisite rows for ParentRefID into this form's Panel2 controls.
' CreditCardFill first resets the panel: it unchecks every checkbox, then clears and hides each
' visible child. It then builds a fresh ClsClientCreditCardPerquisiteDetails2021 for ParentRefID
' and the current user, and copies positions 0 through 23 of its monthly members into the controls
' suffixed 1 through 24. Rows whose perquisite is flagged as computed have their four amount boxes
' disabled. The CreditCardPerquisiteDetails field is replaced on each call, and CreditCardSumFunc
' and NumberOfPanelsLoader run only after every row is written.
Imports DataAccessLayer
Imports Telerik.WinControls.UI
Imports Telerik.WinControls
Imports DigitalSignature

Partial Public Class frmCreditCardPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Rebuilds the whole panel on each call rather than patching it, so repeated calls start from
    ''' the same cleared and hidden state. The exception is disabled boxes, because nothing here
    ''' enables a control.
    ''' </summary>
    Sub CreditCardFill()

        ' Counter is reset to zero before anything else, so any count kept in it starts over with
        ' each fill. This method never changes it again.
        Counter = 0

        ' Only the direct children of Panel2 are visited, so a checkbox inside a nested container
        ' keeps its checked state. Every checkbox is unchecked whether it is visible or not,
        ' because this loop tests no visibility and runs before the hiding loop.
        For Each crl As Control In Panel2.Controls

            ' TypeOf ... Is also matches types derived from CheckBox, so those are unchecked too.
            If (TypeOf crl Is CheckBox) Then

                CType(crl, CheckBox).Checked = False

            End If

        Next

        ' Second pass over the same children. Only controls that are currently visible are
        ' touched, so a control that was already hidden keeps whatever text it held. After this
        ' loop no direct child of Panel2 is visible.
        For Each vcr As Control In Panel2.Controls

            If (vcr.Visible = True) Then

                ' Only RadTextBox controls, including types derived from it, have their text
                ' cleared. Other visible control types are hidden with their Text left as it was.
                If (TypeOf vcr Is RadTextBox) Then

                    vcr.Text = ""

                End If

                ' Hiding applies to every visible child, whatever its type, including the
                ' checkboxes unchecked by the first loop.
                vcr.Visible = False

            End If

        Next

        ' A new details object is built on every fill and assigned to the field, replacing the one
        ' from any earlier call, so code that reads CreditCardPerquisiteDetails after this line
        ' sees this load. It is keyed on ParentRefID and the user ID from application settings,
        ' and False is passed as the third argument.
        CreditCardPerquisiteDetails = New ClsClientCreditCardPerquisiteDetails2021(ParentRefID, My.MySettings.Default.gCurrentUserID, False)

#Region "Filling Credit Card Details"

        ' Each row N is filled from position N - 1, so row 1 reads position 0 and row 24 reads
        ' position 23. The details object must therefore provide positions 0 through 23 for every
        ' member read below.
        txtAmountSpent1.Text = CreditCardPerquisiteDetails.MonthlyAmountSpentByEmployer(0)
        ' The box named txtSalary receives the official-use amount, so code that reads txtSalary
        ' back gets that amount.
        txtSalary1.Text = CreditCardPerquisiteDetails.MonthlyAmountSpentForOfficialUse(0)
        ' NOP holds the perquisite name. Unlike the four amount boxes, it is never passed to
        ' EnableDisableControl below.
        NOP1.Text = CreditCardPerquisiteDetails.MonthlyPerquisiteName(0)
        txtAmoRec1.Text = CreditCardPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(0)
        ' txtTP shows the stored perquisite value as loaded. Nothing in this method recomputes it
        ' from the spent, official-use and recovered amounts.
        txtTP1.Text = CreditCardPerquisiteDetails.MonthlyPerquisiteValue(0)
        ' The checkbox and the MI control of a row get the same unique ID in Tag, so reading the
        ' Tag of either one leads back to the same record.
        CheckBox1.Tag = CreditCardPerquisiteDetails.PerquisiteCreditCardUniqID(0)
        MI1.Tag = CreditCardPerquisiteDetails.PerquisiteCreditCardUniqID(0)
        ' When the row is flagged as computed, its four amount boxes are passed to
        ' EnableDisableControl with "Disabled", while the name box, checkbox and MI control are
        ' left alone. There is no Else branch, so a box disabled by an earlier fill stays in that
        ' state here even if its row is no longer flagged.
        If (CreditCardPerquisiteDetails.MonthlyIsPerquisiteComputed(0) = True) Then
            EnableDisableControl(txtAmountSpent1, "Disabled")
            EnableDisableControl(txtSalary1, "Disabled")
            EnableDisableControl(txtAmoRec1, "Disabled")
            EnableDisableControl(txtTP1, "Disabled")
        End If

        ' Row 2 repeats the row 1 pattern at position 1. The 24 blocks differ only in control
        ' suffix and position, so a change to one row's mapping has to be repeated in all of them
        ' to keep the rows consistent.
        txtAmountSpent2.Text = CreditCardPerquisiteDetails.MonthlyAmountSpentByEmployer(1)
        txtSalary2.Text = CreditCardPerquisiteDetails.MonthlyAmountSpentForOfficialUse(1)
        NOP2.Text = CreditCardPerquisiteDetails.MonthlyPerquisiteName(1)
        txtAmoRec2.Text = CreditCardPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(1)
        txtTP2.Text = CreditCardPerquisiteDetails.MonthlyPerquisiteValue(1)
        CheckBox2.Tag = CreditCardPerquisiteDetails.PerquisiteCreditCardUniqID(1)
        MI2.Tag = CreditCardPerquisiteDetails.PerquisiteCreditCardUniqID(1)
        ' Example: if position 1 is flagged as computed and position 0 is not, only
        ' txtAmountSpent2, txtSalary2, txtAmoRec2 and txtTP2 are disabled, and row 1's boxes keep
        ' the enabled state they already had.
        If (CreditCardPerquisiteDetails.MonthlyIsPerquisiteComputed(1) = True) Then
            EnableDisableControl(txtAmountSpent2, "Disabled")
            EnableDisableControl(txtSalary2, "Disabled")
            EnableDisableControl(txtAmoRec2, "Disabled")
            EnableDisableControl(txtTP2, "Disabled")
        End If

        ' Row 3 reads position 2. Values are written before the computed check runs, so a box that
        ' ends up disabled already holds the amount loaded for its position.
        txtAmountSpent3.Text = CreditCardPerquisiteDetails.MonthlyAmountSpentByEmployer(2)
        txtSalary3.Text = CreditCardPerquisiteDetails.MonthlyAmountSpentForOfficialUse(2)
        NOP3.Text = CreditCardPerquisiteDetails.MonthlyPerquisiteName(2)
        txtAmoRec3.Text = CreditCardPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(2)
        txtTP3.Text = CreditCardPerquisiteDetails.MonthlyPerquisiteValue(2)
        CheckBox3.Tag = CreditCardPerquisiteDetails.PerquisiteCreditCardUniqID(2)
        MI3.Tag = CreditCardPerquisiteDetails.PerquisiteCreditCardUniqID(2)
        If (CreditCardPerquisiteDetails.MonthlyIsPerquisiteComputed(2) = True) Then
            EnableDisableControl(txtAmountSpent3, "Disabled")
            EnableDisableControl(txtSalary3, "Disabled")
            EnableDisableControl(txtAmoRec3, "Disabled")
            EnableDisableControl(txtTP3, "Disabled")
        End If

        ' The suffix is always one more than the position, here row 4 at position 3. Reading
        ' position 4 in this block would show row 5's data in row 4 and leave CheckBox4 and MI4
        ' carrying row 5's ID.
        txtAmountSpent4.Text = CreditCardPerquisiteDetails.MonthlyAmountSpentByEmployer(3)
        txtSalary4.Text = CreditCardPerquisiteDetails.MonthlyAmountSpentForOfficialUse(3)
        NOP4.Text = CreditCardPerquisiteDetails.MonthlyPerquisiteName(3)
        txtAmoRec4.Text = CreditCardPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(3)
        txtTP4.Text = CreditCardPerquisiteDetails.MonthlyPerquisiteValue(3)
        CheckBox4.Tag = CreditCardPerquisiteDetails.PerquisiteCreditCardUniqID(3)
        MI4.Tag = CreditCardPerquisiteDetails.PerquisiteCreditCardUniqID(3)
        If (CreditCardPerquisiteDetails.MonthlyIsPerquisiteComputed(3) = True) Then
            EnableDisableControl(txtAmountSpent4, "Disabled")
            EnableDisableControl(txtSalary4, "Disabled")
            EnableDisableControl(txtAmoRec4, "Disabled")
            EnableDisableControl(txtTP4, "Disabled")
        End If

        ' Row 5 reads position 4. The fill is unconditional: no row is skipped when its position
        ' holds an empty or zero value, and each box simply shows what the member returns for that
        ' position.
        txtAmountSpent5.Text = CreditCardPerquisiteDetails.MonthlyAmountSpentByEmployer(4)
        txtSalary5.Text = CreditCardPerquisiteDetails.MonthlyAmountSpentForOfficialUse(4)
        NOP5.Text = CreditCardPerquisiteDetails.MonthlyPerquisiteName(4)
        txtAmoRec5.Text = CreditCardPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(4)
        txtTP5.Text = CreditCardPerquisiteDetails.MonthlyPerquisiteValue(4)
        ' Tags are overwritten on every fill, so an ID from an earlier load does not survive. Here
        ' CheckBox5 and MI5 both take position 4's ID.
        CheckBox5.Tag = CreditCardPerquisiteDetails.PerquisiteCreditCardUniqID(4)
        MI5.Tag = CreditCardPerquisiteDetails.PerquisiteCreditCardUniqID(4)
        If (CreditCardPerquisiteDetails.MonthlyIsPerquisiteComputed(4) = True) Then
            EnableDisableControl(txtAmountSpent5, "Disabled")
            EnableDisableControl(txtSalary5, "Disabled")
            EnableDisableControl(txtAmoRec5, "Disabled")
            EnableDisableControl(txtTP5, "Disabled")
        End If

        ' Row 6 reads position 5. Checked is never set in this method, so after a fill every row's
        ' checkbox is unchecked whatever the loaded data holds; only the Tag ties it to a record.
        txtAmountSpent6.Text = CreditCardPerquisiteDetails.MonthlyAmountSpentByEmployer(5)
        txtSalary6.Text = CreditCardPerquisiteDetails.MonthlyAmountSpentForOfficialUse(5)
        NOP6.Text = CreditCardPerquisiteDetails.MonthlyPerquisiteName(5)
        txtAmoRec6.Text = CreditCardPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(5)
        txtTP6.Text = CreditCardPerquisiteDetails.MonthlyPerquisiteValue(5)
        CheckBox6.Tag = CreditCardPerquisiteDetails.PerquisiteCreditCardUniqID(5)
        MI6.Tag = CreditCardPerquisiteDetails.PerquisiteCreditCardUniqID(5)
        If (CreditCardPerquisiteDetails.MonthlyIsPerquisiteComputed(5) = True) Then
            EnableDisableControl(txtAmountSpent6, "Disabled")
            EnableDisableControl(txtSalary6, "Disabled")
            EnableDisableControl(txtAmoRec6, "Disabled")
            EnableDisableControl(txtTP6, "Disabled")
        End If

        txtAmountSpent7.Text = CreditCardPerquisiteDetails.MonthlyAmountSpentByEmployer(6)
        txtSalary7.Text = CreditCardPerquisiteDetails.MonthlyAmountSpentForOfficialUse(6)
        NOP7.Text = CreditCardPerquisiteDetails.MonthlyPerquisiteName(6)
        txtAmoRec7.Text = CreditCardPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(6)
        txtTP7.Text = CreditCardPerquisiteDetails.MonthlyPerquisiteValue(6)
        CheckBox7.Tag = CreditCardPerquisiteDetails.PerquisiteCreditCardUniqID(6)
        MI7.Tag = CreditCardPerquisiteDetails.PerquisiteCreditCardUniqID(6)
        ' Position 6's computed flag alone decides whether row 7 is locked. The flags of
        ' neighbouring positions have no effect on this row.
        If (CreditCardPerquisiteDetails.MonthlyIsPerquisiteComputed(6) = True) Then
            EnableDisableControl(txtAmountSpent7, "Disabled")
            EnableDisableControl(txtSalary7, "Disabled")
            EnableDisableControl(txtAmoRec7, "Disabled")
            EnableDisableControl(txtTP7, "Disabled")
        End If

        txtAmountSpent8.Text = CreditCardPerquisiteDetails.MonthlyAmountSpentByEmployer(7)
        txtSalary8.Text = CreditCardPerquisiteDetails.MonthlyAmountSpentForOfficialUse(7)
        NOP8.Text = CreditCardPerquisiteDetails.MonthlyPerquisiteName(7)
        txtAmoRec8.Text = CreditCardPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(7)
        txtTP8.Text = CreditCardPerquisiteDetails.MonthlyPerquisiteValue(7)
        CheckBox8.Tag = CreditCardPerquisiteDetails.PerquisiteCreditCardUniqID(7)
        MI8.Tag = CreditCardPerquisiteDetails.PerquisiteCreditCardUniqID(7)
        If (CreditCardPerquisiteDetails.MonthlyIsPerquisiteComputed(7) = True) Then
            EnableDisableControl(txtAmountSpent8, "Disabled")
            EnableDisableControl(txtSalary8, "Disabled")
            EnableDisableControl(txtAmoRec8, "Disabled")
            EnableDisableControl(txtTP8, "Disabled")
        End If

        ' Row 9 reads position 8, following the same order as every block: text values first, then
        ' the two tags, then the computed check.
        txtAmountSpent9.Text = CreditCardPerquisiteDetails.MonthlyAmountSpentByEmployer(8)
        txtSalary9.Text = CreditCardPerquisiteDetails.MonthlyAmountSpentForOfficialUse(8)
        NOP9.Text = CreditCardPerquisiteDetails.MonthlyPerquisiteName(8)
        txtAmoRec9.Text = CreditCardPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(8)
        txtTP9.Text = CreditCardPerquisiteDetails.MonthlyPerquisiteValue(8)
        CheckBox9.Tag = CreditCardPerquisiteDetails.PerquisiteCreditCardUniqID(8)
        MI9.Tag = CreditCardPerquisiteDetails.PerquisiteCreditCardUniqID(8)
        ' The flag is compared with True explicitly, so any other value leaves row 9's boxes in
        ' whatever state they already had.
        If (CreditCardPerquisiteDetails.MonthlyIsPerquisiteComputed(8) = True) Then
            EnableDisableControl(txtAmountSpent9, "Disabled")
            EnableDisableControl(txtSalary9, "Disabled")
            EnableDisableControl(txtAmoRec9, "Disabled")
            EnableDisableControl(txtTP9, "Disabled")
        End If

        txtAmountSpent10.Text = CreditCardPerquisiteDetails.MonthlyAmountSpentByEmployer(9)
        txtSalary10.Text = CreditCardPerquisiteDetails.MonthlyAmountSpentForOfficialUse(9)
        NOP10.Text = CreditCardPerquisiteDetails.MonthlyPerquisiteName(9)
        txtAmoRec10.Text = CreditCardPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(9)
        txtTP10.Text = CreditCardPerquisiteDetails.MonthlyPerquisiteValue(9)
        CheckBox10.Tag = CreditCardPerquisiteDetails.PerquisiteCreditCardUniqID(9)
        MI10.Tag = CreditCardPerquisiteDetails.PerquisiteCreditCardUniqID(9)
        If (CreditCardPerquisiteDetails.MonthlyIsPerquisiteComputed(9) = True) Then
            EnableDisableControl(txtAmountSpent10, "Disabled")
            EnableDisableControl(txtSalary10, "Disabled")
            EnableDisableControl(txtAmoRec10, "Disabled")
            EnableDisableControl(txtTP10, "Disabled")
        End If

        txtAmountSpent11.Text = CreditCardPerquisiteDetails.MonthlyAmountSpentByEmployer(10)
        txtSalary11.Text = CreditCardPerquisiteDetails.MonthlyAmountSpentForOfficialUse(10)
        NOP11.Text = CreditCardPerquisiteDetails.MonthlyPerquisiteName(10)
        txtAmoRec11.Text = CreditCardPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(10)
        txtTP11.Text = CreditCardPerquisiteDetails.MonthlyPerquisiteValue(10)
        CheckBox11.Tag = CreditCardPerquisiteDetails.PerquisiteCreditCardUniqID(10)
        MI11.Tag = CreditCardPerquisiteDetails.PerquisiteCreditCardUniqID(10)
        If (CreditCardPerquisiteDetails.MonthlyIsPerquisiteComputed(10) = True) Then
            EnableDisableControl(txtAmountSpent11, "Disabled")
            EnableDisableControl(txtSalary11, "Disabled")
            EnableDisableControl(txtAmoRec11, "Disabled")
            EnableDisableControl(txtTP11, "Disabled")
        End If

        txtAmountSpent12.Text = CreditCardPerquisiteDetails.MonthlyAmountSpentByEmployer(11)
        txtSalary12.Text = CreditCardPerquisiteDetails.MonthlyAmountSpentForOfficialUse(11)
        NOP12.Text = CreditCardPerquisiteDetails.MonthlyPerquisiteName(11)
        txtAmoRec12.Text = CreditCardPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(11)
        txtTP12.Text = CreditCardPerquisiteDetails.MonthlyPerquisiteValue(11)
        CheckBox12.Tag = CreditCardPerquisiteDetails.PerquisiteCreditCardUniqID(11)
        MI12.Tag = CreditCardPerquisiteDetails.PerquisiteCreditCardUniqID(11)
        If (CreditCardPerquisiteDetails.MonthlyIsPerquisiteComputed(11) = True) Then
            EnableDisableControl(txtAmountSpent12, "Disabled")
            EnableDisableControl(txtSalary12, "Disabled")
            EnableDisableControl(txtAmoRec12, "Disabled")
            EnableDisableControl(txtTP12, "Disabled")
        End If

        ' Rows 12 and 13 are handled exactly alike. The method makes no split after the twelfth
        ' row, and all 24 positions pass through the same assignments.
        txtAmountSpent13.Text = CreditCardPerquisiteDetails.MonthlyAmountSpentByEmployer(12)
        txtSalary13.Text = CreditCardPerquisiteDetails.MonthlyAmountSpentForOfficialUse(12)
        NOP13.Text = CreditCardPerquisiteDetails.MonthlyPerquisiteName(12)
        txtAmoRec13.Text = CreditCardPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(12)
        txtTP13.Text = CreditCardPerquisiteDetails.MonthlyPerquisiteValue(12)
        CheckBox13.Tag = CreditCardPerquisiteDetails.PerquisiteCreditCardUniqID(12)
        MI13.Tag = CreditCardPerquisiteDetails.PerquisiteCreditCardUniqID(12)
        If (CreditCardPerquisiteDetails.MonthlyIsPerquisiteComputed(12) = True) Then
            EnableDisableControl(txtAmountSpent13, "Disabled")
            EnableDisableControl(txtSalary13, "Disabled")
            EnableDisableControl(txtAmoRec13, "Disabled")
            EnableDisableControl(txtTP13, "Disabled")
        End If

        txtAmountSpent14.Text = CreditCardPerquisiteDetails.MonthlyAmountSpentByEmployer(13)
        txtSalary14.Text = CreditCardPerquisiteDetails.MonthlyAmountSpentForOfficialUse(13)
        NOP14.Text = CreditCardPerquisiteDetails.MonthlyPerquisiteName(13)
        txtAmoRec14.Text = CreditCardPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(13)
        txtTP14.Text = CreditCardPerquisiteDetails.MonthlyPerquisiteValue(13)
        CheckBox14.Tag = CreditCardPerquisiteDetails.PerquisiteCreditCardUniqID(13)
        MI14.Tag = CreditCardPerquisiteDetails.PerquisiteCreditCardUniqID(13)
        If (CreditCardPerquisiteDetails.MonthlyIsPerquisiteComputed(13) = True) Then
            EnableDisableControl(txtAmountSpent14, "Disabled")
            EnableDisableControl(txtSalary14, "Disabled")
            EnableDisableControl(txtAmoRec14, "Disabled")
            EnableDisableControl(txtTP14, "Disabled")
        End If

        ' Row 15 reads position 14. Its name box NOP15 stays editable even when the flag below
        ' locks the four amount boxes.
        txtAmountSpent15.Text = CreditCardPerquisiteDetails.MonthlyAmountSpentByEmployer(14)
        txtSalary15.Text = CreditCardPerquisiteDetails.MonthlyAmountSpentForOfficialUse(14)
        NOP15.Text = CreditCardPerquisiteDetails.MonthlyPerquisiteName(14)
        txtAmoRec15.Text = CreditCardPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(14)
        txtTP15.Text = CreditCardPerquisiteDetails.MonthlyPerquisiteValue(14)
        CheckBox15.Tag = CreditCardPerquisiteDetails.PerquisiteCreditCardUniqID(14)
        MI15.Tag = CreditCardPerquisiteDetails.PerquisiteCreditCardUniqID(14)
        If (CreditCardPerquisiteDetails.MonthlyIsPerquisiteComputed(14) = True) Then
            EnableDisableControl(txtAmountSpent15, "Disabled")
            EnableDisableControl(txtSalary15, "Disabled")
            EnableDisableControl(txtAmoRec15, "Disabled")
            EnableDisableControl(txtTP15, "Disabled")
        End If

        txtAmountSpent16.Text = CreditCardPerquisiteDetails.MonthlyAmountSpentByEmployer(15)
        txtSalary16.Text = CreditCardPerquisiteDetails.MonthlyAmountSpentForOfficialUse(15)
        NOP16.Text = CreditCardPerquisiteDetails.MonthlyPerquisiteName(15)
        txtAmoRec16.Text = CreditCardPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(15)
        txtTP16.Text = CreditCardPerquisiteDetails.MonthlyPerquisiteValue(15)
        CheckBox16.Tag = CreditCardPerquisiteDetails.PerquisiteCreditCardUniqID(15)
        MI16.Tag = CreditCardPerquisiteDetails.PerquisiteCreditCardUniqID(15)
        If (CreditCardPerquisiteDetails.MonthlyIsPerquisiteComputed(15) = True) Then
            EnableDisableControl(txtAmountSpent16, "Disabled")
            EnableDisableControl(txtSalary16, "Disabled")
            EnableDisableControl(txtAmoRec16, "Disabled")
            EnableDisableControl(txtTP16, "Disabled")
        End If

        txtAmountSpent17.Text = CreditCardPerquisiteDetails.MonthlyAmountSpentByEmployer(16)
        txtSalary17.Text = CreditCardPerquisiteDetails.MonthlyAmountSpentForOfficialUse(16)
        NOP17.Text = CreditCardPerquisiteDetails.MonthlyPerquisiteName(16)
        txtAmoRec17.Text = CreditCardPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(16)
        txtTP17.Text = CreditCardPerquisiteDetails.MonthlyPerquisiteValue(16)
        CheckBox17.Tag = CreditCardPerquisiteDetails.PerquisiteCreditCardUniqID(16)
        MI17.Tag = CreditCardPerquisiteDetails.PerquisiteCreditCardUniqID(16)
        If (CreditCardPerquisiteDetails.MonthlyIsPerquisiteComputed(16) = True) Then
            EnableDisableControl(txtAmountSpent17, "Disabled")
            EnableDisableControl(txtSalary17, "Disabled")
            EnableDisableControl(txtAmoRec17, "Disabled")
            EnableDisableControl(txtTP17, "Disabled")
        End If

        ' Row 18 reads position 17. The rows are written straight into the controls one after
        ' another, so an exception raised in any row leaves the earlier rows filled. It also ends
        ' the method before CreditCardSumFunc and NumberOfPanelsLoader run.
        txtAmountSpent18.Text = CreditCardPerquisiteDetails.MonthlyAmountSpentByEmployer(17)
        txtSalary18.Text = CreditCardPerquisiteDetails.MonthlyAmountSpentForOfficialUse(17)
        NOP18.Text = CreditCardPerquisiteDetails.MonthlyPerquisiteName(17)
        txtAmoRec18.Text = CreditCardPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(17)
        txtTP18.Text = CreditCardPerquisiteDetails.MonthlyPerquisiteValue(17)
        CheckBox18.Tag = CreditCardPerquisiteDetails.PerquisiteCreditCardUniqID(17)
        MI18.Tag = CreditCardPerquisiteDetails.PerquisiteCreditCardUniqID(17)
        If (CreditCardPerquisiteDetails.MonthlyIsPerquisiteComputed(17) = True) Then
            EnableDisableControl(txtAmountSpent18, "Disabled")
            EnableDisableControl(txtSalary18, "Disabled")
            EnableDisableControl(txtAmoRec18, "Disabled")
            EnableDisableControl(txtTP18, "Disabled")
        End If

        txtAmountSpent19.Text = CreditCardPerquisiteDetails.MonthlyAmountSpentByEmployer(18)
        txtSalary19.Text = CreditCardPerquisiteDetails.MonthlyAmountSpentForOfficialUse(18)
        NOP19.Text = CreditCardPerquisiteDetails.MonthlyPerquisiteName(18)
        txtAmoRec19.Text = CreditCardPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(18)
        txtTP19.Text = CreditCardPerquisiteDetails.MonthlyPerquisiteValue(18)
        CheckBox19.Tag = CreditCardPerquisiteDetails.PerquisiteCreditCardUniqID(18)
        MI19.Tag = CreditCardPerquisiteDetails.PerquisiteCreditCardUniqID(18)
        If (CreditCardPerquisiteDetails.MonthlyIsPerquisiteComputed(18) = True) Then
            EnableDisableControl(txtAmountSpent19, "Disabled")
            EnableDisableControl(txtSalary19, "Disabled")
            EnableDisableControl(txtAmoRec19, "Disabled")
            EnableDisableControl(txtTP19, "Disabled")
        End If

        txtAmountSpent20.Text = CreditCardPerquisiteDetails.MonthlyAmountSpentByEmployer(19)
        txtSalary20.Text = CreditCardPerquisiteDetails.MonthlyAmountSpentForOfficialUse(19)
        NOP20.Text = CreditCardPerquisiteDetails.MonthlyPerquisiteName(19)
        txtAmoRec20.Text = CreditCardPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(19)
        txtTP20.Text = CreditCardPerquisiteDetails.MonthlyPerquisiteValue(19)
        CheckBox20.Tag = CreditCardPerquisiteDetails.PerquisiteCreditCardUniqID(19)
        MI20.Tag = CreditCardPerquisiteDetails.PerquisiteCreditCardUniqID(19)
        If (CreditCardPerquisiteDetails.MonthlyIsPerquisiteComputed(19) = True) Then
            EnableDisableControl(txtAmountSpent20, "Disabled")
            EnableDisableControl(txtSalary20, "Disabled")
            EnableDisableControl(txtAmoRec20, "Disabled")
            EnableDisableControl(txtTP20, "Disabled")
        End If

        ' Row 21 reads position 20. Like every row, its text boxes were cleared above only if they
        ' were visible as direct children of Panel2, and the assignments here overwrite whatever
        ' they held.
        txtAmountSpent21.Text = CreditCardPerquisiteDetails.MonthlyAmountSpentByEmployer(20)
        txtSalary21.Text = CreditCardPerquisiteDetails.MonthlyAmountSpentForOfficialUse(20)
        NOP21.Text = CreditCardPerquisiteDetails.MonthlyPerquisiteName(20)
        txtAmoRec21.Text = CreditCardPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(20)
        txtTP21.Text = CreditCardPerquisiteDetails.MonthlyPerquisiteValue(20)
        CheckBox21.Tag = CreditCardPerquisiteDetails.PerquisiteCreditCardUniqID(20)
        MI21.Tag = CreditCardPerquisiteDetails.PerquisiteCreditCardUniqID(20)
        If (CreditCardPerquisiteDetails.MonthlyIsPerquisiteComputed(20) = True) Then
            EnableDisableControl(txtAmountSpent21, "Disabled")
            EnableDisableControl(txtSalary21, "Disabled")
            EnableDisableControl(txtAmoRec21, "Disabled")
            EnableDisableControl(txtTP21, "Disabled")
        End If

        txtAmountSpent22.Text = CreditCardPerquisiteDetails.MonthlyAmountSpentByEmployer(21)
        txtSalary22.Text = CreditCardPerquisiteDetails.MonthlyAmountSpentForOfficialUse(21)
        NOP22.Text = CreditCardPerquisiteDetails.MonthlyPerquisiteName(21)
        txtAmoRec22.Text = CreditCardPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(21)
        txtTP22.Text = CreditCardPerquisiteDetails.MonthlyPerquisiteValue(21)
        CheckBox22.Tag = CreditCardPerquisiteDetails.PerquisiteCreditCardUniqID(21)
        MI22.Tag = CreditCardPerquisiteDetails.PerquisiteCreditCardUniqID(21)
        If (CreditCardPerquisiteDetails.MonthlyIsPerquisiteComputed(21) = True) Then
            EnableDisableControl(txtAmountSpent22, "Disabled")
            EnableDisableControl(txtSalary22, "Disabled")
            EnableDisableControl(txtAmoRec22, "Disabled")
            EnableDisableControl(txtTP22, "Disabled")
        End If

        txtAmountSpent23.Text = CreditCardPerquisiteDetails.MonthlyAmountSpentByEmployer(22)
        txtSalary23.Text = CreditCardPerquisiteDetails.MonthlyAmountSpentForOfficialUse(22)
        NOP23.Text = CreditCardPerquisiteDetails.MonthlyPerquisiteName(22)
        txtAmoRec23.Text = CreditCardPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(22)
        txtTP23.Text = CreditCardPerquisiteDetails.MonthlyPerquisiteValue(22)
        CheckBox23.Tag = CreditCardPerquisiteDetails.PerquisiteCreditCardUniqID(22)
        MI23.Tag = CreditCardPerquisiteDetails.PerquisiteCreditCardUniqID(22)
        If (CreditCardPerquisiteDetails.MonthlyIsPerquisiteComputed(22) = True) Then
            EnableDisableControl(txtAmountSpent23, "Disabled")
            EnableDisableControl(txtSalary23, "Disabled")
            EnableDisableControl(txtAmoRec23, "Disabled")
            EnableDisableControl(txtTP23, "Disabled")
        End If

        ' Row 24 reads position 23, the highest position this method reads. Any entry the details
        ' object holds beyond it does not appear on this form.
        txtAmountSpent24.Text = CreditCardPerquisiteDetails.MonthlyAmountSpentByEmployer(23)
        txtSalary24.Text = CreditCardPerquisiteDetails.MonthlyAmountSpentForOfficialUse(23)
        NOP24.Text = CreditCardPerquisiteDetails.MonthlyPerquisiteName(23)
        txtAmoRec24.Text = CreditCardPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(23)
        txtTP24.Text = CreditCardPerquisiteDetails.MonthlyPerquisiteValue(23)
        CheckBox24.Tag = CreditCardPerquisiteDetails.PerquisiteCreditCardUniqID(23)
        MI24.Tag = CreditCardPerquisiteDetails.PerquisiteCreditCardUniqID(23)
        ' This is the last computed check. After it, each row is disabled if its own flag was
        ' True, and rows left disabled by an earlier fill stay disabled.
        If (CreditCardPerquisiteDetails.MonthlyIsPerquisiteComputed(23) = True) Then
            EnableDisableControl(txtAmountSpent24, "Disabled")
            EnableDisableControl(txtSalary24, "Disabled")
            EnableDisableControl(txtAmoRec24, "Disabled")
            EnableDisableControl(txtTP24, "Disabled")
        End If

#End Region

        ' The sum runs only after all 24 rows and their locked states are set, so anything it
        ' reads from these boxes reflects this load rather than the previous one.
        CreditCardSumFunc()
        ' Called last, after the sum. Nothing in this method sets Visible to True, so the hiding
        ' done at the top is the last visibility change made here.
        NumberOfPanelsLoader()
    End Sub

End Class

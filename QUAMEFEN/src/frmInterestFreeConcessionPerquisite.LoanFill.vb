' Clears the form's loan panel and refills it with interest-free or concessional loan perquisite
' rows for the current parent record. InterestFreeConcessionalLoanFilll first unchecks every
' CheckBox directly inside Panel2. It then hides every visible direct child of Panel2, blanking
' any RadTextBox on the way. Next it builds a fresh details object from ParentRefID and the
' current user ID and stores it in the InterestFreeConcessionalLoanPerquisiteDetails field, which
' the rest of the form shares. Each of 24 fixed slots is filled from one index of that object's
' parallel collections, with index i feeding the controls whose suffix is i + 1, and rows flagged
' as computed have their type and value boxes disabled through EnableDisableControl.
' DomesticServantSumFunc and NumberOfPanelsLoader run last, after all 24 slots are written.
Partial Public Class frmInterestFreeConcessionPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Rebuilds the whole slot display each time it is called. It reads indexes 0 through 23 of
    ''' every collection on the details object unconditionally, and nothing here checks how many
    ''' entries the object actually loaded. Each slot follows the same order: name, value, the two
    ''' ID tags, the lock check, then the type label.
    ''' </summary>
    Public Sub InterestFreeConcessionalLoanFilll()
        ' Only direct children of Panel2 are visited, so a CheckBox nested inside another
        ' container in the panel keeps its state. Only controls deriving from the WinForms
        ' CheckBox match this test. Setting Checked to False raises CheckedChanged only for boxes
        ' that were checked, so any handler wired to that event runs here, before the new data is
        ' loaded.
        For Each ct As Control In Panel2.Controls
            If TypeOf ct Is CheckBox Then

                CType(ct, CheckBox).Checked = False

            End If
        Next
        ' A second pass hides whatever the first pass left visible. WinForms reports Visible as
        ' False while a control's parent is not shown, so if Panel2 itself is hidden when this
        ' runs, this loop neither clears nor hides any child.
        For Each c As Control In Panel2.Controls
            If c.Visible = True Then
                ' Only a RadTextBox is blanked. Other visible children keep their Text and are
                ' only hidden. Children that were already hidden skip this branch entirely, so
                ' they keep their old text unless a slot assignment below writes it.
                If TypeOf c Is Telerik.WinControls.UI.RadTextBox Then
                    c.Text = ""
                End If

                ' Every visible direct child is hidden, including the CheckBoxes just unchecked.
                ' Nothing later in this method sets Visible back to True itself.
                c.Visible = False
            End If
        Next

        ' The new details object replaces any previous one in the shared field, so other form code
        ' reading that field sees this load from here on. It is built from ParentRefID, the user
        ' ID held in My.Settings.gCurrentUserID, and False. Its collections are indexed by slot
        ' from 0.
        InterestFreeConcessionalLoanPerquisiteDetails = New DataAccessLayer.ClsClientInterestFreeConcessionalLoanPerquisiteDetails2021(ParentRefID, My.Settings.gCurrentUserID, False)
        ' Slot 1 uses index 0, putting the name in NOP1 and the value in txtTP1. The suffix is
        ' always one more than the index, so index 9 fills NOP10 and txtTP10, and index 23 fills
        ' NOP24 and txtTP24.
        NOP1.Text = InterestFreeConcessionalLoanPerquisiteDetails.MonthlyPerquisiteName(0)
        txtTP1.Text = InterestFreeConcessionalLoanPerquisiteDetails.MonthlyPerquisiteValue(0)

        ' The row's unique ID goes on CheckBox1's tag and, two lines down, on MI1's tag as well.
        ' This lets the same stored record be identified from either control.
        CheckBox1.Tag = InterestFreeConcessionalLoanPerquisiteDetails.PerquisiteInterestFreeConcessionalLoanUniqID(0)

        MI1.Tag = InterestFreeConcessionalLoanPerquisiteDetails.PerquisiteInterestFreeConcessionalLoanUniqID(0)
        ' A computed row locks its type and value boxes. There is no Else branch, so a box
        ' disabled by an earlier call of this method is not re-enabled here when the reloaded row
        ' is no longer computed.
        If InterestFreeConcessionalLoanPerquisiteDetails.MonthlyIsPerquisiteComputed(0) = True Then
            EnableDisableControl(txtType1, "Disabled")
            EnableDisableControl(txtTP1, "Disabled")
        End If

        ' TypeId chooses the label: 0 gives the medical-treatment text, 1 gives "Any Other Loan",
        ' and any other value, such as 2 or -1, leaves the box empty. The label is written after
        ' the lock check, so a disabled type box still shows its label.
        If InterestFreeConcessionalLoanPerquisiteDetails.TypeId(0) = 0 Then
            txtType1.Text = "Loan for medical treatment of specified diseases"
        ElseIf InterestFreeConcessionalLoanPerquisiteDetails.TypeId(0) = 1 Then
            txtType1.Text = "Any Other Loan"
        Else
            txtType1.Text = ""
        End If

        ' Slot 2 repeats slot 1's steps with index 1. Each of the 24 blocks is written out on its
        ' own, so a change to the mapping has to be made in every block.
        NOP2.Text = InterestFreeConcessionalLoanPerquisiteDetails.MonthlyPerquisiteName(1)
        txtTP2.Text = InterestFreeConcessionalLoanPerquisiteDetails.MonthlyPerquisiteValue(1)

        ' CheckBox2 and MI2 both receive the ID at index 1, mirroring slot 1.
        CheckBox2.Tag = InterestFreeConcessionalLoanPerquisiteDetails.PerquisiteInterestFreeConcessionalLoanUniqID(1)

        MI2.Tag = InterestFreeConcessionalLoanPerquisiteDetails.PerquisiteInterestFreeConcessionalLoanUniqID(1)
        ' The computed flag at index 1 affects only txtType2 and txtTP2; no other slot is touched
        ' by it.
        If InterestFreeConcessionalLoanPerquisiteDetails.MonthlyIsPerquisiteComputed(1) = True Then
            EnableDisableControl(txtType2, "Disabled")
            EnableDisableControl(txtTP2, "Disabled")
        End If
        ' Same TypeId mapping as slot 1, applied to index 1. For example, TypeId(1) = 0 writes the
        ' medical-treatment text into txtType2.
        If InterestFreeConcessionalLoanPerquisiteDetails.TypeId(1) = 0 Then
            txtType2.Text = "Loan for medical treatment of specified diseases"
        ElseIf InterestFreeConcessionalLoanPerquisiteDetails.TypeId(1) = 1 Then
            txtType2.Text = "Any Other Loan"
        Else
            txtType2.Text = ""
        End If

        ' Slot 3 reads index 2 for its name, value, ID, computed flag and TypeId.
        NOP3.Text = InterestFreeConcessionalLoanPerquisiteDetails.MonthlyPerquisiteName(2)
        txtTP3.Text = InterestFreeConcessionalLoanPerquisiteDetails.MonthlyPerquisiteValue(2)

        CheckBox3.Tag = InterestFreeConcessionalLoanPerquisiteDetails.PerquisiteInterestFreeConcessionalLoanUniqID(2)

        MI3.Tag = InterestFreeConcessionalLoanPerquisiteDetails.PerquisiteInterestFreeConcessionalLoanUniqID(2)
        ' When index 2 is computed, txtType3 and txtTP3 are disabled before txtType3's label is
        ' set below.
        If InterestFreeConcessionalLoanPerquisiteDetails.MonthlyIsPerquisiteComputed(2) = True Then
            EnableDisableControl(txtType3, "Disabled")
            EnableDisableControl(txtTP3, "Disabled")
        End If
        If InterestFreeConcessionalLoanPerquisiteDetails.TypeId(2) = 0 Then
            txtType3.Text = "Loan for medical treatment of specified diseases"
        ElseIf InterestFreeConcessionalLoanPerquisiteDetails.TypeId(2) = 1 Then
            txtType3.Text = "Any Other Loan"
        Else
            txtType3.Text = ""
        End If

        ' Slot 4 reads index 3. For example, a name at MonthlyPerquisiteName(3) appears in NOP4,
        ' and the ID at index 3 lands on both CheckBox4 and MI4.
        NOP4.Text = InterestFreeConcessionalLoanPerquisiteDetails.MonthlyPerquisiteName(3)
        txtTP4.Text = InterestFreeConcessionalLoanPerquisiteDetails.MonthlyPerquisiteValue(3)

        CheckBox4.Tag = InterestFreeConcessionalLoanPerquisiteDetails.PerquisiteInterestFreeConcessionalLoanUniqID(3)

        MI4.Tag = InterestFreeConcessionalLoanPerquisiteDetails.PerquisiteInterestFreeConcessionalLoanUniqID(3)
        If InterestFreeConcessionalLoanPerquisiteDetails.MonthlyIsPerquisiteComputed(3) = True Then
            EnableDisableControl(txtType4, "Disabled")
            EnableDisableControl(txtTP4, "Disabled")
        End If
        ' For index 3, TypeId 1 writes "Any Other Loan" into txtType4, while a TypeId of 5 clears
        ' it.
        If InterestFreeConcessionalLoanPerquisiteDetails.TypeId(3) = 0 Then
            txtType4.Text = "Loan for medical treatment of specified diseases"
        ElseIf InterestFreeConcessionalLoanPerquisiteDetails.TypeId(3) = 1 Then
            txtType4.Text = "Any Other Loan"
        Else
            txtType4.Text = ""
        End If

        ' Slot 5 reads index 4, in the same order of name, value, tags, lock and type label.
        NOP5.Text = InterestFreeConcessionalLoanPerquisiteDetails.MonthlyPerquisiteName(4)
        txtTP5.Text = InterestFreeConcessionalLoanPerquisiteDetails.MonthlyPerquisiteValue(4)

        CheckBox5.Tag = InterestFreeConcessionalLoanPerquisiteDetails.PerquisiteInterestFreeConcessionalLoanUniqID(4)

        MI5.Tag = InterestFreeConcessionalLoanPerquisiteDetails.PerquisiteInterestFreeConcessionalLoanUniqID(4)
        ' If index 4 is computed and its TypeId is 0, txtType5 ends up disabled but still showing
        ' the medical-treatment text.
        If InterestFreeConcessionalLoanPerquisiteDetails.MonthlyIsPerquisiteComputed(4) = True Then
            EnableDisableControl(txtType5, "Disabled")
            EnableDisableControl(txtTP5, "Disabled")
        End If
        If InterestFreeConcessionalLoanPerquisiteDetails.TypeId(4) = 0 Then
            txtType5.Text = "Loan for medical treatment of specified diseases"
        ElseIf InterestFreeConcessionalLoanPerquisiteDetails.TypeId(4) = 1 Then
            txtType5.Text = "Any Other Loan"
        Else
            txtType5.Text = ""
        End If

        ' From slot 6 onward the CheckBox tag line directly follows the value line, but the steps
        ' keep the same order. Slot 6 reads index 5.
        NOP6.Text = InterestFreeConcessionalLoanPerquisiteDetails.MonthlyPerquisiteName(5)
        txtTP6.Text = InterestFreeConcessionalLoanPerquisiteDetails.MonthlyPerquisiteValue(5)
        CheckBox6.Tag = InterestFreeConcessionalLoanPerquisiteDetails.PerquisiteInterestFreeConcessionalLoanUniqID(5)

        MI6.Tag = InterestFreeConcessionalLoanPerquisiteDetails.PerquisiteInterestFreeConcessionalLoanUniqID(5)
        If InterestFreeConcessionalLoanPerquisiteDetails.MonthlyIsPerquisiteComputed(5) = True Then
            EnableDisableControl(txtType6, "Disabled")
            EnableDisableControl(txtTP6, "Disabled")
        End If
        If InterestFreeConcessionalLoanPerquisiteDetails.TypeId(5) = 0 Then
            txtType6.Text = "Loan for medical treatment of specified diseases"
        ElseIf InterestFreeConcessionalLoanPerquisiteDetails.TypeId(5) = 1 Then
            txtType6.Text = "Any Other Loan"
        Else
            txtType6.Text = ""
        End If

        ' Slot 7 reads index 6, so its ID is shared by CheckBox7 and MI7.
        NOP7.Text = InterestFreeConcessionalLoanPerquisiteDetails.MonthlyPerquisiteName(6)
        txtTP7.Text = InterestFreeConcessionalLoanPerquisiteDetails.MonthlyPerquisiteValue(6)
        CheckBox7.Tag = InterestFreeConcessionalLoanPerquisiteDetails.PerquisiteInterestFreeConcessionalLoanUniqID(6)

        MI7.Tag = InterestFreeConcessionalLoanPerquisiteDetails.PerquisiteInterestFreeConcessionalLoanUniqID(6)
        ' A True flag at index 6 locks txtType7 and txtTP7. A False flag leaves them in whatever
        ' enabled state they already had.
        If InterestFreeConcessionalLoanPerquisiteDetails.MonthlyIsPerquisiteComputed(6) = True Then
            EnableDisableControl(txtType7, "Disabled")
            EnableDisableControl(txtTP7, "Disabled")
        End If
        If InterestFreeConcessionalLoanPerquisiteDetails.TypeId(6) = 0 Then
            txtType7.Text = "Loan for medical treatment of specified diseases"
        ElseIf InterestFreeConcessionalLoanPerquisiteDetails.TypeId(6) = 1 Then
            txtType7.Text = "Any Other Loan"
        Else
            txtType7.Text = ""
        End If

        ' Slot 8 reads index 7.
        NOP8.Text = InterestFreeConcessionalLoanPerquisiteDetails.MonthlyPerquisiteName(7)
        txtTP8.Text = InterestFreeConcessionalLoanPerquisiteDetails.MonthlyPerquisiteValue(7)
        CheckBox8.Tag = InterestFreeConcessionalLoanPerquisiteDetails.PerquisiteInterestFreeConcessionalLoanUniqID(7)

        MI8.Tag = InterestFreeConcessionalLoanPerquisiteDetails.PerquisiteInterestFreeConcessionalLoanUniqID(7)
        If InterestFreeConcessionalLoanPerquisiteDetails.MonthlyIsPerquisiteComputed(7) = True Then
            EnableDisableControl(txtType8, "Disabled")
            EnableDisableControl(txtTP8, "Disabled")
        End If
        ' An unrecognised TypeId at index 7 writes an empty string, so no stale label from a
        ' previous load survives in txtType8.
        If InterestFreeConcessionalLoanPerquisiteDetails.TypeId(7) = 0 Then
            txtType8.Text = "Loan for medical treatment of specified diseases"
        ElseIf InterestFreeConcessionalLoanPerquisiteDetails.TypeId(7) = 1 Then
            txtType8.Text = "Any Other Loan"
        Else
            txtType8.Text = ""
        End If

        ' Slot 9 reads index 8.
        NOP9.Text = InterestFreeConcessionalLoanPerquisiteDetails.MonthlyPerquisiteName(8)
        txtTP9.Text = InterestFreeConcessionalLoanPerquisiteDetails.MonthlyPerquisiteValue(8)
        CheckBox9.Tag = InterestFreeConcessionalLoanPerquisiteDetails.PerquisiteInterestFreeConcessionalLoanUniqID(8)

        MI9.Tag = InterestFreeConcessionalLoanPerquisiteDetails.PerquisiteInterestFreeConcessionalLoanUniqID(8)
        If InterestFreeConcessionalLoanPerquisiteDetails.MonthlyIsPerquisiteComputed(8) = True Then
            EnableDisableControl(txtType9, "Disabled")
            EnableDisableControl(txtTP9, "Disabled")
        End If
        If InterestFreeConcessionalLoanPerquisiteDetails.TypeId(8) = 0 Then
            txtType9.Text = "Loan for medical treatment of specified diseases"
        ElseIf InterestFreeConcessionalLoanPerquisiteDetails.TypeId(8) = 1 Then
            txtType9.Text = "Any Other Loan"
        Else
            txtType9.Text = ""
        End If

        ' Slot 10 reads index 9, the first slot whose control names carry a two-digit suffix.
        NOP10.Text = InterestFreeConcessionalLoanPerquisiteDetails.MonthlyPerquisiteName(9)
        txtTP10.Text = InterestFreeConcessionalLoanPerquisiteDetails.MonthlyPerquisiteValue(9)
        CheckBox10.Tag = InterestFreeConcessionalLoanPerquisiteDetails.PerquisiteInterestFreeConcessionalLoanUniqID(9)

        MI10.Tag = InterestFreeConcessionalLoanPerquisiteDetails.PerquisiteInterestFreeConcessionalLoanUniqID(9)
        If InterestFreeConcessionalLoanPerquisiteDetails.MonthlyIsPerquisiteComputed(9) = True Then
            EnableDisableControl(txtType10, "Disabled")
            EnableDisableControl(txtTP10, "Disabled")
        End If
        If InterestFreeConcessionalLoanPerquisiteDetails.TypeId(9) = 0 Then
            txtType10.Text = "Loan for medical treatment of specified diseases"
        ElseIf InterestFreeConcessionalLoanPerquisiteDetails.TypeId(9) = 1 Then
            txtType10.Text = "Any Other Loan"
        Else
            txtType10.Text = ""
        End If

        ' Slot 11 reads index 10. Here the suffix and the index differ by one, just as in every
        ' other slot.
        NOP11.Text = InterestFreeConcessionalLoanPerquisiteDetails.MonthlyPerquisiteName(10)
        txtTP11.Text = InterestFreeConcessionalLoanPerquisiteDetails.MonthlyPerquisiteValue(10)
        CheckBox11.Tag = InterestFreeConcessionalLoanPerquisiteDetails.PerquisiteInterestFreeConcessionalLoanUniqID(10)

        MI11.Tag = InterestFreeConcessionalLoanPerquisiteDetails.PerquisiteInterestFreeConcessionalLoanUniqID(10)
        If InterestFreeConcessionalLoanPerquisiteDetails.MonthlyIsPerquisiteComputed(10) = True Then
            EnableDisableControl(txtType11, "Disabled")
            EnableDisableControl(txtTP11, "Disabled")
        End If
        If InterestFreeConcessionalLoanPerquisiteDetails.TypeId(10) = 0 Then
            txtType11.Text = "Loan for medical treatment of specified diseases"
        ElseIf InterestFreeConcessionalLoanPerquisiteDetails.TypeId(10) = 1 Then
            txtType11.Text = "Any Other Loan"
        Else
            txtType11.Text = ""
        End If

        ' Slot 12 reads index 11 and closes the first half of the 24 slots.
        NOP12.Text = InterestFreeConcessionalLoanPerquisiteDetails.MonthlyPerquisiteName(11)
        txtTP12.Text = InterestFreeConcessionalLoanPerquisiteDetails.MonthlyPerquisiteValue(11)
        CheckBox12.Tag = InterestFreeConcessionalLoanPerquisiteDetails.PerquisiteInterestFreeConcessionalLoanUniqID(11)

        MI12.Tag = InterestFreeConcessionalLoanPerquisiteDetails.PerquisiteInterestFreeConcessionalLoanUniqID(11)
        If InterestFreeConcessionalLoanPerquisiteDetails.MonthlyIsPerquisiteComputed(11) = True Then
            EnableDisableControl(txtType12, "Disabled")
            EnableDisableControl(txtTP12, "Disabled")
        End If
        If InterestFreeConcessionalLoanPerquisiteDetails.TypeId(11) = 0 Then
            txtType12.Text = "Loan for medical treatment of specified diseases"
        ElseIf InterestFreeConcessionalLoanPerquisiteDetails.TypeId(11) = 1 Then
            txtType12.Text = "Any Other Loan"
        Else
            txtType12.Text = ""
        End If

        ' Slot 13 reads index 12.
        NOP13.Text = InterestFreeConcessionalLoanPerquisiteDetails.MonthlyPerquisiteName(12)
        txtTP13.Text = InterestFreeConcessionalLoanPerquisiteDetails.MonthlyPerquisiteValue(12)
        CheckBox13.Tag = InterestFreeConcessionalLoanPerquisiteDetails.PerquisiteInterestFreeConcessionalLoanUniqID(12)

        MI13.Tag = InterestFreeConcessionalLoanPerquisiteDetails.PerquisiteInterestFreeConcessionalLoanUniqID(12)
        If InterestFreeConcessionalLoanPerquisiteDetails.MonthlyIsPerquisiteComputed(12) = True Then
            EnableDisableControl(txtType13, "Disabled")
            EnableDisableControl(txtTP13, "Disabled")
        End If
        If InterestFreeConcessionalLoanPerquisiteDetails.TypeId(12) = 0 Then
            txtType13.Text = "Loan for medical treatment of specified diseases"
        ElseIf InterestFreeConcessionalLoanPerquisiteDetails.TypeId(12) = 1 Then
            txtType13.Text = "Any Other Loan"
        Else
            txtType13.Text = ""
        End If

        ' Slot 14 reads index 13.
        NOP14.Text = InterestFreeConcessionalLoanPerquisiteDetails.MonthlyPerquisiteName(13)
        txtTP14.Text = InterestFreeConcessionalLoanPerquisiteDetails.MonthlyPerquisiteValue(13)
        CheckBox14.Tag = InterestFreeConcessionalLoanPerquisiteDetails.PerquisiteInterestFreeConcessionalLoanUniqID(13)

        MI14.Tag = InterestFreeConcessionalLoanPerquisiteDetails.PerquisiteInterestFreeConcessionalLoanUniqID(13)
        ' Same lock rule: a True flag at index 13 disables txtType14 and txtTP14 only.
        If InterestFreeConcessionalLoanPerquisiteDetails.MonthlyIsPerquisiteComputed(13) = True Then
            EnableDisableControl(txtType14, "Disabled")
            EnableDisableControl(txtTP14, "Disabled")
        End If
        If InterestFreeConcessionalLoanPerquisiteDetails.TypeId(13) = 0 Then
            txtType14.Text = "Loan for medical treatment of specified diseases"
        ElseIf InterestFreeConcessionalLoanPerquisiteDetails.TypeId(13) = 1 Then
            txtType14.Text = "Any Other Loan"
        Else
            txtType14.Text = ""
        End If

        ' Slot 15 reads index 14.
        NOP15.Text = InterestFreeConcessionalLoanPerquisiteDetails.MonthlyPerquisiteName(14)
        txtTP15.Text = InterestFreeConcessionalLoanPerquisiteDetails.MonthlyPerquisiteValue(14)
        CheckBox15.Tag = InterestFreeConcessionalLoanPerquisiteDetails.PerquisiteInterestFreeConcessionalLoanUniqID(14)

        MI15.Tag = InterestFreeConcessionalLoanPerquisiteDetails.PerquisiteInterestFreeConcessionalLoanUniqID(14)
        If InterestFreeConcessionalLoanPerquisiteDetails.MonthlyIsPerquisiteComputed(14) = True Then
            EnableDisableControl(txtType15, "Disabled")
            EnableDisableControl(txtTP15, "Disabled")
        End If
        If InterestFreeConcessionalLoanPerquisiteDetails.TypeId(14) = 0 Then
            txtType15.Text = "Loan for medical treatment of specified diseases"
        ElseIf InterestFreeConcessionalLoanPerquisiteDetails.TypeId(14) = 1 Then
            txtType15.Text = "Any Other Loan"
        Else
            txtType15.Text = ""
        End If

        ' Slot 16 reads index 15.
        NOP16.Text = InterestFreeConcessionalLoanPerquisiteDetails.MonthlyPerquisiteName(15)
        txtTP16.Text = InterestFreeConcessionalLoanPerquisiteDetails.MonthlyPerquisiteValue(15)
        CheckBox16.Tag = InterestFreeConcessionalLoanPerquisiteDetails.PerquisiteInterestFreeConcessionalLoanUniqID(15)

        MI16.Tag = InterestFreeConcessionalLoanPerquisiteDetails.PerquisiteInterestFreeConcessionalLoanUniqID(15)
        If InterestFreeConcessionalLoanPerquisiteDetails.MonthlyIsPerquisiteComputed(15) = True Then
            EnableDisableControl(txtType16, "Disabled")
            EnableDisableControl(txtTP16, "Disabled")
        End If
        If InterestFreeConcessionalLoanPerquisiteDetails.TypeId(15) = 0 Then
            txtType16.Text = "Loan for medical treatment of specified diseases"
        ElseIf InterestFreeConcessionalLoanPerquisiteDetails.TypeId(15) = 1 Then
            txtType16.Text = "Any Other Loan"
        Else
            txtType16.Text = ""
        End If

        ' Slot 17 reads index 16.
        NOP17.Text = InterestFreeConcessionalLoanPerquisiteDetails.MonthlyPerquisiteName(16)
        txtTP17.Text = InterestFreeConcessionalLoanPerquisiteDetails.MonthlyPerquisiteValue(16)
        CheckBox17.Tag = InterestFreeConcessionalLoanPerquisiteDetails.PerquisiteInterestFreeConcessionalLoanUniqID(16)

        MI17.Tag = InterestFreeConcessionalLoanPerquisiteDetails.PerquisiteInterestFreeConcessionalLoanUniqID(16)
        If InterestFreeConcessionalLoanPerquisiteDetails.MonthlyIsPerquisiteComputed(16) = True Then
            EnableDisableControl(txtType17, "Disabled")
            EnableDisableControl(txtTP17, "Disabled")
        End If
        If InterestFreeConcessionalLoanPerquisiteDetails.TypeId(16) = 0 Then
            txtType17.Text = "Loan for medical treatment of specified diseases"
        ElseIf InterestFreeConcessionalLoanPerquisiteDetails.TypeId(16) = 1 Then
            txtType17.Text = "Any Other Loan"
        Else
            txtType17.Text = ""
        End If

        ' Slot 18 reads index 17.
        NOP18.Text = InterestFreeConcessionalLoanPerquisiteDetails.MonthlyPerquisiteName(17)
        txtTP18.Text = InterestFreeConcessionalLoanPerquisiteDetails.MonthlyPerquisiteValue(17)
        CheckBox18.Tag = InterestFreeConcessionalLoanPerquisiteDetails.PerquisiteInterestFreeConcessionalLoanUniqID(17)

        MI18.Tag = InterestFreeConcessionalLoanPerquisiteDetails.PerquisiteInterestFreeConcessionalLoanUniqID(17)
        If InterestFreeConcessionalLoanPerquisiteDetails.MonthlyIsPerquisiteComputed(17) = True Then
            EnableDisableControl(txtType18, "Disabled")
            EnableDisableControl(txtTP18, "Disabled")
        End If
        If InterestFreeConcessionalLoanPerquisiteDetails.TypeId(17) = 0 Then
            txtType18.Text = "Loan for medical treatment of specified diseases"
        ElseIf InterestFreeConcessionalLoanPerquisiteDetails.TypeId(17) = 1 Then
            txtType18.Text = "Any Other Loan"
        Else
            txtType18.Text = ""
        End If

        ' Slot 19 reads index 18.
        NOP19.Text = InterestFreeConcessionalLoanPerquisiteDetails.MonthlyPerquisiteName(18)
        txtTP19.Text = InterestFreeConcessionalLoanPerquisiteDetails.MonthlyPerquisiteValue(18)
        CheckBox19.Tag = InterestFreeConcessionalLoanPerquisiteDetails.PerquisiteInterestFreeConcessionalLoanUniqID(18)

        MI19.Tag = InterestFreeConcessionalLoanPerquisiteDetails.PerquisiteInterestFreeConcessionalLoanUniqID(18)
        If InterestFreeConcessionalLoanPerquisiteDetails.MonthlyIsPerquisiteComputed(18) = True Then
            EnableDisableControl(txtType19, "Disabled")
            EnableDisableControl(txtTP19, "Disabled")
        End If
        If InterestFreeConcessionalLoanPerquisiteDetails.TypeId(18) = 0 Then
            txtType19.Text = "Loan for medical treatment of specified diseases"
        ElseIf InterestFreeConcessionalLoanPerquisiteDetails.TypeId(18) = 1 Then
            txtType19.Text = "Any Other Loan"
        Else
            txtType19.Text = ""
        End If

        ' Slot 20 reads index 19.
        NOP20.Text = InterestFreeConcessionalLoanPerquisiteDetails.MonthlyPerquisiteName(19)
        txtTP20.Text = InterestFreeConcessionalLoanPerquisiteDetails.MonthlyPerquisiteValue(19)
        CheckBox20.Tag = InterestFreeConcessionalLoanPerquisiteDetails.PerquisiteInterestFreeConcessionalLoanUniqID(19)

        MI20.Tag = InterestFreeConcessionalLoanPerquisiteDetails.PerquisiteInterestFreeConcessionalLoanUniqID(19)
        If InterestFreeConcessionalLoanPerquisiteDetails.MonthlyIsPerquisiteComputed(19) = True Then
            EnableDisableControl(txtType20, "Disabled")
            EnableDisableControl(txtTP20, "Disabled")
        End If
        If InterestFreeConcessionalLoanPerquisiteDetails.TypeId(19) = 0 Then
            txtType20.Text = "Loan for medical treatment of specified diseases"
        ElseIf InterestFreeConcessionalLoanPerquisiteDetails.TypeId(19) = 1 Then
            txtType20.Text = "Any Other Loan"
        Else
            txtType20.Text = ""
        End If

        ' Slot 21 reads index 20.
        NOP21.Text = InterestFreeConcessionalLoanPerquisiteDetails.MonthlyPerquisiteName(20)
        txtTP21.Text = InterestFreeConcessionalLoanPerquisiteDetails.MonthlyPerquisiteValue(20)
        CheckBox21.Tag = InterestFreeConcessionalLoanPerquisiteDetails.PerquisiteInterestFreeConcessionalLoanUniqID(20)

        MI21.Tag = InterestFreeConcessionalLoanPerquisiteDetails.PerquisiteInterestFreeConcessionalLoanUniqID(20)
        If InterestFreeConcessionalLoanPerquisiteDetails.MonthlyIsPerquisiteComputed(20) = True Then
            EnableDisableControl(txtType21, "Disabled")
            EnableDisableControl(txtTP21, "Disabled")
        End If
        If InterestFreeConcessionalLoanPerquisiteDetails.TypeId(20) = 0 Then
            txtType21.Text = "Loan for medical treatment of specified diseases"
        ElseIf InterestFreeConcessionalLoanPerquisiteDetails.TypeId(20) = 1 Then
            txtType21.Text = "Any Other Loan"
        Else
            txtType21.Text = ""
        End If

        ' Slot 22 reads index 21.
        NOP22.Text = InterestFreeConcessionalLoanPerquisiteDetails.MonthlyPerquisiteName(21)
        txtTP22.Text = InterestFreeConcessionalLoanPerquisiteDetails.MonthlyPerquisiteValue(21)
        CheckBox22.Tag = InterestFreeConcessionalLoanPerquisiteDetails.PerquisiteInterestFreeConcessionalLoanUniqID(21)

        MI22.Tag = InterestFreeConcessionalLoanPerquisiteDetails.PerquisiteInterestFreeConcessionalLoanUniqID(21)
        If InterestFreeConcessionalLoanPerquisiteDetails.MonthlyIsPerquisiteComputed(21) = True Then
            EnableDisableControl(txtType22, "Disabled")
            EnableDisableControl(txtTP22, "Disabled")
        End If
        If InterestFreeConcessionalLoanPerquisiteDetails.TypeId(21) = 0 Then
            txtType22.Text = "Loan for medical treatment of specified diseases"
        ElseIf InterestFreeConcessionalLoanPerquisiteDetails.TypeId(21) = 1 Then
            txtType22.Text = "Any Other Loan"
        Else
            txtType22.Text = ""
        End If

        ' Slot 23 reads index 22.
        NOP23.Text = InterestFreeConcessionalLoanPerquisiteDetails.MonthlyPerquisiteName(22)
        txtTP23.Text = InterestFreeConcessionalLoanPerquisiteDetails.MonthlyPerquisiteValue(22)
        CheckBox23.Tag = InterestFreeConcessionalLoanPerquisiteDetails.PerquisiteInterestFreeConcessionalLoanUniqID(22)

        MI23.Tag = InterestFreeConcessionalLoanPerquisiteDetails.PerquisiteInterestFreeConcessionalLoanUniqID(22)
        If InterestFreeConcessionalLoanPerquisiteDetails.MonthlyIsPerquisiteComputed(22) = True Then
            EnableDisableControl(txtType23, "Disabled")
            EnableDisableControl(txtTP23, "Disabled")
        End If
        If InterestFreeConcessionalLoanPerquisiteDetails.TypeId(22) = 0 Then
            txtType23.Text = "Loan for medical treatment of specified diseases"
        ElseIf InterestFreeConcessionalLoanPerquisiteDetails.TypeId(22) = 1 Then
            txtType23.Text = "Any Other Loan"
        Else
            txtType23.Text = ""
        End If

        ' Slot 24 reads index 23, the last index this method reads. Any entries the details object
        ' holds beyond index 23 are never shown here.
        NOP24.Text = InterestFreeConcessionalLoanPerquisiteDetails.MonthlyPerquisiteName(23)
        txtTP24.Text = InterestFreeConcessionalLoanPerquisiteDetails.MonthlyPerquisiteValue(23)
        CheckBox24.Tag = InterestFreeConcessionalLoanPerquisiteDetails.PerquisiteInterestFreeConcessionalLoanUniqID(23)

        MI24.Tag = InterestFreeConcessionalLoanPerquisiteDetails.PerquisiteInterestFreeConcessionalLoanUniqID(23)
        If InterestFreeConcessionalLoanPerquisiteDetails.MonthlyIsPerquisiteComputed(23) = True Then
            EnableDisableControl(txtType24, "Disabled")
            EnableDisableControl(txtTP24, "Disabled")
        End If
        ' Final TypeId mapping, for index 23. It follows the same 0, 1 or empty rule as every
        ' earlier slot.
        If InterestFreeConcessionalLoanPerquisiteDetails.TypeId(23) = 0 Then
            txtType24.Text = "Loan for medical treatment of specified diseases"
        ElseIf InterestFreeConcessionalLoanPerquisiteDetails.TypeId(23) = 1 Then
            txtType24.Text = "Any Other Loan"
        Else
            txtType24.Text = ""
        End If
        ' These two calls come only after all 24 slots have been written, so they run against the
        ' freshly filled controls and the new details object rather than the state from before the
        ' reset.
        DomesticServantSumFunc()
        ' NumberOfPanelsLoader is the last step. Within this method, the Panel2 children hidden at
        ' the top stay hidden unless this call, or code it reaches, changes them.
        NumberOfPanelsLoader()
    End Sub

End Class

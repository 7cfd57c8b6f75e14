' Loads one saved children education allowance record into the form's twenty-four entry slots.
' OtherFill first builds a fresh details object from ParentRefID and the current user's ID and
' keeps it in the shared ChildrenEducationAllowanceDetails2021 field. It then walks the slots in
' order, copying the same position from several parallel collections into each slot's controls,
' and locks any slot whose entry is flagged as computed. Only after every slot is written does it
' call OtherSumFunc and then NumberOfPanelsLoader, so both see the whole loaded record rather than
' a partly filled form.
Imports System.Security.Cryptography
Imports System.Web.Script.Serialization
Imports DataAccessLayer.ClsCommon
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.UI

Partial Public Class frmChildEducationAllowance
    Inherits RadForm

    ''' <summary>
    ''' Fills the form from storage. It reads nothing back from the controls and only writes to
    ''' them. Slot k always reads index k-1 of each collection, so the details object must supply
    ''' positions 0 through 23 in MonthlyAllowanceReceived, MonthlyNumberOfChildren,
    ''' MonthlyExemptedAllowance, MonthlyTaxableAllowance, AllowanceOtherUniqID and
    ''' MonthlyIsAllowanceComputed. No bounds check is made before any read. Calling it again
    ''' rebuilds the details object and overwrites every slot's values and tags.
    ''' </summary>
    Public Sub OtherFill()

        ' A new instance replaces whatever the field held before, so every later read in this
        ' method, and any other member that uses the field afterwards, works from this freshly
        ' loaded record. ParentRefID must already be set when this runs, because it is the only
        ' record key passed in besides the user ID taken from My.Settings.
        ChildrenEducationAllowanceDetails2021 = New DataAccessLayer.ClsClientChildrenEducationAllowanceDetails2021(ParentRefID, My.Settings.gCurrentUserID, False)

#Region "Filling Values"

        ' Code for Filling of First Month

        txtAllowanceReceived1.Text = ChildrenEducationAllowanceDetails2021.MonthlyAllowanceReceived(0)
        ' The stored child count is used directly as the list position, so the drop-down's items
        ' must be ordered with position n meaning n children. A stored 2 selects the third item,
        ' and the list needs at least three items for that position to exist. Setting
        ' SelectedIndex in code raises the list's selection-changed event as a user pick would, so
        ' any attached handler runs here, before this slot's exempted and taxable boxes are
        ' filled.
        ddlNoOfChildren1.SelectedIndex = ChildrenEducationAllowanceDetails2021.MonthlyNumberOfChildren(0)
        ' Exempted and taxable amounts are copied as stored, not recomputed from the received
        ' amount. The three boxes therefore show exactly what was saved, even if the calculation
        ' rules used elsewhere would now give different numbers.
        txtEA1.Text = ChildrenEducationAllowanceDetails2021.MonthlyExemptedAllowance(0)
        txtTA1.Text = ChildrenEducationAllowanceDetails2021.MonthlyTaxableAllowance(0)
        ' The slot's record identifier is kept on the control's Tag so that code handling this
        ' control can find which stored entry it belongs to without a separate lookup table.
        CheckBox1.Tag = ChildrenEducationAllowanceDetails2021.AllowanceOtherUniqID(0)
        ' The same identifier as on CheckBox1 goes here too, so both controls of a slot point at
        ' the same entry. If one tag is changed, the other must follow.
        MI1.Tag = ChildrenEducationAllowanceDetails2021.AllowanceOtherUniqID(0)

        ' This is to Disable Entry after submission
        If ChildrenEducationAllowanceDetails2021.MonthlyIsAllowanceComputed(0) = True Then
            ' Locking happens after the values are written, so a computed slot still shows its
            ' stored amounts and child count but can no longer be edited.
            ddlNoOfChildren1.Enabled = False
            ' All three text boxes of the slot go through the shared EnableDisableControl helper
            ' with the "Disabled" mode, while the drop-down is switched by its Enabled property
            ' directly.
            EnableDisableControl(txtAllowanceReceived1, "Disabled")
            EnableDisableControl(txtEA1, "Disabled")
            EnableDisableControl(txtTA1, "Disabled")
        Else
            ' Only the drop-down is set back to enabled in this branch. The three text boxes of
            ' the slot are not touched here, so they keep whatever state they already had.
            ddlNoOfChildren1.Enabled = True
        End If

        ' Code for Filling of Second Month

        txtAllowanceReceived2.Text = ChildrenEducationAllowanceDetails2021.MonthlyAllowanceReceived(1)
        ' Second slot, index 1: every control number is one higher than the collection index it
        ' reads, the same offset as the first slot.
        ddlNoOfChildren2.SelectedIndex = ChildrenEducationAllowanceDetails2021.MonthlyNumberOfChildren(1)
        txtEA2.Text = ChildrenEducationAllowanceDetails2021.MonthlyExemptedAllowance(1)
        txtTA2.Text = ChildrenEducationAllowanceDetails2021.MonthlyTaxableAllowance(1)
        ' The tag on both controls of this slot is AllowanceOtherUniqID(1), kept in step with the
        ' values read from index 1 above.
        CheckBox2.Tag = ChildrenEducationAllowanceDetails2021.AllowanceOtherUniqID(1)
        MI2.Tag = ChildrenEducationAllowanceDetails2021.AllowanceOtherUniqID(1)

        ' This is to Disable Entry after submission
        If ChildrenEducationAllowanceDetails2021.MonthlyIsAllowanceComputed(1) = True Then
            ' The computed flag is read per slot, so locked and editable slots can sit side by
            ' side.
            ddlNoOfChildren2.Enabled = False
            EnableDisableControl(txtAllowanceReceived2, "Disabled")
            EnableDisableControl(txtEA2, "Disabled")
            EnableDisableControl(txtTA2, "Disabled")
        Else
            ddlNoOfChildren2.Enabled = True
        End If

        ' Code for Filling of Third Month

        txtAllowanceReceived3.Text = ChildrenEducationAllowanceDetails2021.MonthlyAllowanceReceived(2)
        ' Same rule as the first slot: the stored count is the list position, and setting it may
        ' run selection-changed handlers before txtEA3 and txtTA3 are filled.
        ddlNoOfChildren3.SelectedIndex = ChildrenEducationAllowanceDetails2021.MonthlyNumberOfChildren(2)
        txtEA3.Text = ChildrenEducationAllowanceDetails2021.MonthlyExemptedAllowance(2)
        txtTA3.Text = ChildrenEducationAllowanceDetails2021.MonthlyTaxableAllowance(2)
        ' Slot 3 carries AllowanceOtherUniqID(2). Pairing a control with the wrong index here
        ' would make its handlers act on a neighbouring entry.
        CheckBox3.Tag = ChildrenEducationAllowanceDetails2021.AllowanceOtherUniqID(2)
        MI3.Tag = ChildrenEducationAllowanceDetails2021.AllowanceOtherUniqID(2)

        ' This is to Disable Entry after submission
        If ChildrenEducationAllowanceDetails2021.MonthlyIsAllowanceComputed(2) = True Then
            ' A flagged slot loses editing on all four of its inputs, not just some of them.
            ddlNoOfChildren3.Enabled = False
            EnableDisableControl(txtAllowanceReceived3, "Disabled")
            EnableDisableControl(txtEA3, "Disabled")
            EnableDisableControl(txtTA3, "Disabled")
        Else
            ddlNoOfChildren3.Enabled = True
        End If

        ' Code for Filling of Fourth Month

        txtAllowanceReceived4.Text = ChildrenEducationAllowanceDetails2021.MonthlyAllowanceReceived(3)
        ' Fourth slot reads index 3 across all the parallel collections, keeping one row per
        ' position.
        ddlNoOfChildren4.SelectedIndex = ChildrenEducationAllowanceDetails2021.MonthlyNumberOfChildren(3)
        txtEA4.Text = ChildrenEducationAllowanceDetails2021.MonthlyExemptedAllowance(3)
        txtTA4.Text = ChildrenEducationAllowanceDetails2021.MonthlyTaxableAllowance(3)
        ' Both tags for slot 4 take the identifier at index 3.
        CheckBox4.Tag = ChildrenEducationAllowanceDetails2021.AllowanceOtherUniqID(3)
        MI4.Tag = ChildrenEducationAllowanceDetails2021.AllowanceOtherUniqID(3)

        ' This is to Disable Entry after submission
        If ChildrenEducationAllowanceDetails2021.MonthlyIsAllowanceComputed(3) = True Then
            ' Locked slots stay locked until something else re-enables their controls, because
            ' this method never re-enables the text boxes.
            ddlNoOfChildren4.Enabled = False
            EnableDisableControl(txtAllowanceReceived4, "Disabled")
            EnableDisableControl(txtEA4, "Disabled")
            EnableDisableControl(txtTA4, "Disabled")
        Else
            ddlNoOfChildren4.Enabled = True
        End If

        ' Code for Filling of Fifth Month

        txtAllowanceReceived5.Text = ChildrenEducationAllowanceDetails2021.MonthlyAllowanceReceived(4)
        ' Fifth slot: index 4 in every collection.
        ddlNoOfChildren5.SelectedIndex = ChildrenEducationAllowanceDetails2021.MonthlyNumberOfChildren(4)
        txtEA5.Text = ChildrenEducationAllowanceDetails2021.MonthlyExemptedAllowance(4)
        txtTA5.Text = ChildrenEducationAllowanceDetails2021.MonthlyTaxableAllowance(4)
        ' The identifier at index 4 is shared by CheckBox5 and MI5.
        CheckBox5.Tag = ChildrenEducationAllowanceDetails2021.AllowanceOtherUniqID(4)
        MI5.Tag = ChildrenEducationAllowanceDetails2021.AllowanceOtherUniqID(4)

        ' This is to Disable Entry after submission
        If ChildrenEducationAllowanceDetails2021.MonthlyIsAllowanceComputed(4) = True Then
            ' Same lock sequence as the earlier slots, applied when MonthlyIsAllowanceComputed(4)
            ' is True.
            ddlNoOfChildren5.Enabled = False
            EnableDisableControl(txtAllowanceReceived5, "Disabled")
            EnableDisableControl(txtEA5, "Disabled")
            EnableDisableControl(txtTA5, "Disabled")
        Else
            ddlNoOfChildren5.Enabled = True
        End If

        ' Code for Filling of Sixth Month

        txtAllowanceReceived6.Text = ChildrenEducationAllowanceDetails2021.MonthlyAllowanceReceived(5)
        ' Sixth slot reads index 5. With a count of 0 stored, the first list item is selected.
        ddlNoOfChildren6.SelectedIndex = ChildrenEducationAllowanceDetails2021.MonthlyNumberOfChildren(5)
        txtEA6.Text = ChildrenEducationAllowanceDetails2021.MonthlyExemptedAllowance(5)
        txtTA6.Text = ChildrenEducationAllowanceDetails2021.MonthlyTaxableAllowance(5)
        ' Both controls of slot 6 receive the identifier from index 5.
        CheckBox6.Tag = ChildrenEducationAllowanceDetails2021.AllowanceOtherUniqID(5)
        MI6.Tag = ChildrenEducationAllowanceDetails2021.AllowanceOtherUniqID(5)

        ' This is to Disable Entry after submission
        If ChildrenEducationAllowanceDetails2021.MonthlyIsAllowanceComputed(5) = True Then
            ' The comparison with True also fails when the flag is False, so only an explicitly
            ' computed entry is locked.
            ddlNoOfChildren6.Enabled = False
            EnableDisableControl(txtAllowanceReceived6, "Disabled")
            EnableDisableControl(txtEA6, "Disabled")
            EnableDisableControl(txtTA6, "Disabled")
        Else
            ddlNoOfChildren6.Enabled = True
        End If

        ' Code for Filling of Seventh Month

        txtAllowanceReceived7.Text = ChildrenEducationAllowanceDetails2021.MonthlyAllowanceReceived(6)
        ' Seventh slot, index 6. Any change to how a slot is filled has to be repeated in each of
        ' the twenty-four blocks, since they share no loop or helper.
        ddlNoOfChildren7.SelectedIndex = ChildrenEducationAllowanceDetails2021.MonthlyNumberOfChildren(6)
        txtEA7.Text = ChildrenEducationAllowanceDetails2021.MonthlyExemptedAllowance(6)
        txtTA7.Text = ChildrenEducationAllowanceDetails2021.MonthlyTaxableAllowance(6)
        ' Slot 7 is tagged with AllowanceOtherUniqID(6) on both controls.
        CheckBox7.Tag = ChildrenEducationAllowanceDetails2021.AllowanceOtherUniqID(6)
        MI7.Tag = ChildrenEducationAllowanceDetails2021.AllowanceOtherUniqID(6)

        ' This is to Disable Entry after submission
        If ChildrenEducationAllowanceDetails2021.MonthlyIsAllowanceComputed(6) = True Then
            ' Locking order matches the earlier slots: values first, then the inputs are disabled.
            ddlNoOfChildren7.Enabled = False
            EnableDisableControl(txtAllowanceReceived7, "Disabled")
            EnableDisableControl(txtEA7, "Disabled")
            EnableDisableControl(txtTA7, "Disabled")
        Else
            ddlNoOfChildren7.Enabled = True
        End If

        ' Code for Filling of Eight Month

        txtAllowanceReceived8.Text = ChildrenEducationAllowanceDetails2021.MonthlyAllowanceReceived(7)
        ' Eighth slot reads index 7.
        ddlNoOfChildren8.SelectedIndex = ChildrenEducationAllowanceDetails2021.MonthlyNumberOfChildren(7)
        txtEA8.Text = ChildrenEducationAllowanceDetails2021.MonthlyExemptedAllowance(7)
        txtTA8.Text = ChildrenEducationAllowanceDetails2021.MonthlyTaxableAllowance(7)
        ' Both tags of slot 8 come from index 7.
        CheckBox8.Tag = ChildrenEducationAllowanceDetails2021.AllowanceOtherUniqID(7)
        MI8.Tag = ChildrenEducationAllowanceDetails2021.AllowanceOtherUniqID(7)

        ' This is to Disable Entry after submission
        If ChildrenEducationAllowanceDetails2021.MonthlyIsAllowanceComputed(7) = True Then
            ' Flag at index 7 decides whether slot 8 can be edited.
            ddlNoOfChildren8.Enabled = False
            EnableDisableControl(txtAllowanceReceived8, "Disabled")
            EnableDisableControl(txtEA8, "Disabled")
            EnableDisableControl(txtTA8, "Disabled")
        Else
            ddlNoOfChildren8.Enabled = True
        End If

        ' Code for Filling of Nine Month

        txtAllowanceReceived9.Text = ChildrenEducationAllowanceDetails2021.MonthlyAllowanceReceived(8)
        ' Ninth slot reads index 8; the comment heading above uses the slot number, not the index.
        ddlNoOfChildren9.SelectedIndex = ChildrenEducationAllowanceDetails2021.MonthlyNumberOfChildren(8)
        txtEA9.Text = ChildrenEducationAllowanceDetails2021.MonthlyExemptedAllowance(8)
        txtTA9.Text = ChildrenEducationAllowanceDetails2021.MonthlyTaxableAllowance(8)
        ' Slot 9 carries the identifier at index 8.
        CheckBox9.Tag = ChildrenEducationAllowanceDetails2021.AllowanceOtherUniqID(8)
        MI9.Tag = ChildrenEducationAllowanceDetails2021.AllowanceOtherUniqID(8)

        ' This is to Disable Entry after submission
        If ChildrenEducationAllowanceDetails2021.MonthlyIsAllowanceComputed(8) = True Then
            ' Same four-control lock applied to slot 9.
            ddlNoOfChildren9.Enabled = False
            EnableDisableControl(txtAllowanceReceived9, "Disabled")
            EnableDisableControl(txtEA9, "Disabled")
            EnableDisableControl(txtTA9, "Disabled")
        Else
            ddlNoOfChildren9.Enabled = True
        End If

        ' Code for Filling of Ten Month

        txtAllowanceReceived10.Text = ChildrenEducationAllowanceDetails2021.MonthlyAllowanceReceived(9)
        ' Tenth slot, index 9: control suffix 10 minus one.
        ddlNoOfChildren10.SelectedIndex = ChildrenEducationAllowanceDetails2021.MonthlyNumberOfChildren(9)
        txtEA10.Text = ChildrenEducationAllowanceDetails2021.MonthlyExemptedAllowance(9)
        txtTA10.Text = ChildrenEducationAllowanceDetails2021.MonthlyTaxableAllowance(9)
        ' Both controls of slot 10 share AllowanceOtherUniqID(9).
        CheckBox10.Tag = ChildrenEducationAllowanceDetails2021.AllowanceOtherUniqID(9)
        MI10.Tag = ChildrenEducationAllowanceDetails2021.AllowanceOtherUniqID(9)

        ' This is to Disable Entry after submission
        If ChildrenEducationAllowanceDetails2021.MonthlyIsAllowanceComputed(9) = True Then
            ' Slot 10 locks on MonthlyIsAllowanceComputed(9).
            ddlNoOfChildren10.Enabled = False
            EnableDisableControl(txtAllowanceReceived10, "Disabled")
            EnableDisableControl(txtEA10, "Disabled")
            EnableDisableControl(txtTA10, "Disabled")
        Else
            ddlNoOfChildren10.Enabled = True
        End If

        ' Code for Filling of Eleventh Month

        txtAllowanceReceived11.Text = ChildrenEducationAllowanceDetails2021.MonthlyAllowanceReceived(10)
        ' Eleventh slot reads index 10.
        ddlNoOfChildren11.SelectedIndex = ChildrenEducationAllowanceDetails2021.MonthlyNumberOfChildren(10)
        txtEA11.Text = ChildrenEducationAllowanceDetails2021.MonthlyExemptedAllowance(10)
        txtTA11.Text = ChildrenEducationAllowanceDetails2021.MonthlyTaxableAllowance(10)
        ' The identifier at index 10 tags both controls of slot 11.
        CheckBox11.Tag = ChildrenEducationAllowanceDetails2021.AllowanceOtherUniqID(10)
        MI11.Tag = ChildrenEducationAllowanceDetails2021.AllowanceOtherUniqID(10)

        ' This is to Disable Entry after submission
        If ChildrenEducationAllowanceDetails2021.MonthlyIsAllowanceComputed(10) = True Then
            ' Slot 11 locks on the flag at index 10.
            ddlNoOfChildren11.Enabled = False
            EnableDisableControl(txtAllowanceReceived11, "Disabled")
            EnableDisableControl(txtEA11, "Disabled")
            EnableDisableControl(txtTA11, "Disabled")
        Else
            ddlNoOfChildren11.Enabled = True
        End If

        ' Code for Filling of Twelfth Month

        txtAllowanceReceived12.Text = ChildrenEducationAllowanceDetails2021.MonthlyAllowanceReceived(11)
        ' Twelfth slot reads index 11. The slots continue past twelve, so the collections must
        ' hold more than twelve entries.
        ddlNoOfChildren12.SelectedIndex = ChildrenEducationAllowanceDetails2021.MonthlyNumberOfChildren(11)
        txtEA12.Text = ChildrenEducationAllowanceDetails2021.MonthlyExemptedAllowance(11)
        txtTA12.Text = ChildrenEducationAllowanceDetails2021.MonthlyTaxableAllowance(11)
        ' Slot 12 is tagged with the identifier at index 11.
        CheckBox12.Tag = ChildrenEducationAllowanceDetails2021.AllowanceOtherUniqID(11)
        MI12.Tag = ChildrenEducationAllowanceDetails2021.AllowanceOtherUniqID(11)

        ' This is to Disable Entry after submission
        If ChildrenEducationAllowanceDetails2021.MonthlyIsAllowanceComputed(11) = True Then
            ' Slot 12 locks on the flag at index 11.
            ddlNoOfChildren12.Enabled = False
            EnableDisableControl(txtAllowanceReceived12, "Disabled")
            EnableDisableControl(txtEA12, "Disabled")
            EnableDisableControl(txtTA12, "Disabled")
        Else
            ddlNoOfChildren12.Enabled = True
        End If

        ' Code for Filling of Thirteenth Month

        txtAllowanceReceived13.Text = ChildrenEducationAllowanceDetails2021.MonthlyAllowanceReceived(12)
        ' Thirteenth slot reads index 12, the first position beyond a twelve-entry collection.
        ddlNoOfChildren13.SelectedIndex = ChildrenEducationAllowanceDetails2021.MonthlyNumberOfChildren(12)
        txtEA13.Text = ChildrenEducationAllowanceDetails2021.MonthlyExemptedAllowance(12)
        txtTA13.Text = ChildrenEducationAllowanceDetails2021.MonthlyTaxableAllowance(12)
        ' Both controls of slot 13 take AllowanceOtherUniqID(12).
        CheckBox13.Tag = ChildrenEducationAllowanceDetails2021.AllowanceOtherUniqID(12)
        MI13.Tag = ChildrenEducationAllowanceDetails2021.AllowanceOtherUniqID(12)

        ' This is to Disable Entry after submission
        If ChildrenEducationAllowanceDetails2021.MonthlyIsAllowanceComputed(12) = True Then
            ' Slot 13 locks on the flag at index 12.
            ddlNoOfChildren13.Enabled = False
            EnableDisableControl(txtAllowanceReceived13, "Disabled")
            EnableDisableControl(txtEA13, "Disabled")
            EnableDisableControl(txtTA13, "Disabled")
        Else
            ddlNoOfChildren13.Enabled = True
        End If


        ' Code for Filling of Fourteen Month

        txtAllowanceReceived14.Text = ChildrenEducationAllowanceDetails2021.MonthlyAllowanceReceived(13)
        ' Fourteenth slot reads index 13.
        ddlNoOfChildren14.SelectedIndex = ChildrenEducationAllowanceDetails2021.MonthlyNumberOfChildren(13)
        txtEA14.Text = ChildrenEducationAllowanceDetails2021.MonthlyExemptedAllowance(13)
        txtTA14.Text = ChildrenEducationAllowanceDetails2021.MonthlyTaxableAllowance(13)
        ' Slot 14 carries the identifier at index 13.
        CheckBox14.Tag = ChildrenEducationAllowanceDetails2021.AllowanceOtherUniqID(13)
        MI14.Tag = ChildrenEducationAllowanceDetails2021.AllowanceOtherUniqID(13)

        ' This is to Disable Entry after submission
        If ChildrenEducationAllowanceDetails2021.MonthlyIsAllowanceComputed(13) = True Then
            ' Slot 14 locks on the flag at index 13.
            ddlNoOfChildren14.Enabled = False
            EnableDisableControl(txtAllowanceReceived14, "Disabled")
            EnableDisableControl(txtEA14, "Disabled")
            EnableDisableControl(txtTA14, "Disabled")
        Else
            ddlNoOfChildren14.Enabled = True
        End If

        ' Code for Filling of Fifteenth Month

        txtAllowanceReceived15.Text = ChildrenEducationAllowanceDetails2021.MonthlyAllowanceReceived(14)
        ' Fifteenth slot reads index 14.
        ddlNoOfChildren15.SelectedIndex = ChildrenEducationAllowanceDetails2021.MonthlyNumberOfChildren(14)
        txtEA15.Text = ChildrenEducationAllowanceDetails2021.MonthlyExemptedAllowance(14)
        txtTA15.Text = ChildrenEducationAllowanceDetails2021.MonthlyTaxableAllowance(14)
        ' Both tags for slot 15 come from index 14.
        CheckBox15.Tag = ChildrenEducationAllowanceDetails2021.AllowanceOtherUniqID(14)
        MI15.Tag = ChildrenEducationAllowanceDetails2021.AllowanceOtherUniqID(14)

        ' This is to Disable Entry after submission
        If ChildrenEducationAllowanceDetails2021.MonthlyIsAllowanceComputed(14) = True Then
            ' Slot 15 locks on the flag at index 14.
            ddlNoOfChildren15.Enabled = False
            EnableDisableControl(txtAllowanceReceived15, "Disabled")
            EnableDisableControl(txtEA15, "Disabled")
            EnableDisableControl(txtTA15, "Disabled")
        Else
            ddlNoOfChildren15.Enabled = True
        End If


        ' Code for Filling of Sixteenth Month

        txtAllowanceReceived16.Text = ChildrenEducationAllowanceDetails2021.MonthlyAllowanceReceived(15)
        ' Sixteenth slot reads index 15.
        ddlNoOfChildren16.SelectedIndex = ChildrenEducationAllowanceDetails2021.MonthlyNumberOfChildren(15)
        txtEA16.Text = ChildrenEducationAllowanceDetails2021.MonthlyExemptedAllowance(15)
        txtTA16.Text = ChildrenEducationAllowanceDetails2021.MonthlyTaxableAllowance(15)
        ' Slot 16 is tagged with the identifier at index 15.
        CheckBox16.Tag = ChildrenEducationAllowanceDetails2021.AllowanceOtherUniqID(15)
        MI16.Tag = ChildrenEducationAllowanceDetails2021.AllowanceOtherUniqID(15)

        ' This is to Disable Entry after submission
        If ChildrenEducationAllowanceDetails2021.MonthlyIsAllowanceComputed(15) = True Then
            ' Slot 16 locks on the flag at index 15.
            ddlNoOfChildren16.Enabled = False
            EnableDisableControl(txtAllowanceReceived16, "Disabled")
            EnableDisableControl(txtEA16, "Disabled")
            EnableDisableControl(txtTA16, "Disabled")
        Else
            ddlNoOfChildren16.Enabled = True
        End If

        ' Code for Filling of Seventeenth Month

        txtAllowanceReceived17.Text = ChildrenEducationAllowanceDetails2021.MonthlyAllowanceReceived(16)
        ' Seventeenth slot reads index 16.
        ddlNoOfChildren17.SelectedIndex = ChildrenEducationAllowanceDetails2021.MonthlyNumberOfChildren(16)
        txtEA17.Text = ChildrenEducationAllowanceDetails2021.MonthlyExemptedAllowance(16)
        txtTA17.Text = ChildrenEducationAllowanceDetails2021.MonthlyTaxableAllowance(16)
        ' Both controls of slot 17 receive AllowanceOtherUniqID(16).
        CheckBox17.Tag = ChildrenEducationAllowanceDetails2021.AllowanceOtherUniqID(16)
        MI17.Tag = ChildrenEducationAllowanceDetails2021.AllowanceOtherUniqID(16)

        ' This is to Disable Entry after submission
        If ChildrenEducationAllowanceDetails2021.MonthlyIsAllowanceComputed(16) = True Then
            ' Slot 17 locks on the flag at index 16.
            ddlNoOfChildren17.Enabled = False
            EnableDisableControl(txtAllowanceReceived17, "Disabled")
            EnableDisableControl(txtEA17, "Disabled")
            EnableDisableControl(txtTA17, "Disabled")
        Else
            ddlNoOfChildren17.Enabled = True
        End If

        ' Code for Filling of Eighteenth Month

        txtAllowanceReceived18.Text = ChildrenEducationAllowanceDetails2021.MonthlyAllowanceReceived(17)
        ' Eighteenth slot reads index 17.
        ddlNoOfChildren18.SelectedIndex = ChildrenEducationAllowanceDetails2021.MonthlyNumberOfChildren(17)
        txtEA18.Text = ChildrenEducationAllowanceDetails2021.MonthlyExemptedAllowance(17)
        txtTA18.Text = ChildrenEducationAllowanceDetails2021.MonthlyTaxableAllowance(17)
        ' Slot 18 carries the identifier at index 17.
        CheckBox18.Tag = ChildrenEducationAllowanceDetails2021.AllowanceOtherUniqID(17)
        MI18.Tag = ChildrenEducationAllowanceDetails2021.AllowanceOtherUniqID(17)

        ' This is to Disable Entry after submission
        If ChildrenEducationAllowanceDetails2021.MonthlyIsAllowanceComputed(17) = True Then
            ' Slot 18 locks on the flag at index 17.
            ddlNoOfChildren18.Enabled = False
            EnableDisableControl(txtAllowanceReceived18, "Disabled")
            EnableDisableControl(txtEA18, "Disabled")
            EnableDisableControl(txtTA18, "Disabled")
        Else
            ddlNoOfChildren18.Enabled = True
        End If

        ' Code for Filling of Nineteenth Month

        txtAllowanceReceived19.Text = ChildrenEducationAllowanceDetails2021.MonthlyAllowanceReceived(18)
        ' Nineteenth slot reads index 18.
        ddlNoOfChildren19.SelectedIndex = ChildrenEducationAllowanceDetails2021.MonthlyNumberOfChildren(18)
        txtEA19.Text = ChildrenEducationAllowanceDetails2021.MonthlyExemptedAllowance(18)
        txtTA19.Text = ChildrenEducationAllowanceDetails2021.MonthlyTaxableAllowance(18)
        ' Both tags for slot 19 come from index 18.
        CheckBox19.Tag = ChildrenEducationAllowanceDetails2021.AllowanceOtherUniqID(18)
        MI19.Tag = ChildrenEducationAllowanceDetails2021.AllowanceOtherUniqID(18)

        ' This is to Disable Entry after submission
        If ChildrenEducationAllowanceDetails2021.MonthlyIsAllowanceComputed(18) = True Then
            ' Slot 19 locks on the flag at index 18.
            ddlNoOfChildren19.Enabled = False
            EnableDisableControl(txtAllowanceReceived19, "Disabled")
            EnableDisableControl(txtEA19, "Disabled")
            EnableDisableControl(txtTA19, "Disabled")
        Else
            ddlNoOfChildren19.Enabled = True
        End If

        ' Code for Filling of Twentieth Month

        txtAllowanceReceived20.Text = ChildrenEducationAllowanceDetails2021.MonthlyAllowanceReceived(19)
        ' Twentieth slot reads index 19.
        ddlNoOfChildren20.SelectedIndex = ChildrenEducationAllowanceDetails2021.MonthlyNumberOfChildren(19)
        txtEA20.Text = ChildrenEducationAllowanceDetails2021.MonthlyExemptedAllowance(19)
        txtTA20.Text = ChildrenEducationAllowanceDetails2021.MonthlyTaxableAllowance(19)
        ' Slot 20 is tagged with the identifier at index 19.
        CheckBox20.Tag = ChildrenEducationAllowanceDetails2021.AllowanceOtherUniqID(19)
        MI20.Tag = ChildrenEducationAllowanceDetails2021.AllowanceOtherUniqID(19)

        ' This is to Disable Entry after submission
        If ChildrenEducationAllowanceDetails2021.MonthlyIsAllowanceComputed(19) = True Then
            ' Slot 20 locks on the flag at index 19.
            ddlNoOfChildren20.Enabled = False
            EnableDisableControl(txtAllowanceReceived20, "Disabled")
            EnableDisableControl(txtEA20, "Disabled")
            EnableDisableControl(txtTA20, "Disabled")
        Else
            ddlNoOfChildren20.Enabled = True
        End If

        ' Code for Filling of TwentyFirst Month

        txtAllowanceReceived21.Text = ChildrenEducationAllowanceDetails2021.MonthlyAllowanceReceived(20)
        ' Twenty-first slot reads index 20.
        ddlNoOfChildren21.SelectedIndex = ChildrenEducationAllowanceDetails2021.MonthlyNumberOfChildren(20)
        txtEA21.Text = ChildrenEducationAllowanceDetails2021.MonthlyExemptedAllowance(20)
        txtTA21.Text = ChildrenEducationAllowanceDetails2021.MonthlyTaxableAllowance(20)
        ' Both controls of slot 21 take AllowanceOtherUniqID(20).
        CheckBox21.Tag = ChildrenEducationAllowanceDetails2021.AllowanceOtherUniqID(20)
        MI21.Tag = ChildrenEducationAllowanceDetails2021.AllowanceOtherUniqID(20)

        ' This is to Disable Entry after submission
        If ChildrenEducationAllowanceDetails2021.MonthlyIsAllowanceComputed(20) = True Then
            ' Slot 21 locks on the flag at index 20.
            ddlNoOfChildren21.Enabled = False
            EnableDisableControl(txtAllowanceReceived21, "Disabled")
            EnableDisableControl(txtEA21, "Disabled")
            EnableDisableControl(txtTA21, "Disabled")
        Else
            ddlNoOfChildren21.Enabled = True
        End If

        ' Code for Filling of TwentySecond Month

        txtAllowanceReceived22.Text = ChildrenEducationAllowanceDetails2021.MonthlyAllowanceReceived(21)
        ' Twenty-second slot reads index 21.
        ddlNoOfChildren22.SelectedIndex = ChildrenEducationAllowanceDetails2021.MonthlyNumberOfChildren(21)
        txtEA22.Text = ChildrenEducationAllowanceDetails2021.MonthlyExemptedAllowance(21)
        txtTA22.Text = ChildrenEducationAllowanceDetails2021.MonthlyTaxableAllowance(21)
        ' Slot 22 carries the identifier at index 21.
        CheckBox22.Tag = ChildrenEducationAllowanceDetails2021.AllowanceOtherUniqID(21)
        MI22.Tag = ChildrenEducationAllowanceDetails2021.AllowanceOtherUniqID(21)

        ' This is to Disable Entry after submission
        If ChildrenEducationAllowanceDetails2021.MonthlyIsAllowanceComputed(21) = True Then
            ' Slot 22 locks on the flag at index 21.
            ddlNoOfChildren22.Enabled = False
            EnableDisableControl(txtAllowanceReceived22, "Disabled")
            EnableDisableControl(txtEA22, "Disabled")
            EnableDisableControl(txtTA22, "Disabled")
        Else
            ddlNoOfChildren22.Enabled = True
        End If

        ' Code for Filling of TwentyThird Month

        txtAllowanceReceived23.Text = ChildrenEducationAllowanceDetails2021.MonthlyAllowanceReceived(22)
        ' Twenty-third slot reads index 22.
        ddlNoOfChildren23.SelectedIndex = ChildrenEducationAllowanceDetails2021.MonthlyNumberOfChildren(22)
        txtEA23.Text = ChildrenEducationAllowanceDetails2021.MonthlyExemptedAllowance(22)
        txtTA23.Text = ChildrenEducationAllowanceDetails2021.MonthlyTaxableAllowance(22)
        ' Both tags for slot 23 come from index 22.
        CheckBox23.Tag = ChildrenEducationAllowanceDetails2021.AllowanceOtherUniqID(22)
        MI23.Tag = ChildrenEducationAllowanceDetails2021.AllowanceOtherUniqID(22)

        ' This is to Disable Entry after submission
        If ChildrenEducationAllowanceDetails2021.MonthlyIsAllowanceComputed(22) = True Then
            ' Slot 23 locks on the flag at index 22.
            ddlNoOfChildren23.Enabled = False
            EnableDisableControl(txtAllowanceReceived23, "Disabled")
            EnableDisableControl(txtEA23, "Disabled")
            EnableDisableControl(txtTA23, "Disabled")
        Else
            ddlNoOfChildren23.Enabled = True
        End If

        ' Code for Filling of TwentyFourth Month

        txtAllowanceReceived24.Text = ChildrenEducationAllowanceDetails2021.MonthlyAllowanceReceived(23)
        ' Last slot reads index 23, the highest position this method touches. Twenty-four slots
        ' need twenty-four entries in every collection.
        ddlNoOfChildren24.SelectedIndex = ChildrenEducationAllowanceDetails2021.MonthlyNumberOfChildren(23)
        txtEA24.Text = ChildrenEducationAllowanceDetails2021.MonthlyExemptedAllowance(23)
        txtTA24.Text = ChildrenEducationAllowanceDetails2021.MonthlyTaxableAllowance(23)
        ' Slot 24 is tagged with the identifier at index 23.
        CheckBox24.Tag = ChildrenEducationAllowanceDetails2021.AllowanceOtherUniqID(23)
        MI24.Tag = ChildrenEducationAllowanceDetails2021.AllowanceOtherUniqID(23)

        ' This is to Disable Entry after submission
        If ChildrenEducationAllowanceDetails2021.MonthlyIsAllowanceComputed(23) = True Then
            ' Slot 24 locks on the flag at index 23, after which every slot has been filled and
            ' its lock state set.
            ddlNoOfChildren24.Enabled = False
            EnableDisableControl(txtAllowanceReceived24, "Disabled")
            EnableDisableControl(txtEA24, "Disabled")
            EnableDisableControl(txtTA24, "Disabled")
        Else
            ddlNoOfChildren24.Enabled = True
        End If

        ' Runs only after all twenty-four slots have been written. If it reads these controls, its
        ' results reflect the loaded record rather than a half-filled form, so it should not be
        ' moved inside the slot sequence.
        Call OtherSumFunc()
#End Region

        ' Called last, outside the region and after OtherSumFunc, so it runs once the values and
        ' lock states of every slot are already in place.
        Call NumberOfPanelsLoader()

    End Sub

End Class

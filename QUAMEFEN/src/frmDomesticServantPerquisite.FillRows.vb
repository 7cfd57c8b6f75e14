' Reloads the domestic servant perquisite grid on the form from a newly built
' ClsClientDomesticServantPerquisiteDetails2021 record. The single method first resets Panel2: it
' unchecks its check boxes, blanks visible RadTextBox fields and hides every visible control. It
' then copies 24 fixed rows of salary, name, amount recovered and taxable value into numbered
' controls, reading list index n-1 for row n. Each row's record ID goes into the Tag of its check
' box and its MI button, and rows flagged as computed have their three amount boxes disabled.
' DomesticServantSumFunc and NumberOfPanelsLoader run last, after every row is written.
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.Layouts
Imports System.Drawing.Printing
Imports DataAccessLayer
Imports TorvaTixNETCommon
Imports GenricClass

Partial Class frmDomesticServantPerquisite
    Inherits Telerik.WinControls.UI.RadForm

#Region "Domestic Servant Perquisite"

    Public Sub DomesticServantFill()
        ' Counter is form-level state shared with other members of this partial class. It is set
        ' back to zero on every reload, before any row is filled.
        Counter = 0
        ' Unchecks every CheckBox in Panel2, visible or not, so no row stays selected when its Tag
        ' is replaced with a new record ID below.
        For Each ctl As Control In Panel2.Controls
            If TypeOf ctl Is CheckBox Then
                CType(ctl, CheckBox).Checked = False
            End If
        Next
        ' This second pass is kept apart from the first so the check box reset also covers
        ' controls that are already hidden. Only controls visible at this moment are touched: they
        ' are hidden and, if they are RadTextBox, blanked. Controls that were already hidden keep
        ' their old Text until the row assignments below overwrite it.
        For Each ctl As Control In Panel2.Controls
            If ctl.Visible = True Then
                If TypeOf ctl Is Telerik.WinControls.UI.RadTextBox Then
                    ctl.Text = ""
                End If
                ' Every control in Panel2 ends up hidden, including row text boxes, labels, check
                ' boxes and MI buttons. This method never sets Visible back to True, so the row
                ' values below are written into hidden controls.
                ctl.Visible = False
            End If
        Next
        ' Built before any row is filled, with False passed as the third argument. Every later
        ' read in this method indexes the lists on this one object, using 0 for row 1 through 23
        ' for row 24, so the object must supply 24 entries in each list.
        DomesticServantPerquisiteDetails = New ClsClientDomesticServantPerquisiteDetails2021(ParentRefID, My.Settings.gCurrentUserID, False)

        ' Row 1 uses index 0. Each row follows the same steps: salary, perquisite name, amount
        ' recovered, taxable perquisite, then the record ID into the check box Tag and the MI
        ' button Tag, then the computed check.
        txtSalary1.Text = DomesticServantPerquisiteDetails.MonthlySalaryToServant(0)
        NOP1.Text = DomesticServantPerquisiteDetails.MonthlyPerquisiteName(0)
        txtAmoRec1.Text = DomesticServantPerquisiteDetails.MonthlyAmountRecovered(0)
        ' The taxable value is shown as stored in the record. This method does not derive it from
        ' the salary and recovered boxes, so any mismatch between them is displayed as it is.
        txtTP1.Text = DomesticServantPerquisiteDetails.MonthlyTaxablePerquisite(0)
        ' Binds row 1's check box to the record ID at index 0; after the reset above it is
        ' unchecked but carries the new ID.
        CheckBox1.Tag = DomesticServantPerquisiteDetails.PerquisiteDomesticServantUniqID(0)
        ' The MI button is found by name in Panel2: "MI" plus the row number; its click hands the
        ' Tag to the row's detail dialog.
        Panel2.Controls("MI" & "1").Tag = DomesticServantPerquisiteDetails.PerquisiteDomesticServantUniqID(0)
        ' Only the three amount boxes are disabled for a computed row; NOP1, CheckBox1 and the MI1
        ' button stay as they were. A row whose flag is False is not enabled here, so its boxes
        ' keep whatever enabled state an earlier fill or other code left on them.
        If DomesticServantPerquisiteDetails.MonthlyIsPerquisiteComputed(0) = True Then
            EnableDisableControl(txtSalary1, "Disabled")
            EnableDisableControl(txtAmoRec1, "Disabled")
            EnableDisableControl(txtTP1, "Disabled")
        End If
        ' Row 2 reads index 1. The same offset of one holds for every row, so row n reads index n
        ' - 1.
        txtSalary2.Text = DomesticServantPerquisiteDetails.MonthlySalaryToServant(1)
        NOP2.Text = DomesticServantPerquisiteDetails.MonthlyPerquisiteName(1)
        txtAmoRec2.Text = DomesticServantPerquisiteDetails.MonthlyAmountRecovered(1)
        txtTP2.Text = DomesticServantPerquisiteDetails.MonthlyTaxablePerquisite(1)
        CheckBox2.Tag = DomesticServantPerquisiteDetails.PerquisiteDomesticServantUniqID(1)
        Panel2.Controls("MI" & "2").Tag = DomesticServantPerquisiteDetails.PerquisiteDomesticServantUniqID(1)
        If DomesticServantPerquisiteDetails.MonthlyIsPerquisiteComputed(1) = True Then
            EnableDisableControl(txtSalary2, "Disabled")
            EnableDisableControl(txtAmoRec2, "Disabled")
            EnableDisableControl(txtTP2, "Disabled")
        End If
        ' Row 3, index 2. The Text assignments take whatever the accessors return, so a blank or
        ' zero entry in the record shows up that way in the box; nothing here checks the values.
        txtSalary3.Text = DomesticServantPerquisiteDetails.MonthlySalaryToServant(2)
        NOP3.Text = DomesticServantPerquisiteDetails.MonthlyPerquisiteName(2)
        txtAmoRec3.Text = DomesticServantPerquisiteDetails.MonthlyAmountRecovered(2)
        txtTP3.Text = DomesticServantPerquisiteDetails.MonthlyTaxablePerquisite(2)
        CheckBox3.Tag = DomesticServantPerquisiteDetails.PerquisiteDomesticServantUniqID(2)
        Panel2.Controls("MI" & "3").Tag = DomesticServantPerquisiteDetails.PerquisiteDomesticServantUniqID(2)
        If DomesticServantPerquisiteDetails.MonthlyIsPerquisiteComputed(2) = True Then
            EnableDisableControl(txtSalary3, "Disabled")
            EnableDisableControl(txtAmoRec3, "Disabled")
            EnableDisableControl(txtTP3, "Disabled")
        End If
        ' Row 4, index 3. The perquisite name goes to NOP4, which is never passed to
        ' EnableDisableControl here, even when the row is computed.
        txtSalary4.Text = DomesticServantPerquisiteDetails.MonthlySalaryToServant(3)
        NOP4.Text = DomesticServantPerquisiteDetails.MonthlyPerquisiteName(3)
        txtAmoRec4.Text = DomesticServantPerquisiteDetails.MonthlyAmountRecovered(3)
        txtTP4.Text = DomesticServantPerquisiteDetails.MonthlyTaxablePerquisite(3)
        CheckBox4.Tag = DomesticServantPerquisiteDetails.PerquisiteDomesticServantUniqID(3)
        Panel2.Controls("MI" & "4").Tag = DomesticServantPerquisiteDetails.PerquisiteDomesticServantUniqID(3)
        If DomesticServantPerquisiteDetails.MonthlyIsPerquisiteComputed(3) = True Then
            EnableDisableControl(txtSalary4, "Disabled")
            EnableDisableControl(txtAmoRec4, "Disabled")
            EnableDisableControl(txtTP4, "Disabled")
        End If
        ' Row 5, index 4. CheckBox5 and MI5 receive the same ID, so both controls in a row point
        ' at one record.
        txtSalary5.Text = DomesticServantPerquisiteDetails.MonthlySalaryToServant(4)
        NOP5.Text = DomesticServantPerquisiteDetails.MonthlyPerquisiteName(4)
        txtAmoRec5.Text = DomesticServantPerquisiteDetails.MonthlyAmountRecovered(4)
        txtTP5.Text = DomesticServantPerquisiteDetails.MonthlyTaxablePerquisite(4)
        CheckBox5.Tag = DomesticServantPerquisiteDetails.PerquisiteDomesticServantUniqID(4)
        ' The MI key is built from two string literals; for row 5 it is "MI5". For a name missing
        ' from Panel2.Controls, the string indexer returns Nothing and setting Tag on it would
        ' throw, so each of MI1 to MI24 must sit directly in Panel2.
        Panel2.Controls("MI" & "5").Tag = DomesticServantPerquisiteDetails.PerquisiteDomesticServantUniqID(4)
        If DomesticServantPerquisiteDetails.MonthlyIsPerquisiteComputed(4) = True Then
            EnableDisableControl(txtSalary5, "Disabled")
            EnableDisableControl(txtAmoRec5, "Disabled")
            EnableDisableControl(txtTP5, "Disabled")
        End If
        ' Row 6, index 5. Rows are independent: a computed flag on one row disables only that
        ' row's boxes, never a neighbour's.
        txtSalary6.Text = DomesticServantPerquisiteDetails.MonthlySalaryToServant(5)
        NOP6.Text = DomesticServantPerquisiteDetails.MonthlyPerquisiteName(5)
        txtAmoRec6.Text = DomesticServantPerquisiteDetails.MonthlyAmountRecovered(5)
        txtTP6.Text = DomesticServantPerquisiteDetails.MonthlyTaxablePerquisite(5)
        CheckBox6.Tag = DomesticServantPerquisiteDetails.PerquisiteDomesticServantUniqID(5)
        Panel2.Controls("MI" & "6").Tag = DomesticServantPerquisiteDetails.PerquisiteDomesticServantUniqID(5)
        If DomesticServantPerquisiteDetails.MonthlyIsPerquisiteComputed(5) = True Then
            EnableDisableControl(txtSalary6, "Disabled")
            EnableDisableControl(txtAmoRec6, "Disabled")
            EnableDisableControl(txtTP6, "Disabled")
        End If
        ' Row 7, index 6. The fields are filled even when the row is about to be disabled, so a
        ' computed row still shows its stored amounts before its boxes are passed to
        ' EnableDisableControl.
        txtSalary7.Text = DomesticServantPerquisiteDetails.MonthlySalaryToServant(6)
        NOP7.Text = DomesticServantPerquisiteDetails.MonthlyPerquisiteName(6)
        txtAmoRec7.Text = DomesticServantPerquisiteDetails.MonthlyAmountRecovered(6)
        txtTP7.Text = DomesticServantPerquisiteDetails.MonthlyTaxablePerquisite(6)
        CheckBox7.Tag = DomesticServantPerquisiteDetails.PerquisiteDomesticServantUniqID(6)
        Panel2.Controls("MI" & "7").Tag = DomesticServantPerquisiteDetails.PerquisiteDomesticServantUniqID(6)
        If DomesticServantPerquisiteDetails.MonthlyIsPerquisiteComputed(6) = True Then
            EnableDisableControl(txtSalary7, "Disabled")
            EnableDisableControl(txtAmoRec7, "Disabled")
            EnableDisableControl(txtTP7, "Disabled")
        End If
        ' Row 8, index 7. Only MonthlyIsPerquisiteComputed decides the disabling; the amounts
        ' themselves, even zero, play no part.
        txtSalary8.Text = DomesticServantPerquisiteDetails.MonthlySalaryToServant(7)
        NOP8.Text = DomesticServantPerquisiteDetails.MonthlyPerquisiteName(7)
        txtAmoRec8.Text = DomesticServantPerquisiteDetails.MonthlyAmountRecovered(7)
        txtTP8.Text = DomesticServantPerquisiteDetails.MonthlyTaxablePerquisite(7)
        CheckBox8.Tag = DomesticServantPerquisiteDetails.PerquisiteDomesticServantUniqID(7)
        Panel2.Controls("MI" & "8").Tag = DomesticServantPerquisiteDetails.PerquisiteDomesticServantUniqID(7)
        If DomesticServantPerquisiteDetails.MonthlyIsPerquisiteComputed(7) = True Then
            EnableDisableControl(txtSalary8, "Disabled")
            EnableDisableControl(txtAmoRec8, "Disabled")
            EnableDisableControl(txtTP8, "Disabled")
        End If
        ' Row 9, index 8. The string "Disabled" is the only state this method ever passes to
        ' EnableDisableControl.
        txtSalary9.Text = DomesticServantPerquisiteDetails.MonthlySalaryToServant(8)
        NOP9.Text = DomesticServantPerquisiteDetails.MonthlyPerquisiteName(8)
        txtAmoRec9.Text = DomesticServantPerquisiteDetails.MonthlyAmountRecovered(8)
        txtTP9.Text = DomesticServantPerquisiteDetails.MonthlyTaxablePerquisite(8)
        CheckBox9.Tag = DomesticServantPerquisiteDetails.PerquisiteDomesticServantUniqID(8)
        Panel2.Controls("MI" & "9").Tag = DomesticServantPerquisiteDetails.PerquisiteDomesticServantUniqID(8)
        If DomesticServantPerquisiteDetails.MonthlyIsPerquisiteComputed(8) = True Then
            EnableDisableControl(txtSalary9, "Disabled")
            EnableDisableControl(txtAmoRec9, "Disabled")
            EnableDisableControl(txtTP9, "Disabled")
        End If
        ' Row 10, index 9, is the first row with a two-digit suffix. The MI key becomes "MI10",
        ' and the controls are txtSalary10, NOP10, txtAmoRec10 and txtTP10.
        txtSalary10.Text = DomesticServantPerquisiteDetails.MonthlySalaryToServant(9)
        NOP10.Text = DomesticServantPerquisiteDetails.MonthlyPerquisiteName(9)
        txtAmoRec10.Text = DomesticServantPerquisiteDetails.MonthlyAmountRecovered(9)
        txtTP10.Text = DomesticServantPerquisiteDetails.MonthlyTaxablePerquisite(9)
        CheckBox10.Tag = DomesticServantPerquisiteDetails.PerquisiteDomesticServantUniqID(9)
        Panel2.Controls("MI" & "10").Tag = DomesticServantPerquisiteDetails.PerquisiteDomesticServantUniqID(9)
        If DomesticServantPerquisiteDetails.MonthlyIsPerquisiteComputed(9) = True Then
            EnableDisableControl(txtSalary10, "Disabled")
            EnableDisableControl(txtAmoRec10, "Disabled")
            EnableDisableControl(txtTP10, "Disabled")
        End If
        ' Row 11, index 10. The MI button is reached through Panel2.Controls by name, while the
        ' other controls use their form fields directly; both must name controls in the same row.
        txtSalary11.Text = DomesticServantPerquisiteDetails.MonthlySalaryToServant(10)
        NOP11.Text = DomesticServantPerquisiteDetails.MonthlyPerquisiteName(10)
        txtAmoRec11.Text = DomesticServantPerquisiteDetails.MonthlyAmountRecovered(10)
        txtTP11.Text = DomesticServantPerquisiteDetails.MonthlyTaxablePerquisite(10)
        CheckBox11.Tag = DomesticServantPerquisiteDetails.PerquisiteDomesticServantUniqID(10)
        Panel2.Controls("MI" & "11").Tag = DomesticServantPerquisiteDetails.PerquisiteDomesticServantUniqID(10)
        If DomesticServantPerquisiteDetails.MonthlyIsPerquisiteComputed(10) = True Then
            EnableDisableControl(txtSalary11, "Disabled")
            EnableDisableControl(txtAmoRec11, "Disabled")
            EnableDisableControl(txtTP11, "Disabled")
        End If
        ' Row 12, index 11, is the halfway point: rows 1 to 12 use indexes 0 to 11, and rows 13 to
        ' 24 use 12 to 23.
        txtSalary12.Text = DomesticServantPerquisiteDetails.MonthlySalaryToServant(11)
        NOP12.Text = DomesticServantPerquisiteDetails.MonthlyPerquisiteName(11)
        txtAmoRec12.Text = DomesticServantPerquisiteDetails.MonthlyAmountRecovered(11)
        txtTP12.Text = DomesticServantPerquisiteDetails.MonthlyTaxablePerquisite(11)
        CheckBox12.Tag = DomesticServantPerquisiteDetails.PerquisiteDomesticServantUniqID(11)
        Panel2.Controls("MI" & "12").Tag = DomesticServantPerquisiteDetails.PerquisiteDomesticServantUniqID(11)
        If DomesticServantPerquisiteDetails.MonthlyIsPerquisiteComputed(11) = True Then
            EnableDisableControl(txtSalary12, "Disabled")
            EnableDisableControl(txtAmoRec12, "Disabled")
            EnableDisableControl(txtTP12, "Disabled")
        End If
        ' Row 13, index 12. Worked case: if entry 12 is flagged computed, txtSalary13, txtAmoRec13
        ' and txtTP13 are disabled, while NOP13, CheckBox13 and MI13 are left alone.
        txtSalary13.Text = DomesticServantPerquisiteDetails.MonthlySalaryToServant(12)
        NOP13.Text = DomesticServantPerquisiteDetails.MonthlyPerquisiteName(12)
        txtAmoRec13.Text = DomesticServantPerquisiteDetails.MonthlyAmountRecovered(12)
        txtTP13.Text = DomesticServantPerquisiteDetails.MonthlyTaxablePerquisite(12)
        CheckBox13.Tag = DomesticServantPerquisiteDetails.PerquisiteDomesticServantUniqID(12)
        Panel2.Controls("MI" & "13").Tag = DomesticServantPerquisiteDetails.PerquisiteDomesticServantUniqID(12)
        If DomesticServantPerquisiteDetails.MonthlyIsPerquisiteComputed(12) = True Then
            EnableDisableControl(txtSalary13, "Disabled")
            EnableDisableControl(txtAmoRec13, "Disabled")
            EnableDisableControl(txtTP13, "Disabled")
        End If
        ' Row 14, index 13. Nothing loops over a row count, so adding or removing a row means a
        ' new block here with matching control names and index, plus the matching controls in
        ' Panel2.
        txtSalary14.Text = DomesticServantPerquisiteDetails.MonthlySalaryToServant(13)
        NOP14.Text = DomesticServantPerquisiteDetails.MonthlyPerquisiteName(13)
        txtAmoRec14.Text = DomesticServantPerquisiteDetails.MonthlyAmountRecovered(13)
        txtTP14.Text = DomesticServantPerquisiteDetails.MonthlyTaxablePerquisite(13)
        CheckBox14.Tag = DomesticServantPerquisiteDetails.PerquisiteDomesticServantUniqID(13)
        Panel2.Controls("MI" & "14").Tag = DomesticServantPerquisiteDetails.PerquisiteDomesticServantUniqID(13)
        If DomesticServantPerquisiteDetails.MonthlyIsPerquisiteComputed(13) = True Then
            EnableDisableControl(txtSalary14, "Disabled")
            EnableDisableControl(txtAmoRec14, "Disabled")
            EnableDisableControl(txtTP14, "Disabled")
        End If
        ' Row 15, index 14. Tags are replaced on each fill, so an ID left from a previous record
        ' does not survive in this row's check box or MI button.
        txtSalary15.Text = DomesticServantPerquisiteDetails.MonthlySalaryToServant(14)
        NOP15.Text = DomesticServantPerquisiteDetails.MonthlyPerquisiteName(14)
        txtAmoRec15.Text = DomesticServantPerquisiteDetails.MonthlyAmountRecovered(14)
        txtTP15.Text = DomesticServantPerquisiteDetails.MonthlyTaxablePerquisite(14)
        CheckBox15.Tag = DomesticServantPerquisiteDetails.PerquisiteDomesticServantUniqID(14)
        Panel2.Controls("MI" & "15").Tag = DomesticServantPerquisiteDetails.PerquisiteDomesticServantUniqID(14)
        If DomesticServantPerquisiteDetails.MonthlyIsPerquisiteComputed(14) = True Then
            EnableDisableControl(txtSalary15, "Disabled")
            EnableDisableControl(txtAmoRec15, "Disabled")
            EnableDisableControl(txtTP15, "Disabled")
        End If
        ' Row 16, index 15. The text and the Tags stay matched only by keeping the index in step
        ' in every line. A wrong index would show one entry's amounts next to another entry's ID.
        txtSalary16.Text = DomesticServantPerquisiteDetails.MonthlySalaryToServant(15)
        NOP16.Text = DomesticServantPerquisiteDetails.MonthlyPerquisiteName(15)
        txtAmoRec16.Text = DomesticServantPerquisiteDetails.MonthlyAmountRecovered(15)
        txtTP16.Text = DomesticServantPerquisiteDetails.MonthlyTaxablePerquisite(15)
        CheckBox16.Tag = DomesticServantPerquisiteDetails.PerquisiteDomesticServantUniqID(15)
        Panel2.Controls("MI" & "16").Tag = DomesticServantPerquisiteDetails.PerquisiteDomesticServantUniqID(15)
        If DomesticServantPerquisiteDetails.MonthlyIsPerquisiteComputed(15) = True Then
            EnableDisableControl(txtSalary16, "Disabled")
            EnableDisableControl(txtAmoRec16, "Disabled")
            EnableDisableControl(txtTP16, "Disabled")
        End If
        ' Row 17, index 16. The text boxes were cleared at the top only if they were visible, but
        ' each one is overwritten here anyway, so no earlier amounts remain in the 24 rows.
        txtSalary17.Text = DomesticServantPerquisiteDetails.MonthlySalaryToServant(16)
        NOP17.Text = DomesticServantPerquisiteDetails.MonthlyPerquisiteName(16)
        txtAmoRec17.Text = DomesticServantPerquisiteDetails.MonthlyAmountRecovered(16)
        txtTP17.Text = DomesticServantPerquisiteDetails.MonthlyTaxablePerquisite(16)
        CheckBox17.Tag = DomesticServantPerquisiteDetails.PerquisiteDomesticServantUniqID(16)
        Panel2.Controls("MI" & "17").Tag = DomesticServantPerquisiteDetails.PerquisiteDomesticServantUniqID(16)
        If DomesticServantPerquisiteDetails.MonthlyIsPerquisiteComputed(16) = True Then
            EnableDisableControl(txtSalary17, "Disabled")
            EnableDisableControl(txtAmoRec17, "Disabled")
            EnableDisableControl(txtTP17, "Disabled")
        End If
        ' Row 18, index 17. Each accessor is read with the same index argument, so the salary,
        ' name, recovered amount, taxable amount, ID and flag all come from entry 17 of their
        ' lists.
        txtSalary18.Text = DomesticServantPerquisiteDetails.MonthlySalaryToServant(17)
        NOP18.Text = DomesticServantPerquisiteDetails.MonthlyPerquisiteName(17)
        txtAmoRec18.Text = DomesticServantPerquisiteDetails.MonthlyAmountRecovered(17)
        txtTP18.Text = DomesticServantPerquisiteDetails.MonthlyTaxablePerquisite(17)
        CheckBox18.Tag = DomesticServantPerquisiteDetails.PerquisiteDomesticServantUniqID(17)
        Panel2.Controls("MI" & "18").Tag = DomesticServantPerquisiteDetails.PerquisiteDomesticServantUniqID(17)
        If DomesticServantPerquisiteDetails.MonthlyIsPerquisiteComputed(17) = True Then
            EnableDisableControl(txtSalary18, "Disabled")
            EnableDisableControl(txtAmoRec18, "Disabled")
            EnableDisableControl(txtTP18, "Disabled")
        End If
        ' Row 19, index 18. EnableDisableControl is called once per box, three calls per computed
        ' row, so a fully computed grid makes 72 calls.
        txtSalary19.Text = DomesticServantPerquisiteDetails.MonthlySalaryToServant(18)
        NOP19.Text = DomesticServantPerquisiteDetails.MonthlyPerquisiteName(18)
        txtAmoRec19.Text = DomesticServantPerquisiteDetails.MonthlyAmountRecovered(18)
        txtTP19.Text = DomesticServantPerquisiteDetails.MonthlyTaxablePerquisite(18)
        CheckBox19.Tag = DomesticServantPerquisiteDetails.PerquisiteDomesticServantUniqID(18)
        Panel2.Controls("MI" & "19").Tag = DomesticServantPerquisiteDetails.PerquisiteDomesticServantUniqID(18)
        If DomesticServantPerquisiteDetails.MonthlyIsPerquisiteComputed(18) = True Then
            EnableDisableControl(txtSalary19, "Disabled")
            EnableDisableControl(txtAmoRec19, "Disabled")
            EnableDisableControl(txtTP19, "Disabled")
        End If
        ' Row 20, index 19. Every row writes four Text values and two Tags, so a full fill sets 96
        ' Text properties and 48 Tags.
        txtSalary20.Text = DomesticServantPerquisiteDetails.MonthlySalaryToServant(19)
        NOP20.Text = DomesticServantPerquisiteDetails.MonthlyPerquisiteName(19)
        txtAmoRec20.Text = DomesticServantPerquisiteDetails.MonthlyAmountRecovered(19)
        txtTP20.Text = DomesticServantPerquisiteDetails.MonthlyTaxablePerquisite(19)
        CheckBox20.Tag = DomesticServantPerquisiteDetails.PerquisiteDomesticServantUniqID(19)
        Panel2.Controls("MI" & "20").Tag = DomesticServantPerquisiteDetails.PerquisiteDomesticServantUniqID(19)
        If DomesticServantPerquisiteDetails.MonthlyIsPerquisiteComputed(19) = True Then
            EnableDisableControl(txtSalary20, "Disabled")
            EnableDisableControl(txtAmoRec20, "Disabled")
            EnableDisableControl(txtTP20, "Disabled")
        End If
        ' Row 21, index 20. Nothing here stops at an entry that holds no record; the block runs
        ' for every row whether or not data exists at that index.
        txtSalary21.Text = DomesticServantPerquisiteDetails.MonthlySalaryToServant(20)
        NOP21.Text = DomesticServantPerquisiteDetails.MonthlyPerquisiteName(20)
        txtAmoRec21.Text = DomesticServantPerquisiteDetails.MonthlyAmountRecovered(20)
        txtTP21.Text = DomesticServantPerquisiteDetails.MonthlyTaxablePerquisite(20)
        CheckBox21.Tag = DomesticServantPerquisiteDetails.PerquisiteDomesticServantUniqID(20)
        Panel2.Controls("MI" & "21").Tag = DomesticServantPerquisiteDetails.PerquisiteDomesticServantUniqID(20)
        If DomesticServantPerquisiteDetails.MonthlyIsPerquisiteComputed(20) = True Then
            EnableDisableControl(txtSalary21, "Disabled")
            EnableDisableControl(txtAmoRec21, "Disabled")
            EnableDisableControl(txtTP21, "Disabled")
        End If
        ' Row 22, index 21. The computed test uses the same index as the values, so the disabled
        ' boxes are the ones just filled from that entry.
        txtSalary22.Text = DomesticServantPerquisiteDetails.MonthlySalaryToServant(21)
        NOP22.Text = DomesticServantPerquisiteDetails.MonthlyPerquisiteName(21)
        txtAmoRec22.Text = DomesticServantPerquisiteDetails.MonthlyAmountRecovered(21)
        txtTP22.Text = DomesticServantPerquisiteDetails.MonthlyTaxablePerquisite(21)
        CheckBox22.Tag = DomesticServantPerquisiteDetails.PerquisiteDomesticServantUniqID(21)
        Panel2.Controls("MI" & "22").Tag = DomesticServantPerquisiteDetails.PerquisiteDomesticServantUniqID(21)
        If DomesticServantPerquisiteDetails.MonthlyIsPerquisiteComputed(21) = True Then
            EnableDisableControl(txtSalary22, "Disabled")
            EnableDisableControl(txtAmoRec22, "Disabled")
            EnableDisableControl(txtTP22, "Disabled")
        End If
        ' Row 23, index 22. Each row has its own copy of the If block, so changing the disabling
        ' rule means editing all 24 blocks.
        txtSalary23.Text = DomesticServantPerquisiteDetails.MonthlySalaryToServant(22)
        NOP23.Text = DomesticServantPerquisiteDetails.MonthlyPerquisiteName(22)
        txtAmoRec23.Text = DomesticServantPerquisiteDetails.MonthlyAmountRecovered(22)
        txtTP23.Text = DomesticServantPerquisiteDetails.MonthlyTaxablePerquisite(22)
        CheckBox23.Tag = DomesticServantPerquisiteDetails.PerquisiteDomesticServantUniqID(22)
        Panel2.Controls("MI" & "23").Tag = DomesticServantPerquisiteDetails.PerquisiteDomesticServantUniqID(22)
        If DomesticServantPerquisiteDetails.MonthlyIsPerquisiteComputed(22) = True Then
            EnableDisableControl(txtSalary23, "Disabled")
            EnableDisableControl(txtAmoRec23, "Disabled")
            EnableDisableControl(txtTP23, "Disabled")
        End If
        ' Row 24, index 23, is the last entry read. The record lists are used from 0 to 23, and
        ' anything beyond that is not shown by this method.
        txtSalary24.Text = DomesticServantPerquisiteDetails.MonthlySalaryToServant(23)
        NOP24.Text = DomesticServantPerquisiteDetails.MonthlyPerquisiteName(23)
        txtAmoRec24.Text = DomesticServantPerquisiteDetails.MonthlyAmountRecovered(23)
        txtTP24.Text = DomesticServantPerquisiteDetails.MonthlyTaxablePerquisite(23)
        CheckBox24.Tag = DomesticServantPerquisiteDetails.PerquisiteDomesticServantUniqID(23)
        Panel2.Controls("MI" & "24").Tag = DomesticServantPerquisiteDetails.PerquisiteDomesticServantUniqID(23)
        If DomesticServantPerquisiteDetails.MonthlyIsPerquisiteComputed(23) = True Then
            EnableDisableControl(txtSalary24, "Disabled")
            EnableDisableControl(txtAmoRec24, "Disabled")
            EnableDisableControl(txtTP24, "Disabled")
        End If
        ' Runs only after all 24 rows are written, so anything it reads from the row controls sees
        ' the newly loaded values rather than the blanks left by the reset.
        DomesticServantSumFunc()
        ' Called last, once the reset, the 24 row fills and the sum call are done. The Panel2
        ' controls are still hidden when it starts, since this method sets none of them visible.
        NumberOfPanelsLoader()
    End Sub

#End Region
End Class

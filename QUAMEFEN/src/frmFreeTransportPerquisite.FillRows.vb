' Loads one set of saved free-transport entries into a form that has 24 fixed rows of controls,
' then hands off to two form-level routines. FreeTransportFill first replaces the form's
' FreeTransportPerquisiteDetails field. It then walks the rows in order from 1 to 24. Each row
' reads the same position from several parallel collections on that object: amounts, name,
' rail/air flag, ID and computed flag. A row's text boxes, check box and tags are all written
' before its lock check runs. The details field has to be set before any row is read, and
' DomesticServantSumFunc and NumberOfPanelsLoader are called only after the last row.
Imports DataAccessLayer
Imports GenricClass
Imports TelerikData
Imports Telerik.WinControls.Data.DataFilter
Imports Telerik.WinControls.UI

Partial Public Class frmFreeTransportPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Copies up to 24 saved monthly free-transport entries into the fixed rows of the form, one
    ''' row per index. It locks the rows already marked as computed and then refreshes totals and
    ''' panels. Text already in each filled box is overwritten.
    ''' </summary>
    Public Sub FreeTransportFill()

        ' A new details object is built on every call and replaces the one the form held, so later
        ' reads of FreeTransportPerquisiteDetails see this load. ParentRefID and the current user
        ' ID select the saved entries, and the third argument is passed as False.
        FreeTransportPerquisiteDetails = New DataAccessLayer.ClsClientFreeTransportPerquisiteDetails2021(ParentRefID, My.Settings.gCurrentUserID, False)
        ' Index 0 of each collection belongs to the row whose controls end in 1. The amount spent
        ' by the employer goes into txtSalary1.
        txtSalary1.Text = FreeTransportPerquisiteDetails.MonthlyAmountSpentByEmployer(0)
        ' Every Text assignment in this method takes the collection item directly, with no format
        ' string. When an item is not already a String, Visual Basic converts it on assignment. A
        ' number therefore appears in whatever form that implicit conversion gives for the current
        ' culture, not in a fixed money format.
        NOP1.Text = FreeTransportPerquisiteDetails.MonthlyPerquisiteName(0)
        ' Any nonzero stored value checks the box and only 0 leaves it clear. A stored 1 and a
        ' stored -1 both show as checked.
        ChkIsRailAir1.Checked = If(FreeTransportPerquisiteDetails.IsRailwayAirlineEmployer(0) = 0, False, True)
        ' The recovered amount is not checked against the amount spent here. A recovered amount
        ' larger than the spent amount loads unchanged.
        txtAmoRec1.Text = FreeTransportPerquisiteDetails.MonthlyAmountRecovered(0)
        ' The taxable value is shown as stored. This method does not derive it from the spent and
        ' recovered amounts, so the three boxes show whatever the saved row holds even if they do
        ' not agree.
        txtTP1.Text = FreeTransportPerquisiteDetails.MonthlyPerquisiteValue(0)
        ' The row's unique ID goes into the Tag of both CheckBox1 and MI1. The code keeps the two
        ' tags identical in all 24 rows, so a change to how the ID is stored has to touch both
        ' lines in every block.
        CheckBox1.Tag = FreeTransportPerquisiteDetails.PerquisiteFreeTransportUniqID(0)
        ' Tag is typed Object, so the ID keeps the item's own type and is not turned into text.
        ' Code that reads either tag back has to convert from that same type before comparing it
        ' with anything else.
        MI1.Tag = FreeTransportPerquisiteDetails.PerquisiteFreeTransportUniqID(0)

        ' A computed row locks its spent, recovered and taxable-value boxes and its rail/air box.
        ' Its name box and both tags are still filled and left as they are. Nothing in this method
        ' enables a control, so a row that is not computed keeps whatever enabled state it already
        ' had.
        If FreeTransportPerquisiteDetails.MonthlyIsPerquisiteComputed(0) = True Then
            ' Every lock call in this method passes the same literal "Disabled" as its second
            ' argument, 72 calls over the 24 rows. A change to that argument has to be repeated in
            ' each call.
            EnableDisableControl(txtSalary1, "Disabled")
            ' The recovered-amount box is locked under the same flag as the spent-amount box, so
            ' on a computed row both amount boxes change state together.
            EnableDisableControl(txtAmoRec1, "Disabled")
            ' The lock check runs after every value of the row has been written, so each disabled
            ' box still shows the amount just loaded for it. The lock changes whether the control
            ' can be used and leaves the text it already holds in place.
            EnableDisableControl(txtTP1, "Disabled")
            ' The rail/air box is locked through its Enabled property instead of through
            ' EnableDisableControl. Only the three text boxes get the helper's treatment.
            ChkIsRailAir1.Enabled = False
        End If

        ' Rows 2 to 24 repeat row 1's steps, and the controls ending in n read index n - 1. A
        ' change to what one row loads or locks has to be made in all 24 blocks.
        txtSalary2.Text = FreeTransportPerquisiteDetails.MonthlyAmountSpentByEmployer(1)
        ' In row 2 every control reads index 1, and so do both tags. A block whose index and
        ' control suffix disagreed would show one saved entry in another row's controls without
        ' raising any error. Check the suffix-minus-one pairing whenever a block is copied or
        ' edited.
        NOP2.Text = FreeTransportPerquisiteDetails.MonthlyPerquisiteName(1)
        ' If a handler is attached to this box's change event, it runs when Checked actually
        ' changes here. That happens partway through the load, while the rows further down still
        ' hold their earlier contents.
        ChkIsRailAir2.Checked = If(FreeTransportPerquisiteDetails.IsRailwayAirlineEmployer(1) = 0, False, True)
        txtAmoRec2.Text = FreeTransportPerquisiteDetails.MonthlyAmountRecovered(1)
        txtTP2.Text = FreeTransportPerquisiteDetails.MonthlyPerquisiteValue(1)
        CheckBox2.Tag = FreeTransportPerquisiteDetails.PerquisiteFreeTransportUniqID(1)
        MI2.Tag = FreeTransportPerquisiteDetails.PerquisiteFreeTransportUniqID(1)

        If FreeTransportPerquisiteDetails.MonthlyIsPerquisiteComputed(1) = True Then
            EnableDisableControl(txtSalary2, "Disabled")
            EnableDisableControl(txtAmoRec2, "Disabled")
            EnableDisableControl(txtTP2, "Disabled")
            ChkIsRailAir2.Enabled = False
        End If

        ' Worked case for row 3: index 2 holds a spent amount of 1200, a recovered amount of 200,
        ' a taxable value of 1000 and a computed flag of True. The row shows 1200, 200 and 1000 in
        ' three boxes that the check below then disables. NOP3 gets its name and keeps its
        ' previous enabled state.
        txtSalary3.Text = FreeTransportPerquisiteDetails.MonthlyAmountSpentByEmployer(2)
        NOP3.Text = FreeTransportPerquisiteDetails.MonthlyPerquisiteName(2)
        ChkIsRailAir3.Checked = If(FreeTransportPerquisiteDetails.IsRailwayAirlineEmployer(2) = 0, False, True)
        txtAmoRec3.Text = FreeTransportPerquisiteDetails.MonthlyAmountRecovered(2)
        txtTP3.Text = FreeTransportPerquisiteDetails.MonthlyPerquisiteValue(2)
        CheckBox3.Tag = FreeTransportPerquisiteDetails.PerquisiteFreeTransportUniqID(2)
        ' Each of the two tags reads the ID collection separately. The collection is therefore
        ' looked up twice per row and 48 times per load.
        MI3.Tag = FreeTransportPerquisiteDetails.PerquisiteFreeTransportUniqID(2)

        ' The lock is all or nothing for a row. The three boxes and the rail/air box are disabled
        ' together under one flag, and no path disables only some of them.
        If FreeTransportPerquisiteDetails.MonthlyIsPerquisiteComputed(2) = True Then
            EnableDisableControl(txtSalary3, "Disabled")
            EnableDisableControl(txtAmoRec3, "Disabled")
            EnableDisableControl(txtTP3, "Disabled")
            ChkIsRailAir3.Enabled = False
        End If

        ' If a handler is attached to the change event of these text boxes, it can run during this
        ' assignment. That is before the routine at the end of the method has been called, so such
        ' a handler cannot rely on totals that already reflect the new load.
        txtSalary4.Text = FreeTransportPerquisiteDetails.MonthlyAmountSpentByEmployer(3)
        NOP4.Text = FreeTransportPerquisiteDetails.MonthlyPerquisiteName(3)
        ChkIsRailAir4.Checked = If(FreeTransportPerquisiteDetails.IsRailwayAirlineEmployer(3) = 0, False, True)
        txtAmoRec4.Text = FreeTransportPerquisiteDetails.MonthlyAmountRecovered(3)
        txtTP4.Text = FreeTransportPerquisiteDetails.MonthlyPerquisiteValue(3)
        CheckBox4.Tag = FreeTransportPerquisiteDetails.PerquisiteFreeTransportUniqID(3)
        MI4.Tag = FreeTransportPerquisiteDetails.PerquisiteFreeTransportUniqID(3)

        If FreeTransportPerquisiteDetails.MonthlyIsPerquisiteComputed(3) = True Then
            EnableDisableControl(txtSalary4, "Disabled")
            EnableDisableControl(txtAmoRec4, "Disabled")
            EnableDisableControl(txtTP4, "Disabled")
            ' A disabled check box still displays its Checked state, so the rail/air value set
            ' earlier in this block stays visible on a computed row. Only the user's ability to
            ' toggle it is removed.
            ChkIsRailAir4.Enabled = False
        End If

        ' Each row makes eight indexed reads on the details object: spent, name, rail/air,
        ' recovered, taxable value, the ID twice and the computed flag. That is 192 reads over the
        ' whole load, each one going through FreeTransportPerquisiteDetails rather than a local
        ' variable.
        txtSalary5.Text = FreeTransportPerquisiteDetails.MonthlyAmountSpentByEmployer(4)
        NOP5.Text = FreeTransportPerquisiteDetails.MonthlyPerquisiteName(4)
        ChkIsRailAir5.Checked = If(FreeTransportPerquisiteDetails.IsRailwayAirlineEmployer(4) = 0, False, True)
        txtAmoRec5.Text = FreeTransportPerquisiteDetails.MonthlyAmountRecovered(4)
        txtTP5.Text = FreeTransportPerquisiteDetails.MonthlyPerquisiteValue(4)
        CheckBox5.Tag = FreeTransportPerquisiteDetails.PerquisiteFreeTransportUniqID(4)
        MI5.Tag = FreeTransportPerquisiteDetails.PerquisiteFreeTransportUniqID(4)

        If FreeTransportPerquisiteDetails.MonthlyIsPerquisiteComputed(4) = True Then
            EnableDisableControl(txtSalary5, "Disabled")
            EnableDisableControl(txtAmoRec5, "Disabled")
            EnableDisableControl(txtTP5, "Disabled")
            ChkIsRailAir5.Enabled = False
        End If

        ' Within this method no block reads a control or value written by another block, so the 24
        ' blocks are independent of each other. Their order could change without altering the
        ' loaded rows, as long as DomesticServantSumFunc and NumberOfPanelsLoader stay after the
        ' last one.
        txtSalary6.Text = FreeTransportPerquisiteDetails.MonthlyAmountSpentByEmployer(5)
        NOP6.Text = FreeTransportPerquisiteDetails.MonthlyPerquisiteName(5)
        ChkIsRailAir6.Checked = If(FreeTransportPerquisiteDetails.IsRailwayAirlineEmployer(5) = 0, False, True)
        txtAmoRec6.Text = FreeTransportPerquisiteDetails.MonthlyAmountRecovered(5)
        txtTP6.Text = FreeTransportPerquisiteDetails.MonthlyPerquisiteValue(5)
        CheckBox6.Tag = FreeTransportPerquisiteDetails.PerquisiteFreeTransportUniqID(5)
        MI6.Tag = FreeTransportPerquisiteDetails.PerquisiteFreeTransportUniqID(5)

        If FreeTransportPerquisiteDetails.MonthlyIsPerquisiteComputed(5) = True Then
            EnableDisableControl(txtSalary6, "Disabled")
            EnableDisableControl(txtAmoRec6, "Disabled")
            EnableDisableControl(txtTP6, "Disabled")
            ChkIsRailAir6.Enabled = False
        End If

        txtSalary7.Text = FreeTransportPerquisiteDetails.MonthlyAmountSpentByEmployer(6)
        NOP7.Text = FreeTransportPerquisiteDetails.MonthlyPerquisiteName(6)
        ChkIsRailAir7.Checked = If(FreeTransportPerquisiteDetails.IsRailwayAirlineEmployer(6) = 0, False, True)
        txtAmoRec7.Text = FreeTransportPerquisiteDetails.MonthlyAmountRecovered(6)
        txtTP7.Text = FreeTransportPerquisiteDetails.MonthlyPerquisiteValue(6)
        CheckBox7.Tag = FreeTransportPerquisiteDetails.PerquisiteFreeTransportUniqID(6)
        MI7.Tag = FreeTransportPerquisiteDetails.PerquisiteFreeTransportUniqID(6)

        If FreeTransportPerquisiteDetails.MonthlyIsPerquisiteComputed(6) = True Then
            EnableDisableControl(txtSalary7, "Disabled")
            EnableDisableControl(txtAmoRec7, "Disabled")
            EnableDisableControl(txtTP7, "Disabled")
            ChkIsRailAir7.Enabled = False
        End If

        txtSalary8.Text = FreeTransportPerquisiteDetails.MonthlyAmountSpentByEmployer(7)
        NOP8.Text = FreeTransportPerquisiteDetails.MonthlyPerquisiteName(7)
        ChkIsRailAir8.Checked = If(FreeTransportPerquisiteDetails.IsRailwayAirlineEmployer(7) = 0, False, True)
        txtAmoRec8.Text = FreeTransportPerquisiteDetails.MonthlyAmountRecovered(7)
        txtTP8.Text = FreeTransportPerquisiteDetails.MonthlyPerquisiteValue(7)
        CheckBox8.Tag = FreeTransportPerquisiteDetails.PerquisiteFreeTransportUniqID(7)
        MI8.Tag = FreeTransportPerquisiteDetails.PerquisiteFreeTransportUniqID(7)

        If FreeTransportPerquisiteDetails.MonthlyIsPerquisiteComputed(7) = True Then
            EnableDisableControl(txtSalary8, "Disabled")
            EnableDisableControl(txtAmoRec8, "Disabled")
            EnableDisableControl(txtTP8, "Disabled")
            ChkIsRailAir8.Enabled = False
        End If

        txtSalary9.Text = FreeTransportPerquisiteDetails.MonthlyAmountSpentByEmployer(8)
        NOP9.Text = FreeTransportPerquisiteDetails.MonthlyPerquisiteName(8)
        ChkIsRailAir9.Checked = If(FreeTransportPerquisiteDetails.IsRailwayAirlineEmployer(8) = 0, False, True)
        txtAmoRec9.Text = FreeTransportPerquisiteDetails.MonthlyAmountRecovered(8)
        txtTP9.Text = FreeTransportPerquisiteDetails.MonthlyPerquisiteValue(8)
        CheckBox9.Tag = FreeTransportPerquisiteDetails.PerquisiteFreeTransportUniqID(8)
        MI9.Tag = FreeTransportPerquisiteDetails.PerquisiteFreeTransportUniqID(8)

        If FreeTransportPerquisiteDetails.MonthlyIsPerquisiteComputed(8) = True Then
            EnableDisableControl(txtSalary9, "Disabled")
            EnableDisableControl(txtAmoRec9, "Disabled")
            EnableDisableControl(txtTP9, "Disabled")
            ChkIsRailAir9.Enabled = False
        End If


        ' From row 10 on, the suffixes have two digits, but the offset is unchanged: txtSalary10
        ' reads index 9 and txtSalary24 reads index 23.
        txtSalary10.Text = FreeTransportPerquisiteDetails.MonthlyAmountSpentByEmployer(9)
        NOP10.Text = FreeTransportPerquisiteDetails.MonthlyPerquisiteName(9)
        ChkIsRailAir10.Checked = If(FreeTransportPerquisiteDetails.IsRailwayAirlineEmployer(9) = 0, False, True)
        txtAmoRec10.Text = FreeTransportPerquisiteDetails.MonthlyAmountRecovered(9)
        txtTP10.Text = FreeTransportPerquisiteDetails.MonthlyPerquisiteValue(9)
        CheckBox10.Tag = FreeTransportPerquisiteDetails.PerquisiteFreeTransportUniqID(9)
        MI10.Tag = FreeTransportPerquisiteDetails.PerquisiteFreeTransportUniqID(9)

        ' Worked case for row 10: index 9 has a computed flag of False, and row 10 was enabled
        ' before the call. The row stays fully editable, with the index 9 amounts, name and
        ' rail/air state loaded into it.
        If FreeTransportPerquisiteDetails.MonthlyIsPerquisiteComputed(9) = True Then
            EnableDisableControl(txtSalary10, "Disabled")
            EnableDisableControl(txtAmoRec10, "Disabled")
            EnableDisableControl(txtTP10, "Disabled")
            ChkIsRailAir10.Enabled = False
        End If

        ' A read can fail partway, for example when a collection holds fewer entries than the
        ' index asked for. The exception then leaves this method at that point. Rows above it show
        ' the new values, the failing row may be half written, and rows below keep what they
        ' showed before. Neither closing routine runs.
        txtSalary11.Text = FreeTransportPerquisiteDetails.MonthlyAmountSpentByEmployer(10)
        NOP11.Text = FreeTransportPerquisiteDetails.MonthlyPerquisiteName(10)
        ChkIsRailAir11.Checked = If(FreeTransportPerquisiteDetails.IsRailwayAirlineEmployer(10) = 0, False, True)
        txtAmoRec11.Text = FreeTransportPerquisiteDetails.MonthlyAmountRecovered(10)
        txtTP11.Text = FreeTransportPerquisiteDetails.MonthlyPerquisiteValue(10)
        CheckBox11.Tag = FreeTransportPerquisiteDetails.PerquisiteFreeTransportUniqID(10)
        MI11.Tag = FreeTransportPerquisiteDetails.PerquisiteFreeTransportUniqID(10)

        If FreeTransportPerquisiteDetails.MonthlyIsPerquisiteComputed(10) = True Then
            EnableDisableControl(txtSalary11, "Disabled")
            EnableDisableControl(txtAmoRec11, "Disabled")
            EnableDisableControl(txtTP11, "Disabled")
            ChkIsRailAir11.Enabled = False
        End If

        txtSalary12.Text = FreeTransportPerquisiteDetails.MonthlyAmountSpentByEmployer(11)
        NOP12.Text = FreeTransportPerquisiteDetails.MonthlyPerquisiteName(11)
        ChkIsRailAir12.Checked = If(FreeTransportPerquisiteDetails.IsRailwayAirlineEmployer(11) = 0, False, True)
        txtAmoRec12.Text = FreeTransportPerquisiteDetails.MonthlyAmountRecovered(11)
        txtTP12.Text = FreeTransportPerquisiteDetails.MonthlyPerquisiteValue(11)
        CheckBox12.Tag = FreeTransportPerquisiteDetails.PerquisiteFreeTransportUniqID(11)
        MI12.Tag = FreeTransportPerquisiteDetails.PerquisiteFreeTransportUniqID(11)

        If FreeTransportPerquisiteDetails.MonthlyIsPerquisiteComputed(11) = True Then
            EnableDisableControl(txtSalary12, "Disabled")
            EnableDisableControl(txtAmoRec12, "Disabled")
            EnableDisableControl(txtTP12, "Disabled")
            ' Setting Enabled to False stops the user from toggling the box but does not stop code
            ' from setting Checked. A later call of this method therefore still refreshes the tick
            ' on a row that an earlier call locked.
            ChkIsRailAir12.Enabled = False
        End If

        txtSalary13.Text = FreeTransportPerquisiteDetails.MonthlyAmountSpentByEmployer(12)
        NOP13.Text = FreeTransportPerquisiteDetails.MonthlyPerquisiteName(12)
        ChkIsRailAir13.Checked = If(FreeTransportPerquisiteDetails.IsRailwayAirlineEmployer(12) = 0, False, True)
        txtAmoRec13.Text = FreeTransportPerquisiteDetails.MonthlyAmountRecovered(12)
        txtTP13.Text = FreeTransportPerquisiteDetails.MonthlyPerquisiteValue(12)
        CheckBox13.Tag = FreeTransportPerquisiteDetails.PerquisiteFreeTransportUniqID(12)
        MI13.Tag = FreeTransportPerquisiteDetails.PerquisiteFreeTransportUniqID(12)

        If FreeTransportPerquisiteDetails.MonthlyIsPerquisiteComputed(12) = True Then
            EnableDisableControl(txtSalary13, "Disabled")
            EnableDisableControl(txtAmoRec13, "Disabled")
            EnableDisableControl(txtTP13, "Disabled")
            ChkIsRailAir13.Enabled = False
        End If

        ' Worked case for row 14: index 13 has a rail/air value of 0 and a computed flag of True.
        ' ChkIsRailAir14 ends up both clear and disabled, so the form shows the box unticked and
        ' the user cannot tick it.
        txtSalary14.Text = FreeTransportPerquisiteDetails.MonthlyAmountSpentByEmployer(13)
        NOP14.Text = FreeTransportPerquisiteDetails.MonthlyPerquisiteName(13)
        ChkIsRailAir14.Checked = If(FreeTransportPerquisiteDetails.IsRailwayAirlineEmployer(13) = 0, False, True)
        txtAmoRec14.Text = FreeTransportPerquisiteDetails.MonthlyAmountRecovered(13)
        txtTP14.Text = FreeTransportPerquisiteDetails.MonthlyPerquisiteValue(13)
        CheckBox14.Tag = FreeTransportPerquisiteDetails.PerquisiteFreeTransportUniqID(13)
        MI14.Tag = FreeTransportPerquisiteDetails.PerquisiteFreeTransportUniqID(13)

        If FreeTransportPerquisiteDetails.MonthlyIsPerquisiteComputed(13) = True Then
            EnableDisableControl(txtSalary14, "Disabled")
            EnableDisableControl(txtAmoRec14, "Disabled")
            EnableDisableControl(txtTP14, "Disabled")
            ChkIsRailAir14.Enabled = False
        End If

        txtSalary15.Text = FreeTransportPerquisiteDetails.MonthlyAmountSpentByEmployer(14)
        NOP15.Text = FreeTransportPerquisiteDetails.MonthlyPerquisiteName(14)
        ChkIsRailAir15.Checked = If(FreeTransportPerquisiteDetails.IsRailwayAirlineEmployer(14) = 0, False, True)
        txtAmoRec15.Text = FreeTransportPerquisiteDetails.MonthlyAmountRecovered(14)
        txtTP15.Text = FreeTransportPerquisiteDetails.MonthlyPerquisiteValue(14)
        CheckBox15.Tag = FreeTransportPerquisiteDetails.PerquisiteFreeTransportUniqID(14)
        MI15.Tag = FreeTransportPerquisiteDetails.PerquisiteFreeTransportUniqID(14)

        ' CheckBox15 and MI15 receive the same ID from index 14. Code that finds a row by its tag
        ' gets the same value from this load through either control.
        If FreeTransportPerquisiteDetails.MonthlyIsPerquisiteComputed(14) = True Then
            EnableDisableControl(txtSalary15, "Disabled")
            EnableDisableControl(txtAmoRec15, "Disabled")
            EnableDisableControl(txtTP15, "Disabled")
            ChkIsRailAir15.Enabled = False
        End If

        txtSalary16.Text = FreeTransportPerquisiteDetails.MonthlyAmountSpentByEmployer(15)
        NOP16.Text = FreeTransportPerquisiteDetails.MonthlyPerquisiteName(15)
        ChkIsRailAir16.Checked = If(FreeTransportPerquisiteDetails.IsRailwayAirlineEmployer(15) = 0, False, True)
        txtAmoRec16.Text = FreeTransportPerquisiteDetails.MonthlyAmountRecovered(15)
        txtTP16.Text = FreeTransportPerquisiteDetails.MonthlyPerquisiteValue(15)
        CheckBox16.Tag = FreeTransportPerquisiteDetails.PerquisiteFreeTransportUniqID(15)
        MI16.Tag = FreeTransportPerquisiteDetails.PerquisiteFreeTransportUniqID(15)

        If FreeTransportPerquisiteDetails.MonthlyIsPerquisiteComputed(15) = True Then
            EnableDisableControl(txtSalary16, "Disabled")
            EnableDisableControl(txtAmoRec16, "Disabled")
            EnableDisableControl(txtTP16, "Disabled")
            ChkIsRailAir16.Enabled = False
        End If

        txtSalary17.Text = FreeTransportPerquisiteDetails.MonthlyAmountSpentByEmployer(16)
        NOP17.Text = FreeTransportPerquisiteDetails.MonthlyPerquisiteName(16)
        ChkIsRailAir17.Checked = If(FreeTransportPerquisiteDetails.IsRailwayAirlineEmployer(16) = 0, False, True)
        txtAmoRec17.Text = FreeTransportPerquisiteDetails.MonthlyAmountRecovered(16)
        txtTP17.Text = FreeTransportPerquisiteDetails.MonthlyPerquisiteValue(16)
        CheckBox17.Tag = FreeTransportPerquisiteDetails.PerquisiteFreeTransportUniqID(16)
        MI17.Tag = FreeTransportPerquisiteDetails.PerquisiteFreeTransportUniqID(16)

        If FreeTransportPerquisiteDetails.MonthlyIsPerquisiteComputed(16) = True Then
            EnableDisableControl(txtSalary17, "Disabled")
            EnableDisableControl(txtAmoRec17, "Disabled")
            EnableDisableControl(txtTP17, "Disabled")
            ChkIsRailAir17.Enabled = False
        End If

        ' Every row reads from the one details object built at the top of the method. Each row
        ' therefore reflects the ParentRefID and user ID that were in effect when that object was
        ' constructed, not their values at the moment the row is filled.
        txtSalary18.Text = FreeTransportPerquisiteDetails.MonthlyAmountSpentByEmployer(17)
        NOP18.Text = FreeTransportPerquisiteDetails.MonthlyPerquisiteName(17)
        ChkIsRailAir18.Checked = If(FreeTransportPerquisiteDetails.IsRailwayAirlineEmployer(17) = 0, False, True)
        txtAmoRec18.Text = FreeTransportPerquisiteDetails.MonthlyAmountRecovered(17)
        txtTP18.Text = FreeTransportPerquisiteDetails.MonthlyPerquisiteValue(17)
        CheckBox18.Tag = FreeTransportPerquisiteDetails.PerquisiteFreeTransportUniqID(17)
        MI18.Tag = FreeTransportPerquisiteDetails.PerquisiteFreeTransportUniqID(17)

        If FreeTransportPerquisiteDetails.MonthlyIsPerquisiteComputed(17) = True Then
            EnableDisableControl(txtSalary18, "Disabled")
            EnableDisableControl(txtAmoRec18, "Disabled")
            EnableDisableControl(txtTP18, "Disabled")
            ChkIsRailAir18.Enabled = False
        End If

        txtSalary19.Text = FreeTransportPerquisiteDetails.MonthlyAmountSpentByEmployer(18)
        NOP19.Text = FreeTransportPerquisiteDetails.MonthlyPerquisiteName(18)
        ChkIsRailAir19.Checked = If(FreeTransportPerquisiteDetails.IsRailwayAirlineEmployer(18) = 0, False, True)
        txtAmoRec19.Text = FreeTransportPerquisiteDetails.MonthlyAmountRecovered(18)
        txtTP19.Text = FreeTransportPerquisiteDetails.MonthlyPerquisiteValue(18)
        CheckBox19.Tag = FreeTransportPerquisiteDetails.PerquisiteFreeTransportUniqID(18)
        MI19.Tag = FreeTransportPerquisiteDetails.PerquisiteFreeTransportUniqID(18)

        If FreeTransportPerquisiteDetails.MonthlyIsPerquisiteComputed(18) = True Then
            EnableDisableControl(txtSalary19, "Disabled")
            EnableDisableControl(txtAmoRec19, "Disabled")
            EnableDisableControl(txtTP19, "Disabled")
            ChkIsRailAir19.Enabled = False
        End If

        ' The collections are treated as parallel: position 19 in each one is taken to describe
        ' the same saved entry, because nothing here matches values by ID. If one collection were
        ' ordered differently from the others, row 20 would mix data from different entries.
        txtSalary20.Text = FreeTransportPerquisiteDetails.MonthlyAmountSpentByEmployer(19)
        NOP20.Text = FreeTransportPerquisiteDetails.MonthlyPerquisiteName(19)
        ChkIsRailAir20.Checked = If(FreeTransportPerquisiteDetails.IsRailwayAirlineEmployer(19) = 0, False, True)
        txtAmoRec20.Text = FreeTransportPerquisiteDetails.MonthlyAmountRecovered(19)
        txtTP20.Text = FreeTransportPerquisiteDetails.MonthlyPerquisiteValue(19)
        CheckBox20.Tag = FreeTransportPerquisiteDetails.PerquisiteFreeTransportUniqID(19)
        MI20.Tag = FreeTransportPerquisiteDetails.PerquisiteFreeTransportUniqID(19)

        If FreeTransportPerquisiteDetails.MonthlyIsPerquisiteComputed(19) = True Then
            EnableDisableControl(txtSalary20, "Disabled")
            EnableDisableControl(txtAmoRec20, "Disabled")
            EnableDisableControl(txtTP20, "Disabled")
            ChkIsRailAir20.Enabled = False
        End If

        txtSalary21.Text = FreeTransportPerquisiteDetails.MonthlyAmountSpentByEmployer(20)
        NOP21.Text = FreeTransportPerquisiteDetails.MonthlyPerquisiteName(20)
        ChkIsRailAir21.Checked = If(FreeTransportPerquisiteDetails.IsRailwayAirlineEmployer(20) = 0, False, True)
        txtAmoRec21.Text = FreeTransportPerquisiteDetails.MonthlyAmountRecovered(20)
        txtTP21.Text = FreeTransportPerquisiteDetails.MonthlyPerquisiteValue(20)
        CheckBox21.Tag = FreeTransportPerquisiteDetails.PerquisiteFreeTransportUniqID(20)
        MI21.Tag = FreeTransportPerquisiteDetails.PerquisiteFreeTransportUniqID(20)

        ' The If here is equivalent to Not (value = 0), written with two Boolean literals. For
        ' index 20 it yields False only when the stored rail/air value equals 0.
        If FreeTransportPerquisiteDetails.MonthlyIsPerquisiteComputed(20) = True Then
            EnableDisableControl(txtSalary21, "Disabled")
            EnableDisableControl(txtAmoRec21, "Disabled")
            EnableDisableControl(txtTP21, "Disabled")
            ChkIsRailAir21.Enabled = False
        End If

        txtSalary22.Text = FreeTransportPerquisiteDetails.MonthlyAmountSpentByEmployer(21)
        NOP22.Text = FreeTransportPerquisiteDetails.MonthlyPerquisiteName(21)
        ChkIsRailAir22.Checked = If(FreeTransportPerquisiteDetails.IsRailwayAirlineEmployer(21) = 0, False, True)
        txtAmoRec22.Text = FreeTransportPerquisiteDetails.MonthlyAmountRecovered(21)
        txtTP22.Text = FreeTransportPerquisiteDetails.MonthlyPerquisiteValue(21)
        CheckBox22.Tag = FreeTransportPerquisiteDetails.PerquisiteFreeTransportUniqID(21)
        MI22.Tag = FreeTransportPerquisiteDetails.PerquisiteFreeTransportUniqID(21)

        If FreeTransportPerquisiteDetails.MonthlyIsPerquisiteComputed(21) = True Then
            EnableDisableControl(txtSalary22, "Disabled")
            EnableDisableControl(txtAmoRec22, "Disabled")
            EnableDisableControl(txtTP22, "Disabled")
            ChkIsRailAir22.Enabled = False
        End If

        txtSalary23.Text = FreeTransportPerquisiteDetails.MonthlyAmountSpentByEmployer(22)
        NOP23.Text = FreeTransportPerquisiteDetails.MonthlyPerquisiteName(22)
        ChkIsRailAir23.Checked = If(FreeTransportPerquisiteDetails.IsRailwayAirlineEmployer(22) = 0, False, True)
        txtAmoRec23.Text = FreeTransportPerquisiteDetails.MonthlyAmountRecovered(22)
        txtTP23.Text = FreeTransportPerquisiteDetails.MonthlyPerquisiteValue(22)
        CheckBox23.Tag = FreeTransportPerquisiteDetails.PerquisiteFreeTransportUniqID(22)
        MI23.Tag = FreeTransportPerquisiteDetails.PerquisiteFreeTransportUniqID(22)

        If FreeTransportPerquisiteDetails.MonthlyIsPerquisiteComputed(22) = True Then
            EnableDisableControl(txtSalary23, "Disabled")
            EnableDisableControl(txtAmoRec23, "Disabled")
            EnableDisableControl(txtTP23, "Disabled")
            ChkIsRailAir23.Enabled = False
        End If

        ' This is the last row, index 23. Every collection read here is indexed 0 to 23 with no
        ' count check, so each one has to hold at least 24 entries for the load to finish.
        txtSalary24.Text = FreeTransportPerquisiteDetails.MonthlyAmountSpentByEmployer(23)
        ' Worked case: if only the name collection is one entry short, txtSalary24 has already
        ' been written when this read fails. Row 24 is left half loaded, and the two closing
        ' routines do not run.
        NOP24.Text = FreeTransportPerquisiteDetails.MonthlyPerquisiteName(23)
        ChkIsRailAir24.Checked = If(FreeTransportPerquisiteDetails.IsRailwayAirlineEmployer(23) = 0, False, True)
        txtAmoRec24.Text = FreeTransportPerquisiteDetails.MonthlyAmountRecovered(23)
        txtTP24.Text = FreeTransportPerquisiteDetails.MonthlyPerquisiteValue(23)
        CheckBox24.Tag = FreeTransportPerquisiteDetails.PerquisiteFreeTransportUniqID(23)
        MI24.Tag = FreeTransportPerquisiteDetails.PerquisiteFreeTransportUniqID(23)

        ' The last row is locked by the same rule as the others before the totals refresh. A
        ' computed final row is therefore already disabled when totals and panels update.
        If FreeTransportPerquisiteDetails.MonthlyIsPerquisiteComputed(23) = True Then
            EnableDisableControl(txtSalary24, "Disabled")
            EnableDisableControl(txtAmoRec24, "Disabled")
            EnableDisableControl(txtTP24, "Disabled")
            ' Row 24's lock block ends the per-row work. From here on the method reads nothing
            ' more from the details object, so whatever the closing routines use from this load is
            ' already in the controls, their tags and the FreeTransportPerquisiteDetails field.
            ChkIsRailAir24.Enabled = False
        End If
        ' Totals are refreshed only once, after all 24 rows have been filled, so they reflect the
        ' whole load and not a partial one. The panels are adjusted after that.
        DomesticServantSumFunc()
        ' Runs last, after the totals refresh, so it works on the fully loaded form.
        NumberOfPanelsLoader()

    End Sub

End Class

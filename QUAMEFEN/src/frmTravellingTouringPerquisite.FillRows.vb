' Reloads the travel, tour and accommodation perquisite rows of this form from a newly built
' ClsClientTravellingTouringPerquisiteDetails2021 object. TravelTourAccomodationFill first resets
' Panel2 by unchecking its check boxes, then clearing and hiding whatever is visible. It then
' copies entries 0 to 23 of the object's parallel collections into the controls numbered 1 to 24.
' For rows flagged as computed, the three amount boxes are disabled through EnableDisableControl.
' The new object stays in the form-level TravellingTouringPerquisiteDetails field, and the method
' ends by calling TravelTourAccomodationSumFunc and then NumberOfPanelsLoader, so both run against
' the values just written.
Imports DataAccessLayer
Imports Newtonsoft.Json
Imports System.Data.SqlClient
Imports System.Web
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports QUAMEFEN.CoreAPI
Imports Telerik.WinControls.UI
Partial Public Class frmTravellingTouringPerquisite
    Inherits RadForm
#Region "Here We Create All Methods"
    ''' <summary>
    ''' Each call rebuilds the rows from scratch rather than merging with what is on screen. Old
    ''' check marks, visible text and the previous details object are all replaced before the new
    ''' values are written.
    ''' </summary>
    Public Sub TravelTourAccomodationFill()
        ' Counter is a form-level field, and resetting it first means a value left by earlier
        ' activity on the form does not carry into this load.
        Counter = 0
        ' Only direct children of Panel2 are visited, because Control.Controls does not recurse,
        ' so a check box inside a nested container keeps its state.
        For Each c As Control In Panel2.Controls
            ' The TypeOf test matches the WinForms CheckBox type and anything derived from it;
            ' check controls that do not derive from CheckBox are not reset by this loop.
            If TypeOf c Is CheckBox Then
                ' Setting Checked to False raises CheckedChanged only for boxes that were checked,
                ' so any such handler on the form runs here, before the new data is loaded.
                DirectCast(c, CheckBox).Checked = False
            End If
        Next

        ' A second pass over the same collection handles visibility, so every check box was
        ' already unchecked whether or not it is currently shown.
        For Each tp As Control In Panel2.Controls
            ' Controls that are already hidden are skipped entirely, so a hidden RadTextBox keeps
            ' whatever text it had; only visible controls are cleared and hidden.
            If tp.Visible = True Then
                If TypeOf tp Is RadTextBox Then
                    ' Only RadTextBox controls are blanked, with an empty string; other visible
                    ' controls, such as labels or check boxes, keep their text and are only
                    ' hidden.
                    tp.Text = ""
                End If
                ' Every visible control in Panel2 ends up hidden here, including the check boxes
                ' unchecked above, and nothing later in this method shows them again.
                tp.Visible = False
            End If
        Next

        ' The new details object, built from the parent reference, the current user ID from
        ' My.Settings and False, replaces the previous one in the form-level field. Every row
        ' below reads from this instance, so this assignment has to come before any row is filled.
        TravellingTouringPerquisiteDetails = New ClsClientTravellingTouringPerquisiteDetails2021(Me.ParentRefID, My.Settings.gCurrentUserID, False)

        ' Rows are offset by one: control suffix n reads collection index n − 1. For example,
        ' txtSalary1 takes index 0 and txtSalary24 takes index 23.
        txtSalary1.Text = TravellingTouringPerquisiteDetails.MonthlyGrossValue(0)
        ' NOP1 gets the perquisite name for the same index, and unlike the three amount boxes it
        ' is never disabled by the computed flag below.
        NOP1.Text = TravellingTouringPerquisiteDetails.MonthlyPerquisiteName(0)
        ' All four text assignments for a row use the same index, so the recovered amount here and
        ' the value in txtTP1 belong to the same entry as the gross value and name.
        txtAmoRec1.Text = TravellingTouringPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(0)
        txtTP1.Text = TravellingTouringPerquisiteDetails.MonthlyPerquisiteValue(0)
        ' Tag holds the value without displaying it, so code that later reads CheckBox1.Tag gets
        ' the unique ID of the entry shown in row 1.
        Me.CheckBox1.Tag = TravellingTouringPerquisiteDetails.PerquisiteTravelTourAccomodationUniqID(0)
        ' MI1.Tag receives the same ID as CheckBox1.Tag, so both controls of row 1 point to index
        ' 0.
        Me.MI1.Tag = TravellingTouringPerquisiteDetails.PerquisiteTravelTourAccomodationUniqID(0)

        ' When the computed flag is True, the three amount boxes are disabled. There is no Else
        ' branch, so this method never re-enables a box, and one disabled by an earlier call stays
        ' disabled even when the flag is now False.
        If TravellingTouringPerquisiteDetails.MonthlyIsPerquisiteComputed(0) Then
            ' The state is passed as the string "Disabled", which EnableDisableControl receives in
            ' the same form for all three boxes. NOP1 is not passed, so its state is left as it
            ' was.
            EnableDisableControl(Me.txtSalary1, "Disabled")
            EnableDisableControl(Me.txtAmoRec1, "Disabled")
            EnableDisableControl(Me.txtTP1, "Disabled")
        End If


        ' Row 2 repeats the row 1 pattern with index 1, and every block through row 24 does the
        ' same. A change to the fields or rules of one row must therefore be copied into all 24
        ' blocks to keep them consistent.
        txtSalary2.Text = TravellingTouringPerquisiteDetails.MonthlyGrossValue(1)
        NOP2.Text = TravellingTouringPerquisiteDetails.MonthlyPerquisiteName(1)
        txtAmoRec2.Text = TravellingTouringPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(1)
        txtTP2.Text = TravellingTouringPerquisiteDetails.MonthlyPerquisiteValue(1)
        ' Row 2's ID comes from index 1 and goes into both CheckBox2.Tag and MI2.Tag, matching the
        ' index used for its text boxes.
        Me.CheckBox2.Tag = TravellingTouringPerquisiteDetails.PerquisiteTravelTourAccomodationUniqID(1)
        Me.MI2.Tag = TravellingTouringPerquisiteDetails.PerquisiteTravelTourAccomodationUniqID(1)

        ' Example: if MonthlyIsPerquisiteComputed(1) is True, txtSalary2, txtAmoRec2 and txtTP2
        ' are disabled, while NOP2 still shows the name from index 1 and keeps its state.
        If TravellingTouringPerquisiteDetails.MonthlyIsPerquisiteComputed(1) Then

            EnableDisableControl(Me.txtSalary2, "Disabled")
            EnableDisableControl(Me.txtAmoRec2, "Disabled")
            EnableDisableControl(Me.txtTP2, "Disabled")
        End If


        ' Index 2 feeds the controls numbered 3, and the offset of one between control suffix and
        ' index holds for every remaining row.
        txtSalary3.Text = TravellingTouringPerquisiteDetails.MonthlyGrossValue(2)
        NOP3.Text = TravellingTouringPerquisiteDetails.MonthlyPerquisiteName(2)
        txtAmoRec3.Text = TravellingTouringPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(2)
        txtTP3.Text = TravellingTouringPerquisiteDetails.MonthlyPerquisiteValue(2)
        Me.CheckBox3.Tag = TravellingTouringPerquisiteDetails.PerquisiteTravelTourAccomodationUniqID(2)
        Me.MI3.Tag = TravellingTouringPerquisiteDetails.PerquisiteTravelTourAccomodationUniqID(2)

        If TravellingTouringPerquisiteDetails.MonthlyIsPerquisiteComputed(2) Then

            EnableDisableControl(Me.txtSalary3, "Disabled")
            EnableDisableControl(Me.txtAmoRec3, "Disabled")
            EnableDisableControl(Me.txtTP3, "Disabled")
        End If


        ' Row 4 reads index 3 for all six values and the computed flag.
        txtSalary4.Text = TravellingTouringPerquisiteDetails.MonthlyGrossValue(3)
        NOP4.Text = TravellingTouringPerquisiteDetails.MonthlyPerquisiteName(3)
        txtAmoRec4.Text = TravellingTouringPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(3)
        txtTP4.Text = TravellingTouringPerquisiteDetails.MonthlyPerquisiteValue(3)
        Me.CheckBox4.Tag = TravellingTouringPerquisiteDetails.PerquisiteTravelTourAccomodationUniqID(3)
        Me.MI4.Tag = TravellingTouringPerquisiteDetails.PerquisiteTravelTourAccomodationUniqID(3)

        If TravellingTouringPerquisiteDetails.MonthlyIsPerquisiteComputed(3) Then

            EnableDisableControl(Me.txtSalary4, "Disabled")
            EnableDisableControl(Me.txtAmoRec4, "Disabled")
            EnableDisableControl(Me.txtTP4, "Disabled")
        End If


        txtSalary5.Text = TravellingTouringPerquisiteDetails.MonthlyGrossValue(4)
        NOP5.Text = TravellingTouringPerquisiteDetails.MonthlyPerquisiteName(4)
        txtAmoRec5.Text = TravellingTouringPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(4)
        txtTP5.Text = TravellingTouringPerquisiteDetails.MonthlyPerquisiteValue(4)
        Me.CheckBox5.Tag = TravellingTouringPerquisiteDetails.PerquisiteTravelTourAccomodationUniqID(4)
        Me.MI5.Tag = TravellingTouringPerquisiteDetails.PerquisiteTravelTourAccomodationUniqID(4)

        ' Example: if MonthlyIsPerquisiteComputed(4) is False, the row 5 boxes keep whatever
        ' enabled state they already had, because this block only ever disables.
        If TravellingTouringPerquisiteDetails.MonthlyIsPerquisiteComputed(4) Then

            EnableDisableControl(Me.txtSalary5, "Disabled")
            EnableDisableControl(Me.txtAmoRec5, "Disabled")
            EnableDisableControl(Me.txtTP5, "Disabled")
        End If


        ' Row 6 reads index 5; its ID at index 5 goes to both CheckBox6 and MI6.
        txtSalary6.Text = TravellingTouringPerquisiteDetails.MonthlyGrossValue(5)
        NOP6.Text = TravellingTouringPerquisiteDetails.MonthlyPerquisiteName(5)
        txtAmoRec6.Text = TravellingTouringPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(5)
        txtTP6.Text = TravellingTouringPerquisiteDetails.MonthlyPerquisiteValue(5)
        Me.CheckBox6.Tag = TravellingTouringPerquisiteDetails.PerquisiteTravelTourAccomodationUniqID(5)
        Me.MI6.Tag = TravellingTouringPerquisiteDetails.PerquisiteTravelTourAccomodationUniqID(5)

        If TravellingTouringPerquisiteDetails.MonthlyIsPerquisiteComputed(5) Then

            EnableDisableControl(Me.txtSalary6, "Disabled")
            EnableDisableControl(Me.txtAmoRec6, "Disabled")
            EnableDisableControl(Me.txtTP6, "Disabled")
        End If


        txtSalary7.Text = TravellingTouringPerquisiteDetails.MonthlyGrossValue(6)
        NOP7.Text = TravellingTouringPerquisiteDetails.MonthlyPerquisiteName(6)
        txtAmoRec7.Text = TravellingTouringPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(6)
        txtTP7.Text = TravellingTouringPerquisiteDetails.MonthlyPerquisiteValue(6)
        Me.CheckBox7.Tag = TravellingTouringPerquisiteDetails.PerquisiteTravelTourAccomodationUniqID(6)
        Me.MI7.Tag = TravellingTouringPerquisiteDetails.PerquisiteTravelTourAccomodationUniqID(6)

        If TravellingTouringPerquisiteDetails.MonthlyIsPerquisiteComputed(6) Then

            EnableDisableControl(Me.txtSalary7, "Disabled")
            EnableDisableControl(Me.txtAmoRec7, "Disabled")
            EnableDisableControl(Me.txtTP7, "Disabled")
        End If


        ' Row 8 reads index 7, with the same four text assignments, two Tag assignments and one
        ' computed check as every other row.
        txtSalary8.Text = TravellingTouringPerquisiteDetails.MonthlyGrossValue(7)
        NOP8.Text = TravellingTouringPerquisiteDetails.MonthlyPerquisiteName(7)
        txtAmoRec8.Text = TravellingTouringPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(7)
        txtTP8.Text = TravellingTouringPerquisiteDetails.MonthlyPerquisiteValue(7)
        Me.CheckBox8.Tag = TravellingTouringPerquisiteDetails.PerquisiteTravelTourAccomodationUniqID(7)
        Me.MI8.Tag = TravellingTouringPerquisiteDetails.PerquisiteTravelTourAccomodationUniqID(7)

        If TravellingTouringPerquisiteDetails.MonthlyIsPerquisiteComputed(7) Then

            EnableDisableControl(Me.txtSalary8, "Disabled")
            EnableDisableControl(Me.txtAmoRec8, "Disabled")
            EnableDisableControl(Me.txtTP8, "Disabled")
        End If


        txtSalary9.Text = TravellingTouringPerquisiteDetails.MonthlyGrossValue(8)
        NOP9.Text = TravellingTouringPerquisiteDetails.MonthlyPerquisiteName(8)
        txtAmoRec9.Text = TravellingTouringPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(8)
        txtTP9.Text = TravellingTouringPerquisiteDetails.MonthlyPerquisiteValue(8)
        Me.CheckBox9.Tag = TravellingTouringPerquisiteDetails.PerquisiteTravelTourAccomodationUniqID(8)
        Me.MI9.Tag = TravellingTouringPerquisiteDetails.PerquisiteTravelTourAccomodationUniqID(8)

        If TravellingTouringPerquisiteDetails.MonthlyIsPerquisiteComputed(8) Then

            EnableDisableControl(Me.txtSalary9, "Disabled")
            EnableDisableControl(Me.txtAmoRec9, "Disabled")
            EnableDisableControl(Me.txtTP9, "Disabled")
        End If


        ' From row 10 on the suffix has two digits, but the rule is unchanged: txtSalary10 reads
        ' index 9 and txtSalary11 below reads index 10.
        txtSalary10.Text = TravellingTouringPerquisiteDetails.MonthlyGrossValue(9)
        NOP10.Text = TravellingTouringPerquisiteDetails.MonthlyPerquisiteName(9)
        txtAmoRec10.Text = TravellingTouringPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(9)
        txtTP10.Text = TravellingTouringPerquisiteDetails.MonthlyPerquisiteValue(9)
        Me.CheckBox10.Tag = TravellingTouringPerquisiteDetails.PerquisiteTravelTourAccomodationUniqID(9)
        Me.MI10.Tag = TravellingTouringPerquisiteDetails.PerquisiteTravelTourAccomodationUniqID(9)

        If TravellingTouringPerquisiteDetails.MonthlyIsPerquisiteComputed(9) Then

            EnableDisableControl(Me.txtSalary10, "Disabled")
            EnableDisableControl(Me.txtAmoRec10, "Disabled")
            EnableDisableControl(Me.txtTP10, "Disabled")
        End If


        txtSalary11.Text = TravellingTouringPerquisiteDetails.MonthlyGrossValue(10)
        NOP11.Text = TravellingTouringPerquisiteDetails.MonthlyPerquisiteName(10)
        txtAmoRec11.Text = TravellingTouringPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(10)
        txtTP11.Text = TravellingTouringPerquisiteDetails.MonthlyPerquisiteValue(10)
        Me.CheckBox11.Tag = TravellingTouringPerquisiteDetails.PerquisiteTravelTourAccomodationUniqID(10)
        Me.MI11.Tag = TravellingTouringPerquisiteDetails.PerquisiteTravelTourAccomodationUniqID(10)

        If TravellingTouringPerquisiteDetails.MonthlyIsPerquisiteComputed(10) Then

            EnableDisableControl(Me.txtSalary11, "Disabled")
            EnableDisableControl(Me.txtAmoRec11, "Disabled")
            EnableDisableControl(Me.txtTP11, "Disabled")
        End If


        ' Row 12 reads index 11, the middle of the 0 to 23 range used by this method.
        txtSalary12.Text = TravellingTouringPerquisiteDetails.MonthlyGrossValue(11)
        NOP12.Text = TravellingTouringPerquisiteDetails.MonthlyPerquisiteName(11)
        txtAmoRec12.Text = TravellingTouringPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(11)
        txtTP12.Text = TravellingTouringPerquisiteDetails.MonthlyPerquisiteValue(11)
        Me.CheckBox12.Tag = TravellingTouringPerquisiteDetails.PerquisiteTravelTourAccomodationUniqID(11)
        Me.MI12.Tag = TravellingTouringPerquisiteDetails.PerquisiteTravelTourAccomodationUniqID(11)

        If TravellingTouringPerquisiteDetails.MonthlyIsPerquisiteComputed(11) Then

            EnableDisableControl(Me.txtSalary12, "Disabled")
            EnableDisableControl(Me.txtAmoRec12, "Disabled")
            EnableDisableControl(Me.txtTP12, "Disabled")
        End If


        txtSalary13.Text = TravellingTouringPerquisiteDetails.MonthlyGrossValue(12)
        NOP13.Text = TravellingTouringPerquisiteDetails.MonthlyPerquisiteName(12)
        txtAmoRec13.Text = TravellingTouringPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(12)
        txtTP13.Text = TravellingTouringPerquisiteDetails.MonthlyPerquisiteValue(12)
        Me.CheckBox13.Tag = TravellingTouringPerquisiteDetails.PerquisiteTravelTourAccomodationUniqID(12)
        Me.MI13.Tag = TravellingTouringPerquisiteDetails.PerquisiteTravelTourAccomodationUniqID(12)

        If TravellingTouringPerquisiteDetails.MonthlyIsPerquisiteComputed(12) Then

            EnableDisableControl(Me.txtSalary13, "Disabled")
            EnableDisableControl(Me.txtAmoRec13, "Disabled")
            EnableDisableControl(Me.txtTP13, "Disabled")
        End If


        ' Row 14 reads index 13; its tags and computed flag use the same index.
        txtSalary14.Text = TravellingTouringPerquisiteDetails.MonthlyGrossValue(13)
        NOP14.Text = TravellingTouringPerquisiteDetails.MonthlyPerquisiteName(13)
        txtAmoRec14.Text = TravellingTouringPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(13)
        txtTP14.Text = TravellingTouringPerquisiteDetails.MonthlyPerquisiteValue(13)
        Me.CheckBox14.Tag = TravellingTouringPerquisiteDetails.PerquisiteTravelTourAccomodationUniqID(13)
        Me.MI14.Tag = TravellingTouringPerquisiteDetails.PerquisiteTravelTourAccomodationUniqID(13)

        If TravellingTouringPerquisiteDetails.MonthlyIsPerquisiteComputed(13) Then

            EnableDisableControl(Me.txtSalary14, "Disabled")
            EnableDisableControl(Me.txtAmoRec14, "Disabled")
            EnableDisableControl(Me.txtTP14, "Disabled")
        End If


        txtSalary15.Text = TravellingTouringPerquisiteDetails.MonthlyGrossValue(14)
        NOP15.Text = TravellingTouringPerquisiteDetails.MonthlyPerquisiteName(14)
        txtAmoRec15.Text = TravellingTouringPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(14)
        txtTP15.Text = TravellingTouringPerquisiteDetails.MonthlyPerquisiteValue(14)
        Me.CheckBox15.Tag = TravellingTouringPerquisiteDetails.PerquisiteTravelTourAccomodationUniqID(14)
        Me.MI15.Tag = TravellingTouringPerquisiteDetails.PerquisiteTravelTourAccomodationUniqID(14)

        If TravellingTouringPerquisiteDetails.MonthlyIsPerquisiteComputed(14) Then

            EnableDisableControl(Me.txtSalary15, "Disabled")
            EnableDisableControl(Me.txtAmoRec15, "Disabled")
            EnableDisableControl(Me.txtTP15, "Disabled")
        End If


        ' Row 16 reads index 15 for all of its values.
        txtSalary16.Text = TravellingTouringPerquisiteDetails.MonthlyGrossValue(15)
        NOP16.Text = TravellingTouringPerquisiteDetails.MonthlyPerquisiteName(15)
        txtAmoRec16.Text = TravellingTouringPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(15)
        txtTP16.Text = TravellingTouringPerquisiteDetails.MonthlyPerquisiteValue(15)
        Me.CheckBox16.Tag = TravellingTouringPerquisiteDetails.PerquisiteTravelTourAccomodationUniqID(15)
        Me.MI16.Tag = TravellingTouringPerquisiteDetails.PerquisiteTravelTourAccomodationUniqID(15)

        If TravellingTouringPerquisiteDetails.MonthlyIsPerquisiteComputed(15) Then

            EnableDisableControl(Me.txtSalary16, "Disabled")
            EnableDisableControl(Me.txtAmoRec16, "Disabled")
            EnableDisableControl(Me.txtTP16, "Disabled")
        End If


        txtSalary17.Text = TravellingTouringPerquisiteDetails.MonthlyGrossValue(16)
        NOP17.Text = TravellingTouringPerquisiteDetails.MonthlyPerquisiteName(16)
        txtAmoRec17.Text = TravellingTouringPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(16)
        txtTP17.Text = TravellingTouringPerquisiteDetails.MonthlyPerquisiteValue(16)
        Me.CheckBox17.Tag = TravellingTouringPerquisiteDetails.PerquisiteTravelTourAccomodationUniqID(16)
        Me.MI17.Tag = TravellingTouringPerquisiteDetails.PerquisiteTravelTourAccomodationUniqID(16)

        If TravellingTouringPerquisiteDetails.MonthlyIsPerquisiteComputed(16) Then

            EnableDisableControl(Me.txtSalary17, "Disabled")
            EnableDisableControl(Me.txtAmoRec17, "Disabled")
            EnableDisableControl(Me.txtTP17, "Disabled")
        End If


        ' Row 18 reads index 17 for all of its values.
        txtSalary18.Text = TravellingTouringPerquisiteDetails.MonthlyGrossValue(17)
        NOP18.Text = TravellingTouringPerquisiteDetails.MonthlyPerquisiteName(17)
        txtAmoRec18.Text = TravellingTouringPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(17)
        txtTP18.Text = TravellingTouringPerquisiteDetails.MonthlyPerquisiteValue(17)
        Me.CheckBox18.Tag = TravellingTouringPerquisiteDetails.PerquisiteTravelTourAccomodationUniqID(17)
        Me.MI18.Tag = TravellingTouringPerquisiteDetails.PerquisiteTravelTourAccomodationUniqID(17)

        If TravellingTouringPerquisiteDetails.MonthlyIsPerquisiteComputed(17) Then

            EnableDisableControl(Me.txtSalary18, "Disabled")
            EnableDisableControl(Me.txtAmoRec18, "Disabled")
            EnableDisableControl(Me.txtTP18, "Disabled")
        End If


        txtSalary19.Text = TravellingTouringPerquisiteDetails.MonthlyGrossValue(18)
        NOP19.Text = TravellingTouringPerquisiteDetails.MonthlyPerquisiteName(18)
        txtAmoRec19.Text = TravellingTouringPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(18)
        txtTP19.Text = TravellingTouringPerquisiteDetails.MonthlyPerquisiteValue(18)
        Me.CheckBox19.Tag = TravellingTouringPerquisiteDetails.PerquisiteTravelTourAccomodationUniqID(18)
        Me.MI19.Tag = TravellingTouringPerquisiteDetails.PerquisiteTravelTourAccomodationUniqID(18)

        If TravellingTouringPerquisiteDetails.MonthlyIsPerquisiteComputed(18) Then

            EnableDisableControl(Me.txtSalary19, "Disabled")
            EnableDisableControl(Me.txtAmoRec19, "Disabled")
            EnableDisableControl(Me.txtTP19, "Disabled")
        End If


        ' Row 20 reads index 19; CheckBox20.Tag and MI20.Tag both receive the ID at index 19.
        txtSalary20.Text = TravellingTouringPerquisiteDetails.MonthlyGrossValue(19)
        NOP20.Text = TravellingTouringPerquisiteDetails.MonthlyPerquisiteName(19)
        txtAmoRec20.Text = TravellingTouringPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(19)
        txtTP20.Text = TravellingTouringPerquisiteDetails.MonthlyPerquisiteValue(19)
        Me.CheckBox20.Tag = TravellingTouringPerquisiteDetails.PerquisiteTravelTourAccomodationUniqID(19)
        Me.MI20.Tag = TravellingTouringPerquisiteDetails.PerquisiteTravelTourAccomodationUniqID(19)

        If TravellingTouringPerquisiteDetails.MonthlyIsPerquisiteComputed(19) Then

            EnableDisableControl(Me.txtSalary20, "Disabled")
            EnableDisableControl(Me.txtAmoRec20, "Disabled")
            EnableDisableControl(Me.txtTP20, "Disabled")
        End If


        txtSalary21.Text = TravellingTouringPerquisiteDetails.MonthlyGrossValue(20)
        NOP21.Text = TravellingTouringPerquisiteDetails.MonthlyPerquisiteName(20)
        txtAmoRec21.Text = TravellingTouringPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(20)
        txtTP21.Text = TravellingTouringPerquisiteDetails.MonthlyPerquisiteValue(20)
        Me.CheckBox21.Tag = TravellingTouringPerquisiteDetails.PerquisiteTravelTourAccomodationUniqID(20)
        Me.MI21.Tag = TravellingTouringPerquisiteDetails.PerquisiteTravelTourAccomodationUniqID(20)

        If TravellingTouringPerquisiteDetails.MonthlyIsPerquisiteComputed(20) Then

            EnableDisableControl(Me.txtSalary21, "Disabled")
            EnableDisableControl(Me.txtAmoRec21, "Disabled")
            EnableDisableControl(Me.txtTP21, "Disabled")
        End If


        txtSalary22.Text = TravellingTouringPerquisiteDetails.MonthlyGrossValue(21)
        NOP22.Text = TravellingTouringPerquisiteDetails.MonthlyPerquisiteName(21)
        txtAmoRec22.Text = TravellingTouringPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(21)
        txtTP22.Text = TravellingTouringPerquisiteDetails.MonthlyPerquisiteValue(21)
        Me.CheckBox22.Tag = TravellingTouringPerquisiteDetails.PerquisiteTravelTourAccomodationUniqID(21)
        Me.MI22.Tag = TravellingTouringPerquisiteDetails.PerquisiteTravelTourAccomodationUniqID(21)

        ' As in the other rows, only the three amount boxes of row 22 are disabled when index 21
        ' is flagged as computed.
        If TravellingTouringPerquisiteDetails.MonthlyIsPerquisiteComputed(21) Then


            EnableDisableControl(Me.txtSalary22, "Disabled")
            EnableDisableControl(Me.txtAmoRec22, "Disabled")
            EnableDisableControl(Me.txtTP22, "Disabled")
        End If


        ' Row 23 reads index 22, the second to last index used by this method.
        txtSalary23.Text = TravellingTouringPerquisiteDetails.MonthlyGrossValue(22)
        NOP23.Text = TravellingTouringPerquisiteDetails.MonthlyPerquisiteName(22)
        txtAmoRec23.Text = TravellingTouringPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(22)
        txtTP23.Text = TravellingTouringPerquisiteDetails.MonthlyPerquisiteValue(22)
        Me.CheckBox23.Tag = TravellingTouringPerquisiteDetails.PerquisiteTravelTourAccomodationUniqID(22)
        Me.MI23.Tag = TravellingTouringPerquisiteDetails.PerquisiteTravelTourAccomodationUniqID(22)

        If TravellingTouringPerquisiteDetails.MonthlyIsPerquisiteComputed(22) Then

            EnableDisableControl(Me.txtSalary23, "Disabled")
            EnableDisableControl(Me.txtAmoRec23, "Disabled")
            EnableDisableControl(Me.txtTP23, "Disabled")
        End If


        ' Row 24 reads index 23, the last index used. Every collection is indexed directly without
        ' a count check, so the code relies on each of them reaching index 23.
        txtSalary24.Text = TravellingTouringPerquisiteDetails.MonthlyGrossValue(23)
        NOP24.Text = TravellingTouringPerquisiteDetails.MonthlyPerquisiteName(23)
        txtAmoRec24.Text = TravellingTouringPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(23)
        txtTP24.Text = TravellingTouringPerquisiteDetails.MonthlyPerquisiteValue(23)
        Me.CheckBox24.Tag = TravellingTouringPerquisiteDetails.PerquisiteTravelTourAccomodationUniqID(23)
        Me.MI24.Tag = TravellingTouringPerquisiteDetails.PerquisiteTravelTourAccomodationUniqID(23)

        ' This is the last computed check. After it, the enabled state of every row flagged True
        ' at indexes 0 to 23 reflects this load.
        If TravellingTouringPerquisiteDetails.MonthlyIsPerquisiteComputed(23) Then

            EnableDisableControl(Me.txtSalary24, "Disabled")
            EnableDisableControl(Me.txtAmoRec24, "Disabled")
            EnableDisableControl(Me.txtTP24, "Disabled")
        End If


        ' This runs only after all 24 rows are written, so anything it reads from these controls
        ' reflects this load rather than the values cleared at the start.
        TravelTourAccomodationSumFunc() 'Perquisites sum

        ' NumberOfPanelsLoader is called last, after the Panel2 controls were hidden at the start
        ' and all rows were filled, so it sees that hidden, filled state.
        NumberOfPanelsLoader()
    End Sub
#End Region


End Class

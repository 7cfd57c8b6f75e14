' Loads up to 24 ESOP perquisite rows into the form. It first resets the row panel, then copies
' values from a freshly built details object into numbered controls. EsopFill unchecks every check
' box in Panel2 and hides every visible control there, blanking visible Telerik text boxes first.
' It then builds a new ClsClientEsopPerquisiteDetails2021 for ParentRefID and the current user and
' stores it in EsopPerquisiteDetailss. Row n of controls (suffix 1 to 24) takes the details at
' position n minus 1, and rows flagged as already computed have their four value boxes passed to
' EnableDisableControl with "Disabled". EsopSumFunc and then NumberOfPanelsLoader run only after
' every row is filled.
Imports DataAccessLayer
Imports System.Data.SqlClient
Imports System.Drawing.Color
Imports System.Math
Imports Telerik.WinControls

Partial Public Class frmESOPPerquisite
    Inherits Telerik.WinControls.UI.RadForm


    ''' <summary>
    ''' Takes no arguments and returns nothing. Its inputs are the form field ParentRefID and the
    ''' current user id from My.Settings, and its results are the control texts, check box tags and
    ''' enabled states it writes. Calling it again repeats the whole reset and reload, so text in
    ''' the row boxes is replaced each time.
    ''' </summary>
    Public Sub EsopFill()
        ' Counter is reset before anything else and is not read or changed again in this method,
        ' so whatever it counts restarts from 0 on every fill.
        Counter = 0
        ' First pass over the direct children of Panel2 only, so check boxes nested inside a child
        ' container are not touched. Unchecking happens before the hiding pass, so each check box
        ' is cleared whether or not it was visible.
        For Each ChildControl As Control In Panel2.Controls
            If TypeOf ChildControl Is CheckBox Then
                CType(ChildControl, CheckBox).Checked = False
            End If
        Next
        ' Second pass acts on visible controls only: each one is hidden, and a Telerik RadTextBox
        ' has its text emptied first. A control that was already hidden keeps its text. Changing
        ' Visible does not add or remove controls, so the collection being iterated stays the
        ' same.
        For Each ChildControl As Control In Panel2.Controls
            If ChildControl.Visible Then
                If TypeOf ChildControl Is Telerik.WinControls.UI.RadTextBox Then
                    ChildControl.Text = ""
                End If
                ' Nothing later in this method sets Visible back to True, so on return every
                ' control that was visible in Panel2 is hidden unless a later call shows it again.
                ChildControl.Visible = False
            End If
        Next
        ' A new details object replaces whatever EsopPerquisiteDetailss held before. It is built
        ' from ParentRefID, the current user id and False. Every read below comes from this
        ' instance, so the rows reflect the object constructed here and not the one from a
        ' previous fill.
        EsopPerquisiteDetailss = New ClsClientEsopPerquisiteDetails2021(ParentRefID, My.Settings.gCurrentUserID, False)



        ' Row 1 uses position 0. Control suffixes run from 1 to 24 and data positions from 0 to
        ' 23, so row n reads position n minus 1. The mapping in every row is fixed: txtAmountSpent
        ' gets MonthlyNumberOfShareIssuedByEmployer, txtSalary gets
        ' MonthlyPricePerShareGivenToEmployee, NOP gets MonthlyPerquisiteName, txtAmoRec gets
        ' MonthlyFairMarketValuePerShare and txtTP gets MonthlyPerquisiteValue.
        txtAmountSpent1.Text = EsopPerquisiteDetailss.MonthlyNumberOfShareIssuedByEmployer(0)
        txtSalary1.Text = EsopPerquisiteDetailss.MonthlyPricePerShareGivenToEmployee(0)
        NOP1.Text = EsopPerquisiteDetailss.MonthlyPerquisiteName(0)
        txtAmoRec1.Text = EsopPerquisiteDetailss.MonthlyFairMarketValuePerShare(0)
        txtTP1.Text = EsopPerquisiteDetailss.MonthlyPerquisiteValue(0)
        ' The check box Tag carries the PerquisiteEsopUniqID at the same position as the row's
        ' values, linking the check box to that record. The check box itself was already unchecked
        ' in the first pass.
        CheckBox1.Tag = EsopPerquisiteDetailss.PerquisiteEsopUniqID(0)
        ' When MonthlyIsPerquisiteComputed is true at this position, the four value boxes go to
        ' EnableDisableControl with "Disabled"; NOP and the check box are not passed. A false flag
        ' leads to no call at all, so those boxes keep whatever enabled state they had before this
        ' method ran.
        If EsopPerquisiteDetailss.MonthlyIsPerquisiteComputed(0) Then
            EnableDisableControl(txtAmountSpent1, "Disabled")
            EnableDisableControl(txtSalary1, "Disabled")
            EnableDisableControl(txtAmoRec1, "Disabled")
            EnableDisableControl(txtTP1, "Disabled")
        End If
        ' Row 2, position 1: the same five values, tag and lock check as row 1. Every later block
        ' repeats this pattern with suffix and position both raised by one, so adding or removing
        ' a row means changing both numbers together.
        txtAmountSpent2.Text = EsopPerquisiteDetailss.MonthlyNumberOfShareIssuedByEmployer(1)
        txtSalary2.Text = EsopPerquisiteDetailss.MonthlyPricePerShareGivenToEmployee(1)
        NOP2.Text = EsopPerquisiteDetailss.MonthlyPerquisiteName(1)
        txtAmoRec2.Text = EsopPerquisiteDetailss.MonthlyFairMarketValuePerShare(1)
        txtTP2.Text = EsopPerquisiteDetailss.MonthlyPerquisiteValue(1)
        CheckBox2.Tag = EsopPerquisiteDetailss.PerquisiteEsopUniqID(1)
        If EsopPerquisiteDetailss.MonthlyIsPerquisiteComputed(1) Then
            EnableDisableControl(txtAmountSpent2, "Disabled")
            EnableDisableControl(txtSalary2, "Disabled")
            EnableDisableControl(txtAmoRec2, "Disabled")
            EnableDisableControl(txtTP2, "Disabled")
        End If
        ' Example: row 3 reads position 2. If MonthlyIsPerquisiteComputed(2) is true,
        ' txtAmountSpent3, txtSalary3, txtAmoRec3 and txtTP3 are disabled, while NOP3 is filled
        ' but left as it was.
        txtAmountSpent3.Text = EsopPerquisiteDetailss.MonthlyNumberOfShareIssuedByEmployer(2)
        txtSalary3.Text = EsopPerquisiteDetailss.MonthlyPricePerShareGivenToEmployee(2)
        NOP3.Text = EsopPerquisiteDetailss.MonthlyPerquisiteName(2)
        txtAmoRec3.Text = EsopPerquisiteDetailss.MonthlyFairMarketValuePerShare(2)
        txtTP3.Text = EsopPerquisiteDetailss.MonthlyPerquisiteValue(2)
        CheckBox3.Tag = EsopPerquisiteDetailss.PerquisiteEsopUniqID(2)
        If EsopPerquisiteDetailss.MonthlyIsPerquisiteComputed(2) Then
            EnableDisableControl(txtAmountSpent3, "Disabled")
            EnableDisableControl(txtSalary3, "Disabled")
            EnableDisableControl(txtAmoRec3, "Disabled")
            EnableDisableControl(txtTP3, "Disabled")
        End If
        ' Row 4, position 3. Each value is assigned straight to Text with no formatting or
        ' checking here, so the box shows whatever the member yields at position 3.
        txtAmountSpent4.Text = EsopPerquisiteDetailss.MonthlyNumberOfShareIssuedByEmployer(3)
        txtSalary4.Text = EsopPerquisiteDetailss.MonthlyPricePerShareGivenToEmployee(3)
        NOP4.Text = EsopPerquisiteDetailss.MonthlyPerquisiteName(3)
        txtAmoRec4.Text = EsopPerquisiteDetailss.MonthlyFairMarketValuePerShare(3)
        txtTP4.Text = EsopPerquisiteDetailss.MonthlyPerquisiteValue(3)
        CheckBox4.Tag = EsopPerquisiteDetailss.PerquisiteEsopUniqID(3)
        If EsopPerquisiteDetailss.MonthlyIsPerquisiteComputed(3) Then
            EnableDisableControl(txtAmountSpent4, "Disabled")
            EnableDisableControl(txtSalary4, "Disabled")
            EnableDisableControl(txtAmoRec4, "Disabled")
            EnableDisableControl(txtTP4, "Disabled")
        End If
        ' Row 5, position 4. The boxes are written before the lock check, so a disabled row still
        ' shows its record's values.
        txtAmountSpent5.Text = EsopPerquisiteDetailss.MonthlyNumberOfShareIssuedByEmployer(4)
        txtSalary5.Text = EsopPerquisiteDetailss.MonthlyPricePerShareGivenToEmployee(4)
        NOP5.Text = EsopPerquisiteDetailss.MonthlyPerquisiteName(4)
        txtAmoRec5.Text = EsopPerquisiteDetailss.MonthlyFairMarketValuePerShare(4)
        txtTP5.Text = EsopPerquisiteDetailss.MonthlyPerquisiteValue(4)
        CheckBox5.Tag = EsopPerquisiteDetailss.PerquisiteEsopUniqID(4)
        If EsopPerquisiteDetailss.MonthlyIsPerquisiteComputed(4) Then
            EnableDisableControl(txtAmountSpent5, "Disabled")
            EnableDisableControl(txtSalary5, "Disabled")
            EnableDisableControl(txtAmoRec5, "Disabled")
            EnableDisableControl(txtTP5, "Disabled")
        End If
        txtAmountSpent6.Text = EsopPerquisiteDetailss.MonthlyNumberOfShareIssuedByEmployer(5)
        txtSalary6.Text = EsopPerquisiteDetailss.MonthlyPricePerShareGivenToEmployee(5)
        NOP6.Text = EsopPerquisiteDetailss.MonthlyPerquisiteName(5)
        txtAmoRec6.Text = EsopPerquisiteDetailss.MonthlyFairMarketValuePerShare(5)
        txtTP6.Text = EsopPerquisiteDetailss.MonthlyPerquisiteValue(5)
        CheckBox6.Tag = EsopPerquisiteDetailss.PerquisiteEsopUniqID(5)
        If EsopPerquisiteDetailss.MonthlyIsPerquisiteComputed(5) Then
            EnableDisableControl(txtAmountSpent6, "Disabled")
            EnableDisableControl(txtSalary6, "Disabled")
            EnableDisableControl(txtAmoRec6, "Disabled")
            EnableDisableControl(txtTP6, "Disabled")
        End If
        ' Row 7, position 6. The Tag is set in the same block as the values, so a suffix paired
        ' with the wrong position would put one record's values beside another record's id.
        txtAmountSpent7.Text = EsopPerquisiteDetailss.MonthlyNumberOfShareIssuedByEmployer(6)
        txtSalary7.Text = EsopPerquisiteDetailss.MonthlyPricePerShareGivenToEmployee(6)
        NOP7.Text = EsopPerquisiteDetailss.MonthlyPerquisiteName(6)
        txtAmoRec7.Text = EsopPerquisiteDetailss.MonthlyFairMarketValuePerShare(6)
        txtTP7.Text = EsopPerquisiteDetailss.MonthlyPerquisiteValue(6)
        CheckBox7.Tag = EsopPerquisiteDetailss.PerquisiteEsopUniqID(6)
        If EsopPerquisiteDetailss.MonthlyIsPerquisiteComputed(6) Then
            EnableDisableControl(txtAmountSpent7, "Disabled")
            EnableDisableControl(txtSalary7, "Disabled")
            EnableDisableControl(txtAmoRec7, "Disabled")
            EnableDisableControl(txtTP7, "Disabled")
        End If
        txtAmountSpent8.Text = EsopPerquisiteDetailss.MonthlyNumberOfShareIssuedByEmployer(7)
        txtSalary8.Text = EsopPerquisiteDetailss.MonthlyPricePerShareGivenToEmployee(7)
        NOP8.Text = EsopPerquisiteDetailss.MonthlyPerquisiteName(7)
        txtAmoRec8.Text = EsopPerquisiteDetailss.MonthlyFairMarketValuePerShare(7)
        txtTP8.Text = EsopPerquisiteDetailss.MonthlyPerquisiteValue(7)
        CheckBox8.Tag = EsopPerquisiteDetailss.PerquisiteEsopUniqID(7)
        If EsopPerquisiteDetailss.MonthlyIsPerquisiteComputed(7) Then
            EnableDisableControl(txtAmountSpent8, "Disabled")
            EnableDisableControl(txtSalary8, "Disabled")
            EnableDisableControl(txtAmoRec8, "Disabled")
            EnableDisableControl(txtTP8, "Disabled")
        End If
        txtAmountSpent9.Text = EsopPerquisiteDetailss.MonthlyNumberOfShareIssuedByEmployer(8)
        txtSalary9.Text = EsopPerquisiteDetailss.MonthlyPricePerShareGivenToEmployee(8)
        NOP9.Text = EsopPerquisiteDetailss.MonthlyPerquisiteName(8)
        txtAmoRec9.Text = EsopPerquisiteDetailss.MonthlyFairMarketValuePerShare(8)
        txtTP9.Text = EsopPerquisiteDetailss.MonthlyPerquisiteValue(8)
        CheckBox9.Tag = EsopPerquisiteDetailss.PerquisiteEsopUniqID(8)
        If EsopPerquisiteDetailss.MonthlyIsPerquisiteComputed(8) Then
            EnableDisableControl(txtAmountSpent9, "Disabled")
            EnableDisableControl(txtSalary9, "Disabled")
            EnableDisableControl(txtAmoRec9, "Disabled")
            EnableDisableControl(txtTP9, "Disabled")
        End If
        ' Row 10, position 9: the first two-digit suffix, and the position is still one less than
        ' the suffix.
        txtAmountSpent10.Text = EsopPerquisiteDetailss.MonthlyNumberOfShareIssuedByEmployer(9)
        txtSalary10.Text = EsopPerquisiteDetailss.MonthlyPricePerShareGivenToEmployee(9)
        NOP10.Text = EsopPerquisiteDetailss.MonthlyPerquisiteName(9)
        txtAmoRec10.Text = EsopPerquisiteDetailss.MonthlyFairMarketValuePerShare(9)
        txtTP10.Text = EsopPerquisiteDetailss.MonthlyPerquisiteValue(9)
        CheckBox10.Tag = EsopPerquisiteDetailss.PerquisiteEsopUniqID(9)
        If EsopPerquisiteDetailss.MonthlyIsPerquisiteComputed(9) Then
            EnableDisableControl(txtAmountSpent10, "Disabled")
            EnableDisableControl(txtSalary10, "Disabled")
            EnableDisableControl(txtAmoRec10, "Disabled")
            EnableDisableControl(txtTP10, "Disabled")
        End If
        txtAmountSpent11.Text = EsopPerquisiteDetailss.MonthlyNumberOfShareIssuedByEmployer(10)
        txtSalary11.Text = EsopPerquisiteDetailss.MonthlyPricePerShareGivenToEmployee(10)
        NOP11.Text = EsopPerquisiteDetailss.MonthlyPerquisiteName(10)
        txtAmoRec11.Text = EsopPerquisiteDetailss.MonthlyFairMarketValuePerShare(10)
        txtTP11.Text = EsopPerquisiteDetailss.MonthlyPerquisiteValue(10)
        CheckBox11.Tag = EsopPerquisiteDetailss.PerquisiteEsopUniqID(10)
        If EsopPerquisiteDetailss.MonthlyIsPerquisiteComputed(10) Then
            EnableDisableControl(txtAmountSpent11, "Disabled")
            EnableDisableControl(txtSalary11, "Disabled")
            EnableDisableControl(txtAmoRec11, "Disabled")
            EnableDisableControl(txtTP11, "Disabled")
        End If
        ' Row 12, position 11, the halfway point. Positions 12 to 23 continue the same way for
        ' rows 13 to 24.
        txtAmountSpent12.Text = EsopPerquisiteDetailss.MonthlyNumberOfShareIssuedByEmployer(11)
        txtSalary12.Text = EsopPerquisiteDetailss.MonthlyPricePerShareGivenToEmployee(11)
        NOP12.Text = EsopPerquisiteDetailss.MonthlyPerquisiteName(11)
        txtAmoRec12.Text = EsopPerquisiteDetailss.MonthlyFairMarketValuePerShare(11)
        txtTP12.Text = EsopPerquisiteDetailss.MonthlyPerquisiteValue(11)
        CheckBox12.Tag = EsopPerquisiteDetailss.PerquisiteEsopUniqID(11)
        If EsopPerquisiteDetailss.MonthlyIsPerquisiteComputed(11) Then
            EnableDisableControl(txtAmountSpent12, "Disabled")
            EnableDisableControl(txtSalary12, "Disabled")
            EnableDisableControl(txtAmoRec12, "Disabled")
            EnableDisableControl(txtTP12, "Disabled")
        End If
        txtAmountSpent13.Text = EsopPerquisiteDetailss.MonthlyNumberOfShareIssuedByEmployer(12)
        txtSalary13.Text = EsopPerquisiteDetailss.MonthlyPricePerShareGivenToEmployee(12)
        NOP13.Text = EsopPerquisiteDetailss.MonthlyPerquisiteName(12)
        txtAmoRec13.Text = EsopPerquisiteDetailss.MonthlyFairMarketValuePerShare(12)
        txtTP13.Text = EsopPerquisiteDetailss.MonthlyPerquisiteValue(12)
        CheckBox13.Tag = EsopPerquisiteDetailss.PerquisiteEsopUniqID(12)
        If EsopPerquisiteDetailss.MonthlyIsPerquisiteComputed(12) Then
            EnableDisableControl(txtAmountSpent13, "Disabled")
            EnableDisableControl(txtSalary13, "Disabled")
            EnableDisableControl(txtAmoRec13, "Disabled")
            EnableDisableControl(txtTP13, "Disabled")
        End If
        txtAmountSpent14.Text = EsopPerquisiteDetailss.MonthlyNumberOfShareIssuedByEmployer(13)
        txtSalary14.Text = EsopPerquisiteDetailss.MonthlyPricePerShareGivenToEmployee(13)
        NOP14.Text = EsopPerquisiteDetailss.MonthlyPerquisiteName(13)
        txtAmoRec14.Text = EsopPerquisiteDetailss.MonthlyFairMarketValuePerShare(13)
        txtTP14.Text = EsopPerquisiteDetailss.MonthlyPerquisiteValue(13)
        CheckBox14.Tag = EsopPerquisiteDetailss.PerquisiteEsopUniqID(13)
        If EsopPerquisiteDetailss.MonthlyIsPerquisiteComputed(13) Then
            EnableDisableControl(txtAmountSpent14, "Disabled")
            EnableDisableControl(txtSalary14, "Disabled")
            EnableDisableControl(txtAmoRec14, "Disabled")
            EnableDisableControl(txtTP14, "Disabled")
        End If
        ' Row 15, position 14. The lock check reads the flag at the same position as the values,
        ' so a row's values and its lock state always come from one record.
        txtAmountSpent15.Text = EsopPerquisiteDetailss.MonthlyNumberOfShareIssuedByEmployer(14)
        txtSalary15.Text = EsopPerquisiteDetailss.MonthlyPricePerShareGivenToEmployee(14)
        NOP15.Text = EsopPerquisiteDetailss.MonthlyPerquisiteName(14)
        txtAmoRec15.Text = EsopPerquisiteDetailss.MonthlyFairMarketValuePerShare(14)
        txtTP15.Text = EsopPerquisiteDetailss.MonthlyPerquisiteValue(14)
        CheckBox15.Tag = EsopPerquisiteDetailss.PerquisiteEsopUniqID(14)
        If EsopPerquisiteDetailss.MonthlyIsPerquisiteComputed(14) Then
            EnableDisableControl(txtAmountSpent15, "Disabled")
            EnableDisableControl(txtSalary15, "Disabled")
            EnableDisableControl(txtAmoRec15, "Disabled")
            EnableDisableControl(txtTP15, "Disabled")
        End If
        txtAmountSpent16.Text = EsopPerquisiteDetailss.MonthlyNumberOfShareIssuedByEmployer(15)
        txtSalary16.Text = EsopPerquisiteDetailss.MonthlyPricePerShareGivenToEmployee(15)
        NOP16.Text = EsopPerquisiteDetailss.MonthlyPerquisiteName(15)
        txtAmoRec16.Text = EsopPerquisiteDetailss.MonthlyFairMarketValuePerShare(15)
        txtTP16.Text = EsopPerquisiteDetailss.MonthlyPerquisiteValue(15)
        CheckBox16.Tag = EsopPerquisiteDetailss.PerquisiteEsopUniqID(15)
        If EsopPerquisiteDetailss.MonthlyIsPerquisiteComputed(15) Then
            EnableDisableControl(txtAmountSpent16, "Disabled")
            EnableDisableControl(txtSalary16, "Disabled")
            EnableDisableControl(txtAmoRec16, "Disabled")
            EnableDisableControl(txtTP16, "Disabled")
        End If
        txtAmountSpent17.Text = EsopPerquisiteDetailss.MonthlyNumberOfShareIssuedByEmployer(16)
        txtSalary17.Text = EsopPerquisiteDetailss.MonthlyPricePerShareGivenToEmployee(16)
        NOP17.Text = EsopPerquisiteDetailss.MonthlyPerquisiteName(16)
        txtAmoRec17.Text = EsopPerquisiteDetailss.MonthlyFairMarketValuePerShare(16)
        txtTP17.Text = EsopPerquisiteDetailss.MonthlyPerquisiteValue(16)
        CheckBox17.Tag = EsopPerquisiteDetailss.PerquisiteEsopUniqID(16)
        If EsopPerquisiteDetailss.MonthlyIsPerquisiteComputed(16) Then
            EnableDisableControl(txtAmountSpent17, "Disabled")
            EnableDisableControl(txtSalary17, "Disabled")
            EnableDisableControl(txtAmoRec17, "Disabled")
            EnableDisableControl(txtTP17, "Disabled")
        End If
        ' Row 18, position 17. The check box tag is written whatever the computed flag says, so
        ' disabled rows still carry their PerquisiteEsopUniqID.
        txtAmountSpent18.Text = EsopPerquisiteDetailss.MonthlyNumberOfShareIssuedByEmployer(17)
        txtSalary18.Text = EsopPerquisiteDetailss.MonthlyPricePerShareGivenToEmployee(17)
        NOP18.Text = EsopPerquisiteDetailss.MonthlyPerquisiteName(17)
        txtAmoRec18.Text = EsopPerquisiteDetailss.MonthlyFairMarketValuePerShare(17)
        txtTP18.Text = EsopPerquisiteDetailss.MonthlyPerquisiteValue(17)
        CheckBox18.Tag = EsopPerquisiteDetailss.PerquisiteEsopUniqID(17)
        If EsopPerquisiteDetailss.MonthlyIsPerquisiteComputed(17) Then
            EnableDisableControl(txtAmountSpent18, "Disabled")
            EnableDisableControl(txtSalary18, "Disabled")
            EnableDisableControl(txtAmoRec18, "Disabled")
            EnableDisableControl(txtTP18, "Disabled")
        End If
        txtAmountSpent19.Text = EsopPerquisiteDetailss.MonthlyNumberOfShareIssuedByEmployer(18)
        txtSalary19.Text = EsopPerquisiteDetailss.MonthlyPricePerShareGivenToEmployee(18)
        NOP19.Text = EsopPerquisiteDetailss.MonthlyPerquisiteName(18)
        txtAmoRec19.Text = EsopPerquisiteDetailss.MonthlyFairMarketValuePerShare(18)
        txtTP19.Text = EsopPerquisiteDetailss.MonthlyPerquisiteValue(18)
        CheckBox19.Tag = EsopPerquisiteDetailss.PerquisiteEsopUniqID(18)
        If EsopPerquisiteDetailss.MonthlyIsPerquisiteComputed(18) Then
            EnableDisableControl(txtAmountSpent19, "Disabled")
            EnableDisableControl(txtSalary19, "Disabled")
            EnableDisableControl(txtAmoRec19, "Disabled")
            EnableDisableControl(txtTP19, "Disabled")
        End If
        txtAmountSpent20.Text = EsopPerquisiteDetailss.MonthlyNumberOfShareIssuedByEmployer(19)
        txtSalary20.Text = EsopPerquisiteDetailss.MonthlyPricePerShareGivenToEmployee(19)
        NOP20.Text = EsopPerquisiteDetailss.MonthlyPerquisiteName(19)
        txtAmoRec20.Text = EsopPerquisiteDetailss.MonthlyFairMarketValuePerShare(19)
        txtTP20.Text = EsopPerquisiteDetailss.MonthlyPerquisiteValue(19)
        CheckBox20.Tag = EsopPerquisiteDetailss.PerquisiteEsopUniqID(19)
        If EsopPerquisiteDetailss.MonthlyIsPerquisiteComputed(19) Then
            EnableDisableControl(txtAmountSpent20, "Disabled")
            EnableDisableControl(txtSalary20, "Disabled")
            EnableDisableControl(txtAmoRec20, "Disabled")
            EnableDisableControl(txtTP20, "Disabled")
        End If
        ' Row 21, position 20. NOP21 is filled but, like every NOP control here, is never passed
        ' to EnableDisableControl.
        txtAmountSpent21.Text = EsopPerquisiteDetailss.MonthlyNumberOfShareIssuedByEmployer(20)
        txtSalary21.Text = EsopPerquisiteDetailss.MonthlyPricePerShareGivenToEmployee(20)
        NOP21.Text = EsopPerquisiteDetailss.MonthlyPerquisiteName(20)
        txtAmoRec21.Text = EsopPerquisiteDetailss.MonthlyFairMarketValuePerShare(20)
        txtTP21.Text = EsopPerquisiteDetailss.MonthlyPerquisiteValue(20)
        CheckBox21.Tag = EsopPerquisiteDetailss.PerquisiteEsopUniqID(20)
        If EsopPerquisiteDetailss.MonthlyIsPerquisiteComputed(20) Then
            EnableDisableControl(txtAmountSpent21, "Disabled")
            EnableDisableControl(txtSalary21, "Disabled")
            EnableDisableControl(txtAmoRec21, "Disabled")
            EnableDisableControl(txtTP21, "Disabled")
        End If
        txtAmountSpent22.Text = EsopPerquisiteDetailss.MonthlyNumberOfShareIssuedByEmployer(21)
        txtSalary22.Text = EsopPerquisiteDetailss.MonthlyPricePerShareGivenToEmployee(21)
        NOP22.Text = EsopPerquisiteDetailss.MonthlyPerquisiteName(21)
        txtAmoRec22.Text = EsopPerquisiteDetailss.MonthlyFairMarketValuePerShare(21)
        txtTP22.Text = EsopPerquisiteDetailss.MonthlyPerquisiteValue(21)
        CheckBox22.Tag = EsopPerquisiteDetailss.PerquisiteEsopUniqID(21)
        If EsopPerquisiteDetailss.MonthlyIsPerquisiteComputed(21) Then
            EnableDisableControl(txtAmountSpent22, "Disabled")
            EnableDisableControl(txtSalary22, "Disabled")
            EnableDisableControl(txtAmoRec22, "Disabled")
            EnableDisableControl(txtTP22, "Disabled")
        End If
        txtAmountSpent23.Text = EsopPerquisiteDetailss.MonthlyNumberOfShareIssuedByEmployer(22)
        txtSalary23.Text = EsopPerquisiteDetailss.MonthlyPricePerShareGivenToEmployee(22)
        NOP23.Text = EsopPerquisiteDetailss.MonthlyPerquisiteName(22)
        txtAmoRec23.Text = EsopPerquisiteDetailss.MonthlyFairMarketValuePerShare(22)
        txtTP23.Text = EsopPerquisiteDetailss.MonthlyPerquisiteValue(22)
        CheckBox23.Tag = EsopPerquisiteDetailss.PerquisiteEsopUniqID(22)
        If EsopPerquisiteDetailss.MonthlyIsPerquisiteComputed(22) Then
            EnableDisableControl(txtAmountSpent23, "Disabled")
            EnableDisableControl(txtSalary23, "Disabled")
            EnableDisableControl(txtAmoRec23, "Disabled")
            EnableDisableControl(txtTP23, "Disabled")
        End If
        ' Row 24 reads position 23, the highest position this method touches. Each Monthly member
        ' and PerquisiteEsopUniqID must supply at least 24 entries, and any entry past position 23
        ' is never shown.
        txtAmountSpent24.Text = EsopPerquisiteDetailss.MonthlyNumberOfShareIssuedByEmployer(23)
        txtSalary24.Text = EsopPerquisiteDetailss.MonthlyPricePerShareGivenToEmployee(23)
        NOP24.Text = EsopPerquisiteDetailss.MonthlyPerquisiteName(23)
        txtAmoRec24.Text = EsopPerquisiteDetailss.MonthlyFairMarketValuePerShare(23)
        txtTP24.Text = EsopPerquisiteDetailss.MonthlyPerquisiteValue(23)
        CheckBox24.Tag = EsopPerquisiteDetailss.PerquisiteEsopUniqID(23)
        If EsopPerquisiteDetailss.MonthlyIsPerquisiteComputed(23) Then
            EnableDisableControl(txtAmountSpent24, "Disabled")
            EnableDisableControl(txtSalary24, "Disabled")
            EnableDisableControl(txtAmoRec24, "Disabled")
            EnableDisableControl(txtTP24, "Disabled")
        End If


        ' Runs only after all 24 rows are written and every lock check is done, so any control
        ' values it reads come from this fill rather than the cleared or earlier ones. Moving it
        ' above the row blocks would change what it sees.
        EsopSumFunc()
        ' Called last, after EsopSumFunc. The code above leaves every formerly visible Panel2
        ' control hidden, so any row that should appear must be shown after this point.
        NumberOfPanelsLoader()
    End Sub

End Class

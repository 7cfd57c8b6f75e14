' Loads a table of leave-entitlement rows into numbered text boxes and keeps the row figures in
' step with edits. DomesticServantFill unchecks, clears and hides Panel2's controls, then replaces
' ClientLeaveSalaryBenefitInfo with a fresh detail object for ParentRefID and the current user. It
' copies entries 0 to 23 into rows 1 to 24 and puts each entry's unique ID in the matching
' checkbox Tag. The row TextChanged handlers write edits back into that same object and recompute
' the derived columns. Because those handlers use ClientLeaveSalaryBenefitInfo whenever
' IsFormLoaded is True, the object must be loaded before that flag lets edits through.
Imports Telerik.WinControls.UI
Imports GenricClass
Imports System.Text.RegularExpressions
Imports Telerik.WinControls.UI.Export
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports DataAccessLayer

Partial Public Class frmLeaveEntitledBenefit
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Rebuilds the whole row display from a freshly loaded detail object, then calls
    ''' DomesticServantSumFunc and NumberOfPanelsLoader once every row is filled.
    ''' </summary>
    Public Sub DomesticServantFill()
        ' Counter goes back to zero on every reload, so any counting the class does with it starts
        ' over for the new data.
        Counter = 0
        ' Controls lists only the direct children of Panel2, so a checkbox nested inside another
        ' container on the panel keeps its checked state.
        For Each _Control As Control In Panel2.Controls
            If TypeOf _Control Is CheckBox Then
                CType(_Control, CheckBox).Checked = False
            End If
        Next


        ' Only controls that are visible now are touched: each visible RadTextBox is emptied, and
        ' every visible control is hidden, including the checkboxes unchecked above. A control
        ' that is already hidden keeps whatever text it had.
        For Each _Control As Control In Panel2.Controls
            If _Control.Visible Then
                If TypeOf (_Control) Is RadTextBox Then
                    _Control.Text = ""
                End If
                _Control.Visible = False
            End If
        Next

        ' The new instance replaces the previous one, so edits held only in the old object are not
        ' carried into the reloaded rows.
        ClientLeaveSalaryBenefitInfo = New DataAccessLayer.ClsClientBenefitLeaveSalaryEntitledDetail(ParentRefID, My.Settings.gCurrentUserID, False)

        ' The column names cross over: the box named LeaveEntitledPerYearN shows YearsOfService,
        ' and YearsOfServiceN shows LeaveEntitledPerYear. The handlers write back with the same
        ' crossing, so a load-and-edit round trip keeps each value in its own list. Setting Text
        ' here raises the row handlers, which act only while IsFormLoaded is True.
        LeaveEntitledPerYear1.Text = ClientLeaveSalaryBenefitInfo.YearsOfService(0)
        YearsOfService1.Text = ClientLeaveSalaryBenefitInfo.LeaveEntitledPerYear(0)
        Eligibleentitlementofleave1.Text = ClientLeaveSalaryBenefitInfo.EntitlementOfLeave(0)
        TotalNoofleave1.Text = ClientLeaveSalaryBenefitInfo.TotalNoOfLeave(0)
        ' The Tag links a checkbox to its detail record by that record's unique ID. Code that
        ' works from the checkbox can find the row's record without relying on the control's
        ' number.
        CheckBox1.Tag = ClientLeaveSalaryBenefitInfo.LeaveSalaryEntitledDetailUniqID(0)

        ' Each block uses the index one below the control suffix; for example, row 2 reads index 1
        ' and CheckBox24 reads index 23. Each of the five collections therefore needs an entry at
        ' every index from 0 to 23.
        LeaveEntitledPerYear2.Text = ClientLeaveSalaryBenefitInfo.YearsOfService(1)
        YearsOfService2.Text = ClientLeaveSalaryBenefitInfo.LeaveEntitledPerYear(1)
        Eligibleentitlementofleave2.Text = ClientLeaveSalaryBenefitInfo.EntitlementOfLeave(1)
        TotalNoofleave2.Text = ClientLeaveSalaryBenefitInfo.TotalNoOfLeave(1)
        CheckBox2.Tag = ClientLeaveSalaryBenefitInfo.LeaveSalaryEntitledDetailUniqID(1)

        LeaveEntitledPerYear3.Text = ClientLeaveSalaryBenefitInfo.YearsOfService(2)
        YearsOfService3.Text = ClientLeaveSalaryBenefitInfo.LeaveEntitledPerYear(2)
        Eligibleentitlementofleave3.Text = ClientLeaveSalaryBenefitInfo.EntitlementOfLeave(2)
        TotalNoofleave3.Text = ClientLeaveSalaryBenefitInfo.TotalNoOfLeave(2)
        CheckBox3.Tag = ClientLeaveSalaryBenefitInfo.LeaveSalaryEntitledDetailUniqID(2)

        LeaveEntitledPerYear4.Text = ClientLeaveSalaryBenefitInfo.YearsOfService(3)
        YearsOfService4.Text = ClientLeaveSalaryBenefitInfo.LeaveEntitledPerYear(3)
        Eligibleentitlementofleave4.Text = ClientLeaveSalaryBenefitInfo.EntitlementOfLeave(3)
        TotalNoofleave4.Text = ClientLeaveSalaryBenefitInfo.TotalNoOfLeave(3)
        CheckBox4.Tag = ClientLeaveSalaryBenefitInfo.LeaveSalaryEntitledDetailUniqID(3)

        LeaveEntitledPerYear5.Text = ClientLeaveSalaryBenefitInfo.YearsOfService(4)
        YearsOfService5.Text = ClientLeaveSalaryBenefitInfo.LeaveEntitledPerYear(4)
        Eligibleentitlementofleave5.Text = ClientLeaveSalaryBenefitInfo.EntitlementOfLeave(4)
        TotalNoofleave5.Text = ClientLeaveSalaryBenefitInfo.TotalNoOfLeave(4)
        CheckBox5.Tag = ClientLeaveSalaryBenefitInfo.LeaveSalaryEntitledDetailUniqID(4)

        LeaveEntitledPerYear6.Text = ClientLeaveSalaryBenefitInfo.YearsOfService(5)
        YearsOfService6.Text = ClientLeaveSalaryBenefitInfo.LeaveEntitledPerYear(5)
        Eligibleentitlementofleave6.Text = ClientLeaveSalaryBenefitInfo.EntitlementOfLeave(5)
        TotalNoofleave6.Text = ClientLeaveSalaryBenefitInfo.TotalNoOfLeave(5)
        CheckBox6.Tag = ClientLeaveSalaryBenefitInfo.LeaveSalaryEntitledDetailUniqID(5)

        LeaveEntitledPerYear7.Text = ClientLeaveSalaryBenefitInfo.YearsOfService(6)
        YearsOfService7.Text = ClientLeaveSalaryBenefitInfo.LeaveEntitledPerYear(6)
        Eligibleentitlementofleave7.Text = ClientLeaveSalaryBenefitInfo.EntitlementOfLeave(6)
        TotalNoofleave7.Text = ClientLeaveSalaryBenefitInfo.TotalNoOfLeave(6)
        CheckBox7.Tag = ClientLeaveSalaryBenefitInfo.LeaveSalaryEntitledDetailUniqID(6)

        LeaveEntitledPerYear8.Text = ClientLeaveSalaryBenefitInfo.YearsOfService(7)
        YearsOfService8.Text = ClientLeaveSalaryBenefitInfo.LeaveEntitledPerYear(7)
        Eligibleentitlementofleave8.Text = ClientLeaveSalaryBenefitInfo.EntitlementOfLeave(7)
        TotalNoofleave8.Text = ClientLeaveSalaryBenefitInfo.TotalNoOfLeave(7)
        CheckBox8.Tag = ClientLeaveSalaryBenefitInfo.LeaveSalaryEntitledDetailUniqID(7)

        LeaveEntitledPerYear9.Text = ClientLeaveSalaryBenefitInfo.YearsOfService(8)
        YearsOfService9.Text = ClientLeaveSalaryBenefitInfo.LeaveEntitledPerYear(8)
        Eligibleentitlementofleave9.Text = ClientLeaveSalaryBenefitInfo.EntitlementOfLeave(8)
        TotalNoofleave9.Text = ClientLeaveSalaryBenefitInfo.TotalNoOfLeave(8)
        CheckBox9.Tag = ClientLeaveSalaryBenefitInfo.LeaveSalaryEntitledDetailUniqID(8)

        LeaveEntitledPerYear10.Text = ClientLeaveSalaryBenefitInfo.YearsOfService(9)
        YearsOfService10.Text = ClientLeaveSalaryBenefitInfo.LeaveEntitledPerYear(9)
        Eligibleentitlementofleave10.Text = ClientLeaveSalaryBenefitInfo.EntitlementOfLeave(9)
        TotalNoofleave10.Text = ClientLeaveSalaryBenefitInfo.TotalNoOfLeave(9)
        CheckBox10.Tag = ClientLeaveSalaryBenefitInfo.LeaveSalaryEntitledDetailUniqID(9)

        LeaveEntitledPerYear11.Text = ClientLeaveSalaryBenefitInfo.YearsOfService(10)
        YearsOfService11.Text = ClientLeaveSalaryBenefitInfo.LeaveEntitledPerYear(10)
        Eligibleentitlementofleave11.Text = ClientLeaveSalaryBenefitInfo.EntitlementOfLeave(10)
        TotalNoofleave11.Text = ClientLeaveSalaryBenefitInfo.TotalNoOfLeave(10)
        CheckBox11.Tag = ClientLeaveSalaryBenefitInfo.LeaveSalaryEntitledDetailUniqID(10)

        LeaveEntitledPerYear12.Text = ClientLeaveSalaryBenefitInfo.YearsOfService(11)
        YearsOfService12.Text = ClientLeaveSalaryBenefitInfo.LeaveEntitledPerYear(11)
        Eligibleentitlementofleave12.Text = ClientLeaveSalaryBenefitInfo.EntitlementOfLeave(11)
        TotalNoofleave12.Text = ClientLeaveSalaryBenefitInfo.TotalNoOfLeave(11)
        CheckBox12.Tag = ClientLeaveSalaryBenefitInfo.LeaveSalaryEntitledDetailUniqID(11)

        LeaveEntitledPerYear13.Text = ClientLeaveSalaryBenefitInfo.YearsOfService(12)
        YearsOfService13.Text = ClientLeaveSalaryBenefitInfo.LeaveEntitledPerYear(12)
        Eligibleentitlementofleave13.Text = ClientLeaveSalaryBenefitInfo.EntitlementOfLeave(12)
        TotalNoofleave13.Text = ClientLeaveSalaryBenefitInfo.TotalNoOfLeave(12)
        CheckBox13.Tag = ClientLeaveSalaryBenefitInfo.LeaveSalaryEntitledDetailUniqID(12)

        LeaveEntitledPerYear14.Text = ClientLeaveSalaryBenefitInfo.YearsOfService(13)
        YearsOfService14.Text = ClientLeaveSalaryBenefitInfo.LeaveEntitledPerYear(13)
        Eligibleentitlementofleave14.Text = ClientLeaveSalaryBenefitInfo.EntitlementOfLeave(13)
        TotalNoofleave14.Text = ClientLeaveSalaryBenefitInfo.TotalNoOfLeave(13)
        CheckBox14.Tag = ClientLeaveSalaryBenefitInfo.LeaveSalaryEntitledDetailUniqID(13)

        LeaveEntitledPerYear15.Text = ClientLeaveSalaryBenefitInfo.YearsOfService(14)
        YearsOfService15.Text = ClientLeaveSalaryBenefitInfo.LeaveEntitledPerYear(14)
        Eligibleentitlementofleave15.Text = ClientLeaveSalaryBenefitInfo.EntitlementOfLeave(14)
        TotalNoofleave15.Text = ClientLeaveSalaryBenefitInfo.TotalNoOfLeave(14)
        CheckBox15.Tag = ClientLeaveSalaryBenefitInfo.LeaveSalaryEntitledDetailUniqID(14)

        LeaveEntitledPerYear16.Text = ClientLeaveSalaryBenefitInfo.YearsOfService(15)
        YearsOfService16.Text = ClientLeaveSalaryBenefitInfo.LeaveEntitledPerYear(15)
        Eligibleentitlementofleave16.Text = ClientLeaveSalaryBenefitInfo.EntitlementOfLeave(15)
        TotalNoofleave16.Text = ClientLeaveSalaryBenefitInfo.TotalNoOfLeave(15)
        CheckBox16.Tag = ClientLeaveSalaryBenefitInfo.LeaveSalaryEntitledDetailUniqID(15)

        LeaveEntitledPerYear17.Text = ClientLeaveSalaryBenefitInfo.YearsOfService(16)
        YearsOfService17.Text = ClientLeaveSalaryBenefitInfo.LeaveEntitledPerYear(16)
        Eligibleentitlementofleave17.Text = ClientLeaveSalaryBenefitInfo.EntitlementOfLeave(16)
        TotalNoofleave17.Text = ClientLeaveSalaryBenefitInfo.TotalNoOfLeave(16)
        CheckBox17.Tag = ClientLeaveSalaryBenefitInfo.LeaveSalaryEntitledDetailUniqID(16)

        LeaveEntitledPerYear18.Text = ClientLeaveSalaryBenefitInfo.YearsOfService(17)
        YearsOfService18.Text = ClientLeaveSalaryBenefitInfo.LeaveEntitledPerYear(17)
        Eligibleentitlementofleave18.Text = ClientLeaveSalaryBenefitInfo.EntitlementOfLeave(17)
        TotalNoofleave18.Text = ClientLeaveSalaryBenefitInfo.TotalNoOfLeave(17)
        CheckBox18.Tag = ClientLeaveSalaryBenefitInfo.LeaveSalaryEntitledDetailUniqID(17)

        LeaveEntitledPerYear19.Text = ClientLeaveSalaryBenefitInfo.YearsOfService(18)
        YearsOfService19.Text = ClientLeaveSalaryBenefitInfo.LeaveEntitledPerYear(18)
        Eligibleentitlementofleave19.Text = ClientLeaveSalaryBenefitInfo.EntitlementOfLeave(18)
        TotalNoofleave19.Text = ClientLeaveSalaryBenefitInfo.TotalNoOfLeave(18)
        CheckBox19.Tag = ClientLeaveSalaryBenefitInfo.LeaveSalaryEntitledDetailUniqID(18)

        LeaveEntitledPerYear20.Text = ClientLeaveSalaryBenefitInfo.YearsOfService(19)
        YearsOfService20.Text = ClientLeaveSalaryBenefitInfo.LeaveEntitledPerYear(19)
        Eligibleentitlementofleave20.Text = ClientLeaveSalaryBenefitInfo.EntitlementOfLeave(19)
        TotalNoofleave20.Text = ClientLeaveSalaryBenefitInfo.TotalNoOfLeave(19)
        CheckBox20.Tag = ClientLeaveSalaryBenefitInfo.LeaveSalaryEntitledDetailUniqID(19)

        LeaveEntitledPerYear21.Text = ClientLeaveSalaryBenefitInfo.YearsOfService(20)
        YearsOfService21.Text = ClientLeaveSalaryBenefitInfo.LeaveEntitledPerYear(20)
        Eligibleentitlementofleave21.Text = ClientLeaveSalaryBenefitInfo.EntitlementOfLeave(20)
        TotalNoofleave21.Text = ClientLeaveSalaryBenefitInfo.TotalNoOfLeave(20)
        CheckBox21.Tag = ClientLeaveSalaryBenefitInfo.LeaveSalaryEntitledDetailUniqID(20)

        LeaveEntitledPerYear22.Text = ClientLeaveSalaryBenefitInfo.YearsOfService(21)
        YearsOfService22.Text = ClientLeaveSalaryBenefitInfo.LeaveEntitledPerYear(21)
        Eligibleentitlementofleave22.Text = ClientLeaveSalaryBenefitInfo.EntitlementOfLeave(21)
        TotalNoofleave22.Text = ClientLeaveSalaryBenefitInfo.TotalNoOfLeave(21)
        CheckBox22.Tag = ClientLeaveSalaryBenefitInfo.LeaveSalaryEntitledDetailUniqID(21)

        LeaveEntitledPerYear23.Text = ClientLeaveSalaryBenefitInfo.YearsOfService(22)
        YearsOfService23.Text = ClientLeaveSalaryBenefitInfo.LeaveEntitledPerYear(22)
        Eligibleentitlementofleave23.Text = ClientLeaveSalaryBenefitInfo.EntitlementOfLeave(22)
        TotalNoofleave23.Text = ClientLeaveSalaryBenefitInfo.TotalNoOfLeave(22)
        CheckBox23.Tag = ClientLeaveSalaryBenefitInfo.LeaveSalaryEntitledDetailUniqID(22)

        ' Row 24, at index 23, is the last row this loader fills.
        LeaveEntitledPerYear24.Text = ClientLeaveSalaryBenefitInfo.YearsOfService(23)
        YearsOfService24.Text = ClientLeaveSalaryBenefitInfo.LeaveEntitledPerYear(23)
        Eligibleentitlementofleave24.Text = ClientLeaveSalaryBenefitInfo.EntitlementOfLeave(23)
        TotalNoofleave24.Text = ClientLeaveSalaryBenefitInfo.TotalNoOfLeave(23)
        CheckBox24.Tag = ClientLeaveSalaryBenefitInfo.LeaveSalaryEntitledDetailUniqID(23)

        ' Both calls come after all 24 rows and tags are set, so they see the complete reloaded
        ' data instead of a partly filled form.
        DomesticServantSumFunc()
        NumberOfPanelsLoader()
    End Sub

    ''' <summary>
    ''' Handles a change in any of row 1's four boxes. It cleans the edited text, stores the two
    ''' input values in index 0, and recomputes the eligible and total columns. It then stores both
    ''' results and refreshes the sum.
    ''' </summary>
    Private Sub LeaveEntitledPerYear1_TextChanged(sender As Object, e As EventArgs) Handles TotalNoofleave1.TextChanged, Eligibleentitlementofleave1.TextChanged, LeaveEntitledPerYear1.TextChanged, YearsOfService1.TextChanged
        ' The flag keeps the handler from running before it is set, for example during initial
        ' form setup.
        If IsFormLoaded = True Then
            ' The pattern strips lowercase letters and every non-word character, so only digits,
            ' uppercase letters and underscores are left. For example, "12.5 d" becomes "125"
            ' before CheckNumericValue sees it. Writing back to sender.Text raises this handler
            ' again whenever the cleaned text differs.
            sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|\W+", ""))
            ' The crossing matches DomesticServantFill: the LeaveEntitledPerYear1 box feeds
            ' YearsOfService(0), and the YearsOfService1 box feeds LeaveEntitledPerYear(0).
            ClientLeaveSalaryBenefitInfo.YearsOfService(0) = CheckNumericValue(LeaveEntitledPerYear1.Text)
            ClientLeaveSalaryBenefitInfo.LeaveEntitledPerYear(0) = CheckNumericValue(YearsOfService1.Text)
            ' Eligible leave is capped at 30. For example, 45 in LeaveEntitledPerYear1 shows 30,
            ' and 12 shows 12. This box and TotalNoofleave1 are recomputed on every pass, so
            ' typing into them directly is replaced by the computed value.
            Eligibleentitlementofleave1.Text = Math.Min(30, CheckNumericValue(LeaveEntitledPerYear1.Text))
            ' This reads the box only after the cap has been written, so the stored entitlement
            ' always matches what is shown.
            ClientLeaveSalaryBenefitInfo.EntitlementOfLeave(0) = CheckNumericValue(Eligibleentitlementofleave1.Text)
            ' Total is the capped eligible value times the YearsOfService1 box. For example, 45
            ' and 3 give 30 × 3 = 90. Both Text assignments in this handler fire it again, because
            ' those boxes are in its Handles list.
            TotalNoofleave1.Text = CheckNumericValue(Eligibleentitlementofleave1.Text) * CheckNumericValue(YearsOfService1.Text)
            ClientLeaveSalaryBenefitInfo.TotalNoOfLeave(0) = CheckNumericValue(TotalNoofleave1.Text)
            ' The sum is refreshed after every edit so it reflects the values just stored.
            DomesticServantSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Same steps as row 1, applied to row 2's boxes and index 1 of each collection.
    ''' </summary>
    Private Sub LeaveEntitledPerYear2_TextChanged(sender As Object, e As EventArgs) Handles TotalNoofleave2.TextChanged, Eligibleentitlementofleave2.TextChanged, LeaveEntitledPerYear2.TextChanged, YearsOfService2.TextChanged
        If IsFormLoaded = True Then
            ' Same cleaning as row 1: "3a" becomes "3", and "1,000" becomes "1000".
            sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|\W+", ""))
            ClientLeaveSalaryBenefitInfo.YearsOfService(1) = CheckNumericValue(LeaveEntitledPerYear2.Text)
            ClientLeaveSalaryBenefitInfo.LeaveEntitledPerYear(1) = CheckNumericValue(YearsOfService2.Text)
            ' The same 30-day cap applies. For example, 31 in LeaveEntitledPerYear2 gives 30 here,
            ' and with 2 in YearsOfService2 the total becomes 60.
            Eligibleentitlementofleave2.Text = Math.Min(30, CheckNumericValue(LeaveEntitledPerYear2.Text))
            ClientLeaveSalaryBenefitInfo.EntitlementOfLeave(1) = CheckNumericValue(Eligibleentitlementofleave2.Text)
            TotalNoofleave2.Text = CheckNumericValue(Eligibleentitlementofleave2.Text) * CheckNumericValue(YearsOfService2.Text)
            ClientLeaveSalaryBenefitInfo.TotalNoOfLeave(1) = CheckNumericValue(TotalNoofleave2.Text)
            ' The sum is refreshed after row 2's values are stored at index 1.
            DomesticServantSumFunc()
        End If
    End Sub

End Class

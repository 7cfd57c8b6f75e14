' Keeps screen rows 16 to 24 of a leave entitlement grid and their column totals in step with what
' the user types. Each row's handler cleans the edited box to a number and copies the row's values
' into index row minus one of ClientLeaveSalaryBenefitInfo. It then derives the row's eligible
' leave and total leave boxes and calls DomesticServantSumFunc, which rebuilds three totals from
' all 24 rows on screen. CheckNumericValue is the shared converter that turns anything IsNumeric
' rejects into 0. The handlers do nothing until IsFormLoaded is True, and EnableDisableControl
' sets a text box's enabled state and background colour together.
Option Compare Text
Imports Telerik.WinControls.UI
Imports TaxManSoftwareDAL.clsGlobal
Imports TaxManSoftwareDAL.clsSalary
Imports TaxManSoftwareDAL.clsEmployee

Partial Public Class frmLeaveEntitledBenefit
    Inherits RadForm

    ''' <summary>
    ''' Handles an edit to any of the four boxes of screen row 16, which is stored at index 15. The
    ''' handlers below repeat this for rows 17 to 24 at indexes 16 to 23.
    ''' </summary>
    Private Sub LeaveEntitledPerYear16_TextChanged(sender As Object, e As EventArgs) Handles YearsOfService16.TextChanged, LeaveEntitledPerYear16.TextChanged, Eligibleentitlementofleave16.TextChanged, TotalNoofleave16.TextChanged
        ' Nothing runs until IsFormLoaded is True, so text placed in these boxes before then is
        ' not cleaned, stored or added to the totals.
        If IsFormLoaded = True Then
            ' The pattern removes lowercase letters and every non-word character, including a
            ' decimal point or minus sign, so "12.5" becomes 125. Anything still not numeric, such
            ' as "12A", becomes 0.
            sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|\W+", ""))
            ClientLeaveSalaryBenefitInfo.YearsOfService(15) = CheckNumericValue(LeaveEntitledPerYear16.Text)
            ClientLeaveSalaryBenefitInfo.LeaveEntitledPerYear(15) = CheckNumericValue(YearsOfService16.Text)
            ' Eligible leave is the per-year entitlement capped at 30, so 45 gives 30 and 18 stays
            ' 18. This box and TotalNoofleave16 are in this handler's own Handles list, so writing
            ' to them raises this handler again. Each step here must give the same result when it
            ' is repeated.
            Eligibleentitlementofleave16.Text = Math.Min(30, CheckNumericValue(LeaveEntitledPerYear16.Text))
            ' The value is read back from the box after the write rather than taken from the
            ' Math.Min result. The stored entitlement therefore equals whatever the screen shows
            ' once any nested TextChanged pass has returned.
            ClientLeaveSalaryBenefitInfo.EntitlementOfLeave(15) = CheckNumericValue(Eligibleentitlementofleave16.Text)
            ' Total leave is capped leave times years of service, so 30 x 3 = 90. A blank box
            ' counts as 0, so the total shows 0 until both boxes hold numbers.
            TotalNoofleave16.Text = CheckNumericValue(Eligibleentitlementofleave16.Text) * CheckNumericValue(YearsOfService16.Text)
            ClientLeaveSalaryBenefitInfo.TotalNoOfLeave(15) = CheckNumericValue(TotalNoofleave16.Text)
            ' The totals are rebuilt from all rows on every edit rather than adjusted, so a
            ' re-entered handler cannot count a row twice.
            DomesticServantSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 17 works like row 16 at index 16. For example, LeaveEntitledPerYear17 = 20 and
    ''' YearsOfService17 = 4 give eligible leave min(30, 20) = 20 and total leave 20 x 4 = 80.
    ''' </summary>
    Private Sub LeaveEntitledPerYear17_TextChanged(sender As Object, e As EventArgs) Handles YearsOfService17.TextChanged, LeaveEntitledPerYear17.TextChanged, Eligibleentitlementofleave17.TextChanged, TotalNoofleave17.TextChanged
        ' The guard is checked on each pass, including the nested passes raised by the writes
        ' below.
        If IsFormLoaded = True Then
            ' sender is declared As Object, so .Text is late bound and resolves at run time
            ' against whichever of the four row boxes raised the event. For example, "7 days"
            ' loses the lowercase letters and the space and becomes "7". Writing it back raises
            ' TextChanged for that box again, and the second pass finds nothing to strip.
            sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|\W+", ""))
            ClientLeaveSalaryBenefitInfo.YearsOfService(16) = CheckNumericValue(LeaveEntitledPerYear17.Text)
            ClientLeaveSalaryBenefitInfo.LeaveEntitledPerYear(16) = CheckNumericValue(YearsOfService17.Text)
            ' The Double from Math.Min is converted to a string when assigned to Text, so 20 shows
            ' as "20". Only the per-year entitlement is capped here; years of service are never
            ' capped.
            Eligibleentitlementofleave17.Text = Math.Min(30, CheckNumericValue(LeaveEntitledPerYear17.Text))
            ClientLeaveSalaryBenefitInfo.EntitlementOfLeave(16) = CheckNumericValue(Eligibleentitlementofleave17.Text)
            ' The product uses the box just written on the line above, so this line must stay
            ' after the eligible-leave step. With 20 and 4 the box shows "80". A blank years box
            ' counts as 0 and makes the total 0.
            TotalNoofleave17.Text = CheckNumericValue(Eligibleentitlementofleave17.Text) * CheckNumericValue(YearsOfService17.Text)
            ClientLeaveSalaryBenefitInfo.TotalNoOfLeave(16) = CheckNumericValue(TotalNoofleave17.Text)
            ' None of the three total boxes that DomesticServantSumFunc writes appears in the
            ' Handles lists of these handlers. Rebuilding the totals therefore does not call back
            ' into a row handler.
            DomesticServantSumFunc()
        End If

    End Sub
    ''' <summary>
    ''' Row 18 maps to index 17. Each handler's index is its screen row number minus one, and all
    ''' six array writes in a handler must use the same index.
    ''' </summary>
    Private Sub LeaveEntitledPerYear18_TextChanged(sender As Object, e As EventArgs) Handles YearsOfService18.TextChanged, LeaveEntitledPerYear18.TextChanged, Eligibleentitlementofleave18.TextChanged, TotalNoofleave18.TextChanged
        If IsFormLoaded = True Then
            sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|\W+", ""))
            ClientLeaveSalaryBenefitInfo.YearsOfService(17) = CheckNumericValue(LeaveEntitledPerYear18.Text)
            ClientLeaveSalaryBenefitInfo.LeaveEntitledPerYear(17) = CheckNumericValue(YearsOfService18.Text)
            Eligibleentitlementofleave18.Text = Math.Min(30, CheckNumericValue(LeaveEntitledPerYear18.Text))
            ClientLeaveSalaryBenefitInfo.EntitlementOfLeave(17) = CheckNumericValue(Eligibleentitlementofleave18.Text)
            TotalNoofleave18.Text = CheckNumericValue(Eligibleentitlementofleave18.Text) * CheckNumericValue(YearsOfService18.Text)
            ClientLeaveSalaryBenefitInfo.TotalNoOfLeave(17) = CheckNumericValue(TotalNoofleave18.Text)
            DomesticServantSumFunc()
        End If

    End Sub

    ''' <summary>
    ''' The Handles list names the four boxes in a different order than rows 16 to 18. The order
    ''' does not affect which events are wired or what the handler does.
    ''' </summary>
    Private Sub LeaveEntitledPerYear19_TextChanged(sender As Object, e As EventArgs) Handles TotalNoofleave19.TextChanged, Eligibleentitlementofleave19.TextChanged, LeaveEntitledPerYear19.TextChanged, YearsOfService19.TextChanged
        If IsFormLoaded = True Then
            sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|\W+", ""))
            ClientLeaveSalaryBenefitInfo.YearsOfService(18) = CheckNumericValue(LeaveEntitledPerYear19.Text)
            ClientLeaveSalaryBenefitInfo.LeaveEntitledPerYear(18) = CheckNumericValue(YearsOfService19.Text)
            Eligibleentitlementofleave19.Text = Math.Min(30, CheckNumericValue(LeaveEntitledPerYear19.Text))
            ClientLeaveSalaryBenefitInfo.EntitlementOfLeave(18) = CheckNumericValue(Eligibleentitlementofleave19.Text)
            TotalNoofleave19.Text = CheckNumericValue(Eligibleentitlementofleave19.Text) * CheckNumericValue(YearsOfService19.Text)
            ClientLeaveSalaryBenefitInfo.TotalNoOfLeave(18) = CheckNumericValue(TotalNoofleave19.Text)
            DomesticServantSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 20 at index 19 follows the same steps. Editing any one of the four boxes recomputes the
    ''' whole row, not just the box that changed.
    ''' </summary>
    Private Sub LeaveEntitledPerYear20_TextChanged(sender As Object, e As EventArgs) Handles TotalNoofleave20.TextChanged, Eligibleentitlementofleave20.TextChanged, LeaveEntitledPerYear20.TextChanged, YearsOfService20.TextChanged
        If IsFormLoaded = True Then
            sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|\W+", ""))
            ClientLeaveSalaryBenefitInfo.YearsOfService(19) = CheckNumericValue(LeaveEntitledPerYear20.Text)
            ClientLeaveSalaryBenefitInfo.LeaveEntitledPerYear(19) = CheckNumericValue(YearsOfService20.Text)
            Eligibleentitlementofleave20.Text = Math.Min(30, CheckNumericValue(LeaveEntitledPerYear20.Text))
            ClientLeaveSalaryBenefitInfo.EntitlementOfLeave(19) = CheckNumericValue(Eligibleentitlementofleave20.Text)
            TotalNoofleave20.Text = CheckNumericValue(Eligibleentitlementofleave20.Text) * CheckNumericValue(YearsOfService20.Text)
            ClientLeaveSalaryBenefitInfo.TotalNoOfLeave(19) = CheckNumericValue(TotalNoofleave20.Text)
            DomesticServantSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 21 at index 20. The cap of 30 and the multiply are repeated literally in each handler,
    ''' so changing the rule means editing every row handler.
    ''' </summary>
    Private Sub LeaveEntitledPerYear21_TextChanged(sender As Object, e As EventArgs) Handles TotalNoofleave21.TextChanged, Eligibleentitlementofleave21.TextChanged, LeaveEntitledPerYear21.TextChanged, YearsOfService21.TextChanged
        If IsFormLoaded = True Then
            sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|\W+", ""))
            ClientLeaveSalaryBenefitInfo.YearsOfService(20) = CheckNumericValue(LeaveEntitledPerYear21.Text)
            ClientLeaveSalaryBenefitInfo.LeaveEntitledPerYear(20) = CheckNumericValue(YearsOfService21.Text)
            Eligibleentitlementofleave21.Text = Math.Min(30, CheckNumericValue(LeaveEntitledPerYear21.Text))
            ClientLeaveSalaryBenefitInfo.EntitlementOfLeave(20) = CheckNumericValue(Eligibleentitlementofleave21.Text)
            TotalNoofleave21.Text = CheckNumericValue(Eligibleentitlementofleave21.Text) * CheckNumericValue(YearsOfService21.Text)
            ClientLeaveSalaryBenefitInfo.TotalNoOfLeave(20) = CheckNumericValue(TotalNoofleave21.Text)
            DomesticServantSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 22 at index 21. Because every step reads from the boxes rather than from the arrays, the
    ''' arrays follow the screen, never the other way round.
    ''' </summary>
    Private Sub LeaveEntitledPerYear22_TextChanged(sender As Object, e As EventArgs) Handles LeaveEntitledPerYear22.TextChanged, TotalNoofleave22.TextChanged, Eligibleentitlementofleave22.TextChanged, YearsOfService22.TextChanged
        If IsFormLoaded = True Then
            sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|\W+", ""))
            ClientLeaveSalaryBenefitInfo.YearsOfService(21) = CheckNumericValue(LeaveEntitledPerYear22.Text)
            ClientLeaveSalaryBenefitInfo.LeaveEntitledPerYear(21) = CheckNumericValue(YearsOfService22.Text)
            Eligibleentitlementofleave22.Text = Math.Min(30, CheckNumericValue(LeaveEntitledPerYear22.Text))
            ClientLeaveSalaryBenefitInfo.EntitlementOfLeave(21) = CheckNumericValue(Eligibleentitlementofleave22.Text)
            TotalNoofleave22.Text = CheckNumericValue(Eligibleentitlementofleave22.Text) * CheckNumericValue(YearsOfService22.Text)
            ClientLeaveSalaryBenefitInfo.TotalNoOfLeave(21) = CheckNumericValue(TotalNoofleave22.Text)
            DomesticServantSumFunc()
        End If

    End Sub

    ''' <summary>
    ''' Row 23 at index 22. A non-numeric box such as "12A" is rewritten to 0 on the first pass, so
    ''' later reads in the same pass already see "0".
    ''' </summary>
    Private Sub LeaveEntitledPerYear23_TextChanged(sender As Object, e As EventArgs) Handles LeaveEntitledPerYear23.TextChanged, TotalNoofleave23.TextChanged, Eligibleentitlementofleave23.TextChanged, YearsOfService23.TextChanged
        If IsFormLoaded = True Then
            sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|\W+", ""))
            ClientLeaveSalaryBenefitInfo.YearsOfService(22) = CheckNumericValue(LeaveEntitledPerYear23.Text)
            ClientLeaveSalaryBenefitInfo.LeaveEntitledPerYear(22) = CheckNumericValue(YearsOfService23.Text)
            Eligibleentitlementofleave23.Text = Math.Min(30, CheckNumericValue(LeaveEntitledPerYear23.Text))
            ClientLeaveSalaryBenefitInfo.EntitlementOfLeave(22) = CheckNumericValue(Eligibleentitlementofleave23.Text)
            TotalNoofleave23.Text = CheckNumericValue(Eligibleentitlementofleave23.Text) * CheckNumericValue(YearsOfService23.Text)
            ClientLeaveSalaryBenefitInfo.TotalNoOfLeave(22) = CheckNumericValue(TotalNoofleave23.Text)
            DomesticServantSumFunc()
        End If

    End Sub

    ''' <summary>
    ''' Row 24 at index 23 is the highest index written in these handlers, so each of the four
    ''' collections on ClientLeaveSalaryBenefitInfo needs room for at least 24 entries.
    ''' </summary>
    Private Sub LeaveEntitledPerYear24_TextChanged(sender As Object, e As EventArgs) Handles TotalNoofleave24.TextChanged, Eligibleentitlementofleave24.TextChanged, LeaveEntitledPerYear24.TextChanged, YearsOfService24.TextChanged
        If IsFormLoaded = True Then
            sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|\W+", ""))
            ClientLeaveSalaryBenefitInfo.YearsOfService(23) = CheckNumericValue(LeaveEntitledPerYear24.Text)
            ClientLeaveSalaryBenefitInfo.LeaveEntitledPerYear(23) = CheckNumericValue(YearsOfService24.Text)
            Eligibleentitlementofleave24.Text = Math.Min(30, CheckNumericValue(LeaveEntitledPerYear24.Text))
            ClientLeaveSalaryBenefitInfo.EntitlementOfLeave(23) = CheckNumericValue(Eligibleentitlementofleave24.Text)
            TotalNoofleave24.Text = CheckNumericValue(Eligibleentitlementofleave24.Text) * CheckNumericValue(YearsOfService24.Text)
            ClientLeaveSalaryBenefitInfo.TotalNoOfLeave(23) = CheckNumericValue(TotalNoofleave24.Text)
            ' The sum is called last, after all the row's boxes are rewritten, so the totals
            ' include this row's new eligible and total values.
            DomesticServantSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Sums each column over rows 1 to 24 straight from the text boxes, so the totals follow what
    ''' is on screen, not ClientLeaveSalaryBenefitInfo. Blank or non-numeric boxes add 0.
    ''' </summary>
    Sub DomesticServantSumFunc()
        ' This column is summed as entered, before the cap of 30. Rows 16 and 17 holding 45 and
        ' 20, with all other rows blank, give 65 here.
        LeaveEntitledPerYearTotal.Text = CheckNumericValue(LeaveEntitledPerYear1.Text) + CheckNumericValue(LeaveEntitledPerYear2.Text) + CheckNumericValue(LeaveEntitledPerYear3.Text) +
            CheckNumericValue(LeaveEntitledPerYear4.Text) + CheckNumericValue(LeaveEntitledPerYear5.Text) + CheckNumericValue(LeaveEntitledPerYear6.Text) +
            CheckNumericValue(LeaveEntitledPerYear7.Text) + CheckNumericValue(LeaveEntitledPerYear8.Text) + CheckNumericValue(LeaveEntitledPerYear9.Text) +
            CheckNumericValue(LeaveEntitledPerYear10.Text) + CheckNumericValue(LeaveEntitledPerYear11.Text) + CheckNumericValue(LeaveEntitledPerYear12.Text) +
            CheckNumericValue(LeaveEntitledPerYear13.Text) + CheckNumericValue(LeaveEntitledPerYear14.Text) + CheckNumericValue(LeaveEntitledPerYear15.Text) +
            CheckNumericValue(LeaveEntitledPerYear16.Text) + CheckNumericValue(LeaveEntitledPerYear17.Text) + CheckNumericValue(LeaveEntitledPerYear18.Text) +
            CheckNumericValue(LeaveEntitledPerYear19.Text) + CheckNumericValue(LeaveEntitledPerYear20.Text) + CheckNumericValue(LeaveEntitledPerYear21.Text) +
            CheckNumericValue(LeaveEntitledPerYear22.Text) + CheckNumericValue(LeaveEntitledPerYear23.Text) + CheckNumericValue(LeaveEntitledPerYear24.Text)
        EligibleentitlementofleaveTotal.Text = CheckNumericValue(Eligibleentitlementofleave1.Text) + CheckNumericValue(Eligibleentitlementofleave2.Text) + CheckNumericValue(Eligibleentitlementofleave3.Text) +
            CheckNumericValue(Eligibleentitlementofleave4.Text) + CheckNumericValue(Eligibleentitlementofleave5.Text) + CheckNumericValue(Eligibleentitlementofleave6.Text) +
            CheckNumericValue(Eligibleentitlementofleave7.Text) + CheckNumericValue(Eligibleentitlementofleave8.Text) + CheckNumericValue(Eligibleentitlementofleave9.Text) +
            CheckNumericValue(Eligibleentitlementofleave10.Text) + CheckNumericValue(Eligibleentitlementofleave11.Text) + CheckNumericValue(Eligibleentitlementofleave12.Text) +
            CheckNumericValue(Eligibleentitlementofleave13.Text) + CheckNumericValue(Eligibleentitlementofleave14.Text) + CheckNumericValue(Eligibleentitlementofleave15.Text) +
            CheckNumericValue(Eligibleentitlementofleave16.Text) + CheckNumericValue(Eligibleentitlementofleave17.Text) + CheckNumericValue(Eligibleentitlementofleave18.Text) +
            CheckNumericValue(Eligibleentitlementofleave19.Text) + CheckNumericValue(Eligibleentitlementofleave20.Text) + CheckNumericValue(Eligibleentitlementofleave21.Text) +
            CheckNumericValue(Eligibleentitlementofleave22.Text) + CheckNumericValue(Eligibleentitlementofleave23.Text) + CheckNumericValue(Eligibleentitlementofleave24.Text)
        ' The column of total leave days is written to txtTaxablePerquisiteTotal, so rows of 90
        ' and 60 give 150.
        txtTaxablePerquisiteTotal.Text = CheckNumericValue(TotalNoofleave1.Text) + CheckNumericValue(TotalNoofleave2.Text) + CheckNumericValue(TotalNoofleave3.Text) +
            CheckNumericValue(TotalNoofleave4.Text) + CheckNumericValue(TotalNoofleave5.Text) + CheckNumericValue(TotalNoofleave6.Text) +
            CheckNumericValue(TotalNoofleave7.Text) + CheckNumericValue(TotalNoofleave8.Text) + CheckNumericValue(TotalNoofleave9.Text) +
            CheckNumericValue(TotalNoofleave10.Text) + CheckNumericValue(TotalNoofleave11.Text) + CheckNumericValue(TotalNoofleave12.Text) +
            CheckNumericValue(TotalNoofleave13.Text) + CheckNumericValue(TotalNoofleave14.Text) + CheckNumericValue(TotalNoofleave15.Text) +
            CheckNumericValue(TotalNoofleave16.Text) + CheckNumericValue(TotalNoofleave17.Text) + CheckNumericValue(TotalNoofleave18.Text) +
            CheckNumericValue(TotalNoofleave19.Text) + CheckNumericValue(TotalNoofleave20.Text) + CheckNumericValue(TotalNoofleave21.Text) +
            CheckNumericValue(TotalNoofleave22.Text) + CheckNumericValue(TotalNoofleave23.Text) + CheckNumericValue(TotalNoofleave24.Text)
    End Sub
    ''' <summary>
    ''' Returns the value as a Double when IsNumeric accepts it and 0 otherwise, so empty text or
    ''' Nothing counts as 0.
    ''' </summary>
    Function CheckNumericValue(ByVal strValue As Object) As Double
        ' IIf evaluates both branches before choosing. Both are plain values here, so nothing
        ' extra runs.
        CheckNumericValue = IIf(IsNumeric(strValue) = True, strValue, 0)
    End Function
    ''' <summary>
    ''' Sets the enabled state and background colour of a RadTextBox together, so a disabled box
    ''' also looks greyed out. The Action text decides which state is applied.
    ''' </summary>
    Sub EnableDisableControl(ByVal obj As RadTextBox, Action As String)
        ' Under Option Compare Text this comparison ignores case, so "enabled" also matches. Any
        ' other Action leaves the control unchanged.
        If Action = "Enabled" Then
            ' White is paired with enabling so a box that was greyed by the Disabled branch
            ' returns to its normal look.
            obj.Enabled = True
            obj.BackColor = Color.White
        ElseIf Action = "Disabled" Then
            ' Disabling stops the user from typing in the box. Code can still set its Text, and
            ' that raises the row handlers above as usual.
            obj.Enabled = False
            ' LightGray marks the box as read-only for the user. The colour is set explicitly in
            ' both branches, so the look matches the state whichever way the box last changed.
            obj.BackColor = Color.LightGray
        End If
        ' DoEvents processes queued window messages so the new state paints at once, but it can
        ' also run other pending event handlers before this returns.
        Application.DoEvents()
    End Sub

End Class

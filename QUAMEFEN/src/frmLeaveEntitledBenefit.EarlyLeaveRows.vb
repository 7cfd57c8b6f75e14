' Keeps rows 3 to 15 of the domestic servant leave grid in step while the user types, with one
' handler per row that receives the TextChanged events of all four of that row's boxes. Each
' handler cleans the edited box's text and stores the row's values in the indexed members of
' ClientLeaveSalaryBenefitInfo at row number minus one, so row 3 uses index 2 and row 15 uses
' index 14. It then derives the eligible entitlement and total leave boxes from the typed boxes
' and calls DomesticServantSumFunc last. Nothing happens until IsFormLoaded is True, so text set
' while it is False is left as it is. `sender` is typed Object, so `sender.Text` is a late-bound
' call and needs Option Strict Off.
Partial Public Class frmLeaveEntitledBenefit
    Inherits Telerik.WinControls.UI.RadForm
#Region "**Extra Property Codeing **"

    '''Domestic Servant
    Private Sub LeaveEntitledPerYear3_TextChanged(sender As Object, e As EventArgs) Handles LeaveEntitledPerYear3.TextChanged, Eligibleentitlementofleave3.TextChanged, YearsOfService3.TextChanged, TotalNoofleave3.TextChanged
        ' While IsFormLoaded is not True the handler does nothing, so the stored values and the
        ' derived boxes keep what they held and DomesticServantSumFunc is not called.
        If IsFormLoaded = True Then
            ' The pattern removes lowercase letters and any run of non-word characters, so "12.5"
            ' becomes "125" and "-3" becomes "3". Uppercase letters, digits and underscores are
            ' passed on to CheckNumericValue. Writing the result back to sender.Text can raise
            ' TextChanged again, and this same handler receives it.
            sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|\W+", ""))
            ClientLeaveSalaryBenefitInfo.YearsOfService(2) = CheckNumericValue(LeaveEntitledPerYear3.Text)
            ClientLeaveSalaryBenefitInfo.LeaveEntitledPerYear(2) = CheckNumericValue(YearsOfService3.Text)
            ' Caps the eligible entitlement at 30, so an entry of 45 gives 30 and 20 stays 20.
            ' This box is one of the handled boxes, so assigning it can re-enter this handler for
            ' the same row.
            Eligibleentitlementofleave3.Text = Math.Min(30, CheckNumericValue(LeaveEntitledPerYear3.Text))
            ' Reads the value back from the box through CheckNumericValue, so the stored
            ' entitlement matches the box text after conversion.
            ClientLeaveSalaryBenefitInfo.EntitlementOfLeave(2) = CheckNumericValue(Eligibleentitlementofleave3.Text)
            ' The total is the capped entitlement times the YearsOfService box. Entries of 20 and
            ' 3 give 60, and 45 and 3 give 90, because the cap is applied first.
            TotalNoofleave3.Text = CheckNumericValue(Eligibleentitlementofleave3.Text) * CheckNumericValue(YearsOfService3.Text)
            ClientLeaveSalaryBenefitInfo.TotalNoOfLeave(2) = CheckNumericValue(TotalNoofleave3.Text)
            ' Runs only after every value for this row has been stored, so it sees this row's new
            ' values. Nested TextChanged calls from the assignments above can make it run more
            ' than once for one keystroke.
            DomesticServantSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Row 4 does the same steps at index 3. All four of its boxes are wired here, including the
    ''' two boxes whose text this handler overwrites.
    ''' </summary>
    Private Sub LeaveEntitledPerYear4_TextChanged(sender As Object, e As EventArgs) Handles LeaveEntitledPerYear4.TextChanged, Eligibleentitlementofleave4.TextChanged, YearsOfService4.TextChanged, TotalNoofleave4.TextChanged
        If IsFormLoaded = True Then
            ' If the user edits Eligibleentitlementofleave4 or TotalNoofleave4 directly, the
            ' cleaned text stands only until the lines below replace it with the derived value in
            ' the same pass.
            sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|\W+", ""))
            ClientLeaveSalaryBenefitInfo.YearsOfService(3) = CheckNumericValue(LeaveEntitledPerYear4.Text)
            ClientLeaveSalaryBenefitInfo.LeaveEntitledPerYear(3) = CheckNumericValue(YearsOfService4.Text)
            ' The cap reads the LeaveEntitledPerYear4 box itself, not a stored value, so the
            ' derived boxes always follow the current text.
            Eligibleentitlementofleave4.Text = Math.Min(30, CheckNumericValue(LeaveEntitledPerYear4.Text))
            ClientLeaveSalaryBenefitInfo.EntitlementOfLeave(3) = CheckNumericValue(Eligibleentitlementofleave4.Text)
            ' Must come after the entitlement box is set, because the product reads that box's
            ' text and not the raw entry.
            TotalNoofleave4.Text = CheckNumericValue(Eligibleentitlementofleave4.Text) * CheckNumericValue(YearsOfService4.Text)
            ClientLeaveSalaryBenefitInfo.TotalNoOfLeave(3) = CheckNumericValue(TotalNoofleave4.Text)
            DomesticServantSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Row 5 uses index 4 throughout. The row number in every control name and the index must move
    ''' together if rows are added or renumbered.
    ''' </summary>
    Private Sub LeaveEntitledPerYear5_TextChanged(sender As Object, e As EventArgs) Handles LeaveEntitledPerYear5.TextChanged, Eligibleentitlementofleave5.TextChanged, YearsOfService5.TextChanged, TotalNoofleave5.TextChanged
        If IsFormLoaded = True Then
            sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|\W+", ""))
            ClientLeaveSalaryBenefitInfo.YearsOfService(4) = CheckNumericValue(LeaveEntitledPerYear5.Text)
            ClientLeaveSalaryBenefitInfo.LeaveEntitledPerYear(4) = CheckNumericValue(YearsOfService5.Text)
            Eligibleentitlementofleave5.Text = Math.Min(30, CheckNumericValue(LeaveEntitledPerYear5.Text))
            ClientLeaveSalaryBenefitInfo.EntitlementOfLeave(4) = CheckNumericValue(Eligibleentitlementofleave5.Text)
            ' A YearsOfService5 value of 0 makes the total 0 whatever the entitlement is.
            TotalNoofleave5.Text = CheckNumericValue(Eligibleentitlementofleave5.Text) * CheckNumericValue(YearsOfService5.Text)
            ClientLeaveSalaryBenefitInfo.TotalNoOfLeave(4) = CheckNumericValue(TotalNoofleave5.Text)
            ' Called from every row handler, so editing any one row triggers it.
            DomesticServantSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Row 6 uses index 5. The statement order matches the other rows, and reordering it would let
    ''' the total read a stale entitlement.
    ''' </summary>
    Private Sub LeaveEntitledPerYear6_TextChanged(sender As Object, e As EventArgs) Handles LeaveEntitledPerYear6.TextChanged, Eligibleentitlementofleave6.TextChanged, YearsOfService6.TextChanged, TotalNoofleave6.TextChanged
        If IsFormLoaded = True Then
            sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|\W+", ""))
            ClientLeaveSalaryBenefitInfo.YearsOfService(5) = CheckNumericValue(LeaveEntitledPerYear6.Text)
            ClientLeaveSalaryBenefitInfo.LeaveEntitledPerYear(5) = CheckNumericValue(YearsOfService6.Text)
            Eligibleentitlementofleave6.Text = Math.Min(30, CheckNumericValue(LeaveEntitledPerYear6.Text))
            ClientLeaveSalaryBenefitInfo.EntitlementOfLeave(5) = CheckNumericValue(Eligibleentitlementofleave6.Text)
            TotalNoofleave6.Text = CheckNumericValue(Eligibleentitlementofleave6.Text) * CheckNumericValue(YearsOfService6.Text)
            ClientLeaveSalaryBenefitInfo.TotalNoOfLeave(5) = CheckNumericValue(TotalNoofleave6.Text)
            DomesticServantSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Row 7 uses index 6, with the same cap of 30 and the same product.
    ''' </summary>
    Private Sub LeaveEntitledPerYear7_TextChanged(sender As Object, e As EventArgs) Handles LeaveEntitledPerYear7.TextChanged, Eligibleentitlementofleave7.TextChanged, YearsOfService7.TextChanged, TotalNoofleave7.TextChanged
        If IsFormLoaded = True Then
            sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|\W+", ""))
            ClientLeaveSalaryBenefitInfo.YearsOfService(6) = CheckNumericValue(LeaveEntitledPerYear7.Text)
            ClientLeaveSalaryBenefitInfo.LeaveEntitledPerYear(6) = CheckNumericValue(YearsOfService7.Text)
            ' Entitlement box for row 7. With a per-year entry of 30 or more, it shows 30.
            Eligibleentitlementofleave7.Text = Math.Min(30, CheckNumericValue(LeaveEntitledPerYear7.Text))
            ClientLeaveSalaryBenefitInfo.EntitlementOfLeave(6) = CheckNumericValue(Eligibleentitlementofleave7.Text)
            TotalNoofleave7.Text = CheckNumericValue(Eligibleentitlementofleave7.Text) * CheckNumericValue(YearsOfService7.Text)
            ClientLeaveSalaryBenefitInfo.TotalNoOfLeave(6) = CheckNumericValue(TotalNoofleave7.Text)
            DomesticServantSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Row 8 uses index 7.
    ''' </summary>
    Private Sub LeaveEntitledPerYear8_TextChanged(sender As Object, e As EventArgs) Handles LeaveEntitledPerYear8.TextChanged, Eligibleentitlementofleave8.TextChanged, YearsOfService8.TextChanged, TotalNoofleave8.TextChanged
        If IsFormLoaded = True Then
            sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|\W+", ""))
            ClientLeaveSalaryBenefitInfo.YearsOfService(7) = CheckNumericValue(LeaveEntitledPerYear8.Text)
            ClientLeaveSalaryBenefitInfo.LeaveEntitledPerYear(7) = CheckNumericValue(YearsOfService8.Text)
            Eligibleentitlementofleave8.Text = Math.Min(30, CheckNumericValue(LeaveEntitledPerYear8.Text))
            ClientLeaveSalaryBenefitInfo.EntitlementOfLeave(7) = CheckNumericValue(Eligibleentitlementofleave8.Text)
            ' With entries of 12 and 5, the total for row 8 is 60. With 40 and 5, it is 150,
            ' because the entitlement is capped first.
            TotalNoofleave8.Text = CheckNumericValue(Eligibleentitlementofleave8.Text) * CheckNumericValue(YearsOfService8.Text)
            ClientLeaveSalaryBenefitInfo.TotalNoOfLeave(7) = CheckNumericValue(TotalNoofleave8.Text)
            DomesticServantSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Row 9 uses index 8.
    ''' </summary>
    Private Sub LeaveEntitledPerYear9_TextChanged(sender As Object, e As EventArgs) Handles LeaveEntitledPerYear9.TextChanged, Eligibleentitlementofleave9.TextChanged, YearsOfService9.TextChanged, TotalNoofleave9.TextChanged
        If IsFormLoaded = True Then
            sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|\W+", ""))
            ClientLeaveSalaryBenefitInfo.YearsOfService(8) = CheckNumericValue(LeaveEntitledPerYear9.Text)
            ClientLeaveSalaryBenefitInfo.LeaveEntitledPerYear(8) = CheckNumericValue(YearsOfService9.Text)
            Eligibleentitlementofleave9.Text = Math.Min(30, CheckNumericValue(LeaveEntitledPerYear9.Text))
            ClientLeaveSalaryBenefitInfo.EntitlementOfLeave(8) = CheckNumericValue(Eligibleentitlementofleave9.Text)
            TotalNoofleave9.Text = CheckNumericValue(Eligibleentitlementofleave9.Text) * CheckNumericValue(YearsOfService9.Text)
            ClientLeaveSalaryBenefitInfo.TotalNoOfLeave(8) = CheckNumericValue(TotalNoofleave9.Text)
            DomesticServantSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Row 10 uses index 9.
    ''' </summary>
    Private Sub LeaveEntitledPerYear10_TextChanged(sender As Object, e As EventArgs) Handles LeaveEntitledPerYear10.TextChanged, Eligibleentitlementofleave10.TextChanged, YearsOfService10.TextChanged, TotalNoofleave10.TextChanged
        If IsFormLoaded = True Then
            sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|\W+", ""))
            ClientLeaveSalaryBenefitInfo.YearsOfService(9) = CheckNumericValue(LeaveEntitledPerYear10.Text)
            ClientLeaveSalaryBenefitInfo.LeaveEntitledPerYear(9) = CheckNumericValue(YearsOfService10.Text)
            Eligibleentitlementofleave10.Text = Math.Min(30, CheckNumericValue(LeaveEntitledPerYear10.Text))
            ClientLeaveSalaryBenefitInfo.EntitlementOfLeave(9) = CheckNumericValue(Eligibleentitlementofleave10.Text)
            TotalNoofleave10.Text = CheckNumericValue(Eligibleentitlementofleave10.Text) * CheckNumericValue(YearsOfService10.Text)
            ClientLeaveSalaryBenefitInfo.TotalNoOfLeave(9) = CheckNumericValue(TotalNoofleave10.Text)
            DomesticServantSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Row 11 uses index 10.
    ''' </summary>
    Private Sub LeaveEntitledPerYear11_TextChanged(sender As Object, e As EventArgs) Handles LeaveEntitledPerYear11.TextChanged, Eligibleentitlementofleave11.TextChanged, YearsOfService11.TextChanged, TotalNoofleave11.TextChanged
        If IsFormLoaded = True Then
            sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|\W+", ""))
            ClientLeaveSalaryBenefitInfo.YearsOfService(10) = CheckNumericValue(LeaveEntitledPerYear11.Text)
            ClientLeaveSalaryBenefitInfo.LeaveEntitledPerYear(10) = CheckNumericValue(YearsOfService11.Text)
            Eligibleentitlementofleave11.Text = Math.Min(30, CheckNumericValue(LeaveEntitledPerYear11.Text))
            ClientLeaveSalaryBenefitInfo.EntitlementOfLeave(10) = CheckNumericValue(Eligibleentitlementofleave11.Text)
            TotalNoofleave11.Text = CheckNumericValue(Eligibleentitlementofleave11.Text) * CheckNumericValue(YearsOfService11.Text)
            ClientLeaveSalaryBenefitInfo.TotalNoOfLeave(10) = CheckNumericValue(TotalNoofleave11.Text)
            DomesticServantSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Row 12 uses index 11.
    ''' </summary>
    Private Sub LeaveEntitledPerYear12_TextChanged(sender As Object, e As EventArgs) Handles LeaveEntitledPerYear12.TextChanged, Eligibleentitlementofleave12.TextChanged, YearsOfService12.TextChanged, TotalNoofleave12.TextChanged
        If IsFormLoaded = True Then
            sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|\W+", ""))
            ClientLeaveSalaryBenefitInfo.YearsOfService(11) = CheckNumericValue(LeaveEntitledPerYear12.Text)
            ClientLeaveSalaryBenefitInfo.LeaveEntitledPerYear(11) = CheckNumericValue(YearsOfService12.Text)
            Eligibleentitlementofleave12.Text = Math.Min(30, CheckNumericValue(LeaveEntitledPerYear12.Text))
            ClientLeaveSalaryBenefitInfo.EntitlementOfLeave(11) = CheckNumericValue(Eligibleentitlementofleave12.Text)
            TotalNoofleave12.Text = CheckNumericValue(Eligibleentitlementofleave12.Text) * CheckNumericValue(YearsOfService12.Text)
            ClientLeaveSalaryBenefitInfo.TotalNoOfLeave(11) = CheckNumericValue(TotalNoofleave12.Text)
            DomesticServantSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Row 13 uses index 12.
    ''' </summary>
    Private Sub LeaveEntitledPerYear13_TextChanged(sender As Object, e As EventArgs) Handles LeaveEntitledPerYear13.TextChanged, Eligibleentitlementofleave13.TextChanged, YearsOfService13.TextChanged, TotalNoofleave13.TextChanged
        If IsFormLoaded = True Then
            sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|\W+", ""))
            ClientLeaveSalaryBenefitInfo.YearsOfService(12) = CheckNumericValue(LeaveEntitledPerYear13.Text)
            ClientLeaveSalaryBenefitInfo.LeaveEntitledPerYear(12) = CheckNumericValue(YearsOfService13.Text)
            Eligibleentitlementofleave13.Text = Math.Min(30, CheckNumericValue(LeaveEntitledPerYear13.Text))
            ClientLeaveSalaryBenefitInfo.EntitlementOfLeave(12) = CheckNumericValue(Eligibleentitlementofleave13.Text)
            TotalNoofleave13.Text = CheckNumericValue(Eligibleentitlementofleave13.Text) * CheckNumericValue(YearsOfService13.Text)
            ClientLeaveSalaryBenefitInfo.TotalNoOfLeave(12) = CheckNumericValue(TotalNoofleave13.Text)
            DomesticServantSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Row 14 uses index 13.
    ''' </summary>
    Private Sub LeaveEntitledPerYear14_TextChanged(sender As Object, e As EventArgs) Handles LeaveEntitledPerYear14.TextChanged, Eligibleentitlementofleave14.TextChanged, YearsOfService14.TextChanged, TotalNoofleave14.TextChanged
        If IsFormLoaded = True Then
            sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|\W+", ""))
            ClientLeaveSalaryBenefitInfo.YearsOfService(13) = CheckNumericValue(LeaveEntitledPerYear14.Text)
            ClientLeaveSalaryBenefitInfo.LeaveEntitledPerYear(13) = CheckNumericValue(YearsOfService14.Text)
            Eligibleentitlementofleave14.Text = Math.Min(30, CheckNumericValue(LeaveEntitledPerYear14.Text))
            ClientLeaveSalaryBenefitInfo.EntitlementOfLeave(13) = CheckNumericValue(Eligibleentitlementofleave14.Text)
            TotalNoofleave14.Text = CheckNumericValue(Eligibleentitlementofleave14.Text) * CheckNumericValue(YearsOfService14.Text)
            ClientLeaveSalaryBenefitInfo.TotalNoOfLeave(13) = CheckNumericValue(TotalNoofleave14.Text)
            DomesticServantSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Row 15 uses index 14, the highest index used here, so every indexed member of
    ''' ClientLeaveSalaryBenefitInfo written below must accept index 14.
    ''' </summary>
    Private Sub LeaveEntitledPerYear15_TextChanged(sender As Object, e As EventArgs) Handles LeaveEntitledPerYear15.TextChanged, Eligibleentitlementofleave15.TextChanged, YearsOfService15.TextChanged, TotalNoofleave15.TextChanged
        If IsFormLoaded = True Then
            sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|\W+", ""))
            ClientLeaveSalaryBenefitInfo.YearsOfService(14) = CheckNumericValue(LeaveEntitledPerYear15.Text)
            ClientLeaveSalaryBenefitInfo.LeaveEntitledPerYear(14) = CheckNumericValue(YearsOfService15.Text)
            Eligibleentitlementofleave15.Text = Math.Min(30, CheckNumericValue(LeaveEntitledPerYear15.Text))
            ' Stores the capped value for the last row. Like the other rows, it stays at or below
            ' 30 only if CheckNumericValue returns the box text unchanged.
            ClientLeaveSalaryBenefitInfo.EntitlementOfLeave(14) = CheckNumericValue(Eligibleentitlementofleave15.Text)
            TotalNoofleave15.Text = CheckNumericValue(Eligibleentitlementofleave15.Text) * CheckNumericValue(YearsOfService15.Text)
            ' Total for the last row. It is stored after the box is written, so the stored total
            ' and the shown total come from the same text.
            ClientLeaveSalaryBenefitInfo.TotalNoOfLeave(14) = CheckNumericValue(TotalNoofleave15.Text)
            ' Final call for row 15, made with all of this row's values already stored.
            DomesticServantSumFunc()
        End If
    End Sub


#End Region

End Class

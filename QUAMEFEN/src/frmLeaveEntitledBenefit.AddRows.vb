' Shows up to 24 fixed rows of leave-entitlement inputs inside Panel2. Each row is a checkbox, a
' serial number, a years-of-service box and three leave-figure boxes, numbered 1 to 24. The shared
' Counter field holds the zero-based index of the last row that should be visible, so Counter + 1
' is the row count. NumberOfPanelsLoader derives Counter from the filled years-of-service boxes,
' while the add-row link and Alt+A raise it by one. Every change goes through AddNewLinerFunc,
' which reveals rows, enables their leave boxes when
' ClientLeaveSalaryBenefitInfo.MonthlyIsPerquisiteComputed is False for that row, and grows
' Panel2. Form-level key handlers filter typed characters, close on Escape and reset error markers
' through ClearAllErrors.
Option Compare Text
Imports System.Data.SqlClient
Imports DataAccessLayer
Imports Telerik.WinControls.UI
Partial Public Class frmLeaveEntitledBenefit
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Reveals rows 1 through Counter + 1 and never hides any, so calling it again after Counter
    ''' grows re-applies the earlier rows and adds the new ones. Rows shown earlier stay visible if
    ''' Counter is later lowered. MonthlyIsPerquisiteComputed is read at index 0 through Counter, so
    ''' it needs at least that many elements for the rows being shown.
    ''' </summary>
    Public Sub AddNewLinerFunc()
        ' The header checkbox is cleared on every call, so adding or loading rows drops any
        ' select-all state.
        CheckBoxMain.Checked = False
        ' Each block tests Counter + 1 against its row number. With Counter = 2 the tests for 1, 2
        ' and 3 pass and rows 1 to 3 appear, while row 4 onward is left untouched.
        If Counter + 1 >= 1 Then
            CheckBox1.Visible = True
            SNO1.Visible = True
            YearsOfService1.Visible = True
            LeaveEntitledPerYear1.Visible = True
            Eligibleentitlementofleave1.Visible = True
            TotalNoofleave1.Visible = True
            ' The three leave boxes are switched on only when this row's flag is False; the flag
            ' index is zero-based, so row 1 reads index 0. When the flag is True they keep
            ' whatever enabled state they already had, and the years-of-service box is never
            ' touched here.
            If ClientLeaveSalaryBenefitInfo.MonthlyIsPerquisiteComputed(0) = False Then
                EnableDisableControl(LeaveEntitledPerYear1, "Enabled")
                EnableDisableControl(Eligibleentitlementofleave1, "Enabled")
                EnableDisableControl(TotalNoofleave1, "Enabled")
            End If
            ' Panel height grows by 27 per row, so after row n (n up to 12) it is 27 * n: three
            ' rows give 81. The width stays 739.
            Panel2.Size = New Point(739, 27)
            ' TotalFieldLocation is passed the new panel height after every resize, so whatever it
            ' places can follow the panel's bottom edge.
            TotalFieldLocation(Panel2.Height)
        End If
        If Counter + 1 >= 2 Then
            CheckBox2.Visible = True
            SNO2.Visible = True
            YearsOfService2.Visible = True
            LeaveEntitledPerYear2.Visible = True
            Eligibleentitlementofleave2.Visible = True
            TotalNoofleave2.Visible = True
            If ClientLeaveSalaryBenefitInfo.MonthlyIsPerquisiteComputed(1) = False Then
                EnableDisableControl(LeaveEntitledPerYear2, "Enabled")
                EnableDisableControl(Eligibleentitlementofleave2, "Enabled")
                EnableDisableControl(TotalNoofleave2, "Enabled")
            End If
            Panel2.Size = New Point(739, 54)
            TotalFieldLocation(Panel2.Height)
        End If
        If Counter + 1 >= 3 Then
            CheckBox3.Visible = True
            SNO3.Visible = True
            YearsOfService3.Visible = True
            LeaveEntitledPerYear3.Visible = True
            Eligibleentitlementofleave3.Visible = True
            TotalNoofleave3.Visible = True
            If ClientLeaveSalaryBenefitInfo.MonthlyIsPerquisiteComputed(2) = False Then
                EnableDisableControl(LeaveEntitledPerYear3, "Enabled")
                EnableDisableControl(Eligibleentitlementofleave3, "Enabled")
                EnableDisableControl(TotalNoofleave3, "Enabled")
            End If
            Panel2.Size = New Point(739, 81)
            TotalFieldLocation(Panel2.Height)
        End If
        If Counter + 1 >= 4 Then
            CheckBox4.Visible = True
            SNO4.Visible = True
            YearsOfService4.Visible = True
            LeaveEntitledPerYear4.Visible = True
            Eligibleentitlementofleave4.Visible = True
            TotalNoofleave4.Visible = True
            If ClientLeaveSalaryBenefitInfo.MonthlyIsPerquisiteComputed(3) = False Then
                EnableDisableControl(LeaveEntitledPerYear4, "Enabled")
                EnableDisableControl(Eligibleentitlementofleave4, "Enabled")
                EnableDisableControl(TotalNoofleave4, "Enabled")
            End If
            Panel2.Size = New Point(739, 108)
            TotalFieldLocation(Panel2.Height)
        End If
        If Counter + 1 >= 5 Then
            CheckBox5.Visible = True
            SNO5.Visible = True
            YearsOfService5.Visible = True
            LeaveEntitledPerYear5.Visible = True
            Eligibleentitlementofleave5.Visible = True
            TotalNoofleave5.Visible = True
            If ClientLeaveSalaryBenefitInfo.MonthlyIsPerquisiteComputed(4) = False Then
                EnableDisableControl(LeaveEntitledPerYear5, "Enabled")
                EnableDisableControl(Eligibleentitlementofleave5, "Enabled")
                EnableDisableControl(TotalNoofleave5, "Enabled")
            End If
            Panel2.Size = New Point(739, 135)
            TotalFieldLocation(Panel2.Height)
        End If
        If Counter + 1 >= 6 Then
            CheckBox6.Visible = True
            SNO6.Visible = True
            YearsOfService6.Visible = True
            LeaveEntitledPerYear6.Visible = True
            Eligibleentitlementofleave6.Visible = True
            TotalNoofleave6.Visible = True
            If ClientLeaveSalaryBenefitInfo.MonthlyIsPerquisiteComputed(5) = False Then
                EnableDisableControl(LeaveEntitledPerYear6, "Enabled")
                EnableDisableControl(Eligibleentitlementofleave6, "Enabled")
                EnableDisableControl(TotalNoofleave6, "Enabled")
            End If
            Panel2.Size = New Point(739, 162)
            TotalFieldLocation(Panel2.Height)
        End If
        If Counter + 1 >= 7 Then
            CheckBox7.Visible = True
            SNO7.Visible = True
            YearsOfService7.Visible = True
            LeaveEntitledPerYear7.Visible = True
            Eligibleentitlementofleave7.Visible = True
            TotalNoofleave7.Visible = True
            If ClientLeaveSalaryBenefitInfo.MonthlyIsPerquisiteComputed(6) = False Then
                EnableDisableControl(LeaveEntitledPerYear7, "Enabled")
                EnableDisableControl(Eligibleentitlementofleave7, "Enabled")
                EnableDisableControl(TotalNoofleave7, "Enabled")
            End If
            Panel2.Size = New Point(739, 189)
            TotalFieldLocation(Panel2.Height)
        End If
        If Counter + 1 >= 8 Then
            CheckBox8.Visible = True
            SNO8.Visible = True
            YearsOfService8.Visible = True
            LeaveEntitledPerYear8.Visible = True
            Eligibleentitlementofleave8.Visible = True
            TotalNoofleave8.Visible = True
            If ClientLeaveSalaryBenefitInfo.MonthlyIsPerquisiteComputed(7) = False Then
                EnableDisableControl(LeaveEntitledPerYear8, "Enabled")
                EnableDisableControl(Eligibleentitlementofleave8, "Enabled")
                EnableDisableControl(TotalNoofleave8, "Enabled")
            End If
            Panel2.Size = New Point(739, 216)
            TotalFieldLocation(Panel2.Height)
        End If
        If Counter + 1 >= 9 Then
            CheckBox9.Visible = True
            SNO9.Visible = True
            YearsOfService9.Visible = True
            LeaveEntitledPerYear9.Visible = True
            Eligibleentitlementofleave9.Visible = True
            TotalNoofleave9.Visible = True
            If ClientLeaveSalaryBenefitInfo.MonthlyIsPerquisiteComputed(8) = False Then
                EnableDisableControl(LeaveEntitledPerYear9, "Enabled")
                EnableDisableControl(Eligibleentitlementofleave9, "Enabled")
                EnableDisableControl(TotalNoofleave9, "Enabled")
            End If
            Panel2.Size = New Point(739, 243)
            TotalFieldLocation(Panel2.Height)
        End If
        If Counter + 1 >= 10 Then
            CheckBox10.Visible = True
            SNO10.Visible = True
            YearsOfService10.Visible = True
            LeaveEntitledPerYear10.Visible = True
            Eligibleentitlementofleave10.Visible = True
            TotalNoofleave10.Visible = True
            If ClientLeaveSalaryBenefitInfo.MonthlyIsPerquisiteComputed(9) = False Then
                EnableDisableControl(LeaveEntitledPerYear10, "Enabled")
                EnableDisableControl(Eligibleentitlementofleave10, "Enabled")
                EnableDisableControl(TotalNoofleave10, "Enabled")
            End If
            Panel2.Size = New Point(739, 270)
            TotalFieldLocation(Panel2.Height)
        End If
        If Counter + 1 >= 11 Then
            CheckBox11.Visible = True
            SNO11.Visible = True
            YearsOfService11.Visible = True
            LeaveEntitledPerYear11.Visible = True
            Eligibleentitlementofleave11.Visible = True
            TotalNoofleave11.Visible = True
            If ClientLeaveSalaryBenefitInfo.MonthlyIsPerquisiteComputed(10) = False Then
                EnableDisableControl(LeaveEntitledPerYear11, "Enabled")
                EnableDisableControl(Eligibleentitlementofleave11, "Enabled")
                EnableDisableControl(TotalNoofleave11, "Enabled")
            End If
            Panel2.Size = New Point(739, 297)
            TotalFieldLocation(Panel2.Height)
        End If
        If Counter + 1 >= 12 Then
            ' Row 12 is the last row that changes the panel height: 324 = 27 * 12.
            Panel2.Size = New Point(739, 324)
            CheckBox12.Visible = True
            SNO12.Visible = True
            YearsOfService12.Visible = True
            LeaveEntitledPerYear12.Visible = True
            Eligibleentitlementofleave12.Visible = True
            TotalNoofleave12.Visible = True
            If ClientLeaveSalaryBenefitInfo.MonthlyIsPerquisiteComputed(11) = False Then
                EnableDisableControl(LeaveEntitledPerYear12, "Enabled")
                EnableDisableControl(Eligibleentitlementofleave12, "Enabled")
                EnableDisableControl(TotalNoofleave12, "Enabled")
            End If
            TotalFieldLocation(Panel2.Height)
        End If
        ' Row 13 repositions the totals with the height unchanged at 324. From row 14 on, neither
        ' the height nor TotalFieldLocation is touched, so rows 13 to 24 are revealed without the
        ' panel growing past twelve rows' height.
        If Counter + 1 >= 13 Then
            CheckBox13.Visible = True
            SNO13.Visible = True
            YearsOfService13.Visible = True
            LeaveEntitledPerYear13.Visible = True
            Eligibleentitlementofleave13.Visible = True
            TotalNoofleave13.Visible = True
            If ClientLeaveSalaryBenefitInfo.MonthlyIsPerquisiteComputed(12) = False Then
                EnableDisableControl(LeaveEntitledPerYear13, "Enabled")
                EnableDisableControl(Eligibleentitlementofleave13, "Enabled")
                EnableDisableControl(TotalNoofleave13, "Enabled")
            End If
            TotalFieldLocation(Panel2.Height)
        End If
        If Counter + 1 >= 14 Then
            CheckBox14.Visible = True
            SNO14.Visible = True
            YearsOfService14.Visible = True
            LeaveEntitledPerYear14.Visible = True
            Eligibleentitlementofleave14.Visible = True
            TotalNoofleave14.Visible = True
            If ClientLeaveSalaryBenefitInfo.MonthlyIsPerquisiteComputed(13) = False Then
                EnableDisableControl(LeaveEntitledPerYear14, "Enabled")
                EnableDisableControl(Eligibleentitlementofleave14, "Enabled")
                EnableDisableControl(TotalNoofleave14, "Enabled")
            End If
        End If
        If Counter + 1 >= 15 Then
            CheckBox15.Visible = True
            SNO15.Visible = True
            YearsOfService15.Visible = True
            LeaveEntitledPerYear15.Visible = True
            Eligibleentitlementofleave15.Visible = True
            TotalNoofleave15.Visible = True
            If ClientLeaveSalaryBenefitInfo.MonthlyIsPerquisiteComputed(14) = False Then
                EnableDisableControl(LeaveEntitledPerYear15, "Enabled")
                EnableDisableControl(Eligibleentitlementofleave15, "Enabled")
                EnableDisableControl(TotalNoofleave15, "Enabled")
            End If
        End If
        If Counter + 1 >= 16 Then
            CheckBox16.Visible = True
            SNO16.Visible = True
            YearsOfService16.Visible = True
            LeaveEntitledPerYear16.Visible = True
            Eligibleentitlementofleave16.Visible = True
            TotalNoofleave16.Visible = True
            If ClientLeaveSalaryBenefitInfo.MonthlyIsPerquisiteComputed(15) = False Then
                EnableDisableControl(LeaveEntitledPerYear16, "Enabled")
                EnableDisableControl(Eligibleentitlementofleave16, "Enabled")
                EnableDisableControl(TotalNoofleave16, "Enabled")
            End If
        End If
        If Counter + 1 >= 17 Then
            CheckBox17.Visible = True
            SNO17.Visible = True
            YearsOfService17.Visible = True
            LeaveEntitledPerYear17.Visible = True
            Eligibleentitlementofleave17.Visible = True
            TotalNoofleave17.Visible = True
            If ClientLeaveSalaryBenefitInfo.MonthlyIsPerquisiteComputed(16) = False Then
                EnableDisableControl(LeaveEntitledPerYear17, "Enabled")
                EnableDisableControl(Eligibleentitlementofleave17, "Enabled")
                EnableDisableControl(TotalNoofleave17, "Enabled")
            End If
        End If
        If Counter + 1 >= 18 Then
            CheckBox18.Visible = True
            SNO18.Visible = True
            YearsOfService18.Visible = True
            LeaveEntitledPerYear18.Visible = True
            Eligibleentitlementofleave18.Visible = True
            TotalNoofleave18.Visible = True
            If ClientLeaveSalaryBenefitInfo.MonthlyIsPerquisiteComputed(17) = False Then
                EnableDisableControl(LeaveEntitledPerYear18, "Enabled")
                EnableDisableControl(Eligibleentitlementofleave18, "Enabled")
                EnableDisableControl(TotalNoofleave18, "Enabled")
            End If
        End If
        If Counter + 1 >= 19 Then
            CheckBox19.Visible = True
            SNO19.Visible = True
            YearsOfService19.Visible = True
            LeaveEntitledPerYear19.Visible = True
            Eligibleentitlementofleave19.Visible = True
            TotalNoofleave19.Visible = True
            If ClientLeaveSalaryBenefitInfo.MonthlyIsPerquisiteComputed(18) = False Then
                EnableDisableControl(LeaveEntitledPerYear19, "Enabled")
                EnableDisableControl(Eligibleentitlementofleave19, "Enabled")
                EnableDisableControl(TotalNoofleave19, "Enabled")
            End If
        End If
        If Counter + 1 >= 20 Then
            CheckBox20.Visible = True
            SNO20.Visible = True
            YearsOfService20.Visible = True
            LeaveEntitledPerYear20.Visible = True
            Eligibleentitlementofleave20.Visible = True
            TotalNoofleave20.Visible = True
            If ClientLeaveSalaryBenefitInfo.MonthlyIsPerquisiteComputed(19) = False Then
                EnableDisableControl(LeaveEntitledPerYear20, "Enabled")
                EnableDisableControl(Eligibleentitlementofleave20, "Enabled")
                EnableDisableControl(TotalNoofleave20, "Enabled")
            End If
        End If
        If Counter + 1 >= 21 Then
            CheckBox21.Visible = True
            SNO21.Visible = True
            YearsOfService21.Visible = True
            LeaveEntitledPerYear21.Visible = True
            Eligibleentitlementofleave21.Visible = True
            TotalNoofleave21.Visible = True
            If ClientLeaveSalaryBenefitInfo.MonthlyIsPerquisiteComputed(20) = False Then
                EnableDisableControl(LeaveEntitledPerYear21, "Enabled")
                EnableDisableControl(Eligibleentitlementofleave21, "Enabled")
                EnableDisableControl(TotalNoofleave21, "Enabled")
            End If
        End If
        If Counter + 1 >= 22 Then
            CheckBox22.Visible = True
            SNO22.Visible = True
            YearsOfService22.Visible = True
            LeaveEntitledPerYear22.Visible = True
            Eligibleentitlementofleave22.Visible = True
            TotalNoofleave22.Visible = True
            If ClientLeaveSalaryBenefitInfo.MonthlyIsPerquisiteComputed(21) = False Then
                EnableDisableControl(LeaveEntitledPerYear22, "Enabled")
                EnableDisableControl(Eligibleentitlementofleave22, "Enabled")
                EnableDisableControl(TotalNoofleave22, "Enabled")
            End If
        End If
        If Counter + 1 >= 23 Then
            CheckBox23.Visible = True
            SNO23.Visible = True
            YearsOfService23.Visible = True
            LeaveEntitledPerYear23.Visible = True
            Eligibleentitlementofleave23.Visible = True
            TotalNoofleave23.Visible = True
            If ClientLeaveSalaryBenefitInfo.MonthlyIsPerquisiteComputed(22) = False Then
                EnableDisableControl(LeaveEntitledPerYear23, "Enabled")
                EnableDisableControl(Eligibleentitlementofleave23, "Enabled")
                EnableDisableControl(TotalNoofleave23, "Enabled")
            End If
        End If
        ' Row 24 is the last block. Any Counter of 23 or more shows all 24 rows, and nothing
        ' further happens for higher values.
        If Counter + 1 >= 24 Then
            CheckBox24.Visible = True
            SNO24.Visible = True
            YearsOfService24.Visible = True
            LeaveEntitledPerYear24.Visible = True
            Eligibleentitlementofleave24.Visible = True
            TotalNoofleave24.Visible = True
            If ClientLeaveSalaryBenefitInfo.MonthlyIsPerquisiteComputed(23) = False Then
                EnableDisableControl(LeaveEntitledPerYear24, "Enabled")
                EnableDisableControl(Eligibleentitlementofleave24, "Enabled")
                EnableDisableControl(TotalNoofleave24, "Enabled")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Sets Counter from the highest-numbered years-of-service box that has text, because each
    ''' later If overwrites the earlier assignment. With boxes 1, 2 and 5 filled, Counter ends at 4
    ''' and rows 1 to 5 are shown, including empty rows 3 and 4. If every box is empty, Counter
    ''' keeps its prior value.
    ''' </summary>
    Public Sub NumberOfPanelsLoader()
        ' The checks run from row 1 upward so the last match wins; reversing them would make the
        ' lowest filled row decide instead.
        If YearsOfService1.Text <> "" Then Counter = 0
        If YearsOfService2.Text <> "" Then Counter = 1
        If YearsOfService3.Text <> "" Then Counter = 2
        If YearsOfService4.Text <> "" Then Counter = 3
        If YearsOfService5.Text <> "" Then Counter = 4
        If YearsOfService6.Text <> "" Then Counter = 5
        If YearsOfService7.Text <> "" Then Counter = 6
        If YearsOfService8.Text <> "" Then Counter = 7
        If YearsOfService9.Text <> "" Then Counter = 8
        If YearsOfService10.Text <> "" Then Counter = 9
        If YearsOfService11.Text <> "" Then Counter = 10
        If YearsOfService12.Text <> "" Then Counter = 11
        If YearsOfService13.Text <> "" Then Counter = 12
        If YearsOfService14.Text <> "" Then Counter = 13
        If YearsOfService15.Text <> "" Then Counter = 14
        If YearsOfService16.Text <> "" Then Counter = 15
        If YearsOfService17.Text <> "" Then Counter = 16
        If YearsOfService18.Text <> "" Then Counter = 17
        If YearsOfService19.Text <> "" Then Counter = 18
        If YearsOfService20.Text <> "" Then Counter = 19
        If YearsOfService21.Text <> "" Then Counter = 20
        If YearsOfService22.Text <> "" Then Counter = 21
        If YearsOfService23.Text <> "" Then Counter = 22
        If YearsOfService24.Text <> "" Then Counter = 23
        ' Revealing happens only after Counter is settled, since AddNewLinerFunc reads it for
        ' every row.
        AddNewLinerFunc()
    End Sub
    ''' <summary>
    ''' Adds one row per click. The count has no upper bound, so once Counter passes 23, further
    ''' clicks raise it without revealing anything.
    ''' </summary>
    Private Sub AddNewRowLabel_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles AddNewRowLabel.LinkClicked
        Counter += 1
        AddNewLinerFunc()
    End Sub
    ''' <summary>
    ''' Resets the error markers on every visible years-of-service box in Panel2 and re-tags each
    ''' box as mandatory.
    ''' </summary>
    Public Sub ClearAllErrors()
        ' ClearError gets the whole ErrProv collection first; the loop below then handles each
        ' visible row's provider by index.
        ClearError(Me.ErrProv)
        Dim C As Integer = 0
        ' Hidden rows are skipped, so only rows already revealed by AddNewLinerFunc are re-tagged.
        For Each CTRL As Control In Me.Panel2.Controls
            If CTRL.Visible = True Then
                If CTRL.Name.Contains("YearsOfService") = True Then
                    ' The row number comes from stripping the prefix from the control name and
                    ' converting the rest to Integer: "YearsOfService7" gives C = 7 and uses
                    ' ErrProv(6). Any visible Panel2 control whose name contains this prefix must
                    ' end in just its row number for the conversion to succeed.
                    C = CTRL.Name.Replace("YearsOfService", "")
                    CTRL.Tag = "Mandatory"
                    ' Each row has its own provider, so row n always maps to ErrProv(n - 1).
                    ' ErrProv therefore needs at least as many entries as the highest visible row
                    ' number.
                    SetControlerror(CType(CTRL, RadTextBox), ErrProv(C - 1), False)
                    ' A blink rate of 0 keeps this row's error icon from flashing.
                    ErrProv(C - 1).BlinkRate = 0
                End If
                If CTRL.Name.Contains("Eligibleentitlementofleave") = True Then
                    C = CTRL.Name.Replace("Eligibleentitlementofleave", "")
                    Dim CTRLName As String = "LeaveEntitledPerYear" & C
                    Dim Ctrl1 As Object = Panel2.Controls.Find(CTRLName, False)
                    Dim CTRL2 As RadTextBox = Ctrl1(0)
                End If
            End If
        Next
        ' Repaints the form at once so the cleared markers disappear without waiting for the next
        ' paint.
        Me.Refresh()
    End Sub
    ''' <summary>
    ''' Drops every typed character except backspace (code 8) and characters Char.IsNumber accepts.
    ''' That test takes Unicode digits and other numeric characters as well as 0 to 9, and it
    ''' rejects a decimal point or minus sign.
    ''' </summary>
    Private Sub frmLeaveEntitledBenefit_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MyBase.KeyPress
        'Allow only BackSpace & Numeric KEY
        If AscW(e.KeyChar) <> 8 Then
            If Not Char.IsNumber(e.KeyChar) Then
                ' Marking the event handled stops the character from being entered.
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handles keyboard shortcuts for the whole form.
    ''' </summary>
    Private Sub frmLeaveEntitledBenefit_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        ' Close does not end this handler, so the lines below still run after Escape.
        If e.KeyCode = Keys.Escape Then Me.Close()
        ' Error markers are reset on every key down, whatever the key, before the Alt+A check.
        ClearAllErrors()
        ' Comparison binds tighter than And, so this reads as Alt held and the key being A. Both
        ' sides are Boolean, so And acts as a logical test.
        If e.Alt And e.KeyCode = Keys.A Then
            ' Nothing is passed as the event arguments, which the click handler never reads, so
            ' the shortcut behaves exactly like clicking the link.
            AddNewRowLabel_LinkClicked(sender, Nothing)
        End If
    End Sub
End Class

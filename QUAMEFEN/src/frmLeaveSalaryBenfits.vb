' Shows and edits the leave-salary retirement figures for the deductee held in settings and the
' current financial year. Field initializers build the salary record, look up its parent reference
' and load a ClsLeaveSalaryBenfits object from it. The load handler fills the boxes from that
' object. Each edit in a numeric box is then cleaned, copied back to the object and run through
' LeaveSalaryCalculation to refresh the exempt and taxable amounts. SaveData writes the object's
' table and the summary row. Two buttons save first, open a child dialog, and then rerun the load
' handler to read back what the dialog changed.
Option Compare Text

Imports DataAccessLayer
Imports Telerik.WinControls
Imports System.Text.RegularExpressions

Public Class frmLeaveSalaryBenfits
    ''' <summary>
    ''' False while the boxes are being filled, so the TextChanged and retirement-date handlers skip
    ''' their cleaning and copying. Load sets it True only after LeaveSalaryBenefitsFill has run.
    ''' </summary>
    Dim IsFormLoaded As Boolean = False
    Dim empid As String = My.Settings.G_DeducteeID
    Dim SalaryObject As New ClsDLSalaryDetails(empid, gCurrentFinyear, False)
    ''' <summary>
    ''' Field initializers run in declaration order, so empid must exist before SalaryObject, and
    ''' SalaryObject before this lookup and the object built below it.
    ''' </summary>
    Public ParentRefID As String = ClsLeaveSalaryBenfits.GetParentRefIDBySalaryID(SalaryObject.Salaryid)
    Public LeaveSalaryBenfits As New ClsLeaveSalaryBenfits(ParentRefID, False, My.Settings.gCurrentUserID, False)

    Private Sub frmLeaveSalaryBenfits_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        GlobalRevisedFunction.ChangeBackGroundImage(Me)
        Me.Height = 560
        Me.Width = 753

        Me.KeyPreview = True

        IsFormLoaded = False

        ' The joining date is read through the salary id's employee. Setting it raises
        ' JoiningDate_ValueChanged, which resets the retirement date's allowed range to run from
        ' the joining date to 60 years later.
        JoiningDate.Value = ConvertDateForSQL(Convert.ToString(ClsDLDataManager.GetScalarValue("SELECT DateofJoining FROM DeducteeMaster WHERE DeducteeID IN(SELECT Empid FROM EmployeesalaryDetails WHERE Salaryid='" & Replace(SalaryObject.Salaryid, "'", "''") & "')")))
        ' The retirement date may be absent or outside that range; any failure is swallowed and
        ' the control keeps its previous value.
        Try
            RetirementDate.Value = ConvertDateForSQL(Convert.ToString(ClsDLDataManager.GetScalarValue("SELECT RetirementDate FROM DeducteeMaster WHERE DeducteeID IN(SELECT Empid FROM EmployeesalaryDetails WHERE Salaryid='" & Replace(SalaryObject.Salaryid, "'", "''") & "')")))
        Catch ex As Exception
        End Try

        Dim OrgType As String = ClsDLDataManager.GetOrgTypeByOrgID(My.Settings.gCurrentOrgID, False)
        ' With Option Compare Text these comparisons ignore case, so "a" and "s" match too. For
        ' these org types the service-length, ten-month, leave and exemption inputs are hidden,
        ' and the three result rows are moved up into their places.
        If OrgType = "A" Or OrgType = "S" Then
            Label1.Visible = False
            Label2.Visible = False
            Label4.Visible = False
            Label5.Visible = False
            Label6.Visible = False
            Label7.Visible = False
            Label8.Visible = False

            ServiceLengthYear.Visible = False
            btnDurationofserviceperiod.Visible = False

            Last10MonthTotalSalary.Visible = False
            btn10monthstotalsalary.Visible = False

            txtLast10MonthAvgSalary.Visible = False

            LeaveDuringServicePeriod.Visible = False
            btnleaveentitledduring.Visible = False

            LeaveAvailedOrEncashmentDuringServicePeriod.Visible = False
            BalanceLeaveCreditAtRetirement.Visible = False

            ExemptionClaimed.Visible = False

            Label9.Top = Label1.Top
            LeaveSalaryAtRetirementTime.Top = ServiceLengthYear.Top

            Label10.Top = Label2.Top
            ExemptedLeaveSalary.Top = Last10MonthTotalSalary.Top

            Label11.Top = Label4.Top
            TotalLeaveSalary.Top = txtLast10MonthAvgSalary.Top

        End If

        ' Runs while IsFormLoaded is False, so each box assignment raises the TextChanged handler,
        ' which then only recalculates.
        LeaveSalaryBenefitsFill()

        IsFormLoaded = True
    End Sub

    ''' <summary>
    ''' IIf evaluates both branches but returns the value converted to Double only when it is
    ''' numeric: "12.5" gives 12.5 and "abc" gives 0.
    ''' </summary>
    Public Function CheckNumericValue(ByVal strValue As Object) As Double
        Return IIf(IsNumeric(strValue), strValue, 0)
    End Function

    ''' <summary>
    ''' Only the words Enabled and Disabled act, case-insensitively under Option Compare Text. Any
    ''' other value changes nothing, but pending messages are still processed.
    ''' </summary>
    Public Sub EnableDisableControl(ByVal obj As Telerik.WinControls.UI.RadTextBox, ByVal Action As String)
        If Action = "Enabled" Then
            obj.Enabled = True
            obj.BackColor = System.Drawing.Color.White
        ElseIf Action = "Disabled" Then
            obj.Enabled = False
            obj.BackColor = System.Drawing.Color.LightGray
        End If
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Public Sub LeaveSalaryBenefitsFill()
        ' A fresh object is read each time, replacing any unsaved values held on the previous one.
        LeaveSalaryBenfits = New ClsLeaveSalaryBenfits(ParentRefID, False, My.Settings.gCurrentUserID, False)

        CurrentYearLeaveSalary.Text = LeaveSalaryBenfits.CurrentYearLeaveSalary
        ServiceLengthYear.Text = LeaveSalaryBenfits.ServiceLengthYear

        ' A stored service length of zero, or one that is not numeric, is replaced by one computed
        ' from the two date controls. The text before the first colon of the returned string is
        ' taken as the years, and any failure leaves the stored value shown.
        If CheckNumericValue(LeaveSalaryBenfits.ServiceLengthYear) = 0 Then
            Try
                Dim JoiningDateString As String = ""
                Dim rb As New ClsSalaryCalculation.RetirementBenefits
                JoiningDateString = rb.ServiceLengthCalculation(JoiningDate.Value, RetirementDate.Value, False)
                If JoiningDateString <> "" Then
                    CalcServiceLengthYear.Text = JoiningDateString.Split(":")(0)

                End If
                ServiceLengthYear.Text = CalcServiceLengthYear.Text
            Catch ex As Exception

            End Try

        End If


        Last10MonthTotalSalary.Text = LeaveSalaryBenfits.Last10MonthTotalSalary
        ' The average is the ten-month total divided by 10, so 450000 gives 45000.
        txtLast10MonthAvgSalary.Text = LeaveSalaryBenfits.Last10MonthTotalSalary / 10

        LeaveDuringServicePeriod.Text = LeaveSalaryBenfits.LeaveDuringServicePeriod
        LeaveAvailedOrEncashmentDuringServicePeriod.Text = LeaveSalaryBenfits.LeaveAvailedOrEncashmentDuringServicePeriod
        ExemptionClaimed.Text = LeaveSalaryBenfits.ExemptionClaimed
        LeaveSalaryAtRetirementTime.Text = LeaveSalaryBenfits.LeaveSalaryAtRetirementTime
        ExemptedLeaveSalary.Text = LeaveSalaryBenfits.ExemptedLeaveSalary
        TotalLeaveSalary.Text = LeaveSalaryBenfits.TotalLeaveSalary

        ' An empty stored date keeps the value read from DeducteeMaster in Load.
        JoiningDate.Value = IIf(LeaveSalaryBenfits.JoiningDate = "", JoiningDate.Value, LeaveSalaryBenfits.JoiningDate)
        Try
            RetirementDate.Value = IIf(LeaveSalaryBenfits.RetirementDate = "", RetirementDate.Value, LeaveSalaryBenfits.RetirementDate)
        Catch ex As Exception
            ' When the stored retirement date cannot be assigned, for instance because it lies
            ' outside the control's allowed range, the latest allowed date is used instead.
            RetirementDate.Value = RetirementDate.MaxDate
        End Try


        ' The balance is entitled minus availed, divided by 30, or 0 when availed exceeds
        ' entitled. It is then rounded to two places away from zero: 300 and 110 give 190 / 30 =
        ' 6.333, shown as 6.33, while 100 and 120 give 0.
        Dim dBalanceLeaveCreditAtRetirement As Double = IIf((CheckNumericValue(LeaveDuringServicePeriod.Text) - CheckNumericValue(LeaveAvailedOrEncashmentDuringServicePeriod.Text) < 0), 0, CheckNumericValue(LeaveDuringServicePeriod.Text - CheckNumericValue(LeaveAvailedOrEncashmentDuringServicePeriod.Text)) / 30)
        dBalanceLeaveCreditAtRetirement = Math.Round(Convert.ToDecimal(dBalanceLeaveCreditAtRetirement), 2, MidpointRounding.AwayFromZero)
        BalanceLeaveCreditAtRetirement.Text = dBalanceLeaveCreditAtRetirement

        ' The reset button follows the class-level IsDataPresent flag, read straight after the
        ' object is constructed.
        If ClsLeaveSalaryBenfits.IsDataPresent Then
            resetButton.Enabled = True
        Else
            resetButton.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Shared by the numeric input boxes. After load it cleans the sender's text, copies the boxes
    ''' into the object and refreshes the balance; in every case it then recalculates the exempt and
    ''' taxable amounts.
    ''' </summary>
    Private Sub txtInputRent1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CurrentYearLeaveSalary.TextChanged, CurrentYearLeaveSalary.TextChanged, ServiceLengthYear.TextChanged, Last10MonthTotalSalary.TextChanged, LeaveDuringServicePeriod.TextChanged, LeaveAvailedOrEncashmentDuringServicePeriod.TextChanged, ExemptionClaimed.TextChanged, LeaveSalaryAtRetirementTime.TextChanged
        If IsFormLoaded = True Then
            ' The pattern removes lower-case letters and every non-word character but the point, including the
            ' minus sign, so "-12.5" becomes 12.5. Anything left that is not
            ' numeric becomes 0.
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ' Every box value is copied into the object loaded by LeaveSalaryBenefitsFill (or
            ' reloaded after a save), so the dates chosen in the service-length panel stay on it.
            Dim orgtype As String = ClsDLDataManager.GetOrgTypeByOrgID(My.Settings.gCurrentOrgID, False)
            ' For org types A and S the hidden inputs are forced to 0, and each assignment that
            ' changes a handled box re-enters this handler. LeaveSalaryAtRetirementTime is not
            ' reset, so it keeps what was typed.
            If orgtype = "A" Or orgtype = "S" Then
                CurrentYearLeaveSalary.Text = 0
                ServiceLengthYear.Text = 0
                Last10MonthTotalSalary.Text = 0
                LeaveDuringServicePeriod.Text = 0
                ExemptionClaimed.Text = 0
                LeaveAvailedOrEncashmentDuringServicePeriod.Text = 0
                TotalLeaveSalary.Text = 0

                LeaveSalaryBenfits.CurrentYearLeaveSalary = CheckNumericValue(CurrentYearLeaveSalary.Text)
                LeaveSalaryBenfits.ServiceLengthYear = CheckNumericValue(ServiceLengthYear.Text)
                LeaveSalaryBenfits.Last10MonthTotalSalary = CheckNumericValue(Last10MonthTotalSalary.Text)
                LeaveSalaryBenfits.LeaveDuringServicePeriod = CheckNumericValue(LeaveDuringServicePeriod.Text)
                LeaveSalaryBenfits.LeaveAvailedOrEncashmentDuringServicePeriod = CheckNumericValue(LeaveAvailedOrEncashmentDuringServicePeriod.Text)
                LeaveSalaryBenfits.ExemptionClaimed = CheckNumericValue(ExemptionClaimed.Text)
                LeaveSalaryBenfits.LeaveSalaryAtRetirementTime = CheckNumericValue(LeaveSalaryAtRetirementTime.Text)
            Else
                LeaveSalaryBenfits.CurrentYearLeaveSalary = CheckNumericValue(CurrentYearLeaveSalary.Text)
                ' Service length is capped at 60 years, matching the 60-year span allowed between
                ' the date pickers. A value of 75 becomes 60, and that assignment re-enters this
                ' handler.
                If CheckNumericValue(ServiceLengthYear.Text) > 60 Then
                    ServiceLengthYear.Text = 60
                End If
                LeaveSalaryBenfits.ServiceLengthYear = CheckNumericValue(ServiceLengthYear.Text)

                LeaveSalaryBenfits.Last10MonthTotalSalary = CheckNumericValue(Last10MonthTotalSalary.Text)
                txtLast10MonthAvgSalary.Text = LeaveSalaryBenfits.Last10MonthTotalSalary / 10

                LeaveSalaryBenfits.LeaveDuringServicePeriod = CheckNumericValue(LeaveDuringServicePeriod.Text)
                LeaveSalaryBenfits.LeaveAvailedOrEncashmentDuringServicePeriod = CheckNumericValue(LeaveAvailedOrEncashmentDuringServicePeriod.Text)
                LeaveSalaryBenfits.ExemptionClaimed = CheckNumericValue(ExemptionClaimed.Text)
                LeaveSalaryBenfits.LeaveSalaryAtRetirementTime = CheckNumericValue(LeaveSalaryAtRetirementTime.Text)

                ' Same balance rule as in LeaveSalaryBenefitsFill, recomputed from the current
                ' boxes.
                Dim dBalanceLeaveCreditAtRetirement As Double = IIf((CheckNumericValue(LeaveDuringServicePeriod.Text) - CheckNumericValue(LeaveAvailedOrEncashmentDuringServicePeriod.Text) < 0), 0, CheckNumericValue(LeaveDuringServicePeriod.Text - CheckNumericValue(LeaveAvailedOrEncashmentDuringServicePeriod.Text)) / 30)
                dBalanceLeaveCreditAtRetirement = Math.Round(Convert.ToDecimal(dBalanceLeaveCreditAtRetirement), 2, MidpointRounding.AwayFromZero)
                BalanceLeaveCreditAtRetirement.Text = dBalanceLeaveCreditAtRetirement
            End If
        End If
        ' Runs even before the form is loaded, so each box filled by LeaveSalaryBenefitsFill
        ' triggers a recalculation using whichever boxes are filled so far.
        CalculateLeaveSalaryBenfits()
    End Sub

    Public Sub CalculateLeaveSalaryBenfits()

        Dim rb As New ClsSalaryCalculation.RetirementBenefits
        Dim Results As ClsSalaryCalculation.RetirementBenefits.RetirementResults

        ' Entitled and availed leave are passed as Integer through CInt, which rounds half to
        ' even: 12.5 becomes 12 and 13.5 becomes 14.
        Results = rb.LeaveSalaryCalculation(ClsDLDataManager.GetOrgTypeByOrgID(My.Settings.gCurrentOrgID, False), CInt(CheckNumericValue(LeaveDuringServicePeriod.Text)), CInt(CheckNumericValue(LeaveAvailedOrEncashmentDuringServicePeriod.Text)), CheckNumericValue(LeaveSalaryAtRetirementTime.Text), CheckNumericValue(CurrentYearLeaveSalary.Text), _
                                      CheckNumericValue(Last10MonthTotalSalary.Text), CheckNumericValue(ExemptionClaimed.Text), gCurrentFinyear)

        ' The results go both to these boxes and to the object. Neither box is in the TextChanged
        ' handler's list, so writing them does not recurse.
        ExemptedLeaveSalary.Text = Results.ExemptedAmount
        TotalLeaveSalary.Text = Results.TaxableAmount

        LeaveSalaryBenfits.ExemptedLeaveSalary = Results.ExemptedAmount
        LeaveSalaryBenfits.TotalLeaveSalary = Results.TaxableAmount

    End Sub

    ''' <summary>
    ''' Returns True on success. On an exception it shows the message and falls through, returning
    ''' the default False, so save-and-exit leaves the form open.
    ''' </summary>
    Public Function SaveData(Optional ByVal IsShowMessage As Boolean = True) As Boolean
        Try
            If IsFormLoaded = True Then
                ' The WHERE 1=2 query returns no rows and only supplies the table's columns to
                ' SaveDT.
                ClsDLDataManager.SaveDT(LeaveSalaryBenfits.DSLeaveSalaryBenfits.Tables("RetirementBenefitLeaveSalary"), "SELECT * FROM RetirementBenefitLeaveSalary WHERE 1=2", "")

                ' The summary row is keyed by the salary id, while the detail tables use
                ' ParentRefID. IsComputed is set to 1 here and back to 0 by reset.
                ClsDLDataManager.executequery("UPDATE RetirementBenefitLeaveSalarySummary SET RetirementBenefitReceived=" & CheckNumericValue(LeaveSalaryAtRetirementTime.Text) & ", RetirementBenefitExempted=" & CheckNumericValue(ExemptedLeaveSalary.Text) & ", RetirementBenefitTaxable=" & CheckNumericValue(TotalLeaveSalary.Text) & ", IsComputed=1 WHERE ParentRefId='" & Replace(SalaryObject.Salaryid, "'", "''") & "'", True)
            End If

            ' The object is reloaded whether or not anything was written, so later edits start
            ' from the stored state.
            LeaveSalaryBenfits = New ClsLeaveSalaryBenfits(ParentRefID, False, My.Settings.gCurrentUserID, False)

            If ClsLeaveSalaryBenfits.IsDataPresent Then
                resetButton.Enabled = True
            Else
                resetButton.Enabled = False
            End If

            If IsShowMessage = True Then
                ShowMessage("Records saved/updated successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
            End If

            Return True
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        End Try

    End Function

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        SaveData()
    End Sub

    Private Sub save_grid_changes_and_exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles save_grid_changes_and_exit.Click
        If SaveData() Then
            Me.Close()
        End If
    End Sub

    Private Sub resetButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles resetButton.Click
        If ShowMessage("Do you want to delete all entries?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then
            ' Child detail rows are deleted first because they are found through the parent
            ' RetirementBenefitLeaveSalary rows. Removing the parents first would leave the
            ' children unmatched by these subqueries.
            ClsDLDataManager.executequery("DELETE FROM RetirementBenefitLeaveSalaryDetail WHERE RetirementBenefitLeaveSalaryId IN(SELECT ID FROM RetirementBenefitLeaveSalary WHERE ParentRefId='" & Replace(ParentRefID, "'", "''") & "')", True)
            ClsDLDataManager.executequery("DELETE FROM RetirementBenefitLeaveSalaryEntitledDetail WHERE RetirementBenefitLeaveSalaryId IN(SELECT ID FROM RetirementBenefitLeaveSalary WHERE ParentRefId='" & Replace(ParentRefID, "'", "''") & "')", True)
            ClsDLDataManager.executequery("DELETE FROM RetirementBenefitLeaveSalary WHERE ParentRefId='" & Replace(ParentRefID, "'", "''") & "'", True)
            ' The summary is zeroed and marked as not computed, and the form then closes without
            ' saving.
            ClsDLDataManager.executequery("UPDATE RetirementBenefitLeaveSalarySummary SET RetirementBenefitReceived=0, RetirementBenefitExempted=0, RetirementBenefitTaxable=0, IsComputed=0 WHERE ParentRefId='" & Replace(SalaryObject.Salaryid, "'", "''") & "'", True)
            Me.Close()
        End If
    End Sub

    Private Sub cancelButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cancelButton.Click
        Me.Close()
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ' Closes the service-length overlay without applying the computed years or dates.
        Panel3.Visible = False
    End Sub

    Private Sub RadButton1_Click(sender As Object, e As EventArgs) Handles RadButton1.Click

        Panel3.Visible = False
        ' Applying the computed years raises the TextChanged handler, which caps them at 60 and
        ' recalculates. The dates and the flag are stored on the object for the next save.
        ServiceLengthYear.Text = CheckNumericValue(CalcServiceLengthYear.Text)

        LeaveSalaryBenfits.JoiningDate = JoiningDate.Value
        LeaveSalaryBenfits.RetirementDate = RetirementDate.Value
        LeaveSalaryBenfits.IsServiceLengthComputed = True
    End Sub


    Private Sub btnleaveentitledduring_Click(sender As Object, e As EventArgs) Handles btnleaveentitledduring.Click
        ' Saves silently first so the child dialog works from stored data, then reruns Load to
        ' reread the dates and figures it may have changed.
        SaveData(False)
        Dim f As New frmLeaveEntitledBenefit
        f.MaximizeBox = False
        Call f.ShowDialog()
        Call frmLeaveSalaryBenfits_Load(sender, e)
    End Sub

    Private Sub JoiningDate_ValueChanged(sender As Object, e As EventArgs) Handles JoiningDate.ValueChanged
        ' Sets the retirement range to run from the joining date to 60 years later, then runs the
        ' retirement handler to refresh the computed years.
        RetirementDate.MinDate = JoiningDate.Value
        RetirementDate.MaxDate = RetirementDate.MinDate.AddYears(60)
        RetirementDate_ValueChanged(sender, e)
    End Sub

    Private Sub RetirementDate_ValueChanged(sender As Object, e As EventArgs) Handles RetirementDate.ValueChanged

        ' The range is reset here too, because this handler is also called directly from the
        ' joining-date handler and the duration button.
        RetirementDate.MinDate = JoiningDate.Value
        RetirementDate.MaxDate = RetirementDate.MinDate.AddYears(60)

        ' Before load finishes the computed years are left alone. Afterwards they are the text
        ' before the first colon of the calculation's result.
        If IsFormLoaded = True Then
            Dim JoiningDateString As String = ""
            Dim rb As New ClsSalaryCalculation.RetirementBenefits
            JoiningDateString = rb.ServiceLengthCalculation(JoiningDate.Value, RetirementDate.Value, False)
            If JoiningDateString <> "" Then
                CalcServiceLengthYear.Text = JoiningDateString.Split(":")(0)

            End If
        End If


    End Sub

    Private Sub btnDurationofserviceperiod_Click(sender As Object, e As EventArgs) Handles btnDurationofserviceperiod.Click
        ' Centres the inner panel across the form: a 753-wide form and a 400-wide panel give (753
        ' - 400) / 2 = 176.5, which VB's half-to-even conversion to Integer makes 176.
        Panel4.Left = (Me.Width - Panel4.Width) / 2
        Panel4.Top = 60
        Panel3.Visible = True
        Panel4.Visible = True
        Panel3.BringToFront()

        ' Panel3 fills the form as an overlay covering the input boxes while the date panel is
        ' open.
        Panel3.Dock = DockStyle.Fill

        RetirementDate_ValueChanged(sender, e)
    End Sub

    Private Sub btn10monthstotalsalary_Click(sender As Object, e As EventArgs) Handles btn10monthstotalsalary.Click
        ' Same save, dialog and reload sequence as the leave-entitled button.
        SaveData(False)
        Dim f As New frmLeaveSalaryBenefitInfo
        f.MaximizeBox = False
        Call f.ShowDialog()
        Call frmLeaveSalaryBenfits_Load(sender, e)
    End Sub

    Private Sub frmLeaveSalaryBenfits_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' KeyPreview, set in Load, lets the form see Escape before the focused box does. The first
        ' press closes the overlay if it is open, and a further press closes the form.
        If (e.KeyCode = Keys.Escape) Then
            If Panel3.Visible = True Then
                Panel3.Visible = False
            Else
                Me.Close()
            End If
        End If
    End Sub

    Private Sub BalanceLeaveCreditAtRetirement_TextChanged(sender As Object, e As EventArgs) Handles BalanceLeaveCreditAtRetirement.TextChanged
        ' Text that is not numeric becomes 0. Numeric text settles to its Double form, so the
        ' assignment stops re-raising after at most one more pass.
        sender.Text = CheckNumericValue(sender.Text)
    End Sub

    Private Sub CalcServiceLengthYear_TextChanged(sender As Object, e As EventArgs) Handles CalcServiceLengthYear.TextChanged
        ' Removes lower-case letters and all non-word characters, the point included, unlike the
        ' entry-box handler. For example, "12 yrs" becomes 12.
        sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|\W+", ""))
    End Sub

End Class

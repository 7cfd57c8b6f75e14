' Edits one employee's gratuity for the current financial year, computes its exempt and taxable
' parts, and writes them to the database. Load reads stored values into the controls while
' IsFormLoaded is false. It then sets the flag, so the edit handlers copy control values into
' GratuityBenefitsDetails and rerun CalculateGratuity. Two overlay popups compute service length
' from dates and an average of the last three months' wages. The results feed the main fields.
' SaveData writes the gratuity table and the summary row, while the reset button deletes them.
Option Compare Text

Imports System.Text.RegularExpressions
Imports DataAccessLayer
Imports DataAccessLayer.ClsSalaryCalculation
Imports GenricClass
Imports Telerik.WinControls


Public Class frmGratuity
    ''' <summary>
    ''' Gates the handlers: while false, text and checkbox events do not write back into
    ''' GratuityBenefitsDetails or query the database, so filling controls during Load does not
    ''' overwrite stored data.
    ''' </summary>
    Dim IsFormLoaded As Boolean = False
    ''' <summary>
    ''' These initialisers depend on each other in declaration order: the employee id gives the
    ''' salary record, its Salaryid gives ParentRefID, and ParentRefID loads the gratuity record.
    ''' </summary>
    Dim empid As String = My.Settings.G_DeducteeID
    Dim SalaryObject As New ClsDLSalaryDetails(empid, gCurrentFinyear, False)
    Public ParentRefID As String = ClsClientGratuityDetails2021.GetParentRefIDBySalaryID(SalaryObject.Salaryid)
    Public GratuityBenefitsDetails As New ClsClientGratuityDetails2021(ParentRefID, False, My.Settings.gCurrentUserID, False)
    ''' <summary>
    ''' Exempt and taxable amounts from the latest CalculateGratuity run, written to the summary row
    ''' by SaveData.
    ''' </summary>
    Dim finalExemptedValue As Double = 0
    Dim finalTaxableValue As Double = 0

    Private Sub frmGratuity_Load(sender As Object, e As EventArgs) Handles Me.Load
        GlobalRevisedFunction.ChangeBackGroundImage(Me)
        Me.Height = 560
        Me.Width = 753
        Me.KeyPreview = True
        IsFormLoaded = False

        ' Joining date of the employee who owns the current salary record; single quotes in the id
        ' are doubled so it stays a valid SQL literal.
        JoiningDate.Value = ConvertDateForSQL(Convert.ToString(ClsDLDataManager.GetScalarValue("SELECT DateofJoining FROM DeducteeMaster WHERE DeducteeID IN(SELECT Empid FROM EmployeesalaryDetails WHERE Salaryid='" & Replace(SalaryObject.Salaryid, "'", "''") & "')")))
        ' A missing or unconvertible retirement date is ignored here and the picker keeps its
        ' value; the stored record's date is applied below.
        Try
            RetirementDate.Value = ConvertDateForSQL(Convert.ToString(ClsDLDataManager.GetScalarValue("SELECT RetirementDate FROM DeducteeMaster WHERE DeducteeID IN(SELECT Empid FROM EmployeesalaryDetails WHERE Salaryid='" & Replace(SalaryObject.Salaryid, "'", "''") & "')")))
        Catch ex As Exception

        End Try

        ' Recreated rather than reused because Load runs again after the 10-month average dialog
        ' closes, and the record must then be reread from the database.
        GratuityBenefitsDetails = New ClsClientGratuityDetails2021(ParentRefID, False, My.Settings.gCurrentUserID, False)
        txtInputRent1.Text = GratuityBenefitsDetails.GratuityReceived
        Dim OrgType As String = ClsDLDataManager.GetOrgTypeByOrgID(My.Settings.gCurrentOrgID, False)


        FormFuncationality()


        ' Under Option Compare Text these codes match either case; for organisation types A, S, L
        ' and N the detail fields are neither loaded nor shown and only the received amount is
        ' used.
        If Not OrgType = "A" And Not OrgType = "S" And Not OrgType = "L" And Not OrgType = "N" Then
            txtTotServiceYears.Text = GratuityBenefitsDetails.ServiceLengthYear
            ServiceLengthYear.Text = GratuityBenefitsDetails.ServiceLengthYear
            ServiceLengthMonth.Text = GratuityBenefitsDetails.ServiceLengthMonth
            ServiceLengthDays.Text = GratuityBenefitsDetails.ServiceLengthDays
            txtLastDrawnSalary.Text = GratuityBenefitsDetails.LastDrawnSalary
            Last10MonthAvgSalary.Text = GratuityBenefitsDetails.Last10MonthAvgSalary
            GratuityLastDrawnSalaryDetails.Text = GratuityBenefitsDetails.LastDrawnSalaryDetailWage
            ExemptionClaimed.Text = GratuityBenefitsDetails.ExemptionClaimed
            ' Rebuilds the three-month average from the stored wage total, the same way the wages
            ' popup does.
            txtlast3month.Text = Math.Round(CheckNumericValue(GratuityBenefitsDetails.LastDrawnSalaryDetailWage) / 3)
            IsCoveredUnderPaymentOfGratuityAct1972.Checked = GratuityBenefitsDetails.IsCoveredUnderPaymentOfGratuityAct1972
            IsSeasonalEstablishment.Checked = GratuityBenefitsDetails.IsSeasonalEstablishment
            IsWagesBasedOnPieceRate.Checked = GratuityBenefitsDetails.IsWagesBasedOnPieceRate

            GratuityBenefitsFill()
        End If

        ' Reset is offered only when a gratuity record is already stored.
        If GratuityBenefitsDetails.IsDataPresent Then
            resetButton.Enabled = True
        Else
            resetButton.Enabled = False
        End If
        IsFormLoaded = True

        ' Set after IsFormLoaded is true so the date handlers fill the service-length fields; a
        ' stored date overrides the one from the employee master, and an empty one keeps it.
        JoiningDate.Value = IIf(GratuityBenefitsDetails.JoiningDate = "", JoiningDate.Value, GratuityBenefitsDetails.JoiningDate)
        Try
            RetirementDate.Value = IIf(GratuityBenefitsDetails.RetirementDate = "", RetirementDate.Value, GratuityBenefitsDetails.RetirementDate)
        Catch ex As Exception
            ' A stored retirement date that cannot be applied falls back to the latest date
            ' allowed, sixty years after joining.
            RetirementDate.Value = RetirementDate.MaxDate
        End Try

    End Sub

    ''' <summary>
    ''' Anything IsNumeric rejects becomes 0, so blank boxes, Nothing and mixed text all count as
    ''' zero in sums and SQL.
    ''' </summary>
    Function CheckNumericValue(strValue As Object) As Double
        Return IIf(IsNumeric(strValue), strValue, 0)
    End Function

    ''' <summary>
    ''' Only the exact strings "Enabled" and "Disabled" have an effect; the grey background marks a
    ''' value that came from a popup computation.
    ''' </summary>
    Public Sub EnableDisableControl(obj As Telerik.WinControls.UI.RadTextBox, Action As String)
        If Action = "Enabled" Then
            obj.Enabled = True
            obj.BackColor = Color.White
        ElseIf Action = "Disabled" Then
            obj.Enabled = False
            obj.BackColor = Color.LightGray
        End If
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Chooses one of two layouts from the Act checkbox and the organisation type; it runs before
    ''' each edit, so it must be safe to repeat.
    ''' </summary>
    Public Sub FormFuncationality()
        Dim OrgType As String = ClsDLDataManager.GetOrgTypeByOrgID(My.Settings.gCurrentOrgID, False)
        If Not OrgType = "A" And Not OrgType = "S" And Not OrgType = "L" And Not OrgType = "N" Then

            ' Not covered by the Act: seasonal and piece-rate do not apply and are cleared,
            ' ExemptionClaimed is shown, and the 10-month average replaces last drawn salary.
            ' Unchecking a checked box here also raises its CheckedChanged handler.
            If Not IsCoveredUnderPaymentOfGratuityAct1972.Checked Then
                IsWagesBasedOnPieceRate.Checked = False
                IsWagesBasedOnPieceRate.Visible = False
                Label4.Visible = False
                IsSeasonalEstablishment.Checked = False
                IsSeasonalEstablishment.Visible = False
                Label3.Visible = False
                Label5.Top = Label3.Top
                GroupBox1.Location = New Point(167, 63)
                txtTotServiceYears.Top = IsSeasonalEstablishment.Top
                btnTotServiceYears.Top = txtTotServiceYears.Top
                Label17.Top = GroupBox1.Top + GroupBox1.Height + 20
                ExemptionClaimed.Top = Label17.Top
                Label17.Visible = True
                ExemptionClaimed.Visible = True

                Label9.Top = Label17.Top + 30

                txtLastDrawnSalary.Top = Label9.Top
                btnLastDrawnSalary.Top = Label9.Top
                btnLastDrawnSalary.Visible = True
                Label9.Visible = False

                Label21.Top = Label9.Top

                Label21.Visible = True
                txtLastDrawnSalary.Visible = False
                btnLastDrawnSalary.Visible = False
                Last10MonthAvgSalary.Top = txtLastDrawnSalary.Top
                Last10MonthAvgSalary.Visible = True
                btnLast10MonthAvgSalary.Top = btnLastDrawnSalary.Top
                btnLast10MonthAvgSalary.Visible = True

            Else
                btnLastDrawnSalary.Visible = False
                IsWagesBasedOnPieceRate.Visible = True
                Label4.Visible = True
                IsSeasonalEstablishment.Visible = True
                Label3.Visible = True
                Label5.Location = New Point(12, 123)
                GroupBox1.Location = New Point(167, 117)
                txtTotServiceYears.Location = New Point(595, 120)
                btnTotServiceYears.Location = New Point(708, 120)
                Label17.Location = New Point(12, 197)
                ExemptionClaimed.Location = New Point(595, 194)

                Label17.Visible = False
                ExemptionClaimed.Visible = False

                Label9.Top = Label17.Top
                txtLastDrawnSalary.Top = ExemptionClaimed.Top
                btnLastDrawnSalary.Top = ExemptionClaimed.Top
                btnLastDrawnSalary.Visible = False
                Last10MonthAvgSalary.Visible = False

                Label9.Visible = True
                Label21.Visible = False
                txtLastDrawnSalary.Visible = True
                btnLastDrawnSalary.Visible = True
                btnLast10MonthAvgSalary.Visible = False
                ' Only piece-rate wages use the three-month wages popup; otherwise the salary is
                ' typed directly and the popup button stays hidden.
                If IsWagesBasedOnPieceRate.Checked Then
                    Label9.Text = "Average of last drawn three months wages (excluding OT)"
                    btnLastDrawnSalary.Visible = True
                Else
                    Label9.Text = "Last drawn salary"
                    btnLastDrawnSalary.Visible = False
                End If
            End If
        Else
            ' Hides every detail control, leaving only the received amount and the computed
            ' exemption.
            Panel3.Visible = False

            Label2.Visible = False
            IsCoveredUnderPaymentOfGratuityAct1972.Visible = False
            btnTotServiceYears.Visible = False

            Label3.Visible = False
            IsSeasonalEstablishment.Visible = False

            Label4.Visible = False
            IsWagesBasedOnPieceRate.Visible = False

            Label5.Visible = False

            GroupBox1.Visible = False

            Label17.Visible = False
            ExemptionClaimed.Visible = False

            Label9.Visible = False
            txtLastDrawnSalary.Visible = False
            btnLastDrawnSalary.Visible = False

            Label21.Visible = False
            Last10MonthAvgSalary.Visible = False
            btnLast10MonthAvgSalary.Visible = False

            txtTotServiceYears.Visible = False

        End If
    End Sub

    ''' <summary>
    ''' After the layout is refreshed, fields whose values came from a popup are greyed so typing
    ''' cannot silently replace a computed figure; then the result is recomputed.
    ''' </summary>
    Sub GratuityBenefitsFill()
        FormFuncationality()
        If GratuityBenefitsDetails.IsServiceLengthComputed Then
            EnableDisableControl(txtTotServiceYears, "Disabled")
        Else
            EnableDisableControl(txtTotServiceYears, "Enabled")
        End If
        If GratuityBenefitsDetails.IsLast10MonthAvgSalaryComputed Then
            EnableDisableControl(Last10MonthAvgSalary, "Disabled")
        Else
            EnableDisableControl(Last10MonthAvgSalary, "Enabled")
        End If
        ' Last drawn salary is locked only while its popup button is visible, i.e. in the covered,
        ' piece-rate layout; in other layouts it stays editable even if the computed flag is set.
        If GratuityBenefitsDetails.IsLastDrawnSalaryComputed And btnLastDrawnSalary.Visible = True Then
            EnableDisableControl(txtLastDrawnSalary, "Disabled")
        Else
            EnableDisableControl(txtLastDrawnSalary, "Enabled")
        End If
        CalculateGratuity()
    End Sub

    ''' <summary>
    ''' Shared by five text boxes. Each edit copies every field and checkbox into
    ''' GratuityBenefitsDetails, so the object SaveData writes always matches the screen.
    ''' </summary>
    Private Sub txtInputRent1_TextChanged(sender As Object, e As EventArgs) Handles txtInputRent1.TextChanged, txtLastDrawnSalary.TextChanged, ExemptionClaimed.TextChanged, txtlast3month.TextChanged, txtTotServiceYears.TextChanged
        If IsFormLoaded Then
            FormFuncationality()
            ' Lowercase letters and every non-word character but '.' are stripped, including ',' and
            ' '-'. So "1,25,000" becomes 125000, "12.5" stays 12.5, and uppercase letters make
            ' the value 0. Assigning Text re-enters this handler once with the cleaned text.
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            GratuityBenefitsDetails.GratuityReceived = CheckNumericValue(txtInputRent1.Text)
            GratuityBenefitsDetails.IsCoveredUnderPaymentOfGratuityAct1972 = IsCoveredUnderPaymentOfGratuityAct1972.Checked
            GratuityBenefitsDetails.IsSeasonalEstablishment = IsSeasonalEstablishment.Checked
            GratuityBenefitsDetails.IsWagesBasedOnPieceRate = IsWagesBasedOnPieceRate.Checked
            GratuityBenefitsDetails.ServiceLengthYear = CheckNumericValue(txtTotServiceYears.Text)
            ' Months of service are capped at 60: typing 75 stores 60, and the assignment
            ' re-enters this handler with the capped text.
            If CheckNumericValue(ServiceLengthMonth.Text) > 60 Then
                ServiceLengthMonth.Text = 60
            End If
            GratuityBenefitsDetails.ServiceLengthMonth = CheckNumericValue(ServiceLengthMonth.Text)
            GratuityBenefitsDetails.ServiceLengthDays = CheckNumericValue(ServiceLengthDays.Text)
            GratuityBenefitsDetails.Last10MonthAvgSalary = CheckNumericValue(Last10MonthAvgSalary.Text)
            GratuityBenefitsDetails.LastDrawnSalary = CheckNumericValue(txtLastDrawnSalary.Text)
            GratuityBenefitsDetails.LastDrawnSalaryDetailWage = CheckNumericValue(GratuityLastDrawnSalaryDetails.Text)
            GratuityBenefitsDetails.ExemptionClaimed = CheckNumericValue(ExemptionClaimed.Text)
        End If

        ' Runs even before the form is loaded, so the exempt figure is shown for the values filled
        ' in during Load.
        CalculateGratuity()
    End Sub

    ''' <summary>
    ''' The organisation type and financial year go to the calculation along with every field. Text
    ''' that is not numeric becomes 0 first. Both results are stored for SaveData, and only the
    ''' exempt part is displayed.
    ''' </summary>
    Sub CalculateGratuity()
        Dim results As RetirementBenefits.RetirementResults

        Dim objRetirementBenefits As New RetirementBenefits()

        ' The calculation counts the years in txtTotServiceYears (typed, or rounded from the
        ' service-length popup), the figure that is also saved.
        results = objRetirementBenefits.GraguityCalculation(ClsDLDataManager.GetOrgTypeByOrgID(My.Settings.gCurrentOrgID, False), CheckNumericValue(txtInputRent1.Text), IsCoveredUnderPaymentOfGratuityAct1972.Checked, IsSeasonalEstablishment.Checked, IsWagesBasedOnPieceRate.Checked, CheckNumericValue(ServiceLengthYear.Text), CheckNumericValue(ServiceLengthMonth.Text), CheckNumericValue(ServiceLengthDays.Text), CheckNumericValue(txtLastDrawnSalary.Text), CheckNumericValue(ExemptionClaimed.Text), CheckNumericValue(Last10MonthAvgSalary.Text), CheckNumericValue(txtTotServiceYears.Text), gCurrentFinyear)
        finalExemptedValue = results.ExemptedAmount
        finalTaxableValue = results.TaxableAmount
        txtExemptedValue.Text = results.ExemptedAmount
    End Sub

    Public Sub SaveData(Optional IsShowMessage As Boolean = True)
        Try

            If IsFormLoaded Then
                ' The WHERE 1=2 query returns no rows, only the table's columns, for SaveDT to
                ' write the record's RetirementBenefitGratuity table.
                ClsDLDataManager.SaveDT(GratuityBenefitsDetails.DSGratuity.Tables("RetirementBenefitGratuity"), "SELECT * FROM RetirementBenefitGratuity WHERE 1=2", "")
                ' The summary row is matched on the salary id, not on ParentRefID, and
                ' IsComputed=1 marks the figures as computed.
                ClsDLDataManager.executequery("UPDATE RetirementBenefitGratuitySummary SET RetirementBenefitReceived=" & CheckNumericValue(txtInputRent1.Text) & ", RetirementBenefitExempted=" & CheckNumericValue(finalExemptedValue) & ", RetirementBenefitTaxable=" & CheckNumericValue(finalTaxableValue) & ", IsComputed=1 WHERE ParentRefId='" & Replace(SalaryObject.Salaryid, "'", "''") & "'", True)
            End If
            ' Reloaded after writing so the reset button reflects what is now stored.
            GratuityBenefitsDetails = New ClsClientGratuityDetails2021(ParentRefID, False, My.Settings.gCurrentUserID, False)
            If GratuityBenefitsDetails.IsDataPresent Then
                resetButton.Enabled = True
            Else
                resetButton.Enabled = False
            End If
            If IsShowMessage Then
                ShowMessage("Records saved/updated successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
            End If
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        SaveData()
    End Sub

    Private Sub save_grid_changes_and_exit_Click(sender As Object, e As EventArgs) Handles save_grid_changes_and_exit.Click
        SaveData()
        Me.Close()
    End Sub

    Private Sub resetButton_Click(sender As Object, e As EventArgs) Handles resetButton.Click
        If ShowMessage("Do you want to delete all entries?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then
            ' Detail rows are found through the IDs of the gratuity rows, so this delete must run
            ' before those rows are removed; the summary is then zeroed rather than deleted and
            ' the form closes.
            ClsDLDataManager.executequery("DELETE FROM RetirementBenefitGratuitySalaryDetail WHERE RetirementBenefitGratuityId IN(SELECT ID FROM RetirementBenefitGratuity WHERE ParentRefId='" & Replace(ParentRefID, "'", "''") & "')", True)
            ClsDLDataManager.executequery("DELETE FROM RetirementBenefitGratuity WHERE ParentRefId='" & Replace(ParentRefID, "'", "''") & "'", True)
            ClsDLDataManager.executequery("UPDATE RetirementBenefitGratuitySummary SET RetirementBenefitReceived=0, RetirementBenefitExempted=0, RetirementBenefitTaxable=0, IsComputed=0 WHERE ParentRefId='" & Replace(SalaryObject.Salaryid, "'", "''") & "'", True)
            Me.Close()
        End If
    End Sub

    Private Sub cancelButton_Click(sender As Object, e As EventArgs) Handles cancelButton.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Both buttons close the overlay without copying popup values into the main fields.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click, Button4.Click
        Panel3.Visible = False

    End Sub

    ''' <summary>
    ''' Both popups sit inside the full-form overlay Panel3, so the other popup is hidden first.
    ''' With the form 753 wide, a 400-wide panel gets Left = 176.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles btnTotServiceYears.Click
        Panel6.Visible = False

        Panel4.Left = (Me.Width - Panel4.Width) / 2
        Panel4.Top = 60

        Panel3.Visible = True
        Panel4.Visible = True

        Panel3.BringToFront()
        Panel3.Dock = DockStyle.Fill
        ' Recomputes the popup's years, months and days from the current dates before showing
        ' them.
        RetirementDate_ValueChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Copies the popup's service length to the main fields. It is also called when the Act
    ''' checkbox changes so the rounding rule is reapplied; before Load finishes it does nothing.
    ''' </summary>
    Private Sub RadButton1_Click(sender As Object, e As EventArgs) Handles RadButton1.Click
        If IsFormLoaded Then
            Panel3.Visible = False
            ServiceLengthYear.Text = ServiceLengthYearPopup.Text
            ServiceLengthMonth.Text = ServiceLengthMonthPopup.Text
            ServiceLengthDays.Text = ServiceLengthDaysPopup.Text

            If IsCoveredUnderPaymentOfGratuityAct1972.Checked Then
                ' Under the Act, a part year counts as a full year only when it is more than 6
                ' months. For example, 9y 6m 1d and 9y 7m 0d give 10, while 9y 6m 0d gives 9.
                txtTotServiceYears.Text = IIf(CheckNumericValue(ServiceLengthMonthPopup.Text) > 6 Or (CheckNumericValue(ServiceLengthMonthPopup.Text) = 6 And CheckNumericValue(ServiceLengthDaysPopup.Text) >= 1), CheckNumericValue(ServiceLengthYearPopup.Text) + 1, CheckNumericValue(ServiceLengthYearPopup.Text))
            Else
                ' Outside the Act, only completed years count: 9y 11m gives 9.
                txtTotServiceYears.Text = CheckNumericValue(ServiceLengthYearPopup.Text)
            End If

            GratuityBenefitsDetails.JoiningDate = JoiningDate.Value
            GratuityBenefitsDetails.RetirementDate = RetirementDate.Value

            ' Marks the total years as computed; GratuityBenefitsFill greys the box on its next
            ' run.
            GratuityBenefitsDetails.IsServiceLengthComputed = True

            ' Pushes the new service figures into GratuityBenefitsDetails and recalculates, as if
            ' the received amount had been edited.
            txtInputRent1_TextChanged(txtInputRent1, e)
        End If

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles btnLastDrawnSalary.Click
        Panel4.Visible = False

        Panel6.Left = (Me.Width - Panel6.Width) / 2
        Panel6.Top = 60

        Panel3.Visible = True
        Panel6.Visible = True

        Panel3.BringToFront()
        Panel3.Dock = DockStyle.Fill
    End Sub

    ''' <summary>
    ''' Saves silently first so the 10-month salary dialog works from the stored record. After the
    ''' modal dialog closes, Load runs again and picks up what it saved.
    ''' </summary>
    Private Sub btnLast10MonthAvgSalary_Click(sender As Object, e As EventArgs) Handles btnLast10MonthAvgSalary.Click
        SaveData(IsShowMessage:=False)

        Dim str As New frmGratuityInfo

        str.MaximizeBox = False
        str.ShowDialog()

        frmGratuity_Load(sender, e)

    End Sub

    Private Sub RadButton2_Click(sender As Object, e As EventArgs) Handles RadButton2.Click
        Panel3.Visible = False


        ' For example, wages of 45000 over three months give 15000; 10000 gives 3333 after
        ' rounding.
        txtlast3month.Text = Math.Round(CheckNumericValue(GratuityLastDrawnSalaryDetails.Text) / 3)
        txtLastDrawnSalary.Text = CheckNumericValue(txtlast3month.Text)

        ' Only a positive average counts as computed, so a zero result leaves last drawn salary
        ' editable.
        If CheckNumericValue(txtlast3month.Text) <= 0 Then
            GratuityBenefitsDetails.IsLastDrawnSalaryComputed = False
        Else
            GratuityBenefitsDetails.IsLastDrawnSalaryComputed = True
        End If

        GratuityBenefitsFill()
    End Sub

    ''' <summary>
    ''' Retirement is limited to the span from joining to sixty years after it; changing the joining
    ''' date also recomputes service length.
    ''' </summary>
    Private Sub JoiningDate_ValueChanged(sender As Object, e As EventArgs) Handles JoiningDate.ValueChanged
        RetirementDate.MinDate = JoiningDate.Value
        RetirementDate.MaxDate = RetirementDate.MinDate.AddYears(60)
        RetirementDate_ValueChanged(sender, e)
    End Sub

    ''' <summary>
    ''' The limits are reapplied here too because this handler is also called directly when the
    ''' service popup opens.
    ''' </summary>
    Private Sub RetirementDate_ValueChanged(sender As Object, e As EventArgs) Handles RetirementDate.ValueChanged
        RetirementDate.MinDate = JoiningDate.Value
        RetirementDate.MaxDate = RetirementDate.MinDate.AddYears(60)

        If IsFormLoaded Then
            Dim joiningdate1 As Date = JoiningDate.Value
            Dim retirementdate1 As Date = RetirementDate.Value
            ' The difference comes back as "years:months:days", split into the popup fields and
            ' into the main service-length fields.
            Dim data As String = Y_M_D_Diff(joiningdate1, retirementdate1)
            ServiceLengthYearPopup.Text = data.Split(":")(0)
            ServiceLengthMonthPopup.Text = data.Split(":")(1)
            ServiceLengthDaysPopup.Text = data.Split(":")(2)

            ServiceLengthYear.Text = ServiceLengthYearPopup.Text
            ServiceLengthMonth.Text = ServiceLengthMonthPopup.Text
            ServiceLengthDays.Text = ServiceLengthDaysPopup.Text
        End If

    End Sub

    ''' <summary>
    ''' Counts whole years, then whole months, then days, borrowing when the later date's month or
    ''' day has not passed the earlier one's. For 2010-08-20 to 2020-03-15: years 10, months 7
    ''' (March minus 8 months), and since March is before August, years become 9. Days are 24, from
    ''' 15 March less 20 days, and since 15 is before 20, months become 6. The result is 9:6:24.
    ''' Equal dates give 0:0:0.
    ''' </summary>
    Private Function Y_M_D_Diff(ByVal DateOne As DateTime, ByVal DateTwo As DateTime) As String
        Dim intDiffYears As Integer = 0
        Dim intDiffMonths As Integer = 0
        Dim intDiffDays As Integer = 0
        If DateOne <> DateTwo Then
            If DateTwo.Year > DateOne.Year Then
                intDiffYears = DateTwo.AddYears(-1 * DateOne.Year).Year
            End If
            intDiffMonths = DateTwo.AddMonths(-1 * DateOne.Month).Month
            If DateTwo.Month > DateOne.Month Then
                'Do Nothing
            Else
                If intDiffYears > 0 Then
                    intDiffYears -= 1
                End If
            End If
            intDiffDays = DateTwo.AddDays(-1 * DateOne.Day).Day
            If DateTwo.Day > DateOne.Day Then
                'Do Nothing
            Else
                If intDiffMonths > 0 Then
                    intDiffMonths -= 1
                End If
            End If
            ' The same day of the month means an exact month boundary: 2015-04-10 to 2020-04-10
            ' reaches 4 years and 11 months with 31 days here. It becomes 12 months, and the next
            ' step turns that into 5:0:0.
            If DateOne.Day = DateTwo.Day Then
                intDiffDays = 0
                intDiffMonths = intDiffMonths + 1
            End If

            If intDiffMonths = 12 Then
                intDiffMonths = 0
                intDiffYears = intDiffYears + 1
            End If

            If DateOne.Year = DateTwo.Year And DateOne.Month = DateOne.Month Then
                intDiffYears = 0
            End If
        End If
        Return intDiffYears & ":" & intDiffMonths & ":" & intDiffDays
    End Function

    ''' <summary>
    ''' Cleans the popup's wage total the same way as the main fields and updates the three-month
    ''' average while typing; it does not depend on IsFormLoaded.
    ''' </summary>
    Private Sub GratuityLastDrawnSalaryDetails_TextChanged(sender As Object, e As EventArgs) Handles GratuityLastDrawnSalaryDetails.TextChanged
        If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
        txtlast3month.Text = Math.Round(CheckNumericValue(GratuityLastDrawnSalaryDetails.Text) / 3)
    End Sub

    ''' <summary>
    ''' Switching Act coverage changes which salary inputs apply, so the stored salary detail rows
    ''' are deleted and every salary figure is reset to 0 before the layout is rebuilt.
    ''' </summary>
    Private Sub IsCoveredUnderPaymentOfGratuityAct1972_CheckedChanged(sender As Object, e As EventArgs) Handles IsCoveredUnderPaymentOfGratuityAct1972.CheckedChanged
        If IsFormLoaded Then
            ClsDLDataManager.executequery("Delete from RetirementBenefitGratuitySalaryDetail WHERE RetirementBenefitGratuityId IN(SELECT ID FROM RetirementBenefitGratuity where ParentRefId='" & Replace(ParentRefID, "'", "''") & "')", True)
            ExemptionClaimed.Text = 0
            GratuityLastDrawnSalaryDetails.Text = 0
            txtlast3month.Text = 0
            txtLastDrawnSalary.Text = 0
            Last10MonthAvgSalary.Text = 0
            GratuityBenefitsDetails.IsCoveredUnderPaymentOfGratuityAct1972 = IsCoveredUnderPaymentOfGratuityAct1972.Checked
            GratuityBenefitsFill()
        End If
        RadButton1_Click(RadButton1, Nothing)
    End Sub

    ''' <summary>
    ''' The layout is rebuilt first, then the wage inputs are cleared. The salary box is re-enabled
    ''' because the fill above may have locked it under the old computed flag.
    ''' </summary>
    Private Sub IsWagesBasedOnPieceRate_CheckedChanged(sender As Object, e As EventArgs) Handles IsWagesBasedOnPieceRate.CheckedChanged
        If IsFormLoaded Then
            GratuityBenefitsDetails.IsWagesBasedOnPieceRate = IsWagesBasedOnPieceRate.Checked
            GratuityBenefitsFill()

            GratuityLastDrawnSalaryDetails.Text = 0
            GratuityBenefitsDetails.IsLastDrawnSalaryComputed = False
            txtlast3month.Text = 0
            txtLastDrawnSalary.Text = ""
            EnableDisableControl(txtLastDrawnSalary, "Enabled")
        End If
    End Sub

    Private Sub IsSeasonalEstablishment_CheckedChanged(sender As Object, e As EventArgs) Handles IsSeasonalEstablishment.CheckedChanged
        If IsFormLoaded Then
            GratuityBenefitsDetails.IsSeasonalEstablishment = IsSeasonalEstablishment.Checked
            GratuityBenefitsFill()
        End If
    End Sub

    ''' <summary>
    ''' KeyPreview, set in Load, sends keys to the form first. Escape closes an open popup before it
    ''' closes the form.
    ''' </summary>
    Private Sub frmGratuity_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            If Panel3.Visible = True Then
                Panel3.Visible = False
            Else
                Me.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only cleans the text; the value reaches GratuityBenefitsDetails and the calculation the next
    ''' time txtInputRent1_TextChanged runs.
    ''' </summary>
    Private Sub Last10MonthAvgSalary_TextChanged(sender As Object, e As EventArgs) Handles Last10MonthAvgSalary.TextChanged
        If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
    End Sub
End Class

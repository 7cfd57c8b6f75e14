' Handles the salary entry form's totals and its save, delete and close buttons. Each month's
' total adds up ten amount boxes, stores the result in one slot of ClientSalaryObject.txtTotal and
' then calls SumFieldsVertically. SumFields runs every period total in order. SaveData first
' copies the grand total into the salary details form for the current financial year and saves
' that form. It then writes either the monthly or the annual detail table, clears rows from the
' other view after the user confirms, and rebuilds the client object. Delete runs the same
' parent-form save before it removes rows for the current view.
Imports DataAccessLayer.ClsDLDataManager
Imports GenricClass.ClsGeneric
Imports System.Reflection
Imports TelerikData
Imports System.Threading.Thread
Partial Public Class frmSalary2021
    Inherits Telerik.WinControls.UI.RadForm


#Region "Functions"

    ''' <summary>
    ''' Text boxes with suffix 10 go to txtTotal(9), so suffix N maps to index N-1. CDbl on the
    ''' first term makes the sum numeric: Double plus a numeric string adds, so "1000" + "200" +
    ''' eight blanks gives 1200, not "1000200". Blank or non-numeric boxes such as "abc" count as 0.
    ''' IIf evaluates both branches, but neither branch can throw here. Any exception is swallowed,
    ''' leaving the total box and array slot as they were.
    ''' </summary>
    Sub SumFieldsMonthJanuary()
        Try
            txtTotal10.Text = CDbl(IIf(IsNumeric(txtBasicSalary10.Text), txtBasicSalary10.Text, 0)) + IIf(IsNumeric(txtDearnessAllowance10.Text), txtDearnessAllowance10.Text, 0) + IIf(IsNumeric(txtDearnessAllowanceNotInTermsOf10.Text), txtDearnessAllowanceNotInTermsOf10.Text, 0) +
             IIf(IsNumeric(txtCommissionTurnoverPercentage10.Text), txtCommissionTurnoverPercentage10.Text, 0) + IIf(IsNumeric(txtCommissionFixed10.Text), txtCommissionFixed10.Text, 0) + IIf(IsNumeric(txtBonus10.Text), txtBonus10.Text, 0) +
             IIf(IsNumeric(txtAdvanceSalary10.Text), txtAdvanceSalary10.Text, 0) + IIf(IsNumeric(txtArrearsOfSalary10.Text), txtArrearsOfSalary10.Text, 0) + IIf(IsNumeric(txtLeaveSalaryBeforeRetirement10.Text), txtLeaveSalaryBeforeRetirement10.Text, 0) + IIf(IsNumeric(txtAnyOtherSalary10.Text), txtAnyOtherSalary10.Text, 0)
            ClientSalaryObject.txtTotal(9) = CheckNumericValue(txtTotal10.Text)
            SumFieldsVertically()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same pattern as January: suffix 11 boxes are summed and stored in txtTotal(10).
    ''' </summary>
    Sub SumFieldsMonthFebruary()
        Try
            txtTotal11.Text = CDbl(IIf(IsNumeric(txtBasicSalary11.Text), txtBasicSalary11.Text, 0)) + IIf(IsNumeric(txtDearnessAllowance11.Text), txtDearnessAllowance11.Text, 0) + IIf(IsNumeric(txtDearnessAllowanceNotInTermsOf11.Text), txtDearnessAllowanceNotInTermsOf11.Text, 0) +
             IIf(IsNumeric(txtCommissionTurnoverPercentage11.Text), txtCommissionTurnoverPercentage11.Text, 0) + IIf(IsNumeric(txtCommissionFixed11.Text), txtCommissionFixed11.Text, 0) + IIf(IsNumeric(txtBonus11.Text), txtBonus11.Text, 0) +
             IIf(IsNumeric(txtAdvanceSalary11.Text), txtAdvanceSalary11.Text, 0) + IIf(IsNumeric(txtArrearsOfSalary11.Text), txtArrearsOfSalary11.Text, 0) + IIf(IsNumeric(txtLeaveSalaryBeforeRetirement11.Text), txtLeaveSalaryBeforeRetirement11.Text, 0) + IIf(IsNumeric(txtAnyOtherSalary11.Text), txtAnyOtherSalary11.Text, 0)
            ClientSalaryObject.txtTotal(10) = CheckNumericValue(txtTotal11.Text)
            SumFieldsVertically()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same pattern: suffix 12 boxes are summed and stored in txtTotal(11).
    ''' </summary>
    Sub SumFieldsMonthMarch()
        Try
            txtTotal12.Text = CDbl(IIf(IsNumeric(txtBasicSalary12.Text), txtBasicSalary12.Text, 0)) + IIf(IsNumeric(txtDearnessAllowance12.Text), txtDearnessAllowance12.Text, 0) + IIf(IsNumeric(txtDearnessAllowanceNotInTermsOf12.Text), txtDearnessAllowanceNotInTermsOf12.Text, 0) +
             IIf(IsNumeric(txtCommissionTurnoverPercentage12.Text), txtCommissionTurnoverPercentage12.Text, 0) + IIf(IsNumeric(txtCommissionFixed12.Text), txtCommissionFixed12.Text, 0) + IIf(IsNumeric(txtBonus12.Text), txtBonus12.Text, 0) +
             IIf(IsNumeric(txtAdvanceSalary12.Text), txtAdvanceSalary12.Text, 0) + IIf(IsNumeric(txtArrearsOfSalary12.Text), txtArrearsOfSalary12.Text, 0) + IIf(IsNumeric(txtLeaveSalaryBeforeRetirement12.Text), txtLeaveSalaryBeforeRetirement12.Text, 0) + IIf(IsNumeric(txtAnyOtherSalary12.Text), txtAnyOtherSalary12.Text, 0)
            ClientSalaryObject.txtTotal(11) = CheckNumericValue(txtTotal12.Text)
            SumFieldsVertically()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Sums the ten annual boxes (suffix 0) into txtTotal0 and txtTotalAnnually. Unlike the monthly
    ''' sums here, it does not call SumFieldsVertically itself.
    ''' </summary>
    Sub SumFieldsAnnually()
        Try
            txtTotal0.Text = CDbl(IIf(IsNumeric(txtBasicSalaryAnnually0.Text), txtBasicSalaryAnnually0.Text, 0)) + IIf(IsNumeric(txtDearnessAllowanceAnnually0.Text), txtDearnessAllowanceAnnually0.Text, 0) + IIf(IsNumeric(txtDearnessAllowanceNotInTermsOfAnnually0.Text), txtDearnessAllowanceNotInTermsOfAnnually0.Text, 0) +
             IIf(IsNumeric(txtCommissionTurnoverPercentageAnnually0.Text), txtCommissionTurnoverPercentageAnnually0.Text, 0) + IIf(IsNumeric(txtCommissionFixedAnnually0.Text), txtCommissionFixedAnnually0.Text, 0) + IIf(IsNumeric(txtBonusAnnually0.Text), txtBonusAnnually0.Text, 0) +
             IIf(IsNumeric(txtAdvanceSalaryAnnually0.Text), txtAdvanceSalaryAnnually0.Text, 0) + IIf(IsNumeric(txtArrearsOfSalaryAnnually0.Text), txtArrearsOfSalaryAnnually0.Text, 0) + IIf(IsNumeric(txtLeaveSalaryBeforeRetirementAnnually0.Text), txtLeaveSalaryBeforeRetirementAnnually0.Text, 0) + IIf(IsNumeric(txtAnyOtherSalaryAnnually0.Text), txtAnyOtherSalaryAnnually0.Text, 0)
            ClientSalaryObject.txtTotalAnnually = CheckNumericValue(txtTotal0.Text)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Recomputes every month from April through March, then the annual total. The last
    ''' SumFieldsVertically call is the one that runs after the annual total is set, because
    ''' SumFieldsAnnually does not call it.
    ''' </summary>
    Sub SumFields()
        SumFieldsMonthApril()
        SumFieldsMonthMay()
        SumFieldsMonthJune()
        SumFieldsMonthJuly()
        SumFieldsMonthAugust()
        SumFieldsMonthSeptember()
        SumFieldsMonthOctober()
        SumFieldsMonthNovember()
        SumFieldsMonthDecember()
        SumFieldsMonthJanuary()
        SumFieldsMonthFebruary()
        SumFieldsMonthMarch()
        SumFieldsAnnually()
        SumFieldsVertically()
    End Sub
#End Region

#Region "Button Events"

    ''' <summary>
    ''' One handler serves both the main and the allowance cancel buttons. It closes without saving.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click, btnAllowanceCancel.Click
        Me.Close()
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        SaveData()
    End Sub
    ''' <summary>
    ''' The form stays open whenever SaveData returns False. That includes the user declining the
    ''' data-loss prompt, so nothing closes after a cancelled save.
    ''' </summary>
    Private Sub btnSaveClose_Click(sender As Object, e As EventArgs) Handles btnSaveClose.Click
        If SaveData() = True Then Me.Close()
    End Sub
    ''' <summary>
    ''' The return value starts False and becomes True only after every step succeeds. Passing False
    ''' for IsShowMessage hides only the success message; error messages still appear.
    ''' </summary>
    Function SaveData(Optional ByVal IsShowMessage As Boolean = True) As Boolean
        SaveData = False
        ' Picks the parent form by financial year: 2026 and later use the 2026 form, 2024–2025 use
        ' the 2024 form, and earlier years use the 2021 form. For example, 2025 goes to
        ' FrmSalaryDetails2024. This step runs before the Try block, so an exception here reaches
        ' the caller instead of the message box.
        If gCurrentFinyear >= 2026 Then
            My.Forms.FrmSalaryDetails2026.TxtFld1a.Text = txtTotalSum.Text
            My.Forms.FrmSalaryDetails2026.SaveSalaryDataBeforeOpenAssociatedItems()
        ElseIf gCurrentFinyear >= 2024 Then
            My.Forms.FrmSalaryDetails2024.TxtFld1a.Text = txtTotalSum.Text
            My.Forms.FrmSalaryDetails2024.SaveSalaryDataBeforeOpenAssociatedItems()
        Else
            My.Forms.FrmSalaryDetails2021.TxtFld1a.Text = txtTotalSum.Text
            My.Forms.FrmSalaryDetails2021.SaveSalaryDataBeforeOpenAssociatedItems()
        End If
        Try
            ' The salary record object is created only if none exists. Later queries need its
            ' Salaryid.
            If SalaryObject Is Nothing Then SalaryObject = New DataAccessLayer.ClsDLSalaryDetails(empid, gCurrentFinyear, False)
            ' Monthly mode. Rows with PeriodTypeId 0 are annual rows. If any exist, the user must
            ' confirm, and then every detail row for this schedule is deleted, not just the annual
            ' ones.
            If IsFormLoaded And RadioMonthly.Checked Then
                If ReturnDT("SELECT * FROM ScheduleSSalaryDetail WHERE ScheduleSId='" & SalaryObject.Salaryid & "' AND PeriodTypeId = 0").Rows.Count > 0 Then
                    If ShowMessage("In case you have data in yearly view, it will be deleted. Do you want to continue?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                        executequery("DELETE FROM ScheduleSSalaryDetail WHERE ScheduleSId='" + SalaryObject.Salaryid + "'")
                    Else
                        Exit Function
                    End If
                End If
                ' The WHERE 1=2 query returns no rows and serves as the table shape for SaveDT
                ' when writing the in-memory detail table.
                SaveDT(ClientSalaryObject.DSSalary.Tables("ScheduleSSalaryDetail"), "SELECT * FROM ScheduleSSalaryDetail WHERE 1=2")
                ' Stores the sum of all saved detail totals for this schedule in fld1a of the
                ' employee's row for the current organisation and year.
                executequery("UPDATE EmployeesalaryDetails SET fld1a=(Select SUM(Total) FROM ScheduleSSalaryDetail WHERE ScheduleSId='" & SalaryObject.Salaryid & "') WHERE Orgid='" & My.Settings.gCurrentOrgID.ToString() & "' AND Empid='" & empid & "' AND FinYear=" & gCurrentFinyear & "")
            End If
            ' Annual mode mirrors the monthly branch. It prompts when rows with PeriodTypeId above
            ' 0 exist, then saves the annual table. If neither radio is checked or the form is not
            ' loaded, no detail rows are written, but the RFA update below still runs.
            If IsFormLoaded And RadioAnnually.Checked Then
                If ReturnDT("SELECT * FROM ScheduleSSalaryDetail WHERE ScheduleSId='" & SalaryObject.Salaryid & "' AND PeriodTypeId > 0").Rows.Count > 0 Then
                    If ShowMessage("In case you have data in monthly view, it will be deleted. Do you want to continue?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                        executequery("DELETE FROM ScheduleSSalaryDetail WHERE ScheduleSId='" + SalaryObject.Salaryid + "'")
                    Else
                        Exit Function
                    End If
                End If
                SaveDT(ClientSalaryObject.DSSalary.Tables("ScheduleSSalaryDetailAnnually"), "SELECT * FROM ScheduleSSalaryDetail WHERE 1=2")
                executequery("UPDATE EmployeesalaryDetails SET fld1a=(Select SUM(Total) FROM ScheduleSSalaryDetail WHERE ScheduleSId='" & SalaryObject.Salaryid & "') WHERE Orgid='" & My.Settings.gCurrentOrgID.ToString() & "' AND Empid='" & empid & "' AND FinYear=" & gCurrentFinyear & "")
            End If

            'Call method to insert/Update RFA/No.(168) fields

            Dim isave As New DataAccessLayer.ClsSalaryCalculation.SalaryAssociatedDataUpdateForNewRegime
            ' Runs after the detail rows and fld1a are written, so the RFA values are built from
            ' the saved data.
            isave.UpdateSalaryRFAValues(SalaryObject.Salaryid, gCurrentFinyear, My.Settings.gCurrentUserID, My.Settings.gCurrentOrgID.ToString(), IsNewRegime)
            'Clear Form field
            ClearSalaryForm()

            IsFormDirty = False
            ' After the form is cleared, the client object is rebuilt from the saved Salaryid.
            ' SalaryTab then redraws for the current view.
            ClientSalaryObject = New DataAccessLayer.ClsClientSalaryDetails2021(SalaryObject.Salaryid, PeriodTypeID, IsYearly, My.Settings.gCurrentUserID)
            SalaryTab(RadioAnnually.Checked)
            SaveData = True
            If IsShowMessage = True Then ShowMessage("Records saved/updated successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
        Catch ex As Exception
            ' Any failure shows its message and leaves SaveData False.
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
        End Try
    End Function
    ''' <summary>
    ''' Nothing happens unless the user confirms. The parent form's field is set to 1 and saved
    ''' before the checks below, so that save stands even if the delete is later refused.
    ''' </summary>
    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        If ShowMessage("Do you want to delete all salary entries?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
            If gCurrentFinyear >= 2026 Then
                My.Forms.FrmSalaryDetails2026.TxtFld1a.Text = 1
                My.Forms.FrmSalaryDetails2026.SaveSalaryDataBeforeOpenAssociatedItems()
            ElseIf gCurrentFinyear >= 2024 Then
                My.Forms.FrmSalaryDetails2024.TxtFld1a.Text = 1
                My.Forms.FrmSalaryDetails2024.SaveSalaryDataBeforeOpenAssociatedItems()
            Else
                My.Forms.FrmSalaryDetails2021.TxtFld1a.Text = 1
                My.Forms.FrmSalaryDetails2021.SaveSalaryDataBeforeOpenAssociatedItems()
            End If
            Dim dt As New DataTable
            ' If any returned row has a Total above 0, the message names its TableName and the
            ' delete stops without removing any detail rows.
            dt = GetSalaryData(SalaryObject.Salaryid, 1)
            If IsNothing(dt) = False Then
                If dt.Rows.Count > 0 Then
                    For Each dtrow As DataRow In dt.Rows
                        If CheckNumericValue(dtrow("Total")) > 0 Then
                            ShowMessage("Total amount salary cannot left blank/zero. This is mandatory field." & vbNewLine & "As there is data present in " & dtrow("TableName") & " module.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
                            Exit Sub
                        End If
                    Next
                End If
            End If
            ' Deletes only the rows for the current view: PeriodTypeID 0 in annual mode, above 0
            ' in monthly mode. Rows of the other view stay. The form closes afterwards.
            If RadioAnnually.Checked = True Then
                executequery("DELETE FROM ScheduleSSalaryDetail WHERE ScheduleSId='" + SalaryObject.Salaryid + "' AND PeriodTypeID = 0")
            Else
                executequery("DELETE FROM ScheduleSSalaryDetail WHERE ScheduleSId='" + SalaryObject.Salaryid + "' AND PeriodTypeID > 0")
            End If
            Me.Close()
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Computed boxes are disabled and shown grey; other boxes are enabled and shown white.
    ''' </summary>
    Sub EnableDisableAllowanceFields(ByVal txtBox As Telerik.WinControls.UI.RadTextBox, ByVal IsComputed As Boolean)
        If IsComputed Then
            txtBox.Enabled = False
            txtBox.BackColor = Color.LightGray
        Else
            txtBox.Enabled = True
            txtBox.BackColor = Color.White
        End If
    End Sub

End Class

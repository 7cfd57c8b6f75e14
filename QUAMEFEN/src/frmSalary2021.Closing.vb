' Runs when the salary form closes and checks whether the salary record's total is zero while
' other modules still hold amounts for it; if so, it cancels the close and shows a message.
' Otherwise it refreshes the record's associated data and RFA values. It then picks the
' salary-details form for the current financial year and re-runs its calculations and save. It
' relies on shared state: SalaryObject.Salaryid, gCurrentFinyear, IsNewRegime and the user,
' organisation and deductee settings.
Imports System.Data.OleDb
Imports DataAccessLayer.ClsSalaryCalculation
Imports DataAccessLayer.ClsTDSCalculation
Imports QUAMEFEN.Salary_Interface
Imports System.Net.Http
Imports SConfig = QUAMEFEN.My.MySettingsProperty
Imports System.ComponentModel


Partial Public Class frmSalary2021
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub frmSalary2021_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        ' ISNULL makes the sum 0 when no detail rows exist, and single quotes in the id are
        ' doubled before it goes into the SQL text.
        Dim totalSalary = DataAccessLayer.ClsDLDataManager.GetScalarValue("SELECT ISNULL(SUM(Total),0) As TotalSalary FROM ScheduleSSalaryDetail WHERE ScheduleSId='" & Replace(SalaryObject.Salaryid, "'", "''") & "'")
        If CheckNumericValue(totalSalary) <= 0 Then
            Dim dt As New DataTable
            ' Each module row with a positive Total sets Cancel and shows its own message, so
            ' several modules can give several messages.
            dt = DataAccessLayer.ClsDLDataManager.GetSalaryData(SalaryObject.Salaryid, 1)
            If Not IsNothing(dt) Then
                If dt.Rows.Count > 0 Then
                    For Each rows As DataRow In dt.Rows
                        If CheckNumericValue(rows("Total")) > 0 Then
                            e.Cancel = True
                            ShowMessage("Total amount salary cannot left blank/zero. This is mandatory field." & vbNewLine & "As there is data present in " & rows("TableName") & " module.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                        End If
                    Next
                End If
            End If
        End If
        ' After a cancel nothing below runs, so associated data and tax figures stay as they were.
        If e.Cancel Then Exit Sub
        'Updating associated data after saving salary data
        Dim associatedDataObj As New SalaryAssociatedDataUpdateForNewRegime
        ' Associated data is updated first, then RFA values, and both before the year-specific
        ' recalculation below.
        associatedDataObj.UpdateAssociatedData(SalaryObject.Salaryid, gCurrentFinyear, My.Settings.gCurrentUserID, My.Settings.gCurrentOrgID.ToString(), gCurrentQuarter, gCurrentFormCode, IsNewRegime)
        Dim associatedDataObj2 As New SalaryAssociatedDataUpdateForNewRegime
        associatedDataObj2.UpdateSalaryRFAValues(SalaryObject.Salaryid, gCurrentFinyear, My.Settings.gCurrentUserID, My.Settings.gCurrentOrgID.ToString(), IsNewRegime)
        'tax calculations
        If gCurrentFinyear >= 2026 Then
            ' For example, a gCurrentFinyear of 2025 fails the 2026 test and passes the 2024 one,
            ' so the 2024 form is used.
            FrmRegular.ClosePrvForms("FrmSalaryDetails2026")
            If FrmSalaryDetails2026.Visible = False Then
                ' If the details form is not showing, it is loaded for the current deductee before
                ' its fields are read.
                FrmEditSalary.editSalaryWithEmpID(My.Settings.G_DeducteeID)
            End If
            FrmSalaryDetails2026.fetchingdata = False
            ' Gross salary is kept and the field is zeroed, with its TextChanged handler called
            ' directly. Calculations and new-regime tax then run, and the kept value is restored
            ' before saving. CDbl raises an exception if the field text is not numeric.
            Dim grosssal As Double = CDbl(FrmSalaryDetails2026.TxtFld1a.Text)
            FrmSalaryDetails2026.TxtFld1a.Text = 0
            FrmSalaryDetails2026.TxtFld1a_TextChanged(FrmSalaryDetails2026.TxtFld1a, Nothing)
            FrmSalaryDetails2026.UpdateFormCalculations()
            FrmSalaryDetails2026.TaxCalNewRegime2020()
            FrmSalaryDetails2026.TxtFld1a.Text = grosssal
            FrmSalaryDetails2026.SaveSalaryDataBeforeOpenAssociatedItems()
        ElseIf gCurrentFinyear >= 2024 Then
            ' This is the same sequence as the 2026 branch, on the 2024 form.
            FrmRegular.ClosePrvForms("FrmSalaryDetails2024")
            If FrmSalaryDetails2024.Visible = False Then
                FrmEditSalary.editSalaryWithEmpID(My.Settings.G_DeducteeID)
            End If
            FrmSalaryDetails2024.fetchingdata = False
            Dim grosssal As Double = CDbl(FrmSalaryDetails2024.TxtFld1a.Text)
            FrmSalaryDetails2024.TxtFld1a.Text = 0
            FrmSalaryDetails2024.TxtFld1a_TextChanged(FrmSalaryDetails2024.TxtFld1a, Nothing)
            FrmSalaryDetails2024.UpdateFormCalculations()
            FrmSalaryDetails2024.TaxCalNewRegime2020()
            FrmSalaryDetails2024.TxtFld1a.Text = grosssal
            FrmSalaryDetails2024.SaveSalaryDataBeforeOpenAssociatedItems()
        Else
            ' This is the same sequence for years before 2024, on the 2021 form.
            FrmRegular.ClosePrvForms("FrmSalaryDetails2021")
            If FrmSalaryDetails2021.Visible = False Then
                FrmEditSalary.editSalaryWithEmpID(My.Settings.G_DeducteeID)
            End If
            FrmSalaryDetails2021.fetchingdata = False
            Dim grosssal As Double = CDbl(FrmSalaryDetails2021.TxtFld1a.Text)
            FrmSalaryDetails2021.TxtFld1a.Text = 0
            FrmSalaryDetails2021.TxtFld1a_TextChanged(FrmSalaryDetails2021.TxtFld1a, Nothing)
            FrmSalaryDetails2021.UpdateFormCalculations()
            FrmSalaryDetails2021.TaxCalNewRegime2020()
            FrmSalaryDetails2021.TxtFld1a.Text = grosssal
            FrmSalaryDetails2021.SaveSalaryDataBeforeOpenAssociatedItems()
        End If
    End Sub
End Class

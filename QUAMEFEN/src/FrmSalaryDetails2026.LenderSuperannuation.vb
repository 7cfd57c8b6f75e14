' Manages two pop-up grids on the salary details form: housing-loan lenders and superannuation
' fund details. Their buttons hide the other pop-up panels, place the panel under the button, bind
' its grid to a table in SalaryObject.DSSalary and set up the columns. The grid handlers give each
' new or edited row a GUID in Rowid, block paste in the lender grid, and show lender and landlord
' cell text in upper case. Lender save checks the PAN column before closing.
' ShowMsg80CCD1_ShowHide80TTA_B picks the Chapter VIA deduction list and warns about conflicting
' amounts, and UpdateFormCalculations locks the standard deduction field and reruns the tax steps.
' Option Compare Text makes every = string comparison in this file ignore case, so "y" matches "Y"
' and "male" matches "Male".
Option Compare Text
#Region "Imports"

Imports System.Math
Imports System.ComponentModel
Imports DataAccessLayer
Imports GenericNetCodeModule
Imports GenricClass
Imports System.Web.Script.Serialization
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Localization
#End Region
Partial Public Class FrmSalaryDetails2026
    Inherits Telerik.WinControls.UI.RadForm

#Region "Defined Variable for Salary Details"

#End Region
#Region "Lender Details"
    ''' <summary>
    ''' While the new-row placeholder is being edited, TableAddNewRow is current, so the GUID goes
    ''' into the placeholder's own cell. Otherwise it goes into the edited data row at e.RowIndex.
    ''' An existing non-blank Rowid is never replaced here.
    ''' </summary>
    Private Sub DgvLender_CellEndEdit(sender As Object, e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvLender.CellEndEdit
        If (DgvLender.MasterView.TableAddNewRow.IsCurrent) Then
            ' Convert.ToString turns both Nothing and DBNull.Value into an empty string, so a
            ' missing Rowid and a blank Rowid are treated the same.
            If Convert.ToString(DgvLender.MasterView.TableAddNewRow.Cells("Rowid").Value) = "" Then
                DgvLender.MasterView.TableAddNewRow.Cells("Rowid").Value = System.Guid.NewGuid.ToString()
            End If
        Else
            If Convert.ToString(DgvLender.Rows(e.RowIndex).Cells("Rowid").Value) = "" Then
                DgvLender.Rows(e.RowIndex).Cells("Rowid").Value = System.Guid.NewGuid.ToString()
            End If
        End If
    End Sub
    ''' <summary>
    ''' And binds tighter than Or, so this reads as (Ctrl+V) or (Shift+Insert). Both standard paste
    ''' shortcuts are marked handled in the lender grid.
    ''' </summary>
    Private Sub DgvLender_KeyDown(sender As Object, e As KeyEventArgs) Handles DgvLender.KeyDown
        If e.Control And e.KeyCode = Keys.V Or e.Shift And e.KeyCode = Keys.Insert Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Unlike CellEndEdit, this writes a fresh GUID even when the row already carries one. A Rowid
    ''' stamped on the placeholder during editing is therefore replaced when the row is added.
    ''' </summary>
    Private Sub DgvLender_UserAddedRow(sender As Object, e As Telerik.WinControls.UI.GridViewRowEventArgs) Handles DgvLender.UserAddedRow
        If DgvLender.Rows.Count >= 1 Then
            DgvLender.Rows(e.Row.Index).Cells("Rowid").Value = System.Guid.NewGuid.ToString()
        End If
    End Sub

    ''' <summary>
    ''' The commit is cancelled only when both LenderName and LenderPAN are Nothing. A row with
    ''' either one filled is added. A cell holding an empty string counts as filled because it is
    ''' not Nothing.
    ''' </summary>
    Private Sub DgvLender_UserAddingRow(sender As Object, e As Telerik.WinControls.UI.GridViewRowCancelEventArgs) Handles DgvLender.UserAddingRow
        Dim gridNewRowInfo As GridViewNewRowInfo
        gridNewRowInfo = DgvLender.MasterView.TableAddNewRow
        With gridNewRowInfo
            If .Cells("LenderName").Value Is Nothing And .Cells("LenderPAN").Value Is Nothing Then
                e.Cancel = True
            End If
        End With
        gridNewRowInfo = Nothing
    End Sub
    ''' <summary>
    ''' The panel is hidden first and reopened only when a row fails. With zero rows the loop does
    ''' not run, and the panel simply closes. Because the grid is bound, edits already sit in the
    ''' DataTable, and this handler only validates.
    ''' </summary>
    Private Sub btnLenderSave_Click(sender As Object, e As EventArgs) Handles btnLenderSave.Click
        Try
            PanelHousingLoan.Visible = False
            For i As Integer = 0 To DgvLender.RowCount - 1 Step 1
                Dim gpan As New PAN
                ' The PAN is read by position, cells index 5, not by name, so reordering the
                ' grid's columns changes which value is checked. Or evaluates both sides. A row
                ' passes when LenderPanformatcheck returns True or the trimmed text is empty. A
                ' DBNull value gives "" and passes. A Nothing value makes ToString throw, which
                ' lands in the Catch with the panel left hidden.
                If gpan.LenderPanformatcheck(DgvLender.Rows(i).Cells(5).Value.ToString) = True Or _
                    Convert.ToBoolean(IIf(Trim(DgvLender.Rows(i).Cells(5).Value.ToString) = "", True, False)) = True Then
                Else
                    ' Stops at the first failing row, so only one message shows, and the panel
                    ' stays open for correction.
                    ShowMessage("Invalid PAN Format", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                    PanelHousingLoan.Visible = True
                    Exit Sub
                End If
            Next
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        Finally

        End Try
    End Sub



    ''' <summary>
    ''' Runs exactly the same checks as btnLenderSave_Click, so closing through this label also
    ''' validates PANs. Any change to the rule must be made in both handlers.
    ''' </summary>
    Private Sub RadLabel6_Click(sender As Object, e As EventArgs) Handles RadLabel6.Click
        Try
            PanelHousingLoan.Visible = False
            For i As Integer = 0 To DgvLender.RowCount - 1 Step 1
                Dim gpan As New PAN
                If gpan.LenderPanformatcheck(DgvLender.Rows(i).Cells(5).Value.ToString) = True Or _
                    Convert.ToBoolean(IIf(Trim(DgvLender.Rows(i).Cells(5).Value.ToString) = "", True, False)) = True Then
                Else
                    ShowMessage("Invalid PAN Format", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                    PanelHousingLoan.Visible = True
                    Exit Sub
                End If
            Next
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        Finally

        End Try
    End Sub
    ''' <summary>
    ''' The other pop-ups are hidden so that only one panel shows. This panel is placed directly
    ''' below its button at the left edge, with a fixed size of 500×200. Setup is repeated on every
    ''' click, which rebinds the grid to the current table contents.
    ''' </summary>
    Private Sub btnHousingLoan_Click(sender As Object, e As EventArgs) Handles btnHousingLoan.Click
        Try
            PnlChapterVIAOthers.Visible = False
            pnlGratuity.Visible = False
            PnlAllowances.Visible = False
            PanelHousingLoan.Visible = True
            PanelHousingLoan.Top = btnHousingLoan.Top + btnHousingLoan.Height
            PanelHousingLoan.Size = New Size(500, 200)
            PanelHousingLoan.Left = 0
            ' With automatic column generation off, the named columns (Orgid, Salaryid, Rowid,
            ' FinYear, LenderName, LenderPAN) must already exist in the grid. Any exception during
            ' binding or column setup is reported only as the generic load message, without
            ' ex.Message.
            DgvLender.AutoGenerateColumns = False
            DgvLender.DataSource = SalaryObject.DSSalary.Tables("EmployeeHousePropertyLenderPAN")

            ' The key and year columns are hidden but stay bound, so their values remain in the
            ' DataTable rows.
            DgvLender.Columns("Orgid").IsVisible = False
            DgvLender.Columns("Salaryid").IsVisible = False
            DgvLender.Columns("Rowid").IsVisible = False
            DgvLender.Columns("FinYear").IsVisible = False

            ' FieldName ties each grid column to its DataTable column. The data names differ in
            ' case from the grid names, for example Salaryid to SalaryId and Rowid to RowID.
            DgvLender.Columns("Orgid").FieldName = "Orgid"
            DgvLender.Columns("Salaryid").FieldName = "SalaryId"
            DgvLender.Columns("Rowid").FieldName = "RowID"
            DgvLender.Columns("LenderName").HeaderText = "Name of Lender"
            DgvLender.Columns("LenderName").Width = 350
            DgvLender.Columns("LenderPAN").HeaderText = "PAN Number"
            DgvLender.Columns("LenderPAN").Width = 120
            ' BringToFront lets the panel overlap neighbouring controls. Select and Focus put
            ' keyboard entry straight into the grid.
            PanelHousingLoan.BringToFront()
            DgvLender.Select()
            DgvLender.Focus()
        Catch ex As Exception
            ShowMessage("Error in Load Housing Loan Details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub
#End Region
#Region "SuperAnnuation Details"
    ''' <summary>
    ''' Follows the same pattern as btnHousingLoan_Click. The panel is wider, 820×200, to fit seven
    ''' visible columns with wrapped headers. WhetherContributionsPaid is bound but hidden as well.
    ''' </summary>
    Private Sub btnSuperAnnuation_Click(sender As Object, e As EventArgs) Handles btnSuperAnnuation.Click
        Try
            PnlChapterVIAOthers.Visible = False
            pnlGratuity.Visible = False
            PnlAllowances.Visible = False
            PanelSuperAnnuation.Visible = True
            PanelSuperAnnuation.Top = btnSuperAnnuation.Top + btnSuperAnnuation.Height
            PanelSuperAnnuation.Size = New Size(820, 200)
            PanelSuperAnnuation.Left = 0

            DgvSuperannuation.AutoGenerateColumns = False
            DgvSuperannuation.DataSource = SalaryObject.DSSalary.Tables("EmployeeSuperAnnuationAdditional")

            DgvSuperannuation.Columns("Orgid").IsVisible = False
            DgvSuperannuation.Columns("Salaryid").IsVisible = False
            DgvSuperannuation.Columns("Rowid").IsVisible = False
            DgvSuperannuation.Columns("FinYear").IsVisible = False
            DgvSuperannuation.Columns("WhetherContributionsPaid").IsVisible = False

            DgvSuperannuation.Columns("Orgid").FieldName = "Orgid"
            DgvSuperannuation.Columns("Salaryid").FieldName = "SalaryId"
            DgvSuperannuation.Columns("Rowid").FieldName = "RowID"
            DgvSuperannuation.Columns("WhetherContributionsPaid").FieldName = "WhetherContributionsPaid"
            DgvSuperannuation.Columns("NameSuperannuationFund").HeaderText = "Name of superannuation fund"
            DgvSuperannuation.Columns("NameSuperannuationFund").Width = 250
            DgvSuperannuation.Columns("Datefrom").HeaderText = "Date from which the employee has contributed to the superannuation fund"
            DgvSuperannuation.Columns("Datefrom").Width = 200
            ' FormatString only changes how dates are displayed, as day/month/year whatever the
            ' culture. The stored DateTime values are unchanged.
            DgvSuperannuation.Columns("Datefrom").FormatString = "{0:dd/MM/yyyy}"
            DgvSuperannuation.Columns("Datefrom").WrapText = True
            DgvSuperannuation.Columns("DateTo").HeaderText = "Date to which the employee has contributed to the superannuation fund"
            DgvSuperannuation.Columns("DateTo").Width = 200
            DgvSuperannuation.Columns("DateTo").FormatString = "{0:dd/MM/yyyy}"
            DgvSuperannuation.Columns("DateTo").WrapText = True
            DgvSuperannuation.Columns("AmtPrincipalSuper").HeaderText = "Amount of contribution repaid on account of principal and interest from superannuation fund"
            DgvSuperannuation.Columns("AmtPrincipalSuper").Width = 250
            DgvSuperannuation.Columns("AmtPrincipalSuper").WrapText = True
            DgvSuperannuation.Columns("AvgRateTaxProceedingThreeYrs").HeaderText = "Average rate of deduction of tax"
            DgvSuperannuation.Columns("AvgRateTaxProceedingThreeYrs").Width = 100
            DgvSuperannuation.Columns("AvgRateTaxProceedingThreeYrs").WrapText = True
            DgvSuperannuation.Columns("AmtDeductionSuper").HeaderText = "Amount of tax deducted on repayment of superannuation fund"
            DgvSuperannuation.Columns("AmtDeductionSuper").Width = 200
            DgvSuperannuation.Columns("AmtDeductionSuper").WrapText = True
            DgvSuperannuation.Columns("GrossTotIncome").HeaderText = "Gross total income including contribution repaid on account of principal and interest from superannuation fund"
            DgvSuperannuation.Columns("GrossTotIncome").Width = 300
            DgvSuperannuation.Columns("GrossTotIncome").WrapText = True

            PanelSuperAnnuation.BringToFront()
            DgvSuperannuation.Select()
            DgvSuperannuation.Focus()
        Catch ex As Exception
            ShowMessage("Error in Load superannuation fund Details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' Editing is cancelled for cells whose RowIndex is -1 as soon as the grid holds at least one
    ''' row. With 0 rows the edit proceeds; with 1 row it is cancelled. The lender and landlord
    ''' grids apply the same test with a threshold of more than 3 rows.
    ''' </summary>
    Private Sub DgvSuperannuation_CellBeginEdit(sender As Object, e As Telerik.WinControls.UI.GridViewCellCancelEventArgs) Handles DgvSuperannuation.CellBeginEdit
        If DgvSuperannuation.Rows.Count > 0 And e.RowIndex = -1 Then
            e.Cancel = True
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Uses the same Rowid stamping as DgvLender_CellEndEdit. The new-row placeholder is handled
    ''' apart because e.RowIndex does not point at a data row there.
    ''' </summary>
    Private Sub DgvSuperannuation_CellEndEdit(sender As Object, e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvSuperannuation.CellEndEdit
        If (DgvSuperannuation.MasterView.TableAddNewRow.IsCurrent) Then
            If Convert.ToString(DgvSuperannuation.MasterView.TableAddNewRow.Cells("Rowid").Value) = "" Then
                DgvSuperannuation.MasterView.TableAddNewRow.Cells("Rowid").Value = System.Guid.NewGuid.ToString()
            End If
        Else
            If Convert.ToString(DgvSuperannuation.Rows(e.RowIndex).Cells("Rowid").Value) = "" Then
                DgvSuperannuation.Rows(e.RowIndex).Cells("Rowid").Value = System.Guid.NewGuid.ToString()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Like the lender version, this always overwrites Rowid with a new GUID when the row is added.
    ''' </summary>
    Private Sub DgvSuperannuation_UserAddedRow(sender As Object, e As Telerik.WinControls.UI.GridViewRowEventArgs) Handles DgvSuperannuation.UserAddedRow
        If DgvSuperannuation.Rows.Count >= 1 Then
            DgvSuperannuation.Rows(e.Row.Index).Cells("Rowid").Value = System.Guid.NewGuid.ToString()
        End If


    End Sub

    ''' <summary>
    ''' e.Cancel is never set, so unlike the lender grid no content check is made before a
    ''' superannuation row is added.
    ''' </summary>
    Private Sub DgvSuperannuation_UserAddingRow(sender As Object, e As Telerik.WinControls.UI.GridViewRowCancelEventArgs) Handles DgvSuperannuation.UserAddingRow
        Dim gridNewRowInfo As GridViewNewRowInfo
        gridNewRowInfo = DgvSuperannuation.MasterView.TableAddNewRow
        gridNewRowInfo = Nothing
    End Sub

    ''' <summary>
    ''' Closing through this label only hides the panel. Unlike the lender close label, no
    ''' validation runs.
    ''' </summary>
    Private Sub RadLabel2_Click(sender As Object, e As EventArgs) Handles RadLabel2.Click
        Try
            PanelSuperAnnuation.Visible = False

        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        Finally

        End Try
    End Sub
    ''' <summary>
    ''' Only hides the panel. The bound grid has already written its edits into the
    ''' EmployeeSuperAnnuationAdditional table.
    ''' </summary>
    Private Sub btnSuperannuationSave_Click(sender As Object, e As EventArgs) Handles btnSuperannuationSave.Click
        Try
            PanelSuperAnnuation.Visible = False
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        Finally
        End Try
    End Sub
#End Region
#Region "all function and module of 3PB"


    Private Sub DgvSuperannuation_ViewCellFormatting(sender As Object, e As CellFormattingEventArgs) Handles DgvSuperannuation.ViewCellFormatting

    End Sub

#End Region
#Region "all Cell Format"
    ''' <summary>
    ''' Upper-cases the value on each cell element as it is formatted. Nothing values are skipped so
    ''' ToString cannot throw. DBNull becomes "".
    ''' </summary>
    Private Sub DgvLandLord_CellFormatting(sender As Object, e As CellFormattingEventArgs) Handles DgvLandLord.CellFormatting
        If e.CellElement.Value Is Nothing = False Then
            e.CellElement.Value = e.CellElement.Value.ToString.ToUpper
        End If
    End Sub
    Private Sub DgvLender_CellFormatting(sender As Object, e As CellFormattingEventArgs) Handles DgvLender.CellFormatting
        If e.CellElement.Value Is Nothing = False Then
            e.CellElement.Value = e.CellElement.Value.ToString.ToUpper
        End If
    End Sub
    ''' <summary>
    ''' The threshold is more than 3 rows. With 3 rows an edit at RowIndex -1 goes ahead; with 4 or
    ''' more it is cancelled.
    ''' </summary>
    Private Sub DgvLandLord_CellBeginEdit(sender As Object, e As Telerik.WinControls.UI.GridViewCellCancelEventArgs) Handles DgvLandLord.CellBeginEdit
        If DgvLandLord.Rows.Count > 3 And e.RowIndex = -1 Then
            e.Cancel = True
            Exit Sub
        End If
    End Sub
    Private Sub DgvLender_CellBeginEdit(sender As Object, e As Telerik.WinControls.UI.GridViewCellCancelEventArgs) Handles DgvLender.CellBeginEdit
        If DgvLender.Rows.Count > 3 And e.RowIndex = -1 Then
            e.Cancel = True
            Exit Sub
        End If
    End Sub
#End Region
#Region "Part C : chapter VIA Other Deduction & Allowances Deduction"
    ''' <summary>
    ''' Has two separate modes. With sCheck 0 (the default) and a year after 2017, it rebuilds the
    ''' deduction list and checks 80TTA/80TTB amounts. With sCheck 1 and no fetch in progress, it
    ''' shows the 80CCD(2)/80CCH reminders. Any other sCheck value, or sCheck 0 in 2017 or earlier,
    ''' does nothing.
    ''' </summary>
    Private Sub ShowMsg80CCD1_ShowHide80TTA_B(Optional ByVal sCheck As Integer = 0)
        Dim EmpCategory As String
        Dim sFld80TTA80TTB As String
        sFld80TTA80TTB = String.Empty
        Dim ISResident As String
        ISResident = String.Empty
        If gCurrentFinyear > 2017 And sCheck = 0 Then
            Dim dtDeducteeMaster As New DataTable
            ' Single quotes in both IDs are doubled so they cannot end the SQL string literal.
            ' Item(1) is IsDeducteeResident, the second selected column.
            dtDeducteeMaster = ClsDLDataManager.ReturnDT("Select RecState,IsDeducteeResident From DeducteeMaster Where OrgID = '" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' AND DeducteeID = '" & Replace(My.Settings.G_DeducteeID, "'", "''") & "'")
            If dtDeducteeMaster.Rows.Count > 0 Then
                ' A blank residency value leaves ISResident empty. The later branches treat an
                ' empty value the same as "N".
                If IsDBNull(dtDeducteeMaster.Rows(0).Item(1).ToString) = False And dtDeducteeMaster.Rows(0).Item(1).ToString <> "" Then
                    ISResident = dtDeducteeMaster.Rows(0).Item(1).ToString
                End If
                If ISResident = "Y" Then
                    ' The "2" is passed to GetEmpCategory only when the deductee is resident "Y";
                    ' otherwise an empty string is passed.
                    sFld80TTA80TTB = "2"
                End If
            End If

            Dim sTabField As String
            sTabField = String.Empty
            ' The gender argument is 0 when CmbGender shows "Male" or nothing, and 1 for any other
            ' text.
            EmpCategory = GetEmpCategory(gCurrentFinyear, DateTimePickerDOB.Value, sFld80TTA80TTB, CType(IIf(CmbGender.Text = "Male" Or CmbGender.Text = "", 0, 1), Integer))
            ' "G" and "W" always select 80TTA. "VS" and "S" select 80TTA only for resident "Y",
            ' and 80TTB otherwise. Any other category leaves sTabField empty, which falls into the
            ' 80TTB branch below. Example: category "S" with residency "N" gets the 80TTB list.
            Select Case EmpCategory
                Case "G", "W"
                    sTabField = "80TTA"
                Case "VS", "S"
                    If ISResident = "Y" Then
                        sTabField = "80TTA"
                    Else
                        sTabField = "80TTB"
                    End If

            End Select
            ' Column index 3 is found by position and must be a GridViewComboBoxColumn, or the
            ' CType cast throws. There are three year bands: 2023 onward has 19 entries including
            ' the two 80CCH items, 2019–2022 has 17 adding 80EEA/80EEB, and earlier years have 15.
            ' The 80TTA and 80TTB lists differ only in that one entry.
            If sTabField = "80TTA" Then
                If gCurrentFinyear >= 2023 Then
                    CType(DgvChapterVIAOthers.Columns.Item(3), GridViewComboBoxColumn).DataSource = New String() {"Deduction under section 80CCF",
             "Deduction under section 80CCG",
             "Deduction under section 80D",
             "Deduction under section 80DD",
             "Deduction under section 80DDB",
             "Deduction under section 80E",
             "Deduction under section 80EE",
             "Deduction under section 80EEA",
             "Deduction under section 80EEB",
             "Deduction under section 80G",
             "Deduction under section 80GG",
             "Deduction under section 80GGA",
             "Deduction under section 80GGC",
             "Deduction under section 80TTA",
             "Deduction under section 80U",
             "Any other including 80CCD(2) [Employer's cont. to NPS]",
             "Deduction under section 80CCD(1B)",
             "Deduction under section 80CCH (Agnipath Scheme)",
             "Deduction under section 80CCH(1) (Agnipath Scheme by Central Government)"}
                ElseIf gCurrentFinyear >= 2019 Then
                    CType(DgvChapterVIAOthers.Columns.Item(3), GridViewComboBoxColumn).DataSource = New String() {"Deduction under section 80CCF",
                        "Deduction under section 80CCG",
                        "Deduction under section 80D",
                        "Deduction under section 80DD",
                        "Deduction under section 80DDB",
                        "Deduction under section 80E",
                        "Deduction under section 80EE",
                        "Deduction under section 80EEA",
                        "Deduction under section 80EEB",
                        "Deduction under section 80G",
                        "Deduction under section 80GG",
                        "Deduction under section 80GGA",
                        "Deduction under section 80GGC",
                        "Deduction under section 80TTA",
                        "Deduction under section 80U",
                        "Any other including 80CCD(2) [Employer's cont. to NPS]",
                        "Deduction under section 80CCD(1B)"}
                Else
                    CType(DgvChapterVIAOthers.Columns.Item(3), GridViewComboBoxColumn).DataSource = New String() {"Deduction under section 80CCF",
                        "Deduction under section 80CCG",
                        "Deduction under section 80D",
                        "Deduction under section 80DD",
                        "Deduction under section 80DDB",
                        "Deduction under section 80E",
                        "Deduction under section 80EE",
                        "Deduction under section 80G",
                        "Deduction under section 80GG",
                        "Deduction under section 80GGA",
                        "Deduction under section 80GGC",
                        "Deduction under section 80TTA",
                        "Deduction under section 80U",
                        "Any other including 80CCD(2) [Employer's cont. to NPS]",
                        "Deduction under section 80CCD(1B)"}
                End If

            Else
                If gCurrentFinyear >= 2023 Then
                    CType(DgvChapterVIAOthers.Columns.Item(3), GridViewComboBoxColumn).DataSource = New String() {"Deduction under section 80CCF",
             "Deduction under section 80CCG",
             "Deduction under section 80D",
             "Deduction under section 80DD",
             "Deduction under section 80DDB",
             "Deduction under section 80E",
             "Deduction under section 80EE",
             "Deduction under section 80EEA",
             "Deduction under section 80EEB",
             "Deduction under section 80G",
             "Deduction under section 80GG",
             "Deduction under section 80GGA",
             "Deduction under section 80GGC",
             "Deduction under section 80TTB",
             "Deduction under section 80U",
             "Any other including 80CCD(2) [Employer's cont. to NPS]",
             "Deduction under section 80CCD(1B)",
             "Deduction under section 80CCH (Agnipath Scheme)",
             "Deduction under section 80CCH(1) (Agnipath Scheme by Central Government)"}
                ElseIf (gCurrentFinyear >= 2019) Then
                    CType(DgvChapterVIAOthers.Columns.Item(3), GridViewComboBoxColumn).DataSource = New String() {"Deduction under section 80CCF",
                        "Deduction under section 80CCG",
                        "Deduction under section 80D",
                        "Deduction under section 80DD",
                        "Deduction under section 80DDB",
                        "Deduction under section 80E",
                        "Deduction under section 80EE",
                        "Deduction under section 80EEA",
                        "Deduction under section 80EEB",
                        "Deduction under section 80G",
                        "Deduction under section 80GG",
                        "Deduction under section 80GGA",
                        "Deduction under section 80GGC",
                        "Deduction under section 80TTB",
                        "Deduction under section 80U",
                        "Any other including 80CCD(2) [Employer's cont. to NPS]",
                        "Deduction under section 80CCD(1B)"}
                Else
                    CType(DgvChapterVIAOthers.Columns.Item(3), GridViewComboBoxColumn).DataSource = New String() {"Deduction under section 80CCF",
                        "Deduction under section 80CCG",
                        "Deduction under section 80D",
                        "Deduction under section 80DD",
                        "Deduction under section 80DDB",
                        "Deduction under section 80E",
                        "Deduction under section 80EE",
                        "Deduction under section 80G",
                        "Deduction under section 80GG",
                        "Deduction under section 80GGA",
                        "Deduction under section 80GGC",
                        "Deduction under section 80TTB",
                        "Deduction under section 80U",
                        "Any other including 80CCD(2) [Employer's cont. to NPS]",
                        "Deduction under section 80CCD(1B)"}


                End If

            End If
            Dim iCount As Integer = 0
            ' The combo list is replaced even while data is being fetched. Only the warning is
            ' skipped during a load.
            If Me.fetchingdata = True Then
                Exit Sub
            End If
            ' Each branch looks for a saved row with a positive amount under the section that the
            ' list just dropped. Example: category "S", resident "Y" gets the 80TTA list, so an
            ' 80TTB row with GrossAmt 5000 sets iCount to 1. For "G" and "W", sTabField is always
            ' 80TTA, so the second test always holds.
            If (EmpCategory = "G" Or EmpCategory = "W") And (sTabField = "80TTA") Then
                If SalaryObject.DSSalary.Tables("SalaryDeductionOthers").Select("Description='Deduction under section 80TTB' AND GrossAmt>0").Length > 0 Then
                    iCount = iCount + 1
                End If
            ElseIf (EmpCategory = "VS" Or EmpCategory = "S") And ISResident = "Y" Then

                If SalaryObject.DSSalary.Tables("SalaryDeductionOthers").Select("Description='Deduction under section 80TTB' AND GrossAmt>0").Length > 0 Then
                    iCount = iCount + 1
                End If
            ElseIf (EmpCategory = "VS" Or EmpCategory = "S") And (ISResident = "N" Or ISResident = "") Then
                If SalaryObject.DSSalary.Tables("SalaryDeductionOthers").Select("Description='Deduction under section 80TTA' AND GrossAmt>0").Length > 0 Then
                    iCount = iCount + 1
                End If
            End If
            ' At most one branch runs, so iCount is only 0 or 1, and the message shows once at
            ' most.
            If iCount > 0 Then
                ShowMessage("Please check the amount of deduction u/s 80TTA/80TTB", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            End If


        End If
        If sCheck = 1 And Me.fetchingdata = False Then

            Dim chkoth As String
            chkoth = "Any other including 80CCD(2) [Employer's cont. to NPS]".Replace("'", "''")
            ' For the years 2018 to 2022, only an 80CCD(2) amount above zero triggers the
            ' reminder.
            If gCurrentFinyear > 2017 And gCurrentFinyear < 2023 Then
                If SalaryObject.DSSalary.Tables("SalaryDeductionOthers").Select("Description='" & chkoth & "' AND GrossAmt>0").Length > 0 Then
                    ShowMessage("Please ensure that 'Gross amount' entered in 80CCD(2) " & vbNewLine &
                           "[Employer's cont. to NPS] is included in 'Total amount of salary'", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                End If
            End If

            ' This description contains no apostrophe, so it goes into the filter without
            ' escaping.
            chkoth = "Deduction under section 80CCH (Agnipath Scheme)"
            ' From 2023 an 80CCH (Agnipath Scheme) or 80CCD(2) amount triggers the reminder, as the
            ' message names both.
            If gCurrentFinyear >= 2023 Then
                If SalaryObject.DSSalary.Tables("SalaryDeductionOthers").Select("(Description='" & chkoth & "' OR Description='Any other including 80CCD(2) [Employer''s cont. to NPS]') AND GrossAmt>0").Length > 0 Then
                    ShowMessage("Please ensure that 'Gross amount' entered in 80CCD(2)/80CCH " & vbNewLine &
                           "is included in 'Total amount of salary'", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                End If
            End If


        End If

    End Sub

#End Region

    ''' <summary>
    ''' Any change of check state, including one made in code, reruns the full calculation sequence.
    ''' </summary>
    Private Sub ChkStandarddeduction_CheckStateChanged(sender As Object, e As EventArgs) Handles ChkStandarddeduction.CheckStateChanged
        UpdateFormCalculations()
    End Sub
    ''' <summary>
    ''' The order is fixed: first the field lock, then TaxCalReset, then TaxCalNewRegime2020 only
    ''' when regime115BAC is True and the year is 2020 or later. In every other case, only the reset
    ''' runs.
    ''' </summary>
    Public Sub UpdateFormCalculations()
        Call SetBackColorField()
        Call TaxCalReset()
        If SalaryObject.regime115BAC = True And gCurrentFinyear >= 2020 Then
            Call TaxCalNewRegime2020()
        End If
    End Sub
    ''' <summary>
    ''' When checked, TxtFld337A becomes read-only with background RGB(221,229,235); when unchecked,
    ''' it is white and editable. The field's value is not changed here.
    ''' </summary>
    Private Sub SetBackColorField()
        If ChkStandarddeduction.Checked = True Then
            TxtFld337A.ReadOnly = True
            Dim clrBackColor As New Color
            clrBackColor = Color.FromArgb(221, 229, 235)
            TxtFld337A.BackColor = clrBackColor
        Else
            TxtFld337A.BackColor = Color.White
            TxtFld337A.ReadOnly = False

        End If
    End Sub
End Class

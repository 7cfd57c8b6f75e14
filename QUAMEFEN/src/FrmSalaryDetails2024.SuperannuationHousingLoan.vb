' Manages two pop-up grids on the salary form: housing-loan lenders and superannuation funds. Each
' grid is bound to a table in the shared SalaryObject.DSSalary dataset, with its key columns
' hidden and headers set. Lender PANs are checked when that panel closes, and superannuation rows
' get a GUID Rowid as they are edited or added. The code also picks the Chapter VI-A deduction
' list for the year and residency, warns when 80TTA/80TTB or 80CCD(2)/80CCH amounts may conflict,
' reruns tax calculations, and opens the deductee master. Option Compare Text makes every string
' "=" and Select Case comparison here case-insensitive.
Option Compare Text

Imports DataAccessLayer.ClsDLSalaryDetails
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.Keyboard
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.Drawing.Printing
Imports DataAccessLayer
Imports GenericData
Imports GenricClass

Partial Public Class FrmSalaryDetails2024
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' A new lender row is rejected only when both LenderName and LenderPAN are Nothing. If either
    ''' one holds a value, the row is accepted, so a row with a name and no PAN can be committed.
    ''' </summary>
    Private Sub DgvLender_UserAddingRow(ByVal sender As Object, ByVal e As GridViewRowCancelEventArgs) Handles DgvLender.UserAddingRow
        Dim rowInfo As GridViewNewRowInfo = DgvLender.MasterView.TableAddNewRow
        If rowInfo.Cells("LenderName").Value Is Nothing And rowInfo.Cells("LenderPAN").Value Is Nothing Then
            e.Cancel = True
        End If

        rowInfo = Nothing
    End Sub
    ''' <summary>
    ''' Hides the panel first, then checks each row's PAN by column position 5. At the first invalid
    ''' row it shows the error and makes the panel visible again, so the user stays in the grid.
    ''' Rows reach the dataset through binding, so this handler only validates. If a cell's Value is
    ''' Nothing, ToString throws, and the Catch reports that error with the panel still hidden.
    ''' </summary>
    Private Sub btnLenderSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLenderSave.Click
        Try
            PanelHousingLoan.Visible = False

            For i = 0 To DgvLender.RowCount - 1

                Dim CheckPAN As New PAN
                ' Or and IIf both evaluate all their operands, so LenderPanformatcheck runs even
                ' for blank cells. A row passes if the format check returns True or the trimmed
                ' text is empty. For example, "   " trims to "" and passes whatever the format
                ' check says.
                If (CheckPAN.LenderPanformatcheck(DgvLender.Rows(i).Cells(5).Value.ToString) Or Convert.ToBoolean(IIf(Trim(DgvLender.Rows(i).Cells(5).Value.ToString) = "", True, False))) = False Then
                    ShowMessage("Invalid PAN Format", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                    PanelHousingLoan.Visible = True
                    Exit Sub
                End If
            Next

        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' Closing the panel through this label runs the same PAN loop as the save button, so neither
    ''' route can dismiss the panel while an invalid PAN is in the grid. Both copies must be changed
    ''' together.
    ''' </summary>
    Private Sub RadLabel6_Click(sender As Object, e As EventArgs) Handles RadLabel6.Click
        Try
            PanelHousingLoan.Visible = False

            For i = 0 To DgvLender.RowCount - 1

                Dim CheckPAN As New PAN
                If (CheckPAN.LenderPanformatcheck(DgvLender.Rows(i).Cells(5).Value.ToString) Or Convert.ToBoolean(IIf(Trim(DgvLender.Rows(i).Cells(5).Value.ToString) = "", True, False))) = False Then
                    ShowMessage("Invalid PAN Format", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                    PanelHousingLoan.Visible = True
                    Exit Sub
                End If
            Next
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' Hides the other two panels and docks this one just below the button at a fixed 500x200 size
    ''' before binding. Any exception, such as a missing table or column, is replaced by one generic
    ''' load-error message.
    ''' </summary>
    Private Sub btnHousingLoan_Click(sender As Object, e As EventArgs) Handles btnHousingLoan.Click
        Try
            PnlChapterVIAOthers.Visible = False
            PnlAllowances.Visible = False
            PanelHousingLoan.Visible = True
            PanelHousingLoan.Top = btnHousingLoan.Top + btnHousingLoan.Height
            PanelHousingLoan.Size = New Size(500, 200)
            PanelHousingLoan.Left = 0
            ' Auto-generation is turned off before DataSource is set, so only the grid's
            ' predefined columns appear. Every column named below must therefore already exist in
            ' the grid.
            DgvLender.AutoGenerateColumns = False

            DgvLender.DataSource = SalaryObject.DSSalary.Tables("EmployeeHousePropertyLenderPAN")

            ' The key columns stay bound to each row but are hidden, so the user sees only the
            ' lender name and PAN.
            DgvLender.Columns("Orgid").IsVisible = False
            DgvLender.Columns("Salaryid").IsVisible = False
            DgvLender.Columns("Rowid").IsVisible = False
            DgvLender.Columns("FinYear").IsVisible = False


            ' FieldName ties each grid column to its DataTable column. The spellings differ from
            ' the grid names, for example "Salaryid" maps to "SalaryId".
            DgvLender.Columns("Orgid").FieldName = "Orgid"
            DgvLender.Columns("Salaryid").FieldName = "SalaryId"
            DgvLender.Columns("Rowid").FieldName = "RowID"

            DgvLender.Columns("LenderName").HeaderText = "Name of Lender"

            DgvLender.Columns("LenderName").Width = 350

            DgvLender.Columns("LenderPAN").HeaderText = "PAN Number"

            DgvLender.Columns("LenderPAN").Width = 120

            ' BringToFront draws the panel over the other controls, and Select/Focus put keyboard
            ' input straight into the grid.
            PanelHousingLoan.BringToFront()
            DgvLender.Select()
            DgvLender.Focus()
        Catch ex As Exception
            ShowMessage("Error in Load Housing Loan Details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' Follows the same steps as the housing-loan panel but uses a wider 820x200 panel, because it
    ''' has seven visible columns with long wrapped headers.
    ''' </summary>
    Private Sub btnSuperAnnuation_Click(sender As Object, e As EventArgs) Handles btnSuperAnnuation.Click
        Try
            PnlChapterVIAOthers.Visible = False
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
            ' WhetherContributionsPaid is mapped to its field but kept hidden, so its value
            ' travels with the row without being edited here.
            DgvSuperannuation.Columns("WhetherContributionsPaid").IsVisible = False

            DgvSuperannuation.Columns("Orgid").FieldName = "Orgid"
            DgvSuperannuation.Columns("Salaryid").FieldName = "SalaryId"
            DgvSuperannuation.Columns("Rowid").FieldName = "RowID"
            DgvSuperannuation.Columns("WhetherContributionsPaid").FieldName = "WhetherContributionsPaid"

            DgvSuperannuation.Columns("NameSuperannuationFund").HeaderText = "Name of superannuation fund"

            DgvSuperannuation.Columns("NameSuperannuationFund").Width = 250

            DgvSuperannuation.Columns("Datefrom").HeaderText = "Date from which the employee has contributed to the superannuation fund"

            DgvSuperannuation.Columns("Datefrom").Width = 200
            ' The format string shows stored dates as day/month/year. For example, 31 March 2024
            ' displays as 31/03/2024.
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
    ''' Editing is cancelled for a cell whose row index is -1 once the grid holds at least one row.
    ''' With an empty grid the edit is allowed.
    ''' </summary>
    Private Sub DgvSuperannuation_CellBeginEdit(ByVal sender As Object, ByVal e As GridViewCellCancelEventArgs) Handles DgvSuperannuation.CellBeginEdit
        If DgvSuperannuation.Rows.Count > 0 And e.RowIndex = -1 Then
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Fills in a Rowid only when it is blank, either on the add-new row while that row is current
    ''' or on the edited data row. An existing id is never overwritten here. Convert.ToString turns
    ''' Nothing or DBNull into "", so both count as blank.
    ''' </summary>
    Private Sub DgvSuperannuation_CellEndEdit(ByVal sender As Object, ByVal e As GridViewCellEventArgs) Handles DgvSuperannuation.CellEndEdit
        If DgvSuperannuation.MasterView.TableAddNewRow.IsCurrent Then

            If Convert.ToString(DgvSuperannuation.MasterView.TableAddNewRow.Cells("Rowid").Value) = "" Then
                DgvSuperannuation.MasterView.TableAddNewRow.Cells("Rowid").Value = Guid.NewGuid().ToString()
            End If
        Else
            If Convert.ToString(DgvSuperannuation.Rows(e.RowIndex).Cells("Rowid").Value) = "" Then
                DgvSuperannuation.Rows(e.RowIndex).Cells("Rowid").Value = Guid.NewGuid().ToString()
            End If
        End If
    End Sub
    ''' <summary>
    ''' After a user-added row is committed, it always gets a fresh GUID. This replaces any Rowid
    ''' that CellEndEdit assigned while the row was being typed.
    ''' </summary>
    Private Sub DgvSuperannuation_UserAddedRow(ByVal sender As Object, ByVal e As GridViewRowEventArgs) Handles DgvSuperannuation.UserAddedRow

        If DgvSuperannuation.Rows.Count >= 1 Then
            DgvSuperannuation.Rows(e.Row.Index).Cells("Rowid").Value = Guid.NewGuid().ToString()
        End If
    End Sub
    ''' <summary>
    ''' Unlike the lender grid, this handler never sets e.Cancel, so blank superannuation rows are
    ''' accepted.
    ''' </summary>
    Private Sub DgvSuperannuation_UserAddingRow(ByVal sender As Object, ByVal e As GridViewRowCancelEventArgs) Handles DgvSuperannuation.UserAddingRow
        Dim rowInfo As GridViewNewRowInfo = DgvSuperannuation.MasterView.TableAddNewRow

        rowInfo = Nothing
    End Sub
    ''' <summary>
    ''' Only hides the panel; there is no validation. Edits already sit in the bound table.
    ''' </summary>
    Private Sub RadLabel2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadLabel2.Click
        Try
            PanelSuperAnnuation.Visible = False
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' Behaves exactly like the close label: it hides the panel and does no checks or writes of its
    ''' own.
    ''' </summary>
    Private Sub btnSuperannuationSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSuperannuationSave.Click
        Try
            PanelSuperAnnuation.Visible = False
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub
    Private Sub DgvSuperannuation_ViewCellFormatting(ByVal sender As Object, ByVal e As CellFormattingEventArgs) Handles DgvSuperannuation.ViewCellFormatting

    End Sub
    ''' <summary>
    ''' Shows every non-null cell value in upper case. For example, "abcde1234f" displays as
    ''' "ABCDE1234F".
    ''' </summary>
    Private Sub DgvLandLord_CellFormatting(ByVal sender As Object, ByVal e As CellFormattingEventArgs) Handles DgvLandLord.CellFormatting
        If e.CellElement.Value IsNot Nothing Then
            e.CellElement.Value = e.CellElement.Value.ToString.ToUpper
        End If
    End Sub
    Private Sub DgvLender_CellFormatting(ByVal sender As Object, ByVal e As CellFormattingEventArgs) Handles DgvLender.CellFormatting
        If e.CellElement.Value IsNot Nothing Then
            e.CellElement.Value = e.CellElement.Value.ToString.ToUpper
        End If
    End Sub
    ''' <summary>
    ''' Editing a row with index -1 is cancelled once the grid has four or more rows. With three
    ''' rows it is still allowed.
    ''' </summary>
    Private Sub DgvLandLord_CellBeginEdit(ByVal sender As Object, ByVal e As GridViewCellCancelEventArgs) Handles DgvLandLord.CellBeginEdit
        If DgvLandLord.Rows.Count > 3 And e.RowIndex = -1 Then
            e.Cancel = True
        End If
    End Sub
    Private Sub DgvLender_CellBeginEdit(ByVal sender As Object, ByVal e As GridViewCellCancelEventArgs) Handles DgvLender.CellBeginEdit
        If DgvLender.Rows.Count > 3 And e.RowIndex = -1 Then
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' sCheck selects the path. With 0 (the default) and a year after 2017, it loads residency,
    ''' sets the deduction combo list and checks for 80TTA/80TTB conflicts. With 1, it checks
    ''' 80CCD(2)/80CCH. Both kinds of warning are skipped while fetchingdata is True.
    ''' </summary>
    Private Sub ShowMsg80CCD1_ShowHide80TTA_B(Optional sCheck As Integer = 0)
        Dim sStatus As String = String.Empty
        Dim sIsResident As String = String.Empty
        If gCurrentFinyear > 2017 And sCheck = 0 Then
            Dim dt As New DataTable()

            ' Single quotes in the org and deductee IDs are doubled so they stay inside the SQL
            ' string literals. Column 1 of the result is IsDeducteeResident.
            dt = ClsDLDataManager.ReturnDT("Select RecState,IsDeducteeResident From DeducteeMaster Where OrgID = '" & My.Settings.gCurrentOrgID.Replace("'", "''") & "' AND DeducteeID = '" & My.Settings.G_DeducteeID.Replace("'", "''") & "'")

            If dt.Rows.Count > 0 Then
                ' ToString has already turned DBNull into "", so the empty-string test decides
                ' whether sIsResident is set.
                If Not IsDBNull(dt.Rows(0)(1).ToString) And dt.Rows(0)(1).ToString <> "" Then
                    sIsResident = dt.Rows(0)(1).ToString()
                End If

                ' sStatus becomes "2" only for "Y" (or "y", because comparison is text-based). In
                ' every other case GetEmpCategory receives an empty string.
                If sIsResident = "Y" Then
                    sStatus = "2"
                End If
            End If
            Dim EmpType As String = String.Empty
            ' The gender argument is 0 for "Male" or a blank selection and 1 for anything else.
            ' For example, "Female" gives 1.
            EmpType = GetEmpCategory(gCurrentFinyear, DateTimePickerDOB.Value, sStatus, IIf((CmbGender.Text = "Male" Or CmbGender.Text = ""), 0, 1))

            '80TTA
            Dim str80TTA As String = String.Empty
            ' Categories G and W always get 80TTA. VS and S get 80TTA only when resident,
            ' otherwise 80TTB. Any other category leaves str80TTA empty, and the Else branch below
            ' then treats it like 80TTB.
            Select Case EmpType
                Case "G", "W"
                    str80TTA = "80TTA"
                Case "VS", "S"
                    If sIsResident = "Y" Then
                        str80TTA = "80TTA"
                    Else
                        'Not resident
                        str80TTA = "80TTB"

                    End If
                Case Else
            End Select
            ' The list grows by year: 15 entries before 2019, 17 from 2019 (adding 80EEA and
            ' 80EEB), and 19 from 2023 (adding the two 80CCH entries). The two branches differ
            ' only in the 80TTA or 80TTB entry. Column 3 is addressed by position and must be a
            ' combo column.
            If str80TTA = "80TTA" Then
                If gCurrentFinyear >= 2023 Then
                    CType(DgvChapterVIAOthers.Columns(3), GridViewComboBoxColumn).DataSource = {"Deduction under section 80CCF", "Deduction under section 80CCG", "Deduction under section 80D", "Deduction under section 80DD", "Deduction under section 80DDB", "Deduction under section 80E", "Deduction under section 80EE", "Deduction under section 80EEA", "Deduction under section 80EEB", "Deduction under section 80G", "Deduction under section 80GG", "Deduction under section 80GGA", "Deduction under section 80GGC", "Deduction under section 80TTA", "Deduction under section 80U", "Any other including 80CCD(2) [Employer's cont. to NPS]", "Deduction under section 80CCD(1B)", "Deduction under section 80CCH (Agnipath Scheme)", "Deduction under section 80CCH(1) (Agnipath Scheme by Central Government)"}
                ElseIf gCurrentFinyear >= 2019 Then
                    CType(DgvChapterVIAOthers.Columns(3), GridViewComboBoxColumn).DataSource = {"Deduction under section 80CCF", "Deduction under section 80CCG", "Deduction under section 80D", "Deduction under section 80DD", "Deduction under section 80DDB", "Deduction under section 80E", "Deduction under section 80EE", "Deduction under section 80EEA", "Deduction under section 80EEB", "Deduction under section 80G", "Deduction under section 80GG", "Deduction under section 80GGA", "Deduction under section 80GGC", "Deduction under section 80TTA", "Deduction under section 80U", "Any other including 80CCD(2) [Employer's cont. to NPS]", "Deduction under section 80CCD(1B)"}
                Else
                    CType(DgvChapterVIAOthers.Columns(3), GridViewComboBoxColumn).DataSource = {"Deduction under section 80CCF", "Deduction under section 80CCG", "Deduction under section 80D", "Deduction under section 80DD", "Deduction under section 80DDB", "Deduction under section 80E", "Deduction under section 80EE", "Deduction under section 80G", "Deduction under section 80GG", "Deduction under section 80GGA", "Deduction under section 80GGC", "Deduction under section 80TTA", "Deduction under section 80U", "Any other including 80CCD(2) [Employer's cont. to NPS]", "Deduction under section 80CCD(1B)"}
                End If
            Else
                If gCurrentFinyear >= 2023 Then
                    CType(DgvChapterVIAOthers.Columns(3), GridViewComboBoxColumn).DataSource = {"Deduction under section 80CCF", "Deduction under section 80CCG", "Deduction under section 80D", "Deduction under section 80DD", "Deduction under section 80DDB", "Deduction under section 80E", "Deduction under section 80EE", "Deduction under section 80EEA", "Deduction under section 80EEB", "Deduction under section 80G", "Deduction under section 80GG", "Deduction under section 80GGA", "Deduction under section 80GGC", "Deduction under section 80TTB", "Deduction under section 80U", "Any other including 80CCD(2) [Employer's cont. to NPS]", "Deduction under section 80CCD(1B)", "Deduction under section 80CCH (Agnipath Scheme)", "Deduction under section 80CCH(1) (Agnipath Scheme by Central Government)"}
                ElseIf gCurrentFinyear >= 2019 Then
                    CType(DgvChapterVIAOthers.Columns(3), GridViewComboBoxColumn).DataSource = {"Deduction under section 80CCF", "Deduction under section 80CCG", "Deduction under section 80D", "Deduction under section 80DD", "Deduction under section 80DDB", "Deduction under section 80E", "Deduction under section 80EE", "Deduction under section 80EEA", "Deduction under section 80EEB", "Deduction under section 80G", "Deduction under section 80GG", "Deduction under section 80GGA", "Deduction under section 80GGC", "Deduction under section 80TTB", "Deduction under section 80U", "Any other including 80CCD(2) [Employer's cont. to NPS]", "Deduction under section 80CCD(1B)"}
                Else
                    CType(DgvChapterVIAOthers.Columns(3), GridViewComboBoxColumn).DataSource = {"Deduction under section 80CCF", "Deduction under section 80CCG", "Deduction under section 80D", "Deduction under section 80DD", "Deduction under section 80DDB", "Deduction under section 80E", "Deduction under section 80EE", "Deduction under section 80G", "Deduction under section 80GG", "Deduction under section 80GGA", "Deduction under section 80GGC", "Deduction under section 80TTB", "Deduction under section 80U", "Any other including 80CCD(2) [Employer's cont. to NPS]", "Deduction under section 80CCD(1B)"}
                End If

            End If

            ' Counts conflicting deduction rows. Only one branch below can run, so it ends at 0 or
            ' 1.
            Dim rcount As Integer = 0


            If fetchingdata = False Then

                ' A G or W employee sees the 80TTA list, so any 80TTB row with a positive GrossAmt
                ' is flagged.
                If (EmpType = "G" Or EmpType = "W") And str80TTA = "80TTA" Then

                    Dim No80TTB As DataRow()
                    No80TTB = SalaryObject.DSSalary.Tables("SalaryDeductionOthers").Select("Description='Deduction under section 80TTB' AND GrossAmt>0")

                    If No80TTB.Length > 0 Then

                        rcount += 1
                    End If
                ElseIf (EmpType = "VS" Or EmpType = "S") And sIsResident = "Y" Then
                    Dim No80TTB As DataRow()
                    No80TTB = SalaryObject.DSSalary.Tables("SalaryDeductionOthers").Select("Description='Deduction under section 80TTB' AND GrossAmt>0")

                    If No80TTB.Length > 0 Then

                        rcount += 1
                    End If

                ElseIf (EmpType = "VS" Or EmpType = "S") And (sIsResident = "N" Or sIsResident = "") Then
                    Dim No80TTA As DataRow()
                    No80TTA = SalaryObject.DSSalary.Tables("SalaryDeductionOthers").Select("Description='Deduction under section 80TTA' AND GrossAmt>0")
                    If No80TTA.Length > 0 Then
                        rcount += 1
                    End If
                End If

                If rcount > 0 Then
                    ShowMessage("Please check the amount of deduction u/s 80TTA/80TTB", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                End If
            End If

        End If

        ' This block is independent of the year and residency path above, so sCheck = 1 runs only
        ' these salary-inclusion reminders.
        If sCheck = 1 And fetchingdata = False Then


            ' The apostrophe is doubled because DataTable.Select filter strings use single-quoted
            ' literals.
            Dim sVar As String = "Any other including 80CCD(2) [Employer's cont. to NPS]"
            sVar = sVar.Replace("'", "''")
            ' From 2018 to 2022, only the 80CCD(2) description is checked.
            If gCurrentFinyear > 2017 And gCurrentFinyear < 2023 Then
                Dim No80CCD2 As DataRow()
                No80CCD2 = SalaryObject.DSSalary.Tables("SalaryDeductionOthers").Select("Description='" & sVar & "' AND GrossAmt>0")
                If No80CCD2.Length > 0 Then
                    ShowMessage("Please ensure that 'Gross amount' entered in 80CCD(2) " & vbCrLf & "[Employer's cont. to NPS] is included in 'Total amount of salary'", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                End If
            End If

            sVar = "Deduction under section 80CCH (Agnipath Scheme)"

            ' From 2023 onward, a positive amount under either 80CCH (Agnipath Scheme) or 80CCD(2)
            ' triggers one combined reminder. The 80CCD(2) literal already has its quote doubled
            ' inline.
            If gCurrentFinyear >= 2023 Then
                Dim No80CCH As DataRow()
                No80CCH = SalaryObject.DSSalary.Tables("SalaryDeductionOthers").Select("(Description='" & sVar & "' OR Description='Any other including 80CCD(2) [Employer''s cont. to NPS]') AND GrossAmt>0")
                If No80CCH.Length > 0 Then
                    ShowMessage("Please ensure that 'Gross amount' entered in 80CCD(2)/80CCH " & vbCrLf & "is included in 'Total amount of salary'", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                End If
            End If

        End If

    End Sub
    ''' <summary>
    ''' Any change to the standard-deduction checkbox reruns the full form calculation.
    ''' </summary>
    Private Sub ChkStandarddeduction_CheckStateChanged(sender As Object, e As EventArgs) Handles ChkStandarddeduction.CheckStateChanged

        Me.UpdateFormCalculations()
    End Sub
    ''' <summary>
    ''' The order is: update field state, reset the tax figures, then recalculate. The new-regime
    ''' calculation runs only when regime115BAC is True and the year is 2020 or later. Otherwise the
    ''' figures stay as TaxCalReset leaves them.
    ''' </summary>
    Public Sub UpdateFormCalculations()

        SetBackColorField()
        TaxCalReset()
        If SalaryObject.regime115BAC = True Then
            If gCurrentFinyear >= 2020 Then
                ' For All New Calculations
                TaxCalNewRegime2020()
            End If
        End If


    End Sub
    ''' <summary>
    ''' When the checkbox is ticked, TxtFld337A is locked and shaded RGB(221,229,235). When it is
    ''' cleared, the field becomes editable on a white background.
    ''' </summary>
    Private Sub SetBackColorField()

        If ChkStandarddeduction.Checked = True Then
            TxtFld337A.ReadOnly = True

            Dim mycolor As Color
            mycolor = New Color()
            mycolor = Color.FromArgb(221, 229, 235)
            TxtFld337A.BackColor = mycolor

        Else
            TxtFld337A.BackColor = Color.White
            TxtFld337A.ReadOnly = False
        End If

    End Sub

    Private Sub FrmSalaryDetails2024_Shown(sender As Object, e As EventArgs) Handles Me.Shown

    End Sub

    ''' <summary>
    ''' Clears the stored deductee ID and saves the settings before opening the master. Disposing
    ''' the default FrmDeducteeMaster instance makes the next reference create a new form, which is
    ''' flagged FromTrans and shown modally with this form as owner.
    ''' </summary>
    Private Sub CommandBarButtonCreateEmpMaster_Click(sender As Object, e As EventArgs) Handles CommandBarButtonCreateEmpMaster.Click
        My.Settings.G_DeducteeID = ""
        My.Settings.Save()
        FrmDeducteeMaster.Dispose()
        FrmDeducteeMaster.ShowInTaskbar = False
        FrmDeducteeMaster.FromTrans = True
        FrmDeducteeMaster.ShowDialog(Me)
    End Sub
    ''' <summary>
    ''' Returns True only when a deductee ID remains set after the save handler runs. Callers use
    ''' this to decide whether to open associated items.
    ''' </summary>
    Public Function SaveSalaryDataBeforeOpenAssociatedItems() As Boolean

        ' A count of zero or less is replaced with "1" before saving. For example, "0" or "-2"
        ' becomes "1".
        If CheckNumericValue(TxtFld1a.Text) <= 0 Then
            TxtFld1a.Text = "1"
        End If

        ' The toolbar handler is called directly with Nothing for both sender and e, so that
        ' handler must not depend on either argument.
        Me.ToolStripButton3_Click(Nothing, Nothing)
        If My.Settings.G_DeducteeID = "" Then
            'User Pressed Cancel Button from Master
            Return False
        End If

        Return True
    End Function


End Class

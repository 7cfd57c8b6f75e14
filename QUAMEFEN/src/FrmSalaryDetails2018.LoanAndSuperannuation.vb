' Runs the housing-loan lender and superannuation pop-up panels of the salary form, the grid
' behaviour behind them, and the choice of deduction sections offered under Chapter VI-A. Each
' open button places a panel under itself and binds a grid to a table of SalaryObject.DSSalary, so
' edits land straight in that dataset. The close and save actions only hide the panel; the lender
' ones first check every PAN cell. ShowMsg80CCD1_ShowHide80TTA_B rebuilds the deduction combo list
' from the financial year and the employee category, and shows reminders unless fetchingdata is
' set. Option Compare Text makes every string comparison here case-insensitive, so "y" matches "Y"
' and "male" matches "Male".
Option Compare Text

Imports System.ComponentModel
Imports DataAccessLayer.ClsDLDataManager
Imports DataAccessLayer.ClsDLSalaryDetails
Imports LicenseModule
Imports System.Linq.Enumerable

Partial Public Class FrmSalaryDetails2018
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' The panel is hidden first, then each lender row's PAN in cell index 5 is checked. The first
    ''' failing row shows a message, makes the panel visible again and stops. A cell whose Value is
    ''' Nothing throws in ToString; the Catch reports it and the panel stays hidden.
    ''' </summary>
    Private Sub btnLenderSave_Click(sender As Object, e As EventArgs) Handles btnLenderSave.Click
        Try
            Me.PanelHousingLoan.Visible = False
            For i As Integer = 0 To Me.DgvLender.RowCount - 1
                Dim ObjPANValidator As New GenricClass.PAN
                ' Or evaluates both sides. A row passes when LenderPanformatcheck accepts the text
                ' or the trimmed text is empty, so a blank PAN counts as valid. For "  ", Trim
                ' gives "", the IIf yields True and Res is True.
                Dim Res As Boolean = ObjPANValidator.LenderPanformatcheck(Me.DgvLender.Rows(i).Cells(5).Value.ToString) Or CBool(IIf(Trim(Me.DgvLender.Rows(i).Cells(5).Value.ToString) = "", True, False))
                If Res = False Then
                    ShowMessage("Invalid PAN Format", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
                    ' Showing the panel again keeps the grid in front of the user so the bad PAN
                    ' can be corrected.
                    Me.PanelHousingLoan.Visible = True
                    Exit Sub
                End If
            Next
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' Repeats the lender save check line for line, so closing the panel through this label runs
    ''' the same PAN validation.
    ''' </summary>
    Private Sub RadLabel6_Click(sender As Object, e As EventArgs) Handles RadLabel6.Click
        Try
            Me.PanelHousingLoan.Visible = False

            For i As Integer = 0 To Me.DgvLender.RowCount - 1
                Dim ObjPANValidator As New GenricClass.PAN
                Dim Res As Boolean = ObjPANValidator.LenderPanformatcheck(Me.DgvLender.Rows(i).Cells(5).Value.ToString) Or CBool(IIf(Trim(Me.DgvLender.Rows(i).Cells(5).Value.ToString) = "", True, False))
                If Res = False Then
                    ShowMessage("Invalid PAN Format", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
                    Me.PanelHousingLoan.Visible = True
                    Exit Sub
                End If
            Next

        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' The other two panels are hidden and the lender panel is placed at a fixed 500 x 200 at the
    ''' left edge, just under the button. The Columns("...") lookups expect predefined columns with
    ''' these names. Any exception, including a missing column, shows the fixed error text below and
    ''' not ex.Message.
    ''' </summary>
    Private Sub btnHousingLoan_Click(sender As Object, e As EventArgs) Handles btnHousingLoan.Click
        Try

            Me.PnlChapterVIAOthers.Visible = False
            Me.PnlAllowances.Visible = False
            Me.PanelHousingLoan.Visible = True
            ' The panel's top edge equals the button's bottom edge. A button at Top 300 with
            ' Height 24 puts the panel at 324.
            Me.PanelHousingLoan.Top = Me.btnHousingLoan.Top + Me.btnHousingLoan.Height
            Me.PanelHousingLoan.Size = New Size(500, 200)
            Me.PanelHousingLoan.Left = 0


            ' With auto-generation off, only the grid's predefined columns appear, and they are
            ' bound to table fields through FieldName.
            Me.DgvLender.AutoGenerateColumns = False
            Me.DgvLender.DataSource = SalaryObject.DSSalary.Tables("EmployeeHousePropertyLenderPAN")

            ' The key and year columns are hidden but stay bound, so their values still travel
            ' with each row of the table.
            Me.DgvLender.Columns("Orgid").IsVisible = False
            Me.DgvLender.Columns("Salaryid").IsVisible = False
            Me.DgvLender.Columns("Rowid").IsVisible = False
            Me.DgvLender.Columns("FinYear").IsVisible = False
            ' FieldName ties each grid column to its DataTable column, for example the grid's
            ' "Salaryid" column to the field "SalaryId".
            Me.DgvLender.Columns("Orgid").FieldName = "Orgid"
            Me.DgvLender.Columns("Salaryid").FieldName = "SalaryId"
            Me.DgvLender.Columns("Rowid").FieldName = "RowID"
            Me.DgvLender.Columns("LenderName").HeaderText = "Name of Lender"
            Me.DgvLender.Columns("LenderName").Width = 350

            Me.DgvLender.Columns("LenderPAN").HeaderText = "PAN Number"
            Me.DgvLender.Columns("LenderPAN").Width = 120

            ' BringToFront draws the panel over controls that share its area, and Select plus
            ' Focus send keyboard input to the grid.
            Me.PanelHousingLoan.BringToFront()
            Me.DgvLender.Select()
            Me.DgvLender.Focus()

        Catch ex As Exception
            ShowMessage("Error in Load Housing Loan Details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' Works like the housing-loan button, but with an 820-pixel-wide panel bound to
    ''' EmployeeSuperAnnuationAdditional. Load errors show a fixed message.
    ''' </summary>
    Private Sub btnSuperAnnuation_Click(sender As Object, e As EventArgs) Handles btnSuperAnnuation.Click
        Try

            Me.PnlChapterVIAOthers.Visible = False
            Me.PnlAllowances.Visible = False
            Me.PanelSuperAnnuation.Visible = True
            Me.PanelSuperAnnuation.Top = Me.btnSuperAnnuation.Top + Me.btnSuperAnnuation.Height
            Me.PanelSuperAnnuation.Size = New Size(820, 200)
            Me.PanelSuperAnnuation.Left = 0

            Me.DgvSuperannuation.AutoGenerateColumns = False
            Me.DgvSuperannuation.DataSource = SalaryObject.DSSalary.Tables("EmployeeSuperAnnuationAdditional")

            Me.DgvSuperannuation.Columns("Orgid").IsVisible = False
            Me.DgvSuperannuation.Columns("Salaryid").IsVisible = False
            Me.DgvSuperannuation.Columns("Rowid").IsVisible = False
            Me.DgvSuperannuation.Columns("FinYear").IsVisible = False
            ' WhetherContributionsPaid is hidden like the key columns, but it is still mapped
            ' below so its value stays bound.
            Me.DgvSuperannuation.Columns("WhetherContributionsPaid").IsVisible = False
            Me.DgvSuperannuation.Columns("Orgid").FieldName = "Orgid"
            Me.DgvSuperannuation.Columns("Salaryid").FieldName = "SalaryId"
            Me.DgvSuperannuation.Columns("Rowid").FieldName = "RowID"
            Me.DgvSuperannuation.Columns("WhetherContributionsPaid").FieldName = "WhetherContributionsPaid"

            Me.DgvSuperannuation.Columns("NameSuperannuationFund").HeaderText = "Name of superannuation fund"
            Me.DgvSuperannuation.Columns("NameSuperannuationFund").Width = 250

            Me.DgvSuperannuation.Columns("Datefrom").HeaderText = "Date from which the employee has contributed to the superannuation fund"
            Me.DgvSuperannuation.Columns("Datefrom").Width = 200
            ' The custom format puts the day first, then the month, then a four-digit year.
            Me.DgvSuperannuation.Columns("Datefrom").FormatString = "{0:dd/MM/yyyy}"
            ' WrapText lets the long header text break over several lines inside the 200-pixel
            ' width.
            Me.DgvSuperannuation.Columns("Datefrom").WrapText = True

            Me.DgvSuperannuation.Columns("DateTo").HeaderText = "Date to which the employee has contributed to the superannuation fund"
            Me.DgvSuperannuation.Columns("DateTo").Width = 200
            Me.DgvSuperannuation.Columns("DateTo").FormatString = "{0:dd/MM/yyyy}"
            Me.DgvSuperannuation.Columns("DateTo").WrapText = True

            Me.DgvSuperannuation.Columns("AmtPrincipalSuper").HeaderText = "Amount of contribution repaid on account of principal and interest from superannuation fund"
            Me.DgvSuperannuation.Columns("AmtPrincipalSuper").Width = 250
            Me.DgvSuperannuation.Columns("AmtPrincipalSuper").WrapText = True

            Me.DgvSuperannuation.Columns("AvgRateTaxProceedingThreeYrs").HeaderText = "Average rate of deduction of tax"
            Me.DgvSuperannuation.Columns("AvgRateTaxProceedingThreeYrs").Width = 100
            Me.DgvSuperannuation.Columns("AvgRateTaxProceedingThreeYrs").WrapText = True

            Me.DgvSuperannuation.Columns("AmtDeductionSuper").HeaderText = "Amount of tax deducted on repayment of superannuation fund"
            Me.DgvSuperannuation.Columns("AmtDeductionSuper").Width = 200
            Me.DgvSuperannuation.Columns("AmtDeductionSuper").WrapText = True

            Me.DgvSuperannuation.Columns("GrossTotIncome").HeaderText = "Gross total income including contribution repaid on account of principal and interest from superannuation fund"
            Me.DgvSuperannuation.Columns("GrossTotIncome").Width = 300
            Me.DgvSuperannuation.Columns("GrossTotIncome").WrapText = True


            Me.PanelSuperAnnuation.BringToFront()
            Me.DgvSuperannuation.Select()
            Me.DgvSuperannuation.Focus()
        Catch ex As Exception
            ShowMessage("Error in Load superannuation fund Details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' An edit is cancelled when the cell's RowIndex is -1 and the grid already holds one or more
    ''' rows. With zero rows the edit goes ahead.
    ''' </summary>
    Private Sub DgvSuperannuation_CellBeginEdit(sender As Object, e As Telerik.WinControls.UI.GridViewCellCancelEventArgs) Handles DgvSuperannuation.CellBeginEdit
        If Me.DgvSuperannuation.Rows.Count > 0 And e.RowIndex = -1 Then
            e.Cancel = True
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Before an edit is committed, Rowid receives a new GUID string when it is empty, so every row
    ''' carries a key. A non-empty Rowid is kept, so editing an existing row never changes its key.
    ''' Convert.ToString gives "" for both Nothing and DBNull, so both count as empty.
    ''' </summary>
    Private Sub DgvSuperannuation_CellEndEdit(sender As Object, e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvSuperannuation.CellEndEdit
        ' The pending new row is reached through MasterView.TableAddNewRow, not through
        ' Rows(e.RowIndex).
        If Me.DgvSuperannuation.MasterView.TableAddNewRow.IsCurrent Then
            If Convert.ToString(Me.DgvSuperannuation.MasterView.TableAddNewRow.Cells("Rowid").Value) = "" Then
                Me.DgvSuperannuation.MasterView.TableAddNewRow.Cells("Rowid").Value = Guid.NewGuid.ToString
            End If
        Else
            If Convert.ToString(Me.DgvSuperannuation.Rows(e.RowIndex).Cells("Rowid").Value) = "" Then
                Me.DgvSuperannuation.Rows(e.RowIndex).Cells("Rowid").Value = Guid.NewGuid.ToString
            End If
        End If
    End Sub
    ''' <summary>
    ''' After a user adds a row, its Rowid is always replaced with a fresh GUID, even if CellEndEdit
    ''' already set one on the new row. The guard only requires that Rows holds one or more rows.
    ''' </summary>
    Private Sub DgvSuperannuation_UserAddedRow(sender As Object, e As Telerik.WinControls.UI.GridViewRowEventArgs) Handles DgvSuperannuation.UserAddedRow
        If Not Me.DgvSuperannuation.Rows.Count < 1 Then
            Me.DgvSuperannuation.Rows((e.Row.Index)).Cells("Rowid").Value = Guid.NewGuid.ToString
        End If
    End Sub
    Private Sub DgvSuperannuation_UserAddingRow(sender As Object, e As Telerik.WinControls.UI.GridViewRowCancelEventArgs) Handles DgvSuperannuation.UserAddingRow
        Dim newRow As Telerik.WinControls.UI.GridViewNewRowInfo = Me.DgvSuperannuation.MasterView.TableAddNewRow
        newRow = Nothing
    End Sub
    ''' <summary>
    ''' Only hides the superannuation panel. Unlike the lender label, nothing is validated.
    ''' </summary>
    Private Sub RadLabel2_Click(sender As Object, e As EventArgs) Handles RadLabel2.Click
        Try
            Me.PanelSuperAnnuation.Visible = False
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' The grid is bound to the dataset table, so edits are already in DSSalary. Hiding the panel
    ''' is all this handler does.
    ''' </summary>
    Private Sub btnSuperannuationSave_Click(sender As Object, e As EventArgs) Handles btnSuperannuationSave.Click
        Try
            Me.PanelSuperAnnuation.Visible = False
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub
    Private Sub DgvSuperannuation_ViewCellFormatting(sender As Object, e As Telerik.WinControls.UI.CellFormattingEventArgs) Handles DgvSuperannuation.ViewCellFormatting

    End Sub
    ''' <summary>
    ''' Every non-null cell of the landlord grid is shown in upper case, for example "home finance"
    ''' appears as "HOME FINANCE".
    ''' </summary>
    Private Sub DgvLandLord_CellFormatting(sender As Object, e As Telerik.WinControls.UI.CellFormattingEventArgs) Handles DgvLandLord.CellFormatting
        If e.CellElement.Value IsNot Nothing Then
            e.CellElement.Value = e.CellElement.Value.ToString().ToUpper()
        End If

    End Sub
    ''' <summary>
    ''' Applies the same upper-case display to every non-null cell of the lender grid.
    ''' </summary>
    Private Sub DgvLender_CellFormatting(sender As Object, e As Telerik.WinControls.UI.CellFormattingEventArgs) Handles DgvLender.CellFormatting
        If e.CellElement.Value IsNot Nothing Then
            e.CellElement.Value = e.CellElement.Value.ToString().ToUpper()
        End If
    End Sub
    ''' <summary>
    ''' Editing is cancelled for RowIndex -1 once the landlord grid holds more than three rows. With
    ''' 3 rows it is allowed; with 4 it is refused.
    ''' </summary>
    Private Sub DgvLandLord_CellBeginEdit(sender As Object, e As Telerik.WinControls.UI.GridViewCellCancelEventArgs) Handles DgvLandLord.CellBeginEdit
        If Me.DgvLandLord.Rows.Count > 3 And e.RowIndex = -1 Then
            e.Cancel = True
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Applies the same four-or-more-rows rule as the landlord grid, here to the lender grid.
    ''' </summary>
    Private Sub DgvLender_CellBeginEdit(sender As Object, e As Telerik.WinControls.UI.GridViewCellCancelEventArgs) Handles DgvLender.CellBeginEdit
        If Me.DgvLender.Rows.Count > 3 And e.RowIndex = -1 Then
            e.Cancel = True
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' When sCheck is 0 (the default), for years after 2017, this looks up the deductee's
    ''' residency, gets a category from GetEmpCategory and swaps the combo list between the 80TTA
    ''' and 80TTB variants. It then warns if an amount sits under the section the category is not
    ''' offered. When sCheck is 1, it shows the 80CCD(2)/80CCH salary reminders. Any other sCheck
    ''' value does nothing, and fetchingdata suppresses every message.
    ''' </summary>
    Private Sub ShowMsg80CCD1_ShowHide80TTA_B(Optional sCheck As Int32 = 0)
        Dim srev As String = String.Empty
        Dim sIsDeducteeResident As String = String.Empty

        If gCurrentFinyear > 2017 And sCheck = 0 Then
            Dim dt As New DataTable
            ' Single quotes in the org and deductee IDs are doubled before being placed into the
            ' SQL literal. For example, A'B becomes A''B.
            dt = ReturnDT("Select RecState,IsDeducteeResident From DeducteeMaster Where OrgID = '" & Convert.ToString(My.Settings.gCurrentOrgID).Replace("'", "''") & "' AND DeducteeID = '" & Convert.ToString(My.Settings.G_DeducteeID).Replace("'", "''") & "'")
            If dt.Rows.Count > 0 Then
                ' Item(1).ToString turns a NULL residency into "", so a NULL or blank value leaves
                ' sIsDeducteeResident empty.
                If Not IsDBNull(dt.Rows(0).Item(1).ToString) And dt.Rows(0).Item(1).ToString <> "" Then
                    sIsDeducteeResident = dt.Rows(0).Item(1).ToString()
                End If
                ' srev becomes "2" only for a resident "Y" (case-insensitive). Otherwise it stays
                ' empty and is passed to GetEmpCategory that way.
                If sIsDeducteeResident = "Y" Then
                    srev = "2"
                End If
            End If


            Dim sCalcType As String = String.Empty
            ' The gender argument is 0 when the combo reads "Male" or is blank, and 1 for any
            ' other text.
            sCalcType = GetEmpCategory(gCurrentFinyear, DateTimePickerDOB.Value, srev, CInt(IIf(CmbGender.Text = "Male" Or CmbGender.Text = "", 0, 1)))
            Dim sScheduleCol As String = String.Empty
            ' "G" and "W" always get 80TTA. "VS" and "S" get 80TTA only when residency is "Y", and
            ' 80TTB otherwise. Any other code leaves sScheduleCol empty, which falls to Case Else
            ' below and so gets the 80TTB list. Example: category "S" with residency "N" gives
            ' 80TTB.
            Select Case sCalcType
                Case "G", "W"
                    sScheduleCol = "80TTA"
                Case "VS", "S"
                    If sIsDeducteeResident = "Y" Then
                        sScheduleCol = "80TTA"
                    Else
                        sScheduleCol = "80TTB"
                    End If
            End Select
            ' The year sets the list length: 19 entries from 2023, including both 80CCH items; 17
            ' from 2019 to 2022, including 80EEA and 80EEB; and 15 before 2019. The 80TTA and
            ' 80TTB branches differ only in that one section entry.
            Select Case sScheduleCol
                Case "80TTA"
                    If Not gCurrentFinyear < 2023 Then
                        ' Columns(3) is positional and is cast to GridViewComboBoxColumn, so the
                        ' deduction-type column must stay at index 3 and stay a combo column.
                        CType(Me.DgvChapterVIAOthers.Columns(3), Telerik.WinControls.UI.GridViewComboBoxColumn).DataSource = New String() {"Deduction under section 80CCF", "Deduction under section 80CCG", "Deduction under section 80D", "Deduction under section 80DD", "Deduction under section 80DDB", "Deduction under section 80E", "Deduction under section 80EE", "Deduction under section 80EEA", "Deduction under section 80EEB", "Deduction under section 80G", "Deduction under section 80GG", "Deduction under section 80GGA", "Deduction under section 80GGC", "Deduction under section 80TTA", "Deduction under section 80U", "Any other including 80CCD(2) [Employer's cont. to NPS]", "Deduction under section 80CCD(1B)", "Deduction under section 80CCH (Agnipath Scheme)", "Deduction under section 80CCH(1) (Agnipath Scheme by Central Government)"}
                    ElseIf Not gCurrentFinyear < 2019 Then
                        CType(Me.DgvChapterVIAOthers.Columns(3), Telerik.WinControls.UI.GridViewComboBoxColumn).DataSource = New String() {"Deduction under section 80CCF", "Deduction under section 80CCG", "Deduction under section 80D", "Deduction under section 80DD", "Deduction under section 80DDB", "Deduction under section 80E", "Deduction under section 80EE", "Deduction under section 80EEA", "Deduction under section 80EEB", "Deduction under section 80G", "Deduction under section 80GG", "Deduction under section 80GGA", "Deduction under section 80GGC", "Deduction under section 80TTA", "Deduction under section 80U", "Any other including 80CCD(2) [Employer's cont. to NPS]", "Deduction under section 80CCD(1B)"}
                    Else
                        CType(Me.DgvChapterVIAOthers.Columns(3), Telerik.WinControls.UI.GridViewComboBoxColumn).DataSource = New String() {"Deduction under section 80CCF", "Deduction under section 80CCG", "Deduction under section 80D", "Deduction under section 80DD", "Deduction under section 80DDB", "Deduction under section 80E", "Deduction under section 80EE", "Deduction under section 80G", "Deduction under section 80GG", "Deduction under section 80GGA", "Deduction under section 80GGC", "Deduction under section 80TTA", "Deduction under section 80U", "Any other including 80CCD(2) [Employer's cont. to NPS]", "Deduction under section 80CCD(1B)"}
                    End If
                Case Else
                    If Not gCurrentFinyear < 2023 Then
                        CType(Me.DgvChapterVIAOthers.Columns(3), Telerik.WinControls.UI.GridViewComboBoxColumn).DataSource = New String() {"Deduction under section 80CCF", "Deduction under section 80CCG", "Deduction under section 80D", "Deduction under section 80DD", "Deduction under section 80DDB", "Deduction under section 80E", "Deduction under section 80EE", "Deduction under section 80EEA", "Deduction under section 80EEB", "Deduction under section 80G", "Deduction under section 80GG", "Deduction under section 80GGA", "Deduction under section 80GGC", "Deduction under section 80TTB", "Deduction under section 80U", "Any other including 80CCD(2) [Employer's cont. to NPS]", "Deduction under section 80CCD(1B)", "Deduction under section 80CCH (Agnipath Scheme)", "Deduction under section 80CCH(1) (Agnipath Scheme by Central Government)"}
                    ElseIf Not gCurrentFinyear < 2019 Then
                        CType(Me.DgvChapterVIAOthers.Columns(3), Telerik.WinControls.UI.GridViewComboBoxColumn).DataSource = New String() {"Deduction under section 80CCF", "Deduction under section 80CCG", "Deduction under section 80D", "Deduction under section 80DD", "Deduction under section 80DDB", "Deduction under section 80E", "Deduction under section 80EE", "Deduction under section 80EEA", "Deduction under section 80EEB", "Deduction under section 80G", "Deduction under section 80GG", "Deduction under section 80GGA", "Deduction under section 80GGC", "Deduction under section 80TTB", "Deduction under section 80U", "Any other including 80CCD(2) [Employer's cont. to NPS]", "Deduction under section 80CCD(1B)"}
                    Else
                        CType(Me.DgvChapterVIAOthers.Columns(3), Telerik.WinControls.UI.GridViewComboBoxColumn).DataSource = New String() {"Deduction under section 80CCF", "Deduction under section 80CCG", "Deduction under section 80D", "Deduction under section 80DD", "Deduction under section 80DDB", "Deduction under section 80E", "Deduction under section 80EE", "Deduction under section 80G", "Deduction under section 80GG", "Deduction under section 80GGA", "Deduction under section 80GGC", "Deduction under section 80TTB", "Deduction under section 80U", "Any other including 80CCD(2) [Employer's cont. to NPS]", "Deduction under section 80CCD(1B)"}
                    End If
            End Select
            ' winid counts whether a positive amount is already entered under the section the
            ' category no longer offers, so the user is told to review it.
            Dim winid As Integer = 0
            ' fetchingdata is checked so that loading saved data does not trigger the prompt.
            If Not fetchingdata Then
                If (sCalcType = "G" Or sCalcType = "W") And sScheduleCol = "80TTA" Then
                    ' DataTable.Select filters by exact description, and GrossAmt>0 keeps rows
                    ' with a zero amount from triggering the message.
                    Dim rDeductionRows As DataRow() = Me.SalaryObject.DSSalary.Tables("SalaryDeductionOthers").[Select]("Description='Deduction under section 80TTB' AND GrossAmt>0")
                    If rDeductionRows.Length > 0 Then
                        winid = winid + 1
                    End If
                ElseIf (sCalcType = "VS" Or sCalcType = "S") And sIsDeducteeResident = "Y" Then
                    Dim rDeductionRows As DataRow() = Me.SalaryObject.DSSalary.Tables("SalaryDeductionOthers").[Select]("Description='Deduction under section 80TTB' AND GrossAmt>0")
                    If rDeductionRows.Length > 0 Then
                        winid = winid + 1
                    End If
                ElseIf (sCalcType = "VS" Or sCalcType = "S") And (sIsDeducteeResident = "N" Or sIsDeducteeResident = "") Then
                    Dim rDeductionRows As DataRow() = Me.SalaryObject.DSSalary.Tables("SalaryDeductionOthers").[Select]("Description='Deduction under section 80TTA' AND GrossAmt>0")
                    If rDeductionRows.Length > 0 Then
                        winid = winid + 1
                    End If
                End If
                If winid > 0 Then
                    ShowMessage("Please check the amount of deduction u/s 80TTA/80TTB", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                End If
            End If
        End If
        ' This block is separate from the one above, which needs sCheck = 0. It runs only for
        ' sCheck = 1 outside data loading.
        If sCheck = 1 And Not fetchingdata Then
            ' The apostrophe is doubled so the Select filter literal parses: Employer's becomes
            ' Employer''s inside the quotes.
            Dim s1 As String = "Any other including 80CCD(2) [Employer's cont. to NPS]".Replace("'", "''")
            ' For years 2018 to 2022, only the 80CCD(2) entry is checked.
            If gCurrentFinyear > 2017 And gCurrentFinyear < 2023 Then
                Dim rDeductionRows As DataRow() = Me.SalaryObject.DSSalary.Tables("SalaryDeductionOthers").[Select]("Description='" & s1 & "' AND GrossAmt>0")
                If rDeductionRows.Length > 0 Then
                    ShowMessage("Please ensure that 'Gross amount' entered in 80CCD(2) " & vbCrLf & "[Employer's cont. to NPS] is included in 'Total amount of salary'", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                End If
            End If
            s1 = "Deduction under section 80CCH (Agnipath Scheme)"
            If Not gCurrentFinyear < 2023 Then
                ' From 2023 the filter matches the 80CCD(2) text, escaped inline, or the 80CCH
                ' (Agnipath Scheme) text. Rows under the 80CCH(1) description do not trigger this
                ' reminder.
                Dim rDeductionRows As DataRow() = Me.SalaryObject.DSSalary.Tables("SalaryDeductionOthers").[Select]("(Description='" & s1 & "' OR Description='Any other including 80CCD(2) [Employer''s cont. to NPS]') AND GrossAmt>0")
                If rDeductionRows.Length > 0 Then
                    ShowMessage("Please ensure that 'Gross amount' entered in 80CCD(2)/80CCH " & vbCrLf & "is included in 'Total amount of salary'", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' The field's look is updated first, then the calculation is reset. The new-regime tax is
    ''' recalculated only when regime115BAC is set and the year is 2020 or later.
    ''' </summary>
    Private Sub ChkStandarddeduction_CheckStateChanged(sender As Object, e As EventArgs) Handles ChkStandarddeduction.CheckStateChanged
        SetBackColorField()
        TaxCalReset()
        If (SalaryObject.regime115BAC = True And gCurrentFinyear >= 2020) Then
            TaxCalNewRegime2020()
        End If
    End Sub
    ''' <summary>
    ''' A checked box makes TxtFld337A read-only and tints it to show that it cannot be typed in.
    ''' Unchecking restores a white, editable field.
    ''' </summary>
    Private Sub SetBackColorField()
        If Me.ChkStandarddeduction.Checked Then
            Me.TxtFld337A.ReadOnly = True
            Dim sbackcolor As Color
            sbackcolor = New Color
            sbackcolor = System.Drawing.Color.FromArgb(221, 229, 235)
            Me.TxtFld337A.BackColor = sbackcolor
        Else
            Me.TxtFld337A.BackColor = System.Drawing.Color.White
            Me.TxtFld337A.ReadOnly = False
        End If
    End Sub
    Private Sub FrmSalaryDetails2018_Shown(sender As Object, e As EventArgs) Handles Me.Shown

    End Sub
    ''' <summary>
    ''' G_DeducteeID is cleared and saved so the deductee master opens with no deductee selected.
    ''' Disposing the default form instance makes the next reference create a fresh one, which is
    ''' then shown modally with this form as owner and FromTrans set.
    ''' </summary>
    Private Sub CommandBarButtonCreateEmpMaster_Click(sender As Object, e As EventArgs) Handles CommandBarButtonCreateEmpMaster.Click
        My.Settings.G_DeducteeID = ""
        My.Settings.Save()
        FrmDeducteeMaster.Dispose()
        FrmDeducteeMaster.ShowInTaskbar = False
        FrmDeducteeMaster.FromTrans = True
        FrmDeducteeMaster.ShowDialog(Me)
    End Sub
    Private Sub CmbYesNo_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles CmbYesNo.SelectedIndexChanged

    End Sub
End Class

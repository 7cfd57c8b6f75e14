' Drives the housing-loan lender and superannuation sub-panels of the salary form, the Chapter
' VI-A deduction list and the standard-deduction toggle. Opening a panel binds its grid to a table
' in SalaryObject.DSSalary and sets up the columns. Closing a panel hides it, and the lender panel
' first checks every PAN cell. Grid edit events write a GUID into Rowid so superannuation rows
' carry a key. ShowMsg80CCD1_ShowHide80TTA_B rebuilds the deduction-description list by financial
' year and 80TTA/80TTB category, and UpdateFormCalculations restyles fields before recalculating
' tax; Option Compare Text makes the string comparisons here case-insensitive.
Option Compare Text
Imports DataAccessLayer
Imports GenricClass
Imports Telerik.WinControls.UI
Imports System.ComponentModel
Imports System.Data
Imports ICSharpCode.SharpZipLib.Zip
Imports System.Security.Cryptography.X509Certificates
Imports System.Net.Security
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports Telerik.WinControls
Partial Public Class FrmSalaryDetails2021
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Hides the panel first and shows it again only when a lender PAN fails. A row passes when
    ''' LenderPanformatcheck accepts its PAN or the trimmed PAN is empty. The first failing row
    ''' shows one message and leaves the handler. The grid is bound to the DataSet table, so this
    ''' handler only checks and hides.
    ''' </summary>
    Private Sub btnLenderSave_Click(sender As Object, e As EventArgs) Handles btnLenderSave.Click
        Try
            PanelHousingLoan.Visible = False
            For i = 0 To DgvLender.RowCount - 1
                Dim objPAN As New PAN
                ' Cells(5) is read by position, so reordering the grid columns changes which cell
                ' is checked. Or evaluates both sides, so a Nothing cell value makes ToString
                ' throw; the Catch then reports it with the panel left hidden.
                If Not (objPAN.LenderPanformatcheck(DgvLender.Rows(i).Cells(5).Value.ToString) Or (CBool(IIf(Trim(DgvLender.Rows(i).Cells(5).Value.ToString) = "", True, False)) = True)) Then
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
    ''' Repeats the btnLenderSave check, so closing the panel through this label cannot skip the PAN
    ''' test; change both handlers together.
    ''' </summary>
    Private Sub RadLabel6_Click(sender As Object, e As EventArgs) Handles RadLabel6.Click
        Try
            PanelHousingLoan.Visible = False
            For i = 0 To DgvLender.RowCount - 1
                Dim objPAN As New PAN
                If Not (objPAN.LenderPanformatcheck(DgvLender.Rows(i).Cells(5).Value.ToString) Or (CBool(IIf(Trim(DgvLender.Rows(i).Cells(5).Value.ToString) = "", True, False)) = True)) Then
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
    ''' Hides the Chapter VI-A and allowances panels and places the lender panel right under its
    ''' button. It then binds DgvLender to the shared EmployeeHousePropertyLenderPAN table, so edits
    ''' land in SalaryObject and stay there after the panel is hidden. Any failure, such as a column
    ''' name the grid lacks, shows only the generic load message.
    ''' </summary>
    Private Sub btnHousingLoan_Click(sender As Object, e As EventArgs) Handles btnHousingLoan.Click
        Try
            PnlChapterVIAOthers.Visible = False
            PnlAllowances.Visible = False
            PanelHousingLoan.Visible = True
            PanelHousingLoan.Top = btnHousingLoan.Top + btnHousingLoan.Height
            PanelHousingLoan.Size = New Size(500, 200)
            PanelHousingLoan.Left = 0
            ' With auto-generation off, the grid shows only its predefined columns, looked up by
            ' name below.
            DgvLender.AutoGenerateColumns = False
            DgvLender.DataSource = SalaryObject.DSSalary.Tables("EmployeeHousePropertyLenderPAN")
            DgvLender.Columns("Orgid").IsVisible = False
            DgvLender.Columns("Salaryid").IsVisible = False
            DgvLender.Columns("Rowid").IsVisible = False
            DgvLender.Columns("FinYear").IsVisible = False

            ' FieldName maps these grid columns to the DataTable columns, whose names differ in
            ' casing (SalaryId, RowID).
            DgvLender.Columns("Orgid").FieldName = "Orgid"
            DgvLender.Columns("Salaryid").FieldName = "SalaryId"
            DgvLender.Columns("Rowid").FieldName = "RowID"

            DgvLender.Columns("LenderName").HeaderText = "Name of Lender"
            DgvLender.Columns("LenderName").Width = 350
            DgvLender.Columns("LenderPAN").HeaderText = "PAN Number"
            DgvLender.Columns("LenderPAN").Width = 120

            ' BringToFront keeps the panel above overlapping controls, and Select plus Focus send
            ' keyboard input straight into the grid.
            PanelHousingLoan.BringToFront()
            DgvLender.Select()
            DgvLender.Focus()
        Catch ex As Exception
            ShowMessage("Error in Load Housing Loan Details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' Same pattern as the lender panel, with a wider 820-pixel panel to fit the seven visible
    ''' columns. Grid edits go directly into the EmployeeSuperAnnuationAdditional table of DSSalary.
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
            ' WhetherContributionsPaid stays bound but hidden, so its value moves with the row
            ' without being shown for editing.
            DgvSuperannuation.Columns("WhetherContributionsPaid").IsVisible = False

            DgvSuperannuation.Columns("Orgid").FieldName = "Orgid"
            DgvSuperannuation.Columns("Salaryid").FieldName = "SalaryId"
            DgvSuperannuation.Columns("Rowid").FieldName = "RowID"

            DgvSuperannuation.Columns("WhetherContributionsPaid").FieldName = "WhetherContributionsPaid"
            DgvSuperannuation.Columns("NameSuperannuationFund").HeaderText = "Name of superannuation fund"

            DgvSuperannuation.Columns("NameSuperannuationFund").Width = 250

            DgvSuperannuation.Columns("Datefrom").HeaderText = "Date from which the employee has contributed to the superannuation fund"
            DgvSuperannuation.Columns("Datefrom").Width = 200
            ' Fixed day/month/year display for both date columns, whatever the machine culture.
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
    ''' Cancels editing at RowIndex -1 once the grid holds at least one row; with an empty grid that
    ''' edit is allowed. The lender and landlord grids use more than three rows as the same
    ''' threshold.
    ''' </summary>
    Private Sub DgvSuperannuation_CellBeginEdit(sender As Object, e As GridViewCellCancelEventArgs) Handles DgvSuperannuation.CellBeginEdit
        If DgvSuperannuation.Rows.Count > 0 And e.RowIndex = -1 Then
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Makes sure the row just edited has a Rowid. If the add-new row is current the GUID goes
    ''' there, otherwise it goes to the row at e.RowIndex. An existing Rowid is never replaced, so a
    ''' row keeps its key across later edits.
    ''' </summary>
    Private Sub DgvSuperannuation_CellEndEdit(sender As Object, e As GridViewCellEventArgs) Handles DgvSuperannuation.CellEndEdit
        If DgvSuperannuation.MasterView.TableAddNewRow.IsCurrent = True Then
            If Convert.ToString(DgvSuperannuation.MasterView.TableAddNewRow.Cells("Rowid").Value) = "" Then
                DgvSuperannuation.MasterView.TableAddNewRow.Cells("Rowid").Value = Guid.NewGuid.ToString
            End If
        Else
            If Convert.ToString(DgvSuperannuation.Rows(e.RowIndex).Cells("Rowid").Value) = "" Then
                DgvSuperannuation.Rows(e.RowIndex).Cells("Rowid").Value = Guid.NewGuid.ToString
            End If
        End If
    End Sub
    ''' <summary>
    ''' Sets a fresh GUID on every committed new row without checking the current value. For
    ''' example, a new row stamped with GUID A in CellEndEdit is stored with GUID B from this
    ''' handler.
    ''' </summary>
    Private Sub DgvSuperannuation_UserAddedRow(sender As Object, e As GridViewRowEventArgs) Handles DgvSuperannuation.UserAddedRow
        If DgvSuperannuation.Rows.Count >= 1 Then
            DgvSuperannuation.Rows(e.Row.Index).Cells("Rowid").Value = Guid.NewGuid.ToString
        End If
    End Sub
    Private Sub DgvSuperannuation_UserAddingRow(sender As Object, e As GridViewRowCancelEventArgs) Handles DgvSuperannuation.UserAddingRow
        Dim rowNew As GridViewNewRowInfo = DgvSuperannuation.MasterView.TableAddNewRow
        rowNew = Nothing
    End Sub
    ''' <summary>
    ''' Closes the superannuation panel without any checks; the rows stay in the bound table.
    ''' </summary>
    Private Sub RadLabel2_Click(sender As Object, e As EventArgs) Handles RadLabel2.Click
        Try
            PanelSuperAnnuation.Visible = False
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' Same effect as RadLabel2: the panel is hidden, and the data is already in DSSalary through
    ''' binding.
    ''' </summary>
    Private Sub btnSuperannuationSave_Click(sender As Object, e As EventArgs) Handles btnSuperannuationSave.Click
        Try
            PanelSuperAnnuation.Visible = False
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub
    Private Sub DgvSuperannuation_ViewCellFormatting(sender As Object, e As CellFormattingEventArgs) Handles DgvSuperannuation.ViewCellFormatting
    End Sub
    ''' <summary>
    ''' Upper-cases the shown value of every non-empty cell each time it is formatted.
    ''' </summary>
    Private Sub DgvLandLord_CellFormatting(sender As Object, e As CellFormattingEventArgs) Handles DgvLandLord.CellFormatting
        If Not e.CellElement.Value Is Nothing Then
            e.CellElement.Value = e.CellElement.Value.ToString.ToUpper
        End If
    End Sub
    Private Sub DgvLender_CellFormatting(sender As Object, e As CellFormattingEventArgs) Handles DgvLender.CellFormatting
        If Not e.CellElement.Value Is Nothing Then
            e.CellElement.Value = e.CellElement.Value.ToString.ToUpper
        End If
    End Sub
    ''' <summary>
    ''' Blocks edits at RowIndex -1 once the landlord grid has more than three rows; DgvLender below
    ''' uses the same limit.
    ''' </summary>
    Private Sub DgvLandLord_CellBeginEdit(sender As Object, e As GridViewCellCancelEventArgs) Handles DgvLandLord.CellBeginEdit
        If DgvLandLord.Rows.Count > 3 And e.RowIndex = -1 Then
            e.Cancel = True
        End If
    End Sub
    Private Sub DgvLender_CellBeginEdit(sender As Object, e As GridViewCellCancelEventArgs) Handles DgvLender.CellBeginEdit
        If DgvLender.Rows.Count > 3 And e.RowIndex = -1 Then
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' With sCheck 0 (the default), from financial year 2018 on it rebuilds the description list of
    ''' DgvChapterVIAOthers and may warn about a mismatched 80TTA/80TTB entry. With sCheck 1 it only
    ''' reminds about 80CCD(2)/80CCH amounts. Warnings are shown only while fetchingdata is False,
    ''' but the list is rebuilt either way.
    ''' </summary>
    Private Sub ShowMsg80CCD1_ShowHide80TTA_B(Optional sCheck As Integer = 0)
        Dim EmpType, ResOrgnct, dt As String
        dt = String.Empty
        ResOrgnct = String.Empty
        If gCurrentFinyear > 2017 And sCheck = 0 Then
            Dim dtDeducteeRes As New DataTable
            ' Reads the residency flag of the current deductee; single quotes in both IDs are
            ' doubled so they stay inside the SQL literals.
            dtDeducteeRes = DataAccessLayer.ClsDLDataManager.ReturnDT("Select RecState,IsDeducteeResident From DeducteeMaster Where OrgID = '" & My.Settings.gCurrentOrgID.Replace("'", "''") & "' AND DeducteeID = '" & My.Settings.G_DeducteeID.Replace("'", "''") & "'")
            If dtDeducteeRes.Rows.Count > 0 Then
                ' dt keeps String.Empty when no row is found or the flag is blank, and later logic
                ' treats that like "N".
                If Not IsDBNull(dtDeducteeRes.Rows(0).Item(1).ToString) And dtDeducteeRes.Rows(0).Item(1).ToString <> "" Then
                    dt = dtDeducteeRes.Rows(0).Item(1).ToString
                End If
                ' Only a "Y" flag (or "y", under Option Compare Text) sends "2" as ResOrgnct to
                ' GetEmpCategory; otherwise an empty string is passed.
                If dt = "Y" Then
                    ResOrgnct = "2"
                End If
            End If
            Dim TTASection As String
            TTASection = String.Empty
            ' Gender code is 0 for "Male" or a blank selection and 1 for any other text.
            EmpType = GetEmpCategory(gCurrentFinyear, DateTimePickerDOB.Value, ResOrgnct, IIf(CmbGender.Text = "Male" Or CmbGender.Text = "", 0, 1))
            ' G and W always map to 80TTA. VS and S map to 80TTA only when the flag is "Y",
            ' otherwise to 80TTB. Any other category leaves TTASection empty, which the If below
            ' treats as 80TTB.
            Select Case EmpType
                Case "G"
                    TTASection = "80TTA"
                Case "W"
                    TTASection = "80TTA"
                Case "VS"
                    If dt = "Y" Then
                        TTASection = "80TTA"
                    Else
                        TTASection = "80TTB"
                    End If
                Case "S"
                    If dt = "Y" Then
                        TTASection = "80TTA"
                    Else
                        TTASection = "80TTB"
                    End If
            End Select
            ' Column 3, read by position, gets one of three year bands. 2023 on has 19 entries
            ' including both 80CCH items, 2019–2022 has 17 with 80EEA and 80EEB, and earlier years
            ' have 15. The 80TTA and 80TTB lists differ only in that one entry.
            If TTASection = "80TTA" Then
                If gCurrentFinyear >= 2023 Then
                    CType(DgvChapterVIAOthers.Columns(3), GridViewComboBoxColumn).DataSource = New String() {"Deduction under section 80CCF", "Deduction under section 80CCG", "Deduction under section 80D", "Deduction under section 80DD", "Deduction under section 80DDB", "Deduction under section 80E", "Deduction under section 80EE", "Deduction under section 80EEA", "Deduction under section 80EEB", "Deduction under section 80G", "Deduction under section 80GG", "Deduction under section 80GGA", "Deduction under section 80GGC", "Deduction under section 80TTA", "Deduction under section 80U", "Any other including 80CCD(2) [Employer's cont. to NPS]", "Deduction under section 80CCD(1B)", "Deduction under section 80CCH (Agnipath Scheme)", "Deduction under section 80CCH(1) (Agnipath Scheme by Central Government)"}
                ElseIf gCurrentFinyear >= 2019 Then
                    CType(DgvChapterVIAOthers.Columns(3), GridViewComboBoxColumn).DataSource = New String() {"Deduction under section 80CCF", "Deduction under section 80CCG", "Deduction under section 80D", "Deduction under section 80DD", "Deduction under section 80DDB", "Deduction under section 80E", "Deduction under section 80EE", "Deduction under section 80EEA", "Deduction under section 80EEB", "Deduction under section 80G", "Deduction under section 80GG", "Deduction under section 80GGA", "Deduction under section 80GGC", "Deduction under section 80TTA", "Deduction under section 80U", "Any other including 80CCD(2) [Employer's cont. to NPS]", "Deduction under section 80CCD(1B)"}
                Else
                    CType(DgvChapterVIAOthers.Columns(3), GridViewComboBoxColumn).DataSource = New String() {"Deduction under section 80CCF", "Deduction under section 80CCG", "Deduction under section 80D", "Deduction under section 80DD", "Deduction under section 80DDB", "Deduction under section 80E", "Deduction under section 80EE", "Deduction under section 80G", "Deduction under section 80GG", "Deduction under section 80GGA", "Deduction under section 80GGC", "Deduction under section 80TTA", "Deduction under section 80U", "Any other including 80CCD(2) [Employer's cont. to NPS]", "Deduction under section 80CCD(1B)"}
                End If
            Else
                If gCurrentFinyear >= 2023 Then
                    CType(DgvChapterVIAOthers.Columns(3), GridViewComboBoxColumn).DataSource = New String() {"Deduction under section 80CCF", "Deduction under section 80CCG", "Deduction under section 80D", "Deduction under section 80DD", "Deduction under section 80DDB", "Deduction under section 80E", "Deduction under section 80EE", "Deduction under section 80EEA", "Deduction under section 80EEB", "Deduction under section 80G", "Deduction under section 80GG", "Deduction under section 80GGA", "Deduction under section 80GGC", "Deduction under section 80TTB", "Deduction under section 80U", "Any other including 80CCD(2) [Employer's cont. to NPS]", "Deduction under section 80CCD(1B)", "Deduction under section 80CCH (Agnipath Scheme)", "Deduction under section 80CCH(1) (Agnipath Scheme by Central Government)"}
                ElseIf gCurrentFinyear >= 2019 Then
                    CType(DgvChapterVIAOthers.Columns(3), GridViewComboBoxColumn).DataSource = New String() {"Deduction under section 80CCF", "Deduction under section 80CCG", "Deduction under section 80D", "Deduction under section 80DD", "Deduction under section 80DDB", "Deduction under section 80E", "Deduction under section 80EE", "Deduction under section 80EEA", "Deduction under section 80EEB", "Deduction under section 80G", "Deduction under section 80GG", "Deduction under section 80GGA", "Deduction under section 80GGC", "Deduction under section 80TTB", "Deduction under section 80U", "Any other including 80CCD(2) [Employer's cont. to NPS]", "Deduction under section 80CCD(1B)"}
                Else
                    CType(DgvChapterVIAOthers.Columns(3), GridViewComboBoxColumn).DataSource = New String() {"Deduction under section 80CCF", "Deduction under section 80CCG", "Deduction under section 80D", "Deduction under section 80DD", "Deduction under section 80DDB", "Deduction under section 80E", "Deduction under section 80EE", "Deduction under section 80G", "Deduction under section 80GG", "Deduction under section 80GGA", "Deduction under section 80GGC", "Deduction under section 80TTB", "Deduction under section 80U", "Any other including 80CCD(2) [Employer's cont. to NPS]", "Deduction under section 80CCD(1B)"}
                End If
            End If
            Dim Indx As Integer
            Indx = 0
            ' Only one branch below can run, so Indx ends as 0 or 1. For example, category G with
            ' a saved "Deduction under section 80TTB" row of GrossAmt 500 warns, and so does
            ' category S with an empty flag and a positive 80TTA row. Rows with GrossAmt 0 never
            ' trigger the message.
            If fetchingdata = False Then
                'Added Resident Org condition
                If (EmpType = "G" Or EmpType = "W") And TTASection = "80TTA" Then
                    If SalaryObject.DSSalary.Tables("SalaryDeductionOthers").Select("Description='Deduction under section 80TTB' AND GrossAmt>0").Length > 0 Then
                        Indx = Indx + 1
                    End If
                ElseIf (EmpType = "VS" Or EmpType = "S") And dt = "Y" Then
                    If SalaryObject.DSSalary.Tables("SalaryDeductionOthers").Select("Description='Deduction under section 80TTB' AND GrossAmt>0").Length > 0 Then
                        Indx = Indx + 1
                    End If
                ElseIf (EmpType = "VS" Or EmpType = "S") And (dt = "N" Or dt = "") Then
                    If SalaryObject.DSSalary.Tables("SalaryDeductionOthers").Select("Description='Deduction under section 80TTA' AND GrossAmt>0").Length > 0 Then
                        Indx = Indx + 1
                    End If
                End If
                If Indx > 0 Then
                    ShowMessage("Please check the amount of deduction u/s 80TTA/80TTB", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                End If
            End If
        End If
        ' Runs apart from the block above, so sCheck 1 skips the list rebuild and the residency
        ' lookup.
        If sCheck = 1 And fetchingdata = False Then
            Dim Descr As String
            Descr = "Any other including 80CCD(2) [Employer's cont. to NPS]"
            Descr = Descr.Replace("'", "''")
            ' Years 2018–2022 check only the 80CCD(2) description; from 2023 the filter also
            ' matches the exact "80CCH (Agnipath Scheme)" text, so a row under the 80CCH(1)
            ' description does not trigger the reminder.
            If gCurrentFinyear > 2017 And gCurrentFinyear < 2023 Then
                If SalaryObject.DSSalary.Tables("SalaryDeductionOthers").Select("Description='" & Descr & "' AND GrossAmt>0").Length > 0 Then
                    ShowMessage("Please ensure that 'Gross amount' entered in 80CCD(2) " & vbCrLf & "[Employer's cont. to NPS] is included in 'Total amount of salary'", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                End If
            End If
            Descr = "Deduction under section 80CCH (Agnipath Scheme)"
            If gCurrentFinyear >= 2023 Then
                If SalaryObject.DSSalary.Tables("SalaryDeductionOthers").Select("(Description='" & Descr & "' OR Description='Any other including 80CCD(2) [Employer''s cont. to NPS]') AND GrossAmt>0").Length > 0 Then
                    ShowMessage("Please ensure that 'Gross amount' entered in 80CCD(2)/80CCH " & vbCrLf & "is included in 'Total amount of salary'", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Every tick or untick restyles the field and recalculates tax.
    ''' </summary>
    Private Sub ChkStandarddeduction_CheckStateChanged(sender As Object, e As EventArgs) Handles ChkStandarddeduction.CheckStateChanged
        UpdateFormCalculations()
    End Sub
    ''' <summary>
    ''' Field styling first, then TaxCalReset; TaxCalNewRegime2020 runs afterwards only when
    ''' regime115BAC is set and the year is 2020 or later, so otherwise only the reset runs here.
    ''' </summary>
    Public Sub UpdateFormCalculations()
        SetBackColorField()
        TaxCalReset()
        If SalaryObject.regime115BAC = True And gCurrentFinyear >= 2020 Then
            TaxCalNewRegime2020()
        End If
    End Sub
    ''' <summary>
    ''' A ticked standard deduction makes TxtFld337A read-only with a grey-blue background;
    ''' unticking restores white and makes it editable again.
    ''' </summary>
    Private Sub SetBackColorField()
        If ChkStandarddeduction.Checked = True Then
            TxtFld337A.ReadOnly = True
            Dim bc As Color
            bc = New System.Drawing.Color
            bc = Color.FromArgb(221, 229, 235)
            TxtFld337A.BackColor = bc
        Else
            TxtFld337A.BackColor = Color.White
            TxtFld337A.ReadOnly = False
        End If
    End Sub
    Private Sub FrmSalaryDetails2021_Shown(sender As Object, e As EventArgs) Handles Me.Shown
    End Sub
    ''' <summary>
    ''' Clears and saves the stored deductee ID before opening the master form as a modal dialog
    ''' owned by this form. Disposing the default instance first makes the next access create a
    ''' fresh FrmDeducteeMaster, so no state from an earlier opening remains.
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
    ''' Sets TxtFld1a to 1 when it holds zero, a negative number or something not numeric, then runs
    ''' the ToolStripButton3 click handler with Nothing arguments. The result is True only if
    ''' G_DeducteeID is non-empty afterwards. Nothing returned by that handler is checked.
    ''' </summary>
    Public Function SaveSalaryDataBeforeOpenAssociatedItems() As Boolean
        If CheckNumericValue(TxtFld1a.Text) <= 0 Then
            TxtFld1a.Text = "1"
        End If
        ToolStripButton3_Click(Nothing, Nothing)
        If My.Settings.G_DeducteeID = "" Then
            Return False
        Else
            Return True
        End If
    End Function
End Class

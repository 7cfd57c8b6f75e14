' Runs the superannuation pop-up panel on the salary form and a few related grid and deduction
' handlers. The superannuation button hides the other panels, binds DgvSuperannuation to the
' "EmployeeSuperAnnuationAdditional" table of SalaryObject.DSSalary and lays out its columns. The
' edit handlers give grid rows a GUID string in Rowid, and the close label and save button only
' hide the panel. ShowMsg80CCD1_ShowHide80TTA_B swaps the 80TTA/80TTB choice in the Chapter VI-A
' combo column and shows reminders, and the standard-deduction checkbox locks field 337A. Option
' Compare Text makes the string "=", "<>" and Select Case comparisons in this file ignore case, so
' "male" or "y" match like "Male" or "Y".
Option Compare Text

Imports Telerik.WinControls.UI

Partial Public Class FrmSalaryDetails2013
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Shows the superannuation panel under the button and binds the grid to the shared salary
    ''' dataset, so edits in the grid land in that table. Any exception during setup shows one fixed
    ''' load-error message, and the original exception text is not shown.
    ''' </summary>
    Private Sub btnSuperAnnuation_Click(sender As Object, e As EventArgs) Handles btnSuperAnnuation.Click
        Try
            PnlChapterVIAOthers.Visible = False
            PnlAllowances.Visible = False
            PanelSuperAnnuation.Visible = True
            ' The panel's top edge sits directly under the button, so it opens just below it at a
            ' fixed 820 by 200 size, flush with the left edge.
            PanelSuperAnnuation.Top = btnSuperAnnuation.Top + btnSuperAnnuation.Height
            PanelSuperAnnuation.Size = New Size(820, 200)
            PanelSuperAnnuation.Left = 0

            ' With automatic columns off, only columns already defined on the grid appear, and
            ' each one reads its data through its FieldName.
            DgvSuperannuation.AutoGenerateColumns = False
            DgvSuperannuation.DataSource = SalaryObject.DSSalary.Tables("EmployeeSuperAnnuationAdditional")

            ' These key and bookkeeping columns are hidden but stay bound, so their values still
            ' travel with each row.
            DgvSuperannuation.Columns.Item("Orgid").IsVisible = False
            DgvSuperannuation.Columns.Item("Salaryid").IsVisible = False
            DgvSuperannuation.Columns.Item("Rowid").IsVisible = False
            DgvSuperannuation.Columns.Item("FinYear").IsVisible = False
            DgvSuperannuation.Columns.Item("WhetherContributionsPaid").IsVisible = False

            ' Maps the hidden columns to their table fields. The spelling differs in some cases,
            ' such as column "Salaryid" reading field "SalaryId" and "Rowid" reading "RowID".
            DgvSuperannuation.Columns.Item("Orgid").FieldName = "Orgid"
            DgvSuperannuation.Columns.Item("Salaryid").FieldName = "SalaryId"
            DgvSuperannuation.Columns.Item("Rowid").FieldName = "RowID"
            DgvSuperannuation.Columns.Item("WhetherContributionsPaid").FieldName = "WhetherContributionsPaid"

            DgvSuperannuation.Columns.Item("NameSuperannuationFund").HeaderText = "Name of superannuation fund"
            DgvSuperannuation.Columns.Item("NameSuperannuationFund").Width = 250

            DgvSuperannuation.Columns.Item("Datefrom").HeaderText = "Date from which the employee has contributed to the superannuation fund"
            DgvSuperannuation.Columns.Item("Datefrom").Width = 200
            ' Dates display day first, so 5 March 2020 shows as 05/03/2020. WrapText lets the long
            ' header wrap inside the 200-pixel width.
            DgvSuperannuation.Columns.Item("Datefrom").FormatString = "{0:dd/MM/yyyy}"
            DgvSuperannuation.Columns.Item("Datefrom").WrapText = True


            DgvSuperannuation.Columns.Item("DateTo").HeaderText = "Date to which the employee has contributed to the superannuation fund"
            DgvSuperannuation.Columns.Item("DateTo").Width = 200
            DgvSuperannuation.Columns.Item("DateTo").FormatString = "{0:dd/MM/yyyy}"
            DgvSuperannuation.Columns.Item("DateTo").WrapText = True


            DgvSuperannuation.Columns.Item("AmtPrincipalSuper").HeaderText = "Amount of contribution repaid on account of principal and interest from superannuation fund"
            DgvSuperannuation.Columns.Item("AmtPrincipalSuper").Width = 250
            DgvSuperannuation.Columns.Item("AmtPrincipalSuper").WrapText = True

            DgvSuperannuation.Columns.Item("AvgRateTaxProceedingThreeYrs").HeaderText = "Average rate of deduction of tax"
            DgvSuperannuation.Columns.Item("AvgRateTaxProceedingThreeYrs").Width = 100
            DgvSuperannuation.Columns.Item("AvgRateTaxProceedingThreeYrs").WrapText = True


            DgvSuperannuation.Columns.Item("AmtDeductionSuper").HeaderText = "Amount of tax deducted on repayment of superannuation fund"
            DgvSuperannuation.Columns.Item("AmtDeductionSuper").Width = 200
            DgvSuperannuation.Columns.Item("AmtDeductionSuper").WrapText = True

            DgvSuperannuation.Columns.Item("GrossTotIncome").HeaderText = "Gross total income including contribution repaid on account of principal and interest from superannuation fund"
            DgvSuperannuation.Columns.Item("GrossTotIncome").Width = 300
            DgvSuperannuation.Columns.Item("GrossTotIncome").WrapText = True

            ' BringToFront puts the panel above the other panels. Select and Focus send keyboard
            ' input straight to the grid.
            PanelSuperAnnuation.BringToFront()
            DgvSuperannuation.Select()
            DgvSuperannuation.Focus()
        Catch ex As Exception
            ShowMessage("Error in Load superannuation fund Details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    Private Sub DgvSuperannuation_CellBeginEdit(sender As Object, e As GridViewCellCancelEventArgs) Handles DgvSuperannuation.CellBeginEdit
        ' Cancels the edit only when the grid holds at least one row and the edit targets row
        ' index -1. With zero rows, nothing is cancelled.
        If DgvSuperannuation.Rows.Count > 0 And e.RowIndex = -1 Then ' this forces you to not be able to edit the headers
            e.Cancel = True
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Makes sure the row just edited carries a Rowid. Convert.ToString turns Nothing or DBNull
    ''' into "", so only a missing id is filled and an existing id is kept.
    ''' </summary>
    Private Sub DgvSuperannuation_CellEndEdit(sender As Object, e As GridViewCellEventArgs) Handles DgvSuperannuation.CellEndEdit
        ' An edit on the add-new row is written through TableAddNewRow; any other edit is written
        ' through Rows(e.RowIndex).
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
    ''' Once a row is committed, it gets a fresh GUID in Rowid unconditionally. Any id set earlier
    ''' in CellEndEdit is replaced, so each added row ends with its own id.
    ''' </summary>
    Private Sub DgvSuperannuation_UserAddedRow(sender As Object, e As GridViewRowEventArgs) Handles DgvSuperannuation.UserAddedRow
        If DgvSuperannuation.Rows.Count < 1 Then
            Exit Sub
        End If
        DgvSuperannuation.Rows(e.Row.Index).Cells("Rowid").Value = Guid.NewGuid().ToString()
    End Sub

    Private Sub DgvSuperannuation_UserAddingRow(sender As Object, e As GridViewRowCancelEventArgs) Handles DgvSuperannuation.UserAddingRow
        Dim newRow = DgvSuperannuation.MasterView.TableAddNewRow
        newRow = Nothing
    End Sub

    ''' <summary>
    ''' Closing only hides the panel. The rows stay in the bound table and reappear the next time
    ''' the panel opens.
    ''' </summary>
    Private Sub RadLabel2_Click(sender As Object, e As EventArgs) Handles RadLabel2.Click
        Try
            PanelSuperAnnuation.Visible = False
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Saving also just hides the panel. This handler writes nothing itself, and grid values reach
    ''' the table through the binding.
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
    ''' Every landlord cell that has a value is shown in upper case, so "abc ltd" displays as "ABC
    ''' LTD". Cells whose value is Nothing are skipped.
    ''' </summary>
    Private Sub DgvLandLord_CellFormatting(sender As Object, e As CellFormattingEventArgs) Handles DgvLandLord.CellFormatting
        If e.CellElement.Value IsNot Nothing Then
            e.CellElement.Value = e.CellElement.Value.ToString().ToUpper()
        End If

    End Sub

    ''' <summary>
    ''' Same upper-casing for the lender grid.
    ''' </summary>
    Private Sub DgvLender_CellFormatting(sender As Object, e As CellFormattingEventArgs) Handles DgvLender.CellFormatting
        If e.CellElement.Value IsNot Nothing Then
            e.CellElement.Value = e.CellElement.Value.ToString().ToUpper()
        End If

    End Sub

    Private Sub DgvLandLord_CellBeginEdit(sender As Object, e As GridViewCellCancelEventArgs) Handles DgvLandLord.CellBeginEdit
        ' Here the cancel applies only once the grid has more than three rows, unlike the
        ' superannuation grid, where one row is enough.
        If DgvLandLord.Rows.Count > 3 And e.RowIndex = -1 Then ' this forces you to not be able to edit the headers
            e.Cancel = True
            Exit Sub
        End If
    End Sub

    Private Sub DgvLender_CellBeginEdit(sender As Object, e As GridViewCellCancelEventArgs) Handles DgvLender.CellBeginEdit
        If DgvLender.Rows.Count > 3 And e.RowIndex = -1 Then ' this forces you to not be able to edit the headers
            e.Cancel = True
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Runs in one of two modes chosen by sCheck. With 0, the default, and from 2018 on, it works
    ''' out the employee category, sets the Chapter VI-A combo list to offer either 80TTA or 80TTB,
    ''' and warns if the other section already has an amount. With 1, it reminds the user that
    ''' 80CCD(2) and, from 2023, 80CCH amounts must be included in salary. Both messages are
    ''' suppressed while fetchingdata is set.
    ''' </summary>
    Private Sub ShowMsg80CCD1_ShowHide80TTA_B(Optional sCheck As Integer = 0)
        Dim sHraso As String = String.Empty
        Dim sNRIStatus As String = String.Empty

        If gCurrentFinyear > 2017 And sCheck = 0 Then
            Dim dtTax As New DataTable()
            ' Reads the deductee's row for the current organisation. Single quotes in the ids are
            ' doubled so they stay inside the SQL string literals.
            dtTax = DataAccessLayer.ClsDLDataManager.ReturnDT("Select RecState,IsDeducteeResident From DeducteeMaster Where OrgID = '" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' AND DeducteeID = '" & Replace(My.Settings.G_DeducteeID, "'", "''") & "'")
            If dtTax.Rows.Count > 0 Then
                ' Column 1 is IsDeducteeResident, and only a non-empty value is kept. With no row
                ' or an empty value, sNRIStatus stays "" and sHraso stays empty.
                If Not IsDBNull(dtTax.Rows(0)(1).ToString()) And dtTax.Rows(0)(1).ToString() <> "" Then
                    sNRIStatus = dtTax.Rows(0)(1).ToString()
                End If
                If sNRIStatus = "Y" Then
                    sHraso = "2"
                End If

            End If

            Dim p As String = String.Empty
            ' Gender code is 0 when the combo reads "Male" or is blank, and 1 for anything else.
            ' It is passed with the year, date of birth and sHraso to GetEmpCategory.
            Dim sEmpCategory As String = GetEmpCategory(gCurrentFinyear, DateTimePickerDOB.Value, sHraso, IIf(CmbGender.Text = "Male" Or CmbGender.Text = "", 0, 1))
            Dim iCount As Integer

            ' Categories "G" and "W" always get the 80TTA list. "VS" and "S" get 80TTA only when
            ' sNRIStatus is "Y", otherwise 80TTB. Any other category leaves the combo as it was
            ' and p empty.
            Select Case sEmpCategory
                Case "G", "W"
                    p = "80TTA"

                    ' Column 3 is addressed by position. The three lists are identical except for
                    ' the 80TTA or 80TTB entry.
                    DirectCast(DgvChapterVIAOthers.Columns(3), GridViewComboBoxColumn).DataSource = New String() {"Deduction under section 80CCF", "Deduction under section 80CCG", "Deduction under section 80D",
                                                                                                                              "Deduction under section 80DD", "Deduction under section 80DDB",
                                                                                                                              "Deduction under section 80E", "Deduction under section 80EE", "Deduction under section 80G",
                                                                                                                              "Deduction under section 80GG", "Deduction under section 80GGA", "Deduction under section 80GGC", "Deduction under section 80TTA",
                                                                                                                              "Deduction under section 80U", "Any other including 80CCD(2) [Employer's cont. to NPS]", "Deduction under section 80CCD(1B)"}

                Case "VS", "S"
                    If sNRIStatus = "Y" Then
                        p = "80TTA"
                        DirectCast(DgvChapterVIAOthers.Columns(3), GridViewComboBoxColumn).DataSource = New String() {"Deduction under section 80CCF", "Deduction under section 80CCG", "Deduction under section 80D",
                                                                                                                              "Deduction under section 80DD", "Deduction under section 80DDB",
                                                                                                                              "Deduction under section 80E", "Deduction under section 80EE", "Deduction under section 80G",
                                                                                                                              "Deduction under section 80GG", "Deduction under section 80GGA", "Deduction under section 80GGC", "Deduction under section 80TTA",
                                                                                                                              "Deduction under section 80U", "Any other including 80CCD(2) [Employer's cont. to NPS]", "Deduction under section 80CCD(1B)"}

                    Else
                        p = "80TTB"
                        DirectCast(DgvChapterVIAOthers.Columns(3), GridViewComboBoxColumn).DataSource = New String() {"Deduction under section 80CCF", "Deduction under section 80CCG", "Deduction under section 80D",
                                                                                                                              "Deduction under section 80DD", "Deduction under section 80DDB",
                                                                                                                              "Deduction under section 80E", "Deduction under section 80EE", "Deduction under section 80G",
                                                                                                                              "Deduction under section 80GG", "Deduction under section 80GGA", "Deduction under section 80GGC", "Deduction under section 80TTB",
                                                                                                                              "Deduction under section 80U", "Any other including 80CCD(2) [Employer's cont. to NPS]", "Deduction under section 80CCD(1B)"}

                    End If

                Case Else

            End Select

            ' Counts whether a saved deduction uses the section the list no longer offers. For
            ' example, category "S" with sNRIStatus "" offers 80TTB, so an 80TTA row with GrossAmt
            ' 500 makes iCount 1 and shows the message.
            iCount = 0
            If Not fetchingdata Then
                If (sEmpCategory = "G" Or sEmpCategory = "W") And p = "80TTA" Then
                    ' DataTable.Select applies the filter expression. Each branch adds at most
                    ' one, so iCount ends as 0 or 1.
                    If SalaryObject.DSSalary.Tables("SalaryDeductionOthers").Select("Description='Deduction under section 80TTB' AND GrossAmt>0").Length > 0 Then
                        iCount = iCount + 1
                    End If
                ElseIf (sEmpCategory = "VS" Or sEmpCategory = "S") And sNRIStatus = "Y" Then
                    If SalaryObject.DSSalary.Tables("SalaryDeductionOthers").Select("Description='Deduction under section 80TTB' AND GrossAmt>0").Length > 0 Then
                        iCount = iCount + 1
                    End If
                ElseIf (sEmpCategory = "VS" Or sEmpCategory = "S") And (sNRIStatus = "N" Or sNRIStatus = "") Then
                    If SalaryObject.DSSalary.Tables("SalaryDeductionOthers").Select("Description='Deduction under section 80TTA' AND GrossAmt>0").Length > 0 Then
                        iCount = iCount + 1
                    End If
                End If

                If iCount > 0 Then
                    ShowMessage("Please check the amount of deduction u/s 80TTA/80TTB", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                End If
            End If
        End If

        If sCheck = 1 And Not fetchingdata Then
            ' Replace doubles the apostrophe in "Employer's" so the description can sit inside the
            ' quoted literal of the Select filter.
            Dim sDescription As String = "Any other including 80CCD(2) [Employer's cont. to NPS]".Replace("'", "''")
            ' Years 2018 to 2022 check the 80CCD(2) row. From 2023 the 80CCD(2) and 80CCH rows are
            ' checked together and share one reminder.
            If gCurrentFinyear > 2017 And gCurrentFinyear < 2023 Then
                If SalaryObject.DSSalary.Tables("SalaryDeductionOthers").Select("Description='" & sDescription & "' AND GrossAmt>0").Length > 0 Then
                    ShowMessage("Please ensure that 'Gross amount' entered in 80CCD(2) " & vbCrLf & "[Employer's cont. to NPS] is included in 'Total amount of salary'", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                End If
            End If

            sDescription = "Deduction under section 80CCH (Agnipath Scheme)"
            If gCurrentFinyear >= 2023 Then
                ' The 2023 filter puts the two descriptions in parentheses, so GrossAmt>0 applies
                ' to both. Its literal already contains the doubled apostrophe.
                If SalaryObject.DSSalary.Tables("SalaryDeductionOthers").Select("(Description='" & sDescription & "' OR Description='Any other including 80CCD(2) [Employer''s cont. to NPS]') AND GrossAmt>0").Length > 0 Then
                    ShowMessage("Please ensure that 'Gross amount' entered in 80CCD(2)/80CCH " & vbCrLf & "is included in 'Total amount of salary'", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Updates the look of field 337A first and then calls TaxCalReset each time the checkbox state
    ''' changes.
    ''' </summary>
    Private Sub ChkStandarddeduction_CheckStateChanged(sender As Object, e As EventArgs) Handles ChkStandarddeduction.CheckStateChanged
        SetBackColorField()
        TaxCalReset()
    End Sub

    ''' <summary>
    ''' When standard deduction is ticked, field 337A becomes read-only and shaded RGB 221,229,235,
    ''' marking it as calculated. Unticking makes it white and editable again.
    ''' </summary>
    Private Sub SetBackColorField()

        If ChkStandarddeduction.Checked = True Then
            TxtFld337A.ReadOnly = True
            Dim CalculatedFieldColor As New Color

            CalculatedFieldColor = Color.FromArgb(221, 229, 235)

            TxtFld337A.BackColor = CalculatedFieldColor

        Else
            TxtFld337A.BackColor = Color.White
            TxtFld337A.ReadOnly = False
        End If

    End Sub

    Private Sub FrmSalaryDetails2013_Shown(sender As Object, e As EventArgs) Handles Me.Shown
    End Sub


End Class

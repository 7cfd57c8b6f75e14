' Drives the superannuation panel of the pension details form and a few related controls. The
' superannuation button shows a grid bound directly to the EmployeeSuperAnnuationAdditional table
' of SalaryObject.DSSalary. Grid edit events stamp a GUID into the hidden Rowid column, and the
' close label and save button only hide the panel. The same partial class upper-cases the landlord
' and lender grids and rebuilds the Chapter VI-A deduction list as 80TTA or 80TTB by year and
' category. It also ties the standard deduction checkbox to TxtFld337A and the tax recalculation,
' and wraps tooltip text. Option Compare Text makes every = string comparison here
' case-insensitive, so "y" matches "Y" and "male" matches "Male".
Option Compare Text

Imports System.Windows.Forms
Imports DataAccessLayer

Partial Public Class FrmPensionDetails2021
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Hides the other two panels so only the superannuation panel shows at the left edge, then
    ''' binds and lays out the grid. Any failure in the column setup, such as a column name the grid
    ''' does not have, lands in the Catch and shows only a generic message.
    ''' </summary>
    Private Sub btnSuperAnnuation_Click(sender As Object, e As EventArgs)
        Try
            PnlChapterVIAOthers.Visible = False
            PnlAllowances.Visible = False
            PanelSuperAnnuation.Visible = True
            PanelSuperAnnuation.Size = New Size(820, 200)
            PanelSuperAnnuation.Left = 0
            ' Set before binding so the grid keeps its designed columns instead of adding one for
            ' every field of the table.
            DgvSuperannuation.AutoGenerateColumns = False

            ' The grid edits this DataTable in place, which is why neither the close label nor the
            ' save button below copies any values back.
            DgvSuperannuation.DataSource = SalaryObject.DSSalary.Tables("EmployeeSuperAnnuationAdditional")
            ' These key and bookkeeping columns stay bound and keep their values; they are only
            ' hidden from the user.
            DgvSuperannuation.Columns("Orgid").IsVisible = False
            DgvSuperannuation.Columns("Salaryid").IsVisible = False
            DgvSuperannuation.Columns("Rowid").IsVisible = False
            DgvSuperannuation.Columns("FinYear").IsVisible = False
            DgvSuperannuation.Columns("WhetherContributionsPaid").IsVisible = False


            ' FieldName ties each grid column to the DataTable field of that name, separately from
            ' the grid column's own name.
            DgvSuperannuation.Columns("Orgid").FieldName = "Orgid"
            DgvSuperannuation.Columns("Salaryid").FieldName = "SalaryId"
            DgvSuperannuation.Columns("Rowid").FieldName = "RowID"

            DgvSuperannuation.Columns("WhetherContributionsPaid").FieldName = "WhetherContributionsPaid"
            DgvSuperannuation.Columns("NameSuperannuationFund").HeaderText = "Name of superannuation fund"
            DgvSuperannuation.Columns("NameSuperannuationFund").Width = 250
            DgvSuperannuation.Columns("Datefrom").HeaderText = "Date from which the employee has contributed to the superannuation fund"
            DgvSuperannuation.Columns("Datefrom").Width = 200
            ' Day-first display, so 5 March 2021 shows as 05/03/2021.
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
            ' BringToFront keeps the panel above the others it overlaps, and Select plus Focus put
            ' the keyboard on the grid.
            PanelSuperAnnuation.BringToFront()
            DgvSuperannuation.Select()
            DgvSuperannuation.Focus()

        Catch ex As Exception
            ShowMessage("Error in Load superannuation fund Details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
        End Try

    End Sub


    ''' <summary>
    ''' Cancels an edit on a cell whose RowIndex is -1 once the grid already holds a row; with an
    ''' empty grid such an edit goes ahead. The And operator evaluates both sides, which is harmless
    ''' here.
    ''' </summary>
    Private Sub DgvSuperannuation_CellBeginEdit(sender As Object, e As Telerik.WinControls.UI.GridViewCellCancelEventArgs) Handles DgvSuperannuation.CellBeginEdit
        If DgvSuperannuation.Rows.Count > 0 And e.RowIndex = -1 Then
            e.Cancel = True
            Return
        End If

    End Sub
    ''' <summary>
    ''' Gives the edited row a GUID in Rowid only when the cell is blank, so an existing id is never
    ''' replaced by an edit. Convert.ToString yields "" for both Nothing and DBNull, so either
    ''' counts as blank.
    ''' </summary>
    Private Sub DgvSuperannuation_CellEndEdit(sender As Object, e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvSuperannuation.CellEndEdit

        ' The add-new row is not in Rows, so e.RowIndex cannot reach it. The id is written on
        ' TableAddNewRow itself so it travels with the row when the row is committed.
        If DgvSuperannuation.MasterView.TableAddNewRow.IsCurrent Then
            If Convert.ToString(DgvSuperannuation.MasterView.TableAddNewRow.Cells("Rowid").Value) = "" Then
                DgvSuperannuation.MasterView.TableAddNewRow.Cells("Rowid").Value = Guid.NewGuid().ToString
            End If
        Else
            If Convert.ToString(DgvSuperannuation.Rows(e.RowIndex).Cells("Rowid").Value) = "" Then
                DgvSuperannuation.Rows(e.RowIndex).Cells("Rowid").Value = Guid.NewGuid().ToString
            End If

        End If
    End Sub

    ''' <summary>
    ''' Runs after the row has been committed. It overwrites Rowid unconditionally, so a GUID that
    ''' CellEndEdit already put on the add-new row is replaced by a fresh one here.
    ''' </summary>
    Private Sub DgvSuperannuation_UserAddedRow(sender As Object, e As Telerik.WinControls.UI.GridViewRowEventArgs) Handles DgvSuperannuation.UserAddedRow

        If DgvSuperannuation.Rows.Count < 1 Then
            Exit Sub
        End If
        DgvSuperannuation.Rows(e.Row.Index).Cells("Rowid").Value = Guid.NewGuid().ToString
    End Sub

    Private Sub DgvSuperannuation_UserAddingRow(sender As Object, e As Telerik.WinControls.UI.GridViewRowCancelEventArgs) Handles DgvSuperannuation.UserAddingRow
        Dim newRow As Telerik.WinControls.UI.GridViewNewRowInfo = DgvSuperannuation.MasterView.TableAddNewRow
        newRow = Nothing
    End Sub

    ''' <summary>
    ''' Only hides the panel; edits made in the grid remain in the bound DSSalary table.
    ''' </summary>
    Private Sub RadLabel2_Click(sender As Object, e As EventArgs) Handles RadLabel2.Click
        Try

            PanelSuperAnnuation.Visible = False
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Does no writing itself: the rows already sit in the bound DSSalary table, so hiding the
    ''' panel is all this handler does.
    ''' </summary>
    Private Sub btnSuperannuationSave_Click(sender As Object, e As EventArgs) Handles btnSuperannuationSave.Click
        Try

            PanelSuperAnnuation.Visible = False
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    Private Sub DgvSuperannuation_ViewCellFormatting(sender As Object, e As Telerik.WinControls.UI.CellFormattingEventArgs) Handles DgvSuperannuation.ViewCellFormatting

    End Sub

    ''' <summary>
    ''' Upper-cases each cell's value as it is formatted; cells whose value is Nothing are left
    ''' alone.
    ''' </summary>
    Private Sub DgvLandLord_CellFormatting(sender As Object, e As Telerik.WinControls.UI.CellFormattingEventArgs) Handles DgvLandLord.CellFormatting
        If e.CellElement.Value IsNot Nothing Then e.CellElement.Value = e.CellElement.Value.ToString().ToUpper()
    End Sub

    Private Sub DgvLender_CellFormatting(sender As Object, e As Telerik.WinControls.UI.CellFormattingEventArgs) Handles DgvLender.CellFormatting
        If e.CellElement.Value IsNot Nothing Then e.CellElement.Value = e.CellElement.Value.ToString().ToUpper()
    End Sub

    ''' <summary>
    ''' Same rule as the superannuation grid, but cells with RowIndex -1 are only blocked once the
    ''' grid has more than three rows.
    ''' </summary>
    Private Sub DgvLandLord_CellBeginEdit(sender As Object, e As Telerik.WinControls.UI.GridViewCellCancelEventArgs) Handles DgvLandLord.CellBeginEdit
        If DgvLandLord.Rows.Count > 3 And e.RowIndex = -1 Then
            e.Cancel = True
            Return
        End If
    End Sub

    Private Sub DgvLender_CellBeginEdit(sender As Object, e As Telerik.WinControls.UI.GridViewCellCancelEventArgs) Handles DgvLender.CellBeginEdit
        If DgvLender.Rows.Count > 3 And e.RowIndex = -1 Then
            e.Cancel = True
            Return
        End If
    End Sub
    ''' <summary>
    ''' Acts only when gCurrentFinyear is above 2017 and sCheck is 0; any other sCheck does nothing.
    ''' It reads the deductee's residency and derives an employee category through GetEmpCategory.
    ''' From that it picks 80TTA or 80TTB, rebuilds the description list of column 3 of
    ''' DgvChapterVIAOthers, and can warn about an existing deduction under the other section.
    ''' </summary>
    Private Sub ShowMsg80CCD1_ShowHide80TTA_B(Optional sCheck As Integer = 0)
        Dim EMPCATEG As String = String.Empty
        Dim IsDeducteeResident1 As String = String.Empty
        If gCurrentFinyear > 2017 And sCheck = 0 Then   '''''''''''For Assessment Year 2017-18 And later
            Dim dtDeductee As New DataTable()
            ' Looks up the current organisation and deductee from My.Settings; single quotes in
            ' the ids are doubled so they stay inside the SQL literals.
            dtDeductee = ClsDLDataManager.ReturnDT("Select RecState,IsDeducteeResident From DeducteeMaster Where OrgID = '" & Convert.ToString(My.Settings.gCurrentOrgID).Replace("'", "''") & "' AND DeducteeID = '" & Convert.ToString(My.Settings.G_DeducteeID).Replace("'", "''") & "'")
            If dtDeductee.Rows.Count > 0 Then
                ' Column 1 is IsDeducteeResident, the second field in the SELECT. Only "Y" sets
                ' EMPCATEG to "2"; otherwise it stays empty.
                If Not IsDBNull(dtDeductee.Rows(0).Item(1).ToString) And dtDeductee.Rows(0).Item(1).ToString <> "" Then
                    IsDeducteeResident1 = dtDeductee.Rows(0).Item(1).ToString
                End If
                If IsDeducteeResident1 = "Y" Then
                    EMPCATEG = "2"
                End If
            End If
            Dim RPTDEDSECT As String = String.Empty
            ' The gender flag is 0 for "Male" or a blank gender and 1 for anything else.
            Dim CategorySelected As String = GetEmpCategory(gCurrentFinyear, DateTimePickerDOB.Value, EMPCATEG, IIf(CmbGender.Text = "Male" Or CmbGender.Text = "", 0, 1))
            ' Any category other than G, W, VS or S leaves RPTDEDSECT empty, which falls to the
            ' 80TTB lists below. Example: category "S" with residency "N" gives 80TTB, while "S"
            ' with residency "Y" gives 80TTA.
            Select Case CategorySelected
                Case "G", "W"
                    RPTDEDSECT = "80TTA"
                Case "VS", "S"
                    If IsDeducteeResident1 = "Y" Then
                        RPTDEDSECT = "80TTA"
                    Else
                        RPTDEDSECT = "80TTB"
                    End If
            End Select

            ' From 2023 the 80TTA list has 19 entries, adding two 80CCH items and "including
            ' 80CCD(2)" wording. From 2019 it has 17, adding 80EEA and 80EEB, and earlier years
            ' have 15. The 80TTB branch has no 2023 case, so every year from 2019 uses its
            ' 17-entry list.
            If RPTDEDSECT = "80TTA" Then


                If gCurrentFinyear >= 2023 Then
                    DgvChapterVIAOthers.Columns(3).DataSource = {"Deduction under section 80CCF", "Deduction under section 80CCG", "Deduction under section 80D", "Deduction under section 80DD", "Deduction under section 80DDB", "Deduction under section 80E", "Deduction under section 80EE", "Deduction under section 80EEA", "Deduction under section 80EEB", "Deduction under section 80G", "Deduction under section 80GG", "Deduction under section 80GGA", "Deduction under section 80GGC", "Deduction under section 80TTA", "Deduction under section 80U", "Any other including 80CCD(2) [Employer's cont. to NPS]", "Deduction under section 80CCD(1B)", "Deduction under section 80CCH (Agnipath Scheme)", "Deduction under section 80CCH(1) (Agnipath Scheme by Central Government)"}
                ElseIf gCurrentFinyear >= 2019 Then
                    DgvChapterVIAOthers.Columns(3).DataSource = {"Deduction under section 80CCF", "Deduction under section 80CCG", "Deduction under section 80D", "Deduction under section 80DD", "Deduction under section 80DDB", "Deduction under section 80E", "Deduction under section 80EE", "Deduction under section 80EEA", "Deduction under section 80EEB", "Deduction under section 80G", "Deduction under section 80GG", "Deduction under section 80GGA", "Deduction under section 80GGC", "Deduction under section 80TTA", "Deduction under section 80U", "Any other excluding 80CCD(2) [Employer's cont. to NPS]", "Deduction under section 80CCD(1B)"}
                Else
                    DgvChapterVIAOthers.Columns(3).DataSource = {"Deduction under section 80CCF", "Deduction under section 80CCG", "Deduction under section 80D", "Deduction under section 80DD", "Deduction under section 80DDB", "Deduction under section 80E", "Deduction under section 80EE", "Deduction under section 80G", "Deduction under section 80GG", "Deduction under section 80GGA", "Deduction under section 80GGC", "Deduction under section 80TTA", "Deduction under section 80U", "Any other excluding 80CCD(2) [Employer's cont. to NPS]", "Deduction under section 80CCD(1B)"}
                End If
            Else
                If gCurrentFinyear >= 2019 Then
                    DgvChapterVIAOthers.Columns(3).DataSource = {"Deduction under section 80CCF", "Deduction under section 80CCG", "Deduction under section 80D", "Deduction under section 80DD", "Deduction under section 80DDB", "Deduction under section 80E", "Deduction under section 80EE", "Deduction under section 80EEA", "Deduction under section 80EEB", "Deduction under section 80G", "Deduction under section 80GG", "Deduction under section 80GGA", "Deduction under section 80GGC", "Deduction under section 80TTB", "Deduction under section 80U", "Any other excluding 80CCD(2) [Employer's cont. to NPS]", "Deduction under section 80CCD(1B)"}
                Else
                    DgvChapterVIAOthers.Columns(3).DataSource = {"Deduction under section 80CCF", "Deduction under section 80CCG", "Deduction under section 80D", "Deduction under section 80DD", "Deduction under section 80DDB", "Deduction under section 80E", "Deduction under section 80EE", "Deduction under section 80G", "Deduction under section 80GG", "Deduction under section 80GGA", "Deduction under section 80GGC", "Deduction under section 80TTB", "Deduction under section 80U", "Any other excluding 80CCD(2) [Employer's cont. to NPS]", "Deduction under section 80CCD(1B)"}
                End If
            End If

            ' Checks only when fetchingdata is False. Exactly one branch can run, so intChek ends
            ' at 0 or 1. It counts SalaryDeductionOthers rows with a positive GrossAmt under the
            ' section the category rules out: 80TTB for G, W or resident VS/S, and 80TTA for VS/S
            ' whose residency is "N" or blank.
            Dim intChek As Integer = 0
            If fetchingdata = False Then
                If (CategorySelected = "G" Or CategorySelected = "W") And RPTDEDSECT = "80TTA" Then
                    If SalaryObject.DSSalary.Tables("SalaryDeductionOthers").Select("Description='Deduction under section 80TTB' AND GrossAmt>0").Length > 0 Then intChek = intChek + 1
                ElseIf (CategorySelected = "VS" Or CategorySelected = "S") And IsDeducteeResident1 = "Y" Then
                    If SalaryObject.DSSalary.Tables("SalaryDeductionOthers").Select("Description='Deduction under section 80TTB' AND GrossAmt>0").Length > 0 Then intChek = intChek + 1
                ElseIf (CategorySelected = "VS" Or CategorySelected = "S") And (IsDeducteeResident1 = "N" Or IsDeducteeResident1 = "") Then
                    If SalaryObject.DSSalary.Tables("SalaryDeductionOthers").Select("Description='Deduction under section 80TTA' AND GrossAmt>0").Length > 0 Then intChek = intChek + 1

                End If
                If intChek > 0 Then
                    ShowMessage("Please check the amount of deduction u/s 80TTA/80TTB", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Order matters: the field lock and colour are set first, then totals are reset. The
    ''' new-regime calculation reruns only when regime115BAC is True and the year is 2020 or later.
    ''' </summary>
    Private Sub ChkStandarddeduction_CheckStateChanged(sender As Object, e As EventArgs) Handles ChkStandarddeduction.CheckStateChanged

        SetBackColorField()
        TaxCalReset()
        If SalaryObject.regime115BAC = True And gCurrentFinyear >= 2020 Then
            TaxCalNewRegime2020()
        End If

    End Sub

    ''' <summary>
    ''' A checked box makes TxtFld337A read-only with a light grey-blue background (RGB 221, 229,
    ''' 235); unchecked restores white and editing.
    ''' </summary>
    Private Sub SetBackColorField()

        If ChkStandarddeduction.Checked = True Then
            TxtFld337A.ReadOnly = True
            Dim c As New Color
            c = Color.FromArgb(CType(221, Byte), CType(229, Byte), CType(235, Byte))
            TxtFld337A.BackColor = c
        Else
            TxtFld337A.BackColor = Color.White
            TxtFld337A.ReadOnly = False
        End If
    End Sub

    Private Sub FrmPensionDetails2021_Shown(sender As Object, e As EventArgs) Handles Me.Shown

    End Sub

    ''' <summary>
    ''' Clears the stored deductee id and saves settings before opening the master form. Disposing
    ''' the default instance makes the next access create a fresh FrmDeducteeMaster, which is then
    ''' shown modally over this form.
    ''' </summary>
    Private Sub CommandBarButtonCreateEmpMaster_Click(sender As Object, e As EventArgs) Handles CommandBarButtonCreateEmpMaster.Click
        My.Settings.G_DeducteeID = ""
        My.Settings.Save()
        FrmDeducteeMaster.Dispose()
        FrmDeducteeMaster.ShowInTaskbar = False
        FrmDeducteeMaster.FromTrans = False
        FrmDeducteeMaster.ShowDialog(Me)
    End Sub
    ''' <summary>
    ''' Shows the wrapped Tag text for 4000 ms, but only while StopshowingTooltip is True.
    ''' </summary>
    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        If StopshowingTooltip = True Then
            tl.Show(SetWidth(Convert.ToString(PictureBox1.Tag)), PictureBox1, 4000)
        End If
    End Sub

    Private Sub PictureBox1_MouseHover(sender As Object, e As EventArgs) Handles PictureBox1.MouseHover
        If StopshowingTooltip = True Then
            tl.Show(SetWidth(Convert.ToString(PictureBox1.Tag)), PictureBox1, 4000)
        End If
    End Sub
    ''' <summary>
    ''' Text of 80 characters or fewer comes back unchanged. Longer text is rebuilt word by word,
    ''' with each word followed by a space. A line break goes in after the word that pushes the
    ''' current line past 80, so lines can exceed 80 and a word longer than 80 stays whole. Example:
    ''' twenty 5-letter words pass 80 at the 14th word (84 characters), leaving a last line of six
    ''' words (36 characters).
    ''' </summary>
    Public Function SetWidth(strtext As String) As String
        Dim NewString As String = ""
        Dim Line As String = ""
        If strtext.Length > 80 Then
            Dim words As String() = strtext.Split(Convert.ToChar(" "))
            For Each word As String In words
                Line = Line + word + " "
                If Line.Length > 80 Then
                    NewString = NewString + Line + Environment.NewLine
                    Line = ""
                End If
            Next
            NewString = NewString + Line
        Else
            NewString = strtext
        End If
        strtext = NewString
        Return strtext
    End Function

End Class

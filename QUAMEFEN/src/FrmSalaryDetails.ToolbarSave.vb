' Normalises amounts typed into the DgvChapterVIA80C grid and saves the salary record from the
' toolbar. Saving first checks the deductee name, the open sub-panels and the tax totals. It then
' fills blank key columns in the allowance and Chapter VIA grids and hands off to
' SalaryObject.Savesalary. Option Compare Text makes string comparisons here case-insensitive, so
' the column-name Select Case matches regardless of case.
Option Compare Text

Imports DataAccessLayer
Imports GenricClass
Imports System.Windows.Forms
Imports Telerik.WinControls.UI
Partial Public Class FrmSalaryDetails
    Inherits Telerik.WinControls.UI.RadForm


    ''' <summary>
    ''' Runs when an 80C grid cell is left. Text columns are ignored. An amount in column 5 is
    ''' copied to columns 6 and 7, and an amount in column 6 is copied to column 7. All three are
    ''' then rounded, with DBNull treated as 0.
    ''' </summary>
    Private Sub txtBox80Cdetails_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim currentCol As String
        currentCol = DgvChapterVIA80C.Columns(DgvChapterVIA80C.CurrentCell.ColumnIndex).Name

        Select Case currentCol
            Case "AllDesc", "Description"
                Exit Sub
            Case "Section"
                Exit Sub
        End Select

        ' Copying comes before rounding, so the copied values are rounded too. For example,
        ' 1234.567 entered in column 5 ends up as 1234.57 in columns 5, 6 and 7.
        If DgvChapterVIA80C.CurrentCell.ColumnIndex = 5 Then
            DgvChapterVIA80C.CurrentRow.Cells(6).Value = DgvChapterVIA80C.CurrentRow.Cells(5).Value
            DgvChapterVIA80C.CurrentRow.Cells(7).Value = DgvChapterVIA80C.CurrentRow.Cells(5).Value
        ElseIf DgvChapterVIA80C.CurrentCell.ColumnIndex = 6 Then
            DgvChapterVIA80C.CurrentRow.Cells(7).Value = DgvChapterVIA80C.CurrentRow.Cells(6).Value
        End If
        ' With the flag set, amounts round to whole numbers. Math.Round rounds halves to even, so
        ' 1234.5 becomes 1234 and 1235.5 becomes 1236.
        If roundoffsalflag = True Then
            DgvChapterVIA80C.CurrentRow.Cells(5).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(5).Value)), 0)
            DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(6).Value)), 0)
            DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(7).Value)), 0)
        Else
            DgvChapterVIA80C.CurrentRow.Cells(5).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(5).Value)), 2)
            DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(6).Value)), 2)
            DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(7).Value)), 2)
        End If
    End Sub

    ''' <summary>
    ''' Save button handler. Each failed check shows a message and returns before any grid value or
    ''' database row is touched.
    ''' </summary>
    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        Try

            If Len(Trim(txtName.Text)) = 0 Then
                ShowMessage("Please select a deductee first.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If

            ' A visible panel means its ChapterVIA or allowance edits have not been confirmed yet,
            ' so the salary is not saved until they are.
            If PnlChapVIA80C.Visible = True Or PnlChapterVIAOthers.Visible = True Or PnlAllowances.Visible = True Then
                ShowMessage("First save the ChapterVIA and Allowances detail to Save the salary Details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            ' Val reads only the leading number and gives 0 for blank text. "12,000" therefore
            ' compares as 12, and a blank total with a blank surcharge (0 <= 0) blocks the save.
            If Val(TxtFld11.Text) <= Val(TxtSurcharge.Text) Then
                ShowMessage("Surchage must be less then Total Taxable Income", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            If Val(TxtFld11.Text) <= Val(TxtEcess.Text) + Val(TxtSHEC.Text) Then
                ShowMessage("Sum of Education Chess and SHEC must be less then Total Taxable Income", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            If Val(TxtFld11.Text) <= Val(TxtFld15.Text) Then
                ShowMessage("Net Income tax Payable Amount must be less then Total Taxable Income", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            ' Only blank keys are filled; existing ones are kept. Convert.ToString turns Nothing
            ' and DBNull into "", so both count as blank.
            Dim inti As Integer
            For inti = 0 To DGVAllowances.RowCount - 1
                If Convert.ToString(DGVAllowances.Rows(inti).Cells("Orgid").Value) = "" Then
                    DGVAllowances.Rows(inti).Cells("Orgid").Value = Orgid
                End If
                If Convert.ToString(DGVAllowances.Rows(inti).Cells("Salaryid").Value) = "" Then
                    DGVAllowances.Rows(inti).Cells("Salaryid").Value = SalaryObject.Salaryid
                End If
                If Convert.ToString(DGVAllowances.Rows(inti).Cells("Rowid").Value) = "" Then
                    ' Each new row gets its own fresh GUID, while rows that already have a Rowid
                    ' keep it.
                    DGVAllowances.Rows(inti).Cells("Rowid").Value = System.Guid.NewGuid().ToString()
                End If
                If Convert.ToString(DGVAllowances.Rows(inti).Cells("FinYear").Value) = "" Then
                    DGVAllowances.Rows(inti).Cells("FinYear").Value = finy
                End If
            Next

            For inti = 0 To DgvChapterVIA80C.RowCount - 1
                If Convert.ToString(DgvChapterVIA80C.Rows(inti).Cells("ColumnOrgID80C").Value) = "" Then
                    DgvChapterVIA80C.Rows(inti).Cells("ColumnOrgID80C").Value = Orgid
                End If
                If Convert.ToString(DgvChapterVIA80C.Rows(inti).Cells("ColumnSalaryid80C").Value) = "" Then
                    DgvChapterVIA80C.Rows(inti).Cells("ColumnSalaryid80C").Value = SalaryObject.Salaryid
                End If
                If Convert.ToString(DgvChapterVIA80C.Rows(inti).Cells("ColumnRowid80C").Value) = "" Then
                    DgvChapterVIA80C.Rows(inti).Cells("ColumnRowid80C").Value = System.Guid.NewGuid().ToString()
                End If
            Next


            For inti = 0 To DgvChapterVIAOthers.RowCount - 1
                If Convert.ToString(DgvChapterVIAOthers.Rows(inti).Cells("ColumnOrgIDOther").Value) = "" Then
                    DgvChapterVIAOthers.Rows(inti).Cells("ColumnOrgIDOther").Value = Orgid
                End If
                If Convert.ToString(DgvChapterVIAOthers.Rows(inti).Cells("ColumnSalaryidOther").Value) = "" Then
                    DgvChapterVIAOthers.Rows(inti).Cells("ColumnSalaryidOther").Value = SalaryObject.Salaryid
                End If
                If Convert.ToString(DgvChapterVIAOthers.Rows(inti).Cells("ColumnRowidOther").Value) = "" Then
                    DgvChapterVIAOthers.Rows(inti).Cells("ColumnRowidOther").Value = System.Guid.NewGuid().ToString()
                End If
                If Convert.ToString(DgvChapterVIAOthers.Rows(inti).Cells("ColumnSectionOther").Value) = "" Then
                    ' Rows without a section are stored under "Others".
                    DgvChapterVIAOthers.Rows(inti).Cells("ColumnSectionOther").Value = "Others"
                End If
            Next

            ' Single quotes in the salary id are doubled so they stay inside the SQL string
            ' literal.
            Dim Query = ClsDLDataManager.GetScalarValue("select * from EmployeesalaryDetails where salaryid='" & Replace(SalaryObject.Salaryid, "'", "''") & "'")

            ' Because of Or, any non-Nothing result is enough to take this branch. RowNo becomes
            ' the table-wide maximum plus one, so a maximum of 41 gives 42, and an empty maximum
            ' counts as 0, giving 1.
            If ((Not (IsNothing(Query))) Or Len(Query) > 0) Then
                Dim RowNoCount = ClsDLDataManager.GetScalarValue("SELECT max(EmployeesalaryDetails.RowNo)FROM EmployeesalaryDetails")
                RowNoCount = CInt(IIf(Len(RowNoCount) < 1, 0, RowNoCount)) + 1
                SalaryObject.RowNo = RowNoCount
            Else

            End If

            ' The form closes only when Savesalary reports success; otherwise it stays open with
            ' its data.
            If SalaryObject.Savesalary(Orgid, My.Settings.gCurrentUserID) Then
                Me.Close()
            End If


            ' Runs whether or not the save succeeded, after any Close call.
            frmOtherSectionCalculation.NewEditCheck = 2

        Catch ex As Exception
            ' Any exception raised above, including from the database calls, is shown as a message
            ' and the form stays open.
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Closes the form without saving or validating anything.
    ''' </summary>
    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        Me.Close()

    End Sub

End Class

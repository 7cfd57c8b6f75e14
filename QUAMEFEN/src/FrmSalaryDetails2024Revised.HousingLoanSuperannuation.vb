' Drives two pop-up entry panels on the salary form: housing-loan lenders and superannuation fund
' entries, each grid bound to a table in ObjSalaryRevised.DSSalary. A button shows its panel just
' below itself, hides the allowance and Chapter VI-A panels, binds the grid and sets its headers.
' Closing by label or save button hides the panel again, and for lenders it first checks each PAN.
' Both grids stamp a GUID into Rowid as rows are edited or added. Their cell editors set the
' shared dgvedit field to the grid's name and route keypresses to txtBoxSalarydetails_KeyPress.
' Option Compare Text makes the string comparisons here case-insensitive.
Option Compare Text
Imports System.ComponentModel
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports System.Windows.Forms
Partial Public Class FrmSalaryDetails2024Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Opens the lender panel directly under the button, 500 by 200, flush left. The grid is
    ''' rebound to the lender table on every click, so edits live in the DataTable rather than in
    ''' the grid.
    ''' </summary>
    Private Sub btnHousingLoan_Click(sender As Object, e As EventArgs) Handles btnHousingLoan.Click
        Try
            PnlChapterVIAOthers.Visible = False
            PnlAllowances.Visible = False
            PanelHousingLoan.Visible = True
            PanelHousingLoan.Top = btnHousingLoan.Top + btnHousingLoan.Height
            PanelHousingLoan.Size = New Size(500, 200)
            PanelHousingLoan.Left = 0

            ' With column generation off, only the grid's existing columns show, and the names
            ' used below must already exist. Any failure in this setup lands in the catch, which
            ' shows a fixed message rather than the exception text.
            DgvLender.AutoGenerateColumns = False

            DgvLender.DataSource = ObjSalaryRevised.DSSalary.Tables("EmployeeHousePropertyLenderPAN")
            DgvLender.Columns("Orgid").IsVisible = False
            DgvLender.Columns("Salaryid").IsVisible = False
            DgvLender.Columns("Rowid").IsVisible = False
            DgvLender.Columns("FinYear").IsVisible = False
            ' Ties the hidden key columns to the table fields so Orgid, SalaryId and RowID travel
            ' with each lender row even though the user never sees them.
            DgvLender.Columns("Orgid").FieldName = "Orgid"
            DgvLender.Columns("Salaryid").FieldName = "SalaryId"
            DgvLender.Columns("Rowid").FieldName = "RowID"
            DgvLender.Columns("LenderName").HeaderText = "Name of Lender"
            DgvLender.Columns("LenderName").Width = 350
            DgvLender.Columns("LenderPAN").HeaderText = "PAN Number"
            DgvLender.Columns("LenderPAN").Width = 120
            PanelHousingLoan.BringToFront()
            DgvLender.Select()
            DgvLender.Focus()
        Catch ex As Exception
            ShowMessage("Error in Load Housing Loan Details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' Closes the lender panel but re-opens it at the first row whose PAN fails the format check.
    ''' Earlier rows count as accepted, and later rows are not looked at.
    ''' </summary>
    Private Sub RadLabel6_Click(sender As Object, e As EventArgs) Handles RadLabel6.Click
        Try
            PanelHousingLoan.Visible = False
            For i = 0 To DgvLender.RowCount - 1
                Dim Lenderpancheck As New GenricClass.PAN
                ' The PAN is read by position (cell 5), so reordering the grid's columns changes
                ' which value is checked. A blank or all-space PAN passes, because Trim gives ""
                ' and the IIf yields True. A cell holding Nothing throws on ToString, and the
                ' catch shows the exception text while the panel stays hidden.
                If Lenderpancheck.LenderPanformatcheck(DgvLender.Rows(i).Cells(5).Value.ToString) = True Or Convert.ToBoolean(IIf(Trim(DgvLender.Rows(i).Cells(5).Value.ToString) = "", True, False)) = True Then
                Else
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
    ''' Runs the same PAN check as closing by label. Nothing is written here, since the grid is
    ''' bound and its rows are already in the DataTable.
    ''' </summary>
    Private Sub btnLenderSave_Click(sender As Object, e As EventArgs) Handles btnLenderSave.Click
        Try
            PanelHousingLoan.Visible = False
            For i = 0 To DgvLender.RowCount - 1
                Dim Lenderpancheck As New GenricClass.PAN
                If Lenderpancheck.LenderPanformatcheck(DgvLender.Rows(i).Cells(5).Value.ToString) = True Or Convert.ToBoolean(IIf(Trim(DgvLender.Rows(i).Cells(5).Value.ToString) = "", True, False)) = True Then
                Else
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
    ''' Prepares each text cell editor of the lender grid and marks this grid as the one being
    ''' edited through dgvedit.
    ''' </summary>
    Private Sub DgvLender_CellEditorInitialized(sender As Object, e As GridViewCellEventArgs) Handles DgvLender.CellEditorInitialized
        dgvedit = "DgvLender"
        If e.ActiveEditor IsNot Nothing Then
            If TypeOf e.Column Is GridViewTextBoxColumn Then
                Dim editor As RadTextBoxEditor = CType(e.ActiveEditor, RadTextBoxEditor)
                Dim editorElement As RadTextBoxEditorElement = TryCast(editor.EditorElement, RadTextBoxEditorElement)

                ' Caps PAN entry at 10 characters. A ten-character PAN fits exactly, and an
                ' eleventh keystroke is refused.
                If e.ColumnIndex = DgvLender.Columns("LenderPAN").Index Then
                    editor.MaxLength = 10
                End If

                ' Removing before adding keeps exactly one KeyPress subscription, even when the
                ' same editor element is reused for many cells.
                RemoveHandler editorElement.KeyPress, AddressOf txtBoxSalarydetails_KeyPress

                ' The new-row line is not reachable through Rows(e.RowIndex), so its value is read
                ' from TableAddNewRow instead. Either way the editor starts with the cell's
                ' current text.
                If DgvLender.MasterView.TableAddNewRow.IsCurrent = True Then
                    If DgvLender.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value IsNot Nothing Then
                        editorElement.Text = DgvLender.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString
                    End If
                Else
                    If Me.DgvLender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value IsNot Nothing Then
                        editorElement.Text = Me.DgvLender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString
                    End If
                End If
                AddHandler editorElement.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
            End If
        End If
    End Sub
    ' Names this grid for txtBoxSalarydetails_KeyPress and hooks it to the cell editor, as DgvLender's does.
    Private Sub DgvSuperannuation_CellEditorInitialized(sender As Object, e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvSuperannuation.CellEditorInitialized
        dgvedit = "DgvSuperannuation"
        If e.ActiveEditor IsNot Nothing AndAlso TypeOf e.Column Is Telerik.WinControls.UI.GridViewTextBoxColumn Then
            Dim editorElement As Telerik.WinControls.UI.RadTextBoxEditorElement = TryCast(DirectCast(e.ActiveEditor, Telerik.WinControls.UI.RadTextBoxEditor).EditorElement, Telerik.WinControls.UI.RadTextBoxEditorElement)
            RemoveHandler editorElement.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
            AddHandler editorElement.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
        End If
    End Sub

    ''' <summary>
    ''' Gives the edited row a Rowid only when it is empty, so an existing identifier is never
    ''' replaced by an edit. Convert.ToString turns Nothing and DBNull into "", so both count as
    ''' empty.
    ''' </summary>
    Private Sub DgvLender_CellEndEdit(sender As Object, e As GridViewCellEventArgs) Handles DgvLender.CellEndEdit
        If DgvLender.MasterView.TableAddNewRow.IsCurrent = True Then
            If Convert.ToString(DgvLender.MasterView.TableAddNewRow.Cells("Rowid").Value) = "" Then
                DgvLender.MasterView.TableAddNewRow.Cells("Rowid").Value = Guid.NewGuid.ToString()
            End If
        Else
            If Convert.ToString(DgvLender.Rows(e.RowIndex).Cells("Rowid").Value) = "" Then
                DgvLender.Rows(e.RowIndex).Cells("Rowid").Value = Guid.NewGuid.ToString()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Blocks paste by Ctrl+V and by Shift+Insert. And binds tighter than Or, so each pair is
    ''' tested on its own.
    ''' </summary>
    Private Sub DgvLender_KeyDown(sender As Object, e As KeyEventArgs) Handles DgvLender.KeyDown
        If e.Control And (e.KeyCode = Keys.V) Or e.Shift And e.KeyCode = Keys.Insert Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Writes a fresh GUID into the committed row, replacing any Rowid that CellEndEdit put on the
    ''' new-row line while it was being typed.
    ''' </summary>
    Private Sub DgvLender_UserAddedRow(sender As Object, e As GridViewRowEventArgs) Handles DgvLender.UserAddedRow
        If DgvLender.Rows.Count < 1 Then
            Return
        End If
        DgvLender.Rows(e.Row.Index).Cells("Rowid").Value = Guid.NewGuid.ToString()
    End Sub
    ''' <summary>
    ''' Refuses the new row only when both name and PAN were never set. Either one filled in is
    ''' enough to add the row.
    ''' </summary>
    Private Sub DgvLender_UserAddingRow(sender As Object, e As GridViewRowCancelEventArgs) Handles DgvLender.UserAddingRow
        Dim mrowinfo As GridViewNewRowInfo = DgvLender.MasterView.TableAddNewRow
        If mrowinfo.Cells("LenderName").Value Is Nothing And mrowinfo.Cells("LenderPAN").Value Is Nothing Then
            e.Cancel = True
        End If
        mrowinfo = Nothing
    End Sub

    ''' <summary>
    ''' Only the displayed text is upper-cased. The bound value keeps the case the user typed, and
    ''' that stored value is what the PAN check reads.
    ''' </summary>
    Private Sub DgvLender_CellFormatting(sender As Object, e As CellFormattingEventArgs) Handles DgvLender.CellFormatting
        If e.CellElement.Value IsNot Nothing Then
            e.CellElement.Value = e.CellElement.Value.ToString.ToUpper
        End If
    End Sub

    ''' <summary>
    ''' Row index -1 is the new-row line. Editing it is refused once more than three rows exist:
    ''' with 3 rows a fourth can still be entered, and with 4 the line is locked.
    ''' </summary>
    Private Sub DgvLender_CellBeginEdit(sender As Object, e As GridViewCellCancelEventArgs) Handles DgvLender.CellBeginEdit
        If DgvLender.Rows.Count > 3 And e.RowIndex = -1 Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Only shows or hides the button. Unchecking does not close a superannuation panel that is
    ''' already open.
    ''' </summary>
    Private Sub chkSuperAnnuationCheck_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles chkSuperAnnuationCheck.ToggleStateChanged
        If chkSuperAnnuationCheck.Checked = True Then
            btnSuperAnnuation.Visible = True
        Else
            btnSuperAnnuation.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Same flow as the housing-loan button, but the panel is 820 wide and the grid is bound to the
    ''' superannuation table.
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
            DgvSuperannuation.DataSource = ObjSalaryRevised.DSSalary.Tables("EmployeeSuperAnnuationAdditional")

            DgvSuperannuation.Columns("Orgid").IsVisible = False
            DgvSuperannuation.Columns("Salaryid").IsVisible = False
            DgvSuperannuation.Columns("Rowid").IsVisible = False
            DgvSuperannuation.Columns("FinYear").IsVisible = False
            ' WhetherContributionsPaid is bound but hidden, so its value is kept without being
            ' shown in the grid.
            DgvSuperannuation.Columns("WhetherContributionsPaid").IsVisible = False
            DgvSuperannuation.Columns("Orgid").FieldName = "Orgid"
            DgvSuperannuation.Columns("Salaryid").FieldName = "SalaryId"
            DgvSuperannuation.Columns("Rowid").FieldName = "RowID"
            DgvSuperannuation.Columns("WhetherContributionsPaid").FieldName = "WhetherContributionsPaid"
            DgvSuperannuation.Columns("NameSuperannuationFund").HeaderText = "Name of superannuation fund"
            DgvSuperannuation.Columns("NameSuperannuationFund").Width = 250
            DgvSuperannuation.Columns("Datefrom").HeaderText = "Date from which the employee has contributed to the superannuation fund"
            DgvSuperannuation.Columns("Datefrom").Width = 200

            ' Dates show as day/month/year, e.g. 5 March 2021 appears as 05/03/2021.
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
    ''' Only hides the panel. Superannuation rows get no validation on close.
    ''' </summary>
    Private Sub RadLabel2_Click(sender As Object, e As EventArgs) Handles RadLabel2.Click
        Try
            PanelSuperAnnuation.Visible = False
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Same as closing by label. The rows are already in the bound table, so hiding is all that is
    ''' done.
    ''' </summary>
    Private Sub btnSuperannuationSave_Click(sender As Object, e As EventArgs) Handles btnSuperannuationSave.Click
        Try
            PanelSuperAnnuation.Visible = False
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' With one row present, the new-row line no longer accepts edits, so users can add a single
    ''' superannuation entry.
    ''' </summary>
    Private Sub DgvSuperannuation_CellBeginEdit(sender As Object, e As GridViewCellCancelEventArgs) Handles DgvSuperannuation.CellBeginEdit
        If DgvSuperannuation.Rows.Count > 0 And e.RowIndex = -1 Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the lender grid: fills Rowid only when empty, reading the new-row line through
    ''' TableAddNewRow.
    ''' </summary>
    Private Sub DgvSuperannuation_CellEndEdit(sender As Object, e As GridViewCellEventArgs) Handles DgvSuperannuation.CellEndEdit
        If DgvSuperannuation.MasterView.TableAddNewRow.IsCurrent = True Then
            If Convert.ToString(DgvSuperannuation.MasterView.TableAddNewRow.Cells("Rowid").Value) = "" Then
                DgvSuperannuation.MasterView.TableAddNewRow.Cells("Rowid").Value = Guid.NewGuid.ToString()
            End If
        Else
            If Convert.ToString(DgvSuperannuation.Rows(e.RowIndex).Cells("Rowid").Value) = "" Then
                DgvSuperannuation.Rows(e.RowIndex).Cells("Rowid").Value = Guid.NewGuid.ToString()
            End If
        End If
    End Sub
    ''' <summary>
    ''' As with lenders, the committed row gets a new GUID that replaces any Rowid set during
    ''' editing.
    ''' </summary>
    Private Sub DgvSuperannuation_UserAddedRow(sender As Object, e As GridViewRowEventArgs) Handles DgvSuperannuation.UserAddedRow
        If DgvSuperannuation.Rows.Count < 1 Then
            Return
        End If
        DgvSuperannuation.Rows(e.Row.Index).Cells("Rowid").Value = Guid.NewGuid.ToString()
    End Sub
    ''' <summary>
    ''' Sets no e.Cancel, so unlike the lender grid, a superannuation row is added even when all its
    ''' cells are empty.
    ''' </summary>
    Private Sub DgvSuperannuation_UserAddingRow(sender As Object, e As GridViewRowCancelEventArgs) Handles DgvSuperannuation.UserAddingRow
        Dim mrowinfo As GridViewNewRowInfo = DgvSuperannuation.MasterView.TableAddNewRow
        mrowinfo = Nothing
    End Sub

End Class

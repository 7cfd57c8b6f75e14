' Manages the housing loan lender grid, the landlord grid's add-row checks and the superannuation
' fund grid on the salary details form. Each section works the same way: a checkbox shows a
' button, the button opens a panel whose grid is bound to a form-level DataTable (DtLender or
' DTSuperAnn) and lays out its columns, and a label or save button hides the panel again. While a
' user edits, the grids hang a shared KeyPress handler on each text editor and set the form field
' dgvedit to say which grid is active. Every row gets a GUID in its Rowid cell. Lender rows must
' pass a PAN format check before that panel can close. Option Compare Text makes string
' comparisons in this file case-insensitive.
Option Compare Text

Imports Telerik.WinControls.UI
Imports DataAccessLayer
Imports System.Windows.Forms
Imports Telerik.WinControls
Imports Telerik.WinControls.Themes
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.Primitives
Imports System.Math
Imports GenricClass

Partial Public Class FrmSalaryDetails2026Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' The new row is refused only when both the name and the PAN cell are Nothing, so a row with
    ''' either cell filled is added. Plain And evaluates both tests.
    ''' </summary>
    Private Sub DgvLandLord_UserAddingRow(sender As Object, e As GridViewRowCancelEventArgs) Handles DgvLandLord.UserAddingRow
        Dim f As GridViewNewRowInfo = DgvLandLord.MasterView.TableAddNewRow
        If (f.Cells("LandLordName").Value Is Nothing And
              f.Cells("LandLordPAN").Value Is Nothing) Then
            e.Cancel = True
        End If
        ' This clears only the local reference. The grid's new row is not touched.
        f = Nothing

    End Sub
    Private Sub DgvLandLord_CellBeginEdit(sender As Object, e As GridViewCellCancelEventArgs) Handles DgvLandLord.CellBeginEdit
        ' The add-new row is reported with RowIndex -1, and editing it is cancelled once the grid
        ' holds more than 3 rows. With 3 rows a fourth can still be typed in, but with 4 rows the
        ' new row no longer accepts input.
        If DgvLandLord.Rows.Count > 3 And e.RowIndex = -1 Then
            e.Cancel = True
            Return
        End If
    End Sub

    ''' <summary>
    ''' The button that opens the lender panel is shown only while the checkbox is checked.
    ''' </summary>
    Private Sub chkHousingLoanCheck_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles chkHousingLoanCheck.ToggleStateChanged
        If chkHousingLoanCheck.Checked Then
            btnHousingLoan.Visible = True
        Else
            btnHousingLoan.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' The other two panels are hidden first, so this panel is the only one on show, and it is
    ''' placed directly under the button. Columns are looked up by name, so a missing name throws,
    ''' and the Catch then shows the generic load message.
    ''' </summary>
    Private Sub btnHousingLoan_Click(sender As Object, e As EventArgs) Handles btnHousingLoan.Click
        Try
            PnlChapterVIAOthers.Visible = False
            PnlAllowances.Visible = False
            PanelHousingLoan.Visible = True
            PanelHousingLoan.Top = btnHousingLoan.Top + btnHousingLoan.Height
            PanelHousingLoan.Size = New System.Drawing.Size(500, 200)
            PanelHousingLoan.Left = 0
            DgvLender.AutoGenerateColumns = False
            ' The grid edits the loaded DataTable in place, so changes are already in DtLender
            ' when the panel closes.
            DgvLender.DataSource = DtLender
            DgvLender.Columns("Orgid").IsVisible = False
            DgvLender.Columns("Salaryid").IsVisible = False
            DgvLender.Columns("Rowid").IsVisible = False
            DgvLender.Columns("FinYear").IsVisible = False
            ' FieldName ties each predefined column to the DataTable column with that spelling,
            ' since the grid does not generate columns itself.
            DgvLender.Columns("Orgid").FieldName = "Orgid"
            DgvLender.Columns("Salaryid").FieldName = "SalaryId"
            DgvLender.Columns("Rowid").FieldName = "RowID"
            DgvLender.Columns("LenderName").HeaderText = "Name of Lender"
            DgvLender.Columns("LenderName").Width = 350
            DgvLender.Columns("LenderPAN").HeaderText = "PAN Number"
            DgvLender.Columns("LenderPAN").Width = 120
            PanelHousingLoan.BringToFront()
            ' Select and Focus send the next keystrokes straight into the grid.
            DgvLender.Select()
            DgvLender.Focus()
        Catch ex As Exception
            ShowMessage("Error in Load Housing Loan Details",
            MessageBoxButtons.OK,
            sProdName,
            MessageBoxIcon.Hand,
            MessageBoxDefaultButton.Button1,
            Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' The panel is hidden first and then reopened if a row fails, so it closes only when every row
    ''' passes. The cell at index 5 of each row must pass PAN.LenderPanformatcheck or be blank after
    ''' Trim. For example, a cell holding only spaces is accepted. The first failing row stops the
    ''' loop with a message.
    ''' </summary>
    Private Sub RadLabel6_Click(sender As Object, e As EventArgs) Handles RadLabel6.Click
        Try
            PanelHousingLoan.Visible = False

            For idx As Integer = 0 To DgvLender.RowCount - 1

                Dim blnPan As New PAN
                ' Or does not short-circuit, so the format check runs even on blank cells. A cell
                ' whose Value is Nothing throws on ToString, and the Catch reports that message
                ' with the panel left hidden.
                If Not (blnPan.LenderPanformatcheck(DgvLender.Rows(idx).Cells(5).Value.ToString) Or
            Convert.ToBoolean(IIf(Trim(DgvLender.Rows(idx).Cells(5).Value.ToString) = "", True, False))) Then
                    ShowMessage("Invalid PAN Format",
                 MessageBoxButtons.OK,
                 sProdName,
                 MessageBoxIcon.Hand,
                 MessageBoxDefaultButton.Button1,
                 Nothing)
                    PanelHousingLoan.Visible = True
                    Exit Sub
                End If
            Next
        Catch ex As Exception

            ShowMessage(ex.Message,
                 MessageBoxButtons.OK,
                 sProdName,
                 MessageBoxIcon.Hand,
                 MessageBoxDefaultButton.Button1,
                 Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' Runs the same row-by-row PAN check as the close label, with the same hide-then-reopen order.
    ''' Nothing else is saved here.
    ''' </summary>
    Private Sub btnLenderSave_Click(sender As Object, e As EventArgs) Handles btnLenderSave.Click
        Try
            PanelHousingLoan.Visible = False
            For idx As Integer = 0 To DgvLender.RowCount - 1
                Dim blnPan As New PAN
                If Not (blnPan.LenderPanformatcheck(DgvLender.Rows(idx).Cells(5).Value.ToString) Or Convert.ToBoolean(IIf(Trim(DgvLender.Rows(idx).Cells(5).Value.ToString) = "", True, False))) Then
                    ShowMessage("Invalid PAN Format",
                    MessageBoxButtons.OK,
                    sProdName,
                    MessageBoxIcon.Hand,
                    MessageBoxDefaultButton.Button1,
                    Nothing)
                    PanelHousingLoan.Visible = True
                    Exit Sub
                End If
            Next
        Catch ex As Exception

            ShowMessage(ex.Message,
                 MessageBoxButtons.OK,
                 sProdName,
                 MessageBoxIcon.Hand,
                 MessageBoxDefaultButton.Button1,
                 Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' dgvedit is set before any check so that txtBoxSalarydetails_KeyPress knows the active grid.
    ''' For text columns, the editor is given the cell's current value and the shared key handler.
    ''' </summary>
    Private Sub DgvLender_CellEditorInitialized(sender As Object, e As GridViewCellEventArgs) Handles DgvLender.CellEditorInitialized
        dgvedit = "DgvLender"
        If e.ActiveEditor IsNot Nothing Then
            If TypeOf e.Column Is GridViewTextBoxColumn Then
                ' DirectCast assumes that every text column uses a RadTextBoxEditor. Any other
                ' editor type throws here.
                Dim txtBoxEditor As RadTextBoxEditor = DirectCast(e.ActiveEditor, RadTextBoxEditor)
                Dim textBoxElement As RadTextBoxEditorElement = TryCast(txtBoxEditor.EditorElement, RadTextBoxEditorElement)
                If e.ColumnIndex = DgvLender.Columns("LenderPAN").Index Then
                    ' A PAN cell's editor accepts at most 10 characters, while other lender
                    ' columns keep the editor's default limit.
                    txtBoxEditor.MaxLength = 10
                End If
                ' The handler is removed before it is added, so it stays attached once even when
                ' the grid reuses the same editor element for later cells.
                RemoveHandler DirectCast(textBoxElement, RadItem).KeyPress, AddressOf txtBoxSalarydetails_KeyPress
                ' The add-new row is not part of Rows, so its value has to be read through
                ' TableAddNewRow rather than by RowIndex.
                If DgvLender.MasterView.TableAddNewRow.IsCurrent Then

                    If DgvLender.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value IsNot Nothing Then
                        DirectCast(textBoxElement, RadItem).Text = DgvLender.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString()
                    End If
                Else

                    If DgvLender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value IsNot Nothing Then
                        DirectCast(textBoxElement, RadItem).Text = DgvLender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString()
                    End If

                End If

                AddHandler DirectCast(textBoxElement, RadItem).KeyPress, AddressOf txtBoxSalarydetails_KeyPress

            End If
        End If
    End Sub
    ' Names this grid for txtBoxSalarydetails_KeyPress and hooks it to the cell editor, as DgvLender's does.
    Private Sub DgvSuperannuation_CellEditorInitialized(sender As Object, e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvSuperannuation.CellEditorInitialized
        dgvedit = "DgvSuperannuation"
        If e.ActiveEditor IsNot Nothing AndAlso TypeOf e.Column Is Telerik.WinControls.UI.GridViewTextBoxColumn Then
            Dim editorElement As Telerik.WinControls.UI.RadTextBoxEditorElement = TryCast(DirectCast(e.ActiveEditor, Telerik.WinControls.UI.RadTextBoxEditor).EditorElement, Telerik.WinControls.UI.RadTextBoxEditorElement)
            ' Unlike the lender grid, this one sets no length limit and does not copy the cell
            ' value into the editor.
            RemoveHandler editorElement.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
            AddHandler editorElement.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
        End If
    End Sub
    ''' <summary>
    ''' After each edit, a row whose Rowid is still empty gets a new GUID, so every row carries a
    ''' key before it is committed. Convert.ToString turns Nothing and DBNull into an empty string,
    ''' so both count as empty, and an existing id is kept.
    ''' </summary>
    Private Sub DgvLender_CellEndEdit(sender As Object, e As GridViewCellEventArgs) Handles DgvLender.CellEndEdit
        If DgvLender.MasterView.TableAddNewRow.IsCurrent Then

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
    ''' Ctrl+V and Shift+Insert are marked handled, so the grid does not act on either paste
    ''' shortcut. Comparisons bind tighter than And here, so each pair reads as modifier plus key.
    ''' </summary>
    Private Sub DgvLender_KeyDown(sender As Object, e As KeyEventArgs) Handles DgvLender.KeyDown
        If (e.Control And e.KeyCode = Keys.V) Or (e.Shift And e.KeyCode = Keys.Insert) Then
            e.Handled = True
            Return
        End If
    End Sub
    ''' <summary>
    ''' This writes a fresh GUID into the just-added row even if CellEndEdit already gave it one, so
    ''' the row's id is replaced once more at this point.
    ''' </summary>
    Private Sub DgvLender_UserAddedRow(sender As Object, e As GridViewRowEventArgs) Handles DgvLender.UserAddedRow
        If DgvLender.Rows.Count < 1 Then
            Return
        End If
        DgvLender.Rows(e.Row.Index).Cells("Rowid").Value = Guid.NewGuid.ToString()

    End Sub
    ''' <summary>
    ''' Same rule as the landlord grid: the row is refused only when both lender name and PAN are
    ''' Nothing.
    ''' </summary>
    Private Sub DgvLender_UserAddingRow(sender As Object, e As GridViewRowCancelEventArgs) Handles DgvLender.UserAddingRow
        Dim f As GridViewNewRowInfo = DgvLender.MasterView.TableAddNewRow
        If (f.Cells("LenderName").Value Is Nothing And
            f.Cells("LenderPAN").Value Is Nothing) Then
            e.Cancel = True
        End If
        f = Nothing
    End Sub
    ''' <summary>
    ''' Every non-null cell is shown in upper case, so a PAN typed as lower-case letters appears
    ''' capitalised.
    ''' </summary>
    Private Sub DgvLender_CellFormatting(sender As Object, e As CellFormattingEventArgs) Handles DgvLender.CellFormatting

        If e.CellElement.Value IsNot Nothing Then
            e.CellElement.Value = e.CellElement.Value.ToString.ToUpper()

        End If
    End Sub
    ''' <summary>
    ''' Same limit as the landlord grid: the new row stops taking edits once there are more than 3
    ''' rows.
    ''' </summary>
    Private Sub DgvLender_CellBeginEdit(sender As Object, e As GridViewCellCancelEventArgs) Handles DgvLender.CellBeginEdit
        If DgvLender.Rows.Count > 3 And e.RowIndex = -1 Then
            e.Cancel = True
            Return
        End If
    End Sub

    ''' <summary>
    ''' Shows the superannuation button only while its checkbox is checked.
    ''' </summary>
    Private Sub chkSuperAnnuationCheck_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles chkSuperAnnuationCheck.ToggleStateChanged
        If chkSuperAnnuationCheck.Checked Then
            btnSuperAnnuation.Visible = True
        Else
            btnSuperAnnuation.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Opens the superannuation panel in the same way as the lender panel, but wider to fit its
    ''' extra columns. WhetherContributionsPaid is bound but hidden.
    ''' </summary>
    Private Sub btnSuperAnnuation_Click(sender As Object, e As EventArgs) Handles btnSuperAnnuation.Click
        Try
            PnlChapterVIAOthers.Visible = False
            PnlAllowances.Visible = False
            PanelSuperAnnuation.Visible = True
            PanelSuperAnnuation.Top = btnSuperAnnuation.Top + btnSuperAnnuation.Height
            PanelSuperAnnuation.Size = New System.Drawing.Size(820, 200)
            PanelSuperAnnuation.Left = 0
            DgvSuperannuation.AutoGenerateColumns = False
            DgvSuperannuation.DataSource = DTSuperAnn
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
            ' Both date columns display as day/month/year, for example 05/03/2024 for 5 March.
            DgvSuperannuation.Columns("Datefrom").FormatString = "{0:dd/MM/yyyy}"
            ' WrapText lets the long header captions break over several lines within the set
            ' widths.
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
            ShowMessage("Error in Load superannuation fund Details",
            MessageBoxButtons.OK,
            sProdName,
            MessageBoxIcon.Hand,
            MessageBoxDefaultButton.Button1,
            Nothing)
        End Try
    End Sub


    ''' <summary>
    ''' Closing this panel only hides it. Unlike the lender panel, no row is checked.
    ''' </summary>
    Private Sub RadLabel2_Click(sender As Object, e As EventArgs) Handles RadLabel2.Click
        Try

            PanelSuperAnnuation.Visible = False

        Catch ex As Exception
            ShowMessage(ex.Message,
        MessageBoxButtons.OK,
        sProdName,
        MessageBoxIcon.Hand,
        MessageBoxDefaultButton.Button1,
        Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Save also just hides the panel, because the grid edits DTSuperAnn directly.
    ''' </summary>
    Private Sub btnSuperannuationSave_Click(sender As Object, e As EventArgs) Handles btnSuperannuationSave.Click
        Try

            PanelSuperAnnuation.Visible = False

        Catch ex As Exception
            ShowMessage(ex.Message,
      MessageBoxButtons.OK,
      sProdName,
      MessageBoxIcon.Hand,
      MessageBoxDefaultButton.Button1,
      Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' The threshold here is 0, so once one row exists the add-new row is locked. An empty grid
    ''' accepts its first row, and after that no second row can be typed.
    ''' </summary>
    Private Sub DgvSuperannuation_CellBeginEdit(sender As Object, e As GridViewCellCancelEventArgs) Handles DgvSuperannuation.CellBeginEdit
        If DgvSuperannuation.Rows.Count > 0 And e.RowIndex = -1 Then
            e.Cancel = True
            Return
        End If
    End Sub
    ''' <summary>
    ''' Gives a new GUID to a row whose Rowid is empty after an edit, in the same way as the lender
    ''' grid.
    ''' </summary>
    Private Sub DgvSuperannuation_CellEndEdit(sender As Object, e As GridViewCellEventArgs) Handles DgvSuperannuation.CellEndEdit
        If DgvSuperannuation.MasterView.TableAddNewRow.IsCurrent Then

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
    ''' As with the lender grid, the added row's Rowid is overwritten with a fresh GUID.
    ''' </summary>
    Private Sub DgvSuperannuation_UserAddedRow(sender As Object, e As GridViewRowEventArgs) Handles DgvSuperannuation.UserAddedRow
        If DgvSuperannuation.Rows.Count < 1 Then
            Return
        End If
        DgvSuperannuation.Rows(e.Row.Index).Cells("Rowid").Value = Guid.NewGuid.ToString()
    End Sub
    ''' <summary>
    ''' This handler never sets e.Cancel, so a new superannuation row is committed whatever its
    ''' cells hold, unlike the lender and landlord grids.
    ''' </summary>
    Private Sub DgvSuperannuation_UserAddingRow(sender As Object, e As GridViewRowCancelEventArgs) Handles DgvSuperannuation.UserAddingRow
        Dim f As GridViewNewRowInfo = DgvSuperannuation.MasterView.TableAddNewRow


        f = Nothing

    End Sub

End Class

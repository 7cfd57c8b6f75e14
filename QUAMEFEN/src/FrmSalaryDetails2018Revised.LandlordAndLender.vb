' Manages three pop-up deduction panels on the salary form: landlord details, housing-loan lenders
' and superannuation fund entries, each a Telerik grid inside a panel. A button opens each panel
' just below itself, hides PnlChapterVIAOthers and PnlAllowances, sets up the grid columns and
' focuses the grid. A close label or save button hides the panel again; for the landlord and
' lender grids the panel comes back if a row fails the PAN check. The grid events follow one
' pattern: an editor gets a KeyPress hookup and the form-level field dgvedit is set to the grid's
' name, each row gets a GUID in Rowid, a wholly empty new row is refused, paste keys are
' swallowed, and edits on the add-new row stop once a row limit is reached. Option Compare Text
' makes the string comparisons in this file case-insensitive.
Option Compare Text

Imports Telerik.WinControls.UI

Partial Public Class FrmSalaryDetails2018Revised
    Inherits Telerik.WinControls.UI.RadForm

#Region "Revised 2018 - Deduction"
    ''' <summary>
    ''' Opens the landlord panel at left 0 with a fixed size of 500 by 200. Every column name used
    ''' here must exist in DgvLandLord. A missing name throws, and the Catch then shows a fixed
    ''' message without the exception text.
    ''' </summary>
    Private Sub btnHRADetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHRADetails.Click
        Try
            PnlChapterVIAOthers.Visible = False
            PnlAllowances.Visible = False
            PanelHRA.Visible = True
            ' Puts the panel's top at the button's bottom edge. For example, a button at Top 40
            ' with Height 24 places the panel at 64.
            PanelHRA.Top = btnHRADetails.Top + (btnHRADetails.Height)
            PanelHRA.Size = New Size(500, 200)
            PanelHRA.Left = 0
            ' With AutoGenerateColumns off, only the grid's defined columns appear. The key
            ' columns are hidden but still bound through FieldName; Salaryid and Rowid map to the
            ' data fields SalaryId and RowID.
            DgvLandLord.AutoGenerateColumns = False
            DgvLandLord.Columns.Item("Orgid").IsVisible = False
            DgvLandLord.Columns.Item("Salaryid").IsVisible = False
            DgvLandLord.Columns.Item("Rowid").IsVisible = False
            DgvLandLord.Columns.Item("FinYear").IsVisible = False
            DgvLandLord.Columns.Item("Orgid").FieldName = "Orgid"
            DgvLandLord.Columns.Item("Salaryid").FieldName = "SalaryId"
            DgvLandLord.Columns.Item("Rowid").FieldName = "RowID"
            DgvLandLord.Columns.Item("LandLordName").HeaderText = "Name of LandLord"
            DgvLandLord.Columns.Item("LandLordName").Width = 350
            DgvLandLord.Columns.Item("LandLordPAN").HeaderText = "PAN Number"
            DgvLandLord.Columns.Item("LandLordPAN").Width = 120
            ' BringToFront lets the panel overlay sibling controls. Select followed by Focus sends
            ' keyboard input straight into the grid.
            PanelHRA.BringToFront()
            DgvLandLord.Select()
            DgvLandLord.Focus()
        Catch ex As Exception
            ShowMessage("Error in Load HRA Details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' The close label hides the panel first, then checks the cell at index 5 of each row. A row
    ''' passes when the format check returns True or the trimmed text is empty. The first failing
    ''' row shows the message, makes the panel visible again and ends the loop, so later rows go
    ''' unchecked. Example: values "", "x1" give a pass for row 0 through the empty test; row 1
    ''' fails if the check rejects it, and the panel stays open.
    ''' </summary>
    Private Sub ButtonPnlHRAClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadLabel4.Click
        Try
            PanelHRA.Visible = False
            For i As Integer = 0 To DgvLandLord.RowCount - 1
                Dim objpan As New GenricClass.PAN
                ' Or does not short-circuit, so LandLordPanformatcheck runs even on a blank value.
                ' Only a row that fails both tests equals False and enters the block.
                If ((objpan.LandLordPanformatcheck(DgvLandLord.Rows(i).Cells(5).Value.ToString) Or CBool(IIf(Trim(DgvLandLord.Rows(i).Cells(5).Value.ToString) = "", True, False)))) = False Then
                    ShowMessage("Invalid PAN Format", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                    PanelHRA.Visible = True   'check pan again
                    Exit Sub
                End If
            Next
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' Runs the same per-row PAN rule as the close label. In this method, hiding the panel is the
    ''' only effect when every row passes.
    ''' </summary>
    Private Sub btnLandlordSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLandlordSave.Click
        Try
            PanelHRA.Visible = False
            For i As Integer = 0 To DgvLandLord.RowCount - 1
                Dim objpan As New GenricClass.PAN
                If ((objpan.LandLordPanformatcheck(DgvLandLord.Rows(i).Cells(5).Value.ToString) Or CBool(IIf(Trim(DgvLandLord.Rows(i).Cells(5).Value.ToString) = "", True, False)))) = False Then
                    ShowMessage("Invalid PAN Format", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                    PanelHRA.Visible = True   'check pan again
                    Exit Sub
                End If
            Next
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try

    End Sub
    ''' <summary>
    ''' Sets dgvedit on each editor start, so the field always names the grid edited most recently.
    ''' Only text-box columns are handled, and DirectCast assumes their active editor is a
    ''' RadTextBoxEditor.
    ''' </summary>
    Private Sub DgvLandLord_CellEditorInitialized(sender As Object, e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvLandLord.CellEditorInitialized
        dgvedit = "DgvLandLord"
        If Not e.ActiveEditor Is Nothing Then
            If TypeOf e.Column Is GridViewTextBoxColumn Then
                Dim txtbox As RadTextBoxEditor = DirectCast(e.ActiveEditor, RadTextBoxEditor)
                Dim txtBoxEditor As RadTextBoxEditorElement = TryCast(txtbox.EditorElement, RadTextBoxEditorElement)
                ' Limits the PAN column editor to 10 characters; other text columns keep their
                ' default length.
                If e.ColumnIndex = DgvLandLord.Columns("LandLordPAN").Index Then
                    txtbox.MaxLength = 10
                End If
                ' Removing before adding keeps a single subscription to
                ' txtBoxSalarydetails_KeyPress when the same editor element is initialised again.
                ' Removing a handler that is not attached does nothing.
                RemoveHandler txtBoxEditor.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
                ' Loads the cell's current value into the editor. The add-new row is read through
                ' TableAddNewRow because it is not part of Rows; other rows use e.RowIndex. A
                ' Nothing value leaves the editor text unchanged.
                If DgvLandLord.MasterView.TableAddNewRow.IsCurrent Then
                    If Not DgvLandLord.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value Is Nothing Then
                        txtBoxEditor.Text = DgvLandLord.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString
                    End If
                Else
                    If Not DgvLandLord.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Is Nothing Then
                        txtBoxEditor.Text = DgvLandLord.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString
                    End If
                End If
                AddHandler txtBoxEditor.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
            End If
        End If
    End Sub
    ''' <summary>
    ''' After every edit, makes sure the row has a Rowid. Convert.ToString turns both Nothing and
    ''' DBNull into "", so either case gets a new GUID string. An existing Rowid is kept, so a row's
    ''' id stays stable across later edits.
    ''' </summary>
    Private Sub DgvLandLord_CellEndEdit(sender As Object, e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvLandLord.CellEndEdit
        If DgvLandLord.MasterView.TableAddNewRow.IsCurrent Then
            If Convert.ToString(DgvLandLord.MasterView.TableAddNewRow.Cells("Rowid").Value) = "" Then
                'If add new row due to prev cancel, then insert new guid again
                DgvLandLord.MasterView.TableAddNewRow.Cells("Rowid").Value = Guid.NewGuid.ToString()
            End If
        Else
            If Convert.ToString(DgvLandLord.Rows(e.RowIndex).Cells("Rowid").Value) = "" Then
                'If add new row due to prev cancel, then insert new guid again
                DgvLandLord.Rows(e.RowIndex).Cells("Rowid").Value = Guid.NewGuid.ToString()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Marks Ctrl+V and Shift+Insert as handled when those keys reach the grid's KeyDown.
    ''' </summary>
    Private Sub DgvLandLord_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DgvLandLord.KeyDown
        If (e.Control = True And e.KeyCode = Keys.V) Or (e.Shift = True And e.KeyCode = Keys.Insert) Then
            'Disable paste
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' When a new row is committed, gives it a fresh GUID in Rowid. This replaces any GUID that
    ''' CellEndEdit put on the add-new row. The count guard skips the step when Rows is empty.
    ''' </summary>
    Private Sub DgvLandLord_UserAddedRow(sender As Object, e As Telerik.WinControls.UI.GridViewRowEventArgs) Handles DgvLandLord.UserAddedRow
        If Not DgvLandLord.Rows.Count < 1 Then
            DgvLandLord.Rows(e.Row.Index).Cells("Rowid").Value = Guid.NewGuid.ToString()
        End If
    End Sub
    ''' <summary>
    ''' Refuses the commit only when both the name and the PAN cells are Nothing; either one filled
    ''' lets the row in. A cell holding an empty string instead of Nothing does not trigger the
    ''' cancel.
    ''' </summary>
    Private Sub DgvLandLord_UserAddingRow(sender As Object, e As Telerik.WinControls.UI.GridViewRowCancelEventArgs) Handles DgvLandLord.UserAddingRow
        'While add new row is empty
        With DgvLandLord.MasterView.TableAddNewRow
            If .Cells("LandLordName").Value Is Nothing And _
                .Cells("LandLordPAN").Value Is Nothing Then
                e.Cancel = True
            End If
        End With
    End Sub
    ''' <summary>
    ''' Cancels edits at row index -1, the add-new row position, once the grid has more than 3 rows.
    ''' With 3 rows a fourth can still be typed in; after that the add-new row stays locked until a
    ''' row is removed.
    ''' </summary>
    Private Sub DgvLandLord_CellBeginEdit(sender As Object, e As Telerik.WinControls.UI.GridViewCellCancelEventArgs) Handles DgvLandLord.CellBeginEdit
        If DgvLandLord.Rows.Count > 3 And e.RowIndex = -1 Then
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Shows btnHousingLoan only while the checkbox is checked. Unchecking hides the button but
    ''' leaves PanelHousingLoan and its rows as they are.
    ''' </summary>
    Private Sub chkHousingLoanCheck_ToggleStateChanged(ByVal sender As System.Object, ByVal args As Telerik.WinControls.UI.StateChangedEventArgs) Handles chkHousingLoanCheck.ToggleStateChanged
        If chkHousingLoanCheck.Checked = True Then
            btnHousingLoan.Visible = True
        Else
            btnHousingLoan.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Works the same way as the landlord opener, for DgvLender in PanelHousingLoan. It also hides
    ''' the same two panels and shows its own fixed message on any exception.
    ''' </summary>
    Private Sub btnHousingLoan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHousingLoan.Click
        Try
            PnlChapterVIAOthers.Visible = False
            PnlAllowances.Visible = False
            PanelHousingLoan.Visible = True
            PanelHousingLoan.Top = btnHousingLoan.Top + (btnHousingLoan.Height)
            PanelHousingLoan.Size = New Size(500, 200)
            PanelHousingLoan.Left = 0
            DgvLender.AutoGenerateColumns = False
            DgvLender.Columns.Item("Orgid").IsVisible = False
            DgvLender.Columns.Item("Salaryid").IsVisible = False
            DgvLender.Columns.Item("Rowid").IsVisible = False
            DgvLender.Columns.Item("FinYear").IsVisible = False
            DgvLender.Columns.Item("Orgid").FieldName = "Orgid"
            DgvLender.Columns.Item("Salaryid").FieldName = "SalaryId"
            DgvLender.Columns.Item("Rowid").FieldName = "RowID"
            DgvLender.Columns.Item("LenderName").HeaderText = "Name of Lender"
            DgvLender.Columns.Item("LenderName").Width = 350
            DgvLender.Columns.Item("LenderPAN").HeaderText = "PAN Number"
            DgvLender.Columns.Item("LenderPAN").Width = 120
            PanelHousingLoan.BringToFront()
            DgvLender.Select()
            DgvLender.Focus()
        Catch ex As Exception
            ShowMessage("Error in Load Housing Loan Details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' The close label for the housing-loan panel. It applies the index-5 PAN rule through
    ''' LenderPanformatcheck: a blank or accepted value passes, and the first failure re-shows the
    ''' panel and stops the loop.
    ''' </summary>
    Private Sub RadLabel6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadLabel6.Click
        Try
            PanelHousingLoan.Visible = False

            For i As Integer = 0 To DgvLender.RowCount - 1
                Dim objpan As New GenricClass.PAN
                If ((objpan.LenderPanformatcheck(DgvLender.Rows(i).Cells(5).Value.ToString) Or CBool(IIf(Trim(DgvLender.Rows(i).Cells(5).Value.ToString) = "", True, False)))) = False Then
                    ShowMessage("Invalid PAN Format", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                    PanelHousingLoan.Visible = True   'check pan again
                    Exit Sub
                End If
            Next
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' Uses the same lender PAN rule as the close label. The panel stays hidden only when every row
    ''' passes.
    ''' </summary>
    Private Sub btnLenderSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLenderSave.Click
        Try
            PanelHousingLoan.Visible = False
            For i As Integer = 0 To DgvLender.RowCount - 1
                Dim objpan As New GenricClass.PAN
                If ((objpan.LenderPanformatcheck(DgvLender.Rows(i).Cells(5).Value.ToString) Or CBool(IIf(Trim(DgvLender.Rows(i).Cells(5).Value.ToString) = "", True, False)))) = False Then
                    ShowMessage("Invalid PAN Format", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                    PanelHousingLoan.Visible = True   'check pan again
                    Exit Sub
                End If
            Next
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try

    End Sub
    ''' <summary>
    ''' Sets dgvedit to "DgvLender", caps the LenderPAN editor at 10 characters, copies the cell
    ''' value into the editor and re-attaches the KeyPress handler once. This follows the landlord
    ''' grid's steps.
    ''' </summary>
    Private Sub DgvLender_CellEditorInitialized(sender As Object, e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvLender.CellEditorInitialized
        dgvedit = "DgvLender"
        If Not e.ActiveEditor Is Nothing Then
            If TypeOf e.Column Is GridViewTextBoxColumn Then
                Dim txtbox As RadTextBoxEditor = DirectCast(e.ActiveEditor, RadTextBoxEditor)
                Dim txtBoxEditor As RadTextBoxEditorElement = TryCast(txtbox.EditorElement, RadTextBoxEditorElement)
                If e.ColumnIndex = DgvLender.Columns("LenderPAN").Index Then
                    txtbox.MaxLength = 10
                End If
                RemoveHandler txtBoxEditor.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
                If DgvLender.MasterView.TableAddNewRow.IsCurrent Then
                    If Not DgvLender.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value Is Nothing Then
                        txtBoxEditor.Text = DgvLender.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString
                    End If
                Else
                    If Not DgvLender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Is Nothing Then
                        txtBoxEditor.Text = DgvLender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString
                    End If
                End If
                AddHandler txtBoxEditor.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
            End If
        End If
    End Sub
    ' Names this grid for txtBoxSalarydetails_KeyPress and hooks it to the cell editor, as DgvLender's does.
    Private Sub DgvSuperannuation_CellEditorInitialized(sender As Object, e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvSuperannuation.CellEditorInitialized
        dgvedit = "DgvSuperannuation"
        ' AndAlso short-circuits, so the DirectCast runs only when an editor exists and the column
        ' is a text-box column. Unlike the other two grids, this handler sets no MaxLength and
        ' does not copy the cell value into the editor.
        If e.ActiveEditor IsNot Nothing AndAlso TypeOf e.Column Is Telerik.WinControls.UI.GridViewTextBoxColumn Then
            Dim editorElement As Telerik.WinControls.UI.RadTextBoxEditorElement = TryCast(DirectCast(e.ActiveEditor, Telerik.WinControls.UI.RadTextBoxEditor).EditorElement, Telerik.WinControls.UI.RadTextBoxEditorElement)
            RemoveHandler editorElement.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
            AddHandler editorElement.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
        End If
    End Sub
    ''' <summary>
    ''' Gives the edited lender row, or the add-new row, a GUID in Rowid when it has none; an
    ''' existing id is kept.
    ''' </summary>
    Private Sub DgvLender_CellEndEdit(sender As Object, e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvLender.CellEndEdit
        If DgvLender.MasterView.TableAddNewRow.IsCurrent Then
            If Convert.ToString(DgvLender.MasterView.TableAddNewRow.Cells("Rowid").Value) = "" Then
                'If add new row due to prev cancel, then insert new guid again
                DgvLender.MasterView.TableAddNewRow.Cells("Rowid").Value = Guid.NewGuid.ToString()
            End If
        Else
            If Convert.ToString(DgvLender.Rows(e.RowIndex).Cells("Rowid").Value) = "" Then
                'If add new row due to prev cancel, then insert new guid again
                DgvLender.Rows(e.RowIndex).Cells("Rowid").Value = Guid.NewGuid.ToString()
            End If
        End If
    End Sub
    Private Sub DgvLender_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DgvLender.KeyDown
        If (e.Control = True And e.KeyCode = Keys.V) Or (e.Shift = True And e.KeyCode = Keys.Insert) Then
            'Disable paste
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Gives each committed lender row a new GUID in Rowid, replacing any value it had while it was
    ''' the add-new row.
    ''' </summary>
    Private Sub DgvLender_UserAddedRow(sender As Object, e As Telerik.WinControls.UI.GridViewRowEventArgs) Handles DgvLender.UserAddedRow
        If Not DgvLender.Rows.Count < 1 Then
            DgvLender.Rows(e.Row.Index).Cells("Rowid").Value = Guid.NewGuid.ToString()
        End If

    End Sub
    ''' <summary>
    ''' Refuses a new lender row only when both the LenderName and LenderPAN cells are Nothing.
    ''' </summary>
    Private Sub DgvLender_UserAddingRow(sender As Object, e As Telerik.WinControls.UI.GridViewRowCancelEventArgs) Handles DgvLender.UserAddingRow
        'While add new row is empty
        With DgvLender.MasterView.TableAddNewRow
            If .Cells("LenderName").Value Is Nothing And _
                .Cells("LenderPAN").Value Is Nothing Then
                e.Cancel = True
            End If
        End With

    End Sub
    ''' <summary>
    ''' Upper-cases the displayed value of every non-Nothing cell in the lender grid. The value goes
    ''' through ToString first, so non-text values are shown as upper-cased strings. DgvLandLord has
    ''' no matching handler in this file.
    ''' </summary>
    Private Sub DgvLender_CellFormatting(sender As Object, e As Telerik.WinControls.UI.CellFormattingEventArgs) Handles DgvLender.CellFormatting
        If Not e.CellElement.Value Is Nothing Then
            e.CellElement.Value = e.CellElement.Value.ToString.ToUpper()
        End If
    End Sub
    ''' <summary>
    ''' Uses the same limit as the landlord grid: add-new row edits are cancelled once more than 3
    ''' lender rows exist.
    ''' </summary>
    Private Sub DgvLender_CellBeginEdit(sender As Object, e As Telerik.WinControls.UI.GridViewCellCancelEventArgs) Handles DgvLender.CellBeginEdit
        If DgvLender.Rows.Count > 3 And e.RowIndex = -1 Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Shows btnSuperAnnuation only while the checkbox is checked; the panel and its data are left
    ''' alone.
    ''' </summary>
    Private Sub chkSuperAnnuationCheck_ToggleStateChanged(ByVal sender As System.Object, ByVal args As Telerik.WinControls.UI.StateChangedEventArgs) Handles chkSuperAnnuationCheck.ToggleStateChanged
        If chkSuperAnnuationCheck.Checked = True Then
            btnSuperAnnuation.Visible = True
        Else
            btnSuperAnnuation.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Opens the superannuation panel, at 820 wide because it holds more columns. It rebinds
    ''' DataSource on every click to the EmployeeSuperAnnuationAdditional table of
    ''' ObjSalaryRevised.DSSalary, so the grid shows that table's current rows. Any exception shows
    ''' a fixed message.
    ''' </summary>
    Private Sub btnSuperAnnuation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSuperAnnuation.Click
        Try
            PnlChapterVIAOthers.Visible = False
            PnlAllowances.Visible = False
            PanelSuperAnnuation.Visible = True
            PanelSuperAnnuation.Top = btnSuperAnnuation.Top + (btnSuperAnnuation.Height)
            PanelSuperAnnuation.Size = New Size(820, 200)
            PanelSuperAnnuation.Left = 0
            DgvSuperannuation.AutoGenerateColumns = False
            DgvSuperannuation.DataSource = ObjSalaryRevised.DSSalary.Tables("EmployeeSuperAnnuationAdditional")
            DgvSuperannuation.Columns.Item("Orgid").IsVisible = False
            DgvSuperannuation.Columns.Item("Salaryid").IsVisible = False
            DgvSuperannuation.Columns.Item("Rowid").IsVisible = False
            DgvSuperannuation.Columns.Item("FinYear").IsVisible = False
            ' WhetherContributionsPaid stays bound through its FieldName but is kept out of view.
            DgvSuperannuation.Columns.Item("WhetherContributionsPaid").IsVisible = False
            DgvSuperannuation.Columns.Item("Orgid").FieldName = "Orgid"
            DgvSuperannuation.Columns.Item("Salaryid").FieldName = "SalaryId"
            DgvSuperannuation.Columns.Item("Rowid").FieldName = "RowID"
            DgvSuperannuation.Columns.Item("WhetherContributionsPaid").FieldName = "WhetherContributionsPaid"
            DgvSuperannuation.Columns.Item("NameSuperannuationFund").HeaderText = "Name of superannuation fund"
            DgvSuperannuation.Columns.Item("NameSuperannuationFund").Width = 250
            DgvSuperannuation.Columns.Item("Datefrom").HeaderText = "Date from which the employee has contributed to the superannuation fund"
            DgvSuperannuation.Columns.Item("Datefrom").Width = 200
            ' Shows dates day first with a four-digit year. For example, day 2 of month 3 is
            ' displayed as 02/03 followed by the year.
            DgvSuperannuation.Columns.Item("Datefrom").FormatString = "{0:dd/MM/yyyy}"
            ' WrapText lets the long header texts span several lines within the set column widths.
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
            PanelSuperAnnuation.BringToFront()
            DgvSuperannuation.Select()
            DgvSuperannuation.Focus()
        Catch ex As Exception
            ShowMessage("Error in Load superannuation fund Details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' Only hides the panel; unlike the landlord and lender close handlers, it runs no per-row
    ''' check.
    ''' </summary>
    Private Sub RadLabel2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadLabel2.Click
        Try
            PanelSuperAnnuation.Visible = False

        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' Only hides the panel; no rows are validated here.
    ''' </summary>
    Private Sub btnSuperannuationSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSuperannuationSave.Click
        Try
            PanelSuperAnnuation.Visible = False
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' Cancels edits on the add-new row as soon as any row exists, so only one superannuation row
    ''' can be entered through it.
    ''' </summary>
    Private Sub DgvSuperannuation_CellBeginEdit(sender As Object, e As Telerik.WinControls.UI.GridViewCellCancelEventArgs) Handles DgvSuperannuation.CellBeginEdit
        If DgvSuperannuation.Rows.Count > 0 And e.RowIndex = -1 Then
            e.Cancel = True
        End If
    End Sub
#End Region

End Class

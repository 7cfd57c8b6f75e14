' Shows two popup grids on the salary form: landlord names and PANs for the HRA claim, and lender
' names and PANs for the housing loan. Both grids are bound to tables inside
' SalaryObject.DSSalary, which is built from the deductee ID and financial year when the form is
' created. A popup must be opened through its button before its grid has data or columns set up.
' Its close label and save button then check the PAN column row by row. Grid handlers give each
' row a GUID Rowid, cap PAN cells at ten characters and block paste shortcuts. Text comparison
' makes the string equality tests here case-insensitive.
Option Compare Text
Imports System.Data.SqlClient
Imports DataAccessLayer.ClsDLSalaryDetails
Imports DataAccessLayer.ClsDLDataManager
Imports DataAccessLayer.ClsDLDedDetails
Imports ExcelLib
Imports GenricClass.ValidatePAN
Imports GenricClass
Imports GenricClass.ValidateString
Imports Telerik.WinControls.UI
Imports DataAccessLayer
Imports DataAccessLayer.ClsDLCalculateTDS
Imports DataAccessLayer.ClsDlFinyear
Partial Public Class FrmSalaryDetails2013
    Inherits Telerik.WinControls.UI.RadForm

    Dim empid As String = My.Settings.G_DeducteeID
    Dim Orgid As String = My.Settings.gCurrentOrgID
    Dim finy As Integer = gCurrentFinyear
    ''' <summary>
    ''' Field initialisers run before the constructor body, so this object is built from whatever
    ''' deductee and financial year the settings hold when the form is instantiated.
    ''' </summary>
    Dim SalaryObject As New ClsDLSalaryDetails(empid, finy, False)
    Dim fetchingdata As Boolean = True
    Dim pauseUpdate As Boolean = False
    Dim ConMenu As New ContextMenu
    ''' <summary>
    ''' While True, changes to CmbYesNo are ignored, so code that sets the combo itself can do so
    ''' without starting a tax recalculation.
    ''' </summary>
    Dim CmbLoadType As Boolean = False

    Private Sub CmbYesNo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbYesNo.SelectedIndexChanged
        If CmbLoadType = False Then
            ' Index 1 stores False; any other index, including 0 and -1 when nothing is selected,
            ' stores True.
            SalaryObject.PanFur = IIf(CmbYesNo.SelectedIndex = 1, False, True)
            ' The reset runs before the update, so the TDS figures are rebuilt from the new PanFur
            ' value and not layered on old results.
            TaxCalReset()
            UpdateTDSDetails()
        End If
    End Sub

    Sub New()
        InitializeComponent()

        ' Reading Me.Handle creates the window handle if needed; the current extended style is
        ' read first so the OR below keeps every existing flag.
        Dim style As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        ' Add the WS_EX_COMPOSITED style to the existing window style.
        style = style Or NativeWinAPI.WS_EX_COMPOSITED
        ' Assign the new window style.
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, style)

        'Made CustomizeContextMenu non Clickable
        AddHandler CType(RadCommandBar1.CustomizeContextMenu, RadItemsPopupControl).DropDownOpening, AddressOf CustomizeContextMenu_DropDownOpening
    End Sub
    Private Sub CustomizeContextMenu_DropDownOpening(sender As Object, e As System.ComponentModel.CancelEventArgs)
        ' Cancelling the event stops the drop-down from ever opening.
        e.Cancel = True
    End Sub

    Private Sub DGVAllowances_UserAddedRow(sender As Object, e As GridViewRowEventArgs) Handles DGVAllowances.UserAddedRow
        ' The guard skips the case where no row exists yet; otherwise the newly committed row gets
        ' a fresh Rowid. The two handlers below do the same for their grids' id columns.
        If DGVAllowances.Rows.Count < 1 Then Return
        DGVAllowances.Rows(e.Row.Index).Cells("Rowid").Value = Guid.NewGuid().ToString()
    End Sub
    Private Sub DgvChapterVIAOthers_UserAddedRow(sender As Object, e As GridViewRowEventArgs) Handles DgvChapterVIAOthers.UserAddedRow
        If DgvChapterVIAOthers.Rows.Count < 1 Then Return
        DgvChapterVIAOthers.Rows(e.Row.Index).Cells("ColumnRowidOther").Value = Guid.NewGuid().ToString()
    End Sub
    Private Sub DgvChapterVIA80C_UserAddedRow(sender As Object, e As GridViewRowEventArgs) Handles DgvChapterVIA80C.UserAddedRow
        If DgvChapterVIA80C.Rows.Count < 1 Then Return
        DgvChapterVIA80C.Rows(e.Row.Index).Cells("ColumnRowid80C").Value = Guid.NewGuid().ToString()
    End Sub

    Private Sub CommandBarButton1_Click(sender As Object, e As EventArgs) Handles CommandBarButton1.Click
        ' Attachments are tied to the salary id, so the count must be non-zero, meaning the record
        ' is already stored. Single quotes are doubled so the id sits inside the SQL string
        ' literal.
        If Val(GetScalarValue("Select Count(*) from EmployeesalaryDetails where salaryid='" & Replace(SalaryObject.Salaryid, "'", "''") & "'")) = 0 Then
            ShowMessage("Please save the Annexure-II first.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
        Else
            Dim frmAF As New FrmAttachFiles
            frmAF.TranType = 4
            frmAF.OrgID = SalaryObject.Orgid
            frmAF.TranID = SalaryObject.Salaryid
            frmAF.ShowDialog(Me)
        End If
    End Sub

    'START validation for new records in telerik grid view
    Private Sub DGVAllowances_UserAddingRow(sender As Object, e As GridViewRowCancelEventArgs) Handles DGVAllowances.UserAddingRow
        Dim GridInfo = DGVAllowances.MasterView.TableAddNewRow
        ' The pending row is dropped only when both description and amount are empty; filling
        ' either one is enough to keep it.
        If GridInfo.Cells("AllDesc").Value Is Nothing And GridInfo.Cells("AllAmt").Value Is Nothing Then
            e.Cancel = True
        End If
    End Sub

    Private Sub DgvChapterVIAOthers_UserAddingRow(sender As Object, e As GridViewRowCancelEventArgs) Handles DgvChapterVIAOthers.UserAddingRow
        Dim GridInfo = DgvChapterVIAOthers.MasterView.TableAddNewRow
        ' Cell 3 is addressed by position, so this check depends on the grid's column order.
        If GridInfo.Cells(3).Value Is Nothing Then
            e.Cancel = True
        End If
    End Sub

    Private Sub DgvChapterVIA80C_UserAddingRow(sender As Object, e As GridViewRowCancelEventArgs) Handles DgvChapterVIA80C.UserAddingRow
        Dim GridInfo = DgvChapterVIA80C.MasterView.TableAddNewRow
        If GridInfo.Cells(3).Value Is Nothing Then
            e.Cancel = True
        End If
    End Sub
    'END validation of new records in telerik grid view

    Private Sub RadScrollablePanel1_Click(sender As Object, e As EventArgs) Handles RadScrollablePanel1.Click

    End Sub

    Private Sub chkSuperAnnuationCheck_ToggleStateChanged(ByVal sender As Object, ByVal args As Telerik.WinControls.UI.StateChangedEventArgs) Handles chkSuperAnnuationCheck.ToggleStateChanged
        ' Each of the three toggles shows its detail button only while the box is checked, and
        ' hides it again when unchecked.
        If chkSuperAnnuationCheck.Checked = True Then
            btnSuperAnnuation.Visible = True
        Else
            btnSuperAnnuation.Visible = False
        End If
    End Sub

    Private Sub chkHRACheck_ToggleStateChanged(ByVal sender As Object, ByVal args As Telerik.WinControls.UI.StateChangedEventArgs) Handles chkHRACheck.ToggleStateChanged
        If chkHRACheck.Checked = True Then
            btnHRADetails.Visible = True
        Else
            btnHRADetails.Visible = False
        End If
    End Sub
    Private Sub chkHousingLoanCheck_ToggleStateChanged(ByVal sender As Object, ByVal args As Telerik.WinControls.UI.StateChangedEventArgs) Handles chkHousingLoanCheck.ToggleStateChanged
        If chkHousingLoanCheck.Checked = True Then
            btnHousingLoan.Visible = True
        Else
            btnHousingLoan.Visible = False
        End If
    End Sub
    Private Sub btnHRADetails_Click(sender As Object, e As EventArgs) Handles btnHRADetails.Click
        Try
            ' Hides the other two panels before showing this one, then places it just below its
            ' button at a fixed 500 by 200 size.
            PnlChapterVIAOthers.Visible = False
            PnlAllowances.Visible = False
            PanelHRA.Visible = True
            PanelHRA.Top = btnHRADetails.Top + btnHRADetails.Height
            PanelHRA.Size = New System.Drawing.Size(500, 200)
            PanelHRA.Left = 0
            DgvLandLord.AutoGenerateColumns = False
            ' The grid is rebound on every click. Because AutoGenerateColumns is off, the named
            ' columns must already exist on the grid, and cell edits are written into the rows of
            ' this DataTable.
            DgvLandLord.DataSource = SalaryObject.DSSalary.Tables("EmployeeHRAWithLandLordPAN")
            DgvLandLord.Columns("Orgid").IsVisible = False
            DgvLandLord.Columns("Salaryid").IsVisible = False
            DgvLandLord.Columns("Rowid").IsVisible = False
            DgvLandLord.Columns("FinYear").IsVisible = False

            ' FieldName ties each hidden column to its field in the bound table, so the key values
            ' follow the row even though the user never sees them.
            DgvLandLord.Columns("Orgid").FieldName = "Orgid"
            DgvLandLord.Columns("Salaryid").FieldName = "SalaryId"
            DgvLandLord.Columns("Rowid").FieldName = "RowID"
            DgvLandLord.Columns("LandLordName").HeaderText = "Name of LandLord"
            DgvLandLord.Columns("LandLordName").Width = 350
            DgvLandLord.Columns("LandLordPAN").HeaderText = "PAN Number"
            DgvLandLord.Columns("LandLordPAN").Width = 120

            ' BringToFront raises the panel above controls sharing its area; the grid then takes
            ' focus so typing goes straight into it.
            PanelHRA.BringToFront()
            DgvLandLord.Select()
            DgvLandLord.Focus()
        Catch ex As Exception
            ' Any failure while binding or finding a column shows only this generic message, and
            ' the panel stays as far as it was set up.
            ShowMessage("Error in Load HRA Details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    Private Sub ButtonPnlHRAClose_Click(sender As Object, e As EventArgs) Handles RadLabel4.Click

        ' The panel is hidden first and shown again only if a row fails the check, so closing
        ' works only when every PAN is valid or blank.
        Try
            PanelHRA.Visible = False
            For i As Integer = 0 To DgvLandLord.RowCount - 1
                Dim pancheck As New GenricClass.PAN
                ' Cell 5 is read by position as the PAN. A row passes if the format check accepts
                ' it or the trimmed text is empty; a DBNull cell converts to an empty string and
                ' passes as blank. The loop stops at the first failing row.
                If Not (pancheck.LandLordPanformatcheck(CObj(DgvLandLord.Rows(i).Cells(5).Value).ToString) Or Convert.ToBoolean(IIf(Trim(CObj(DgvLandLord.Rows(i).Cells(5).Value).ToString) = "", True, False))) Then
                    ShowMessage("Invalid PAN Format", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
                    PanelHRA.Visible = True
                    Exit Sub
                End If
            Next
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
        End Try


    End Sub
    Private Sub btnLandlordSave_Click(sender As Object, e As EventArgs) Handles btnLandlordSave.Click
        ' Runs the same check as the close label. The method itself makes no database call; it
        ' only validates and hides the panel.
        Try
            PanelHRA.Visible = False
            For i As Integer = 0 To DgvLandLord.RowCount - 1
                Dim pancheck As New GenricClass.PAN
                If Not (pancheck.LandLordPanformatcheck(CObj(DgvLandLord.Rows(i).Cells(5).Value).ToString) Or Convert.ToBoolean(IIf(Trim(CObj(DgvLandLord.Rows(i).Cells(5).Value).ToString) = "", True, False))) Then
                    ShowMessage("Invalid PAN Format", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
                    PanelHRA.Visible = True
                    Exit Sub
                End If
            Next
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    Private Sub DgvLandLord_CellEditorInitialized(sender As Object, e As GridViewCellEventArgs) Handles DgvLandLord.CellEditorInitialized
        ' Records which grid owns the active editor; txtBoxSalarydetails_KeyPress uses dgvedit,
        ' and DgvLender and DgvSuperannuation set their own names.
        dgvedit = "DgvLandLord"
        If e.ActiveEditor IsNot Nothing Then
            If TypeOf e.Column Is GridViewTextBoxColumn Then
                Dim editor As RadTextBoxEditor = DirectCast(e.ActiveEditor, RadTextBoxEditor)
                Dim editorElement As RadTextBoxEditorElement = TryCast(editor.EditorElement, RadTextBoxEditorElement)
                If e.ColumnIndex = DgvLandLord.Columns("LandLordPAN").Index Then
                    ' A PAN has ten characters, so only the PAN column's editor is capped; other
                    ' text columns keep their default length.
                    editor.MaxLength = 10
                End If
                ' Removing before adding keeps exactly one KeyPress subscription when the grid
                ' reuses the same editor across cells; removing a handler that was never attached
                ' does nothing.
                RemoveHandler editorElement.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
                ' The new-row line is not part of Rows, so its value is read from TableAddNewRow;
                ' for existing rows e.RowIndex selects the cell. A Nothing value leaves the editor
                ' text unchanged.
                If DgvLandLord.MasterView.TableAddNewRow.IsCurrent() Then
                    If DgvLandLord.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value IsNot Nothing Then
                        editorElement.Text = DgvLandLord.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString()
                    End If
                Else
                    If Me.DgvLandLord.Rows(e.RowIndex).Cells(e.ColumnIndex).Value IsNot Nothing Then
                        editorElement.Text = Me.DgvLandLord.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString()
                    End If
                End If
                AddHandler editorElement.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
            End If
        End If

    End Sub

    Private Sub DgvLandLord_CellEndEdit(sender As Object, e As GridViewCellEventArgs) Handles DgvLandLord.CellEndEdit
        ' After any edit, a row whose Rowid is still empty (Nothing and DBNull both convert to "")
        ' gets a GUID, so rows created without going through UserAddedRow still carry an id. An
        ' existing id is never replaced.
        If DgvLandLord.MasterView.TableAddNewRow.IsCurrent() Then
            If Convert.ToString(DgvLandLord.MasterView.TableAddNewRow.Cells("Rowid").Value) = "" Then
                DgvLandLord.MasterView.TableAddNewRow.Cells("Rowid").Value = Guid.NewGuid().ToString()
            End If
        Else
            If Convert.ToString(Me.DgvLandLord.Rows(e.RowIndex).Cells("Rowid").Value) = "" Then
                Me.DgvLandLord.Rows(e.RowIndex).Cells("Rowid").Value = Guid.NewGuid().ToString()
            End If
        End If
    End Sub
    Private Sub DgvLandLord_KeyDown(sender As Object, e As KeyEventArgs) Handles DgvLandLord.KeyDown
        ' Ctrl+V and Shift+Insert are marked handled on the grid, so those two keyboard chords do
        ' not paste clipboard text into the cells.
        If (e.Control = True And e.KeyCode = Keys.V) Or (e.Shift = True And e.KeyCode = Keys.Insert) Then
            e.Handled = True
        End If
    End Sub

    Private Sub DgvLandLord_UserAddedRow(sender As Object, e As GridViewRowEventArgs) Handles DgvLandLord.UserAddedRow
        ' Gives the committed landlord row a fresh GUID Rowid; CellEndEdit fills it only when it
        ' is still empty.
        If DgvLandLord.Rows.Count < 1 Then Return
        DgvLandLord.Rows(e.Row.Index).Cells("Rowid").Value = Guid.NewGuid().ToString()
    End Sub
    Private Sub DgvLandLord_UserAddingRow(sender As Object, e As GridViewRowCancelEventArgs) Handles DgvLandLord.UserAddingRow
        Dim GridInfo = DgvLandLord.MasterView.TableAddNewRow
        ' A pending landlord row is discarded only when both name and PAN are empty; for example,
        ' a name typed without a PAN is kept and checked later on close.
        If GridInfo.Cells("LandLordName").Value Is Nothing And GridInfo.Cells("LandLordPAN").Value Is Nothing Then
            e.Cancel = True
        End If
    End Sub

    Private Sub DgvLender_CellEditorInitialized(sender As Object, e As GridViewCellEventArgs) Handles DgvLender.CellEditorInitialized
        ' Same steps as the landlord grid, with LenderPAN as the column capped at ten characters.
        dgvedit = "DgvLender"
        If e.ActiveEditor IsNot Nothing Then
            If TypeOf e.Column Is GridViewTextBoxColumn Then
                Dim editor As RadTextBoxEditor = DirectCast(e.ActiveEditor, RadTextBoxEditor)
                Dim editorElement As RadTextBoxEditorElement = TryCast(editor.EditorElement, RadTextBoxEditorElement)
                If e.ColumnIndex = DgvLender.Columns("LenderPAN").Index Then
                    editor.MaxLength = 10
                End If
                RemoveHandler editorElement.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
                If DgvLender.MasterView.TableAddNewRow.IsCurrent() Then
                    If DgvLender.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value IsNot Nothing Then
                        editorElement.Text = DgvLender.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString()
                    End If
                Else
                    If Me.DgvLender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value IsNot Nothing Then
                        editorElement.Text = Me.DgvLender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString()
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

    Private Sub DgvLender_CellEndEdit(sender As Object, e As GridViewCellEventArgs) Handles DgvLender.CellEndEdit
        ' Same rule as the landlord grid: any lender row still lacking a Rowid after an edit gets
        ' a new GUID.
        If DgvLender.MasterView.TableAddNewRow.IsCurrent() Then
            If Convert.ToString(DgvLender.MasterView.TableAddNewRow.Cells("Rowid").Value) = "" Then
                DgvLender.MasterView.TableAddNewRow.Cells("Rowid").Value = Guid.NewGuid().ToString()
            End If
        Else
            If Convert.ToString(Me.DgvLender.Rows(e.RowIndex).Cells("Rowid").Value) = "" Then
                Me.DgvLender.Rows(e.RowIndex).Cells("Rowid").Value = Guid.NewGuid().ToString()
            End If
        End If
    End Sub
    Private Sub DgvLender_KeyDown(sender As Object, e As KeyEventArgs) Handles DgvLender.KeyDown
        ' Blocks the same two paste shortcuts on the lender grid.
        If (e.Control = True And e.KeyCode = Keys.V) Or (e.Shift = True And e.KeyCode = Keys.Insert) Then
            e.Handled = True
        End If
    End Sub
    Private Sub DgvLender_UserAddedRow(sender As Object, e As GridViewRowEventArgs) Handles DgvLender.UserAddedRow
        ' Gives the newly committed lender row a fresh GUID Rowid.
        If DgvLender.Rows.Count < 1 Then Return
        DgvLender.Rows(e.Row.Index).Cells("Rowid").Value = Guid.NewGuid().ToString()
    End Sub

    Private Sub DgvLender_UserAddingRow(sender As Object, e As GridViewRowCancelEventArgs) Handles DgvLender.UserAddingRow
        Dim GridInfo = DgvLender.MasterView.TableAddNewRow
        ' A pending lender row is discarded only when both lender name and PAN are empty.
        If GridInfo.Cells("LenderName").Value Is Nothing And GridInfo.Cells("LenderPAN").Value Is Nothing Then
            e.Cancel = True
        End If
    End Sub

    Private Sub btnLenderSave_Click(sender As Object, e As EventArgs) Handles btnLenderSave.Click
        Try
            ' Hides the housing loan panel and checks cell 5 of each lender row with the lender
            ' format check. The first row that is neither valid nor blank reopens the panel and
            ' stops.
            PanelHousingLoan.Visible = False
            For i As Integer = 0 To DgvLender.RowCount - 1
                Dim pancheck As New GenricClass.PAN
                If Not (pancheck.LenderPanformatcheck(CObj(DgvLender.Rows(i).Cells(5).Value).ToString) Or Convert.ToBoolean(IIf(Trim(CObj(DgvLender.Rows(i).Cells(5).Value).ToString) = "", True, False))) Then
                    ShowMessage("Invalid PAN Format", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
                    PanelHousingLoan.Visible = True
                    Exit Sub
                End If
            Next
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    Private Sub RadLabel6_Click(sender As Object, e As EventArgs) Handles RadLabel6.Click
        ' The close label for the lender panel performs the same validation as
        ' btnLenderSave_Click, so closing and saving behave identically.
        Try
            PanelHousingLoan.Visible = False
            For i As Integer = 0 To DgvLender.RowCount - 1
                Dim pancheck As New GenricClass.PAN
                If Not (pancheck.LenderPanformatcheck(CObj(DgvLender.Rows(i).Cells(5).Value).ToString) Or Convert.ToBoolean(IIf(Trim(CObj(DgvLender.Rows(i).Cells(5).Value).ToString) = "", True, False))) Then
                    ShowMessage("Invalid PAN Format", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
                    PanelHousingLoan.Visible = True
                    Exit Sub
                End If
            Next
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    Private Sub btnHousingLoan_Click(sender As Object, e As EventArgs) Handles btnHousingLoan.Click
        Try
            ' Only the chapter VI-A and allowance panels are hidden; an open HRA panel stays
            ' visible, and BringToFront below puts this one on top at the same left edge.
            PnlChapterVIAOthers.Visible = False
            PnlAllowances.Visible = False
            PanelHousingLoan.Visible = True
            PanelHousingLoan.Top = btnHousingLoan.Top + btnHousingLoan.Height
            PanelHousingLoan.Size = New System.Drawing.Size(500, 200)
            PanelHousingLoan.Left = 0
            DgvLender.AutoGenerateColumns = False
            ' Rebinding to the lender table on every click means the grid always shows the current
            ' rows of SalaryObject's dataset.
            DgvLender.DataSource = SalaryObject.DSSalary.Tables("EmployeeHousePropertyLenderPAN")
            DgvLender.Columns("Orgid").IsVisible = False
            DgvLender.Columns("Salaryid").IsVisible = False
            DgvLender.Columns("Rowid").IsVisible = False
            DgvLender.Columns("FinYear").IsVisible = False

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
            ' Any binding or column lookup failure shows only this generic message, without the
            ' exception text.
            ShowMessage("Error in Load Housing Loan Details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub
End Class

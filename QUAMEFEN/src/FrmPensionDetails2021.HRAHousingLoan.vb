' Code-behind for the pension details form, covering the tax-regime choice, the entry grids and
' the landlord and lender PAN panels. SalaryObject is built from the current settings when the
' form is created. Its DSSalary tables feed the landlord and lender grids. The regime handler
' writes back into it and then triggers recalculation, but only once fetchingdata is False. Each
' grid follows the same pattern: a new row is cancelled if its key cells are all empty, gets a
' GUID Rowid once accepted, and has paste keys blocked. Closing or saving a PAN panel checks every
' row's PAN and reopens the panel on the first bad one.
Option Compare Text
Imports DataAccessLayer.ClsDLDataManager
Partial Public Class FrmPensionDetails2021
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' The employee, organisation and financial year are read once, when the form's fields
    ''' initialise. They do not follow later changes to the settings.
    ''' </summary>
    Private empid As String = My.Settings.G_DeducteeID
    Private Orgid As String = My.Settings.gCurrentOrgID
    Private finy As Integer = gCurrentFinyear
    ''' <summary>
    ''' Built from empid and finy at field initialisation, before the body of Sub New runs. It is
    ''' the single data object that the handlers in this class read from and write to.
    ''' </summary>
    Private SalaryObject As New DataAccessLayer.ClsDLPensionDetails(empid, finy, False)
    ''' <summary>
    ''' Starts True so the regime handler ignores selection changes fired while the form is being
    ''' filled. Recalculation only happens after this is set to False.
    ''' </summary>
    Private fetchingdata As Boolean = True
    Private pauseUpdate As Boolean = False
    Private ConMenu As New ContextMenu
    Private CmbLoadType As Boolean = False
    Private healthEc As Double = 0
    Private dshec As Double = 0
    Public ChangingNewRegimeOption As Boolean = False
    Public StopshowingTooltip As Boolean = True
    Private Sub CmbIsNewResimeYesNo_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles CmbIsNewResimeYesNo.SelectedIndexChanged, CmbIsNewResimeNoYes.SelectedIndexChanged
        If gCurrentFinyear >= 2023 AndAlso sender Is CmbIsNewResimeYesNo Then Exit Sub
        If fetchingdata = False Then
            If gCurrentFinyear >= 2023 Then
                CmbIsNewResimeYesNo.SelectedIndex = CmbIsNewResimeNoYes.SelectedIndex
            End If
            ' Index 1 maps to False and every other index to True, including -1 when nothing is
            ' selected. So selecting index 0 gives regime115BAC = True, and index 1 gives False.
            SalaryObject.regime115BAC = IIf(CmbIsNewResimeYesNo.SelectedIndex = 1, False, True)
            ' The reset and the TDS update run before the regime branch below, so the branch works
            ' on freshly reset figures.
            TaxCalReset()
            UpdateTDSDetails()
            Dim OrgType As String = GetOrgTypeByOrgID(My.Settings.gCurrentOrgID, False)
            ' Three cases, in this order. For 2023 or later on the new regime, TxtFld337A stays
            ' enabled while 80C, TxtFld10 and TxtFld4c are disabled, and BtnOpenSectionOthers is
            ' left as it was. For 2020–2022 on the new regime, all of these are disabled. For the
            ' old regime, all are enabled. Only the two new-regime branches call
            ' TaxCalNewRegime2020.
            If SalaryObject.regime115BAC = True And gCurrentFinyear >= 2023 Then
                TxtFld337A.Enabled = True
                BtnOpenSection80C.Enabled = False
                TxtFld10.Enabled = False
                TxtFld4c.Enabled = False
                TaxCalNewRegime2020()
            ElseIf SalaryObject.regime115BAC = True And gCurrentFinyear >= 2020 Then
                TxtFld337A.Enabled = False
                BtnOpenSection80C.Enabled = False
                BtnOpenSectionOthers.Enabled = False
                TxtFld10.Enabled = False
                TxtFld4c.Enabled = False
                TaxCalNewRegime2020()
            Else
                TxtFld337A.Enabled = True
                BtnOpenSection80C.Enabled = True
                BtnOpenSectionOthers.Enabled = True
                TxtFld10.Enabled = True
                TxtFld4c.Enabled = True
            End If
            ' Runs Button6's click handler directly, so the form's follow-up step happens after
            ' every regime change that got past the guards.
            Button6_Click(Button6, New EventArgs())
        End If
    End Sub
    Sub New()
        InitializeComponent()
        Dim Param As Integer
        ' Adds WS_EX_COMPOSITED to the window's extended style. Windows then paints the form and
        ' its child controls double-buffered, which reduces flicker on this control-heavy form.
        Param = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        Param = Param Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, Param)
        ' Hooks the command bar's customise menu. The handler below cancels it, so that menu never
        ' opens.
        AddHandler Me.RadCommandBar1.CustomizeContextMenu.DropDownOpening, AddressOf CustomizeContextMenu_DropDownOpening
    End Sub
    Private Sub CustomizeContextMenu_DropDownOpening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        'Handle the Opening event here.
        e.Cancel = True
    End Sub

    Private Sub DGVAllowances_UserAddedRow(sender As Object, e As Telerik.WinControls.UI.GridViewRowEventArgs) Handles DGVAllowances.UserAddedRow
        ' Gives each row the user adds a fresh GUID string as its Rowid. This keeps row identity
        ' unique before the row is saved.
        If DGVAllowances.Rows.Count >= 1 Then
            DGVAllowances.Rows(e.Row.Index).Cells("Rowid").Value = Guid.NewGuid().ToString()
        End If
    End Sub
    Private Sub DgvChapterVIAOthers_UserAddedRow(sender As Object, e As Telerik.WinControls.UI.GridViewRowEventArgs) Handles DgvChapterVIAOthers.UserAddedRow
        If DgvChapterVIAOthers.Rows.Count >= 1 Then
            DgvChapterVIAOthers.Rows(e.Row.Index).Cells("ColumnRowidOther").Value = Guid.NewGuid().ToString()
        End If
    End Sub
    Private Sub DgvChapterVIA80C_UserAddedRow(sender As Object, e As Telerik.WinControls.UI.GridViewRowEventArgs) Handles DgvChapterVIA80C.UserAddedRow
        If DgvChapterVIA80C.Rows.Count >= 1 Then
            DgvChapterVIA80C.Rows(e.Row.Index).Cells("ColumnRowid80C").Value = Guid.NewGuid().ToString()
        End If
    End Sub

    Private Sub CommandBarButton1_Click(sender As Object, e As EventArgs) Handles CommandBarButton1.Click
        ' Counts the saved pension-detail rows for this salary id, with single quotes doubled
        ' inside the SQL literal. A count of 0 means the record has not been saved yet, and
        ' attachments cannot be linked to it.
        Dim value As Double = Val(GetScalarValue("Select Count(*) from EmployeePensionDetails where salaryid='" & Replace(Convert.ToString(SalaryObject.Salaryid), "'", "''") & "'"))
        If value = 0 Then
            ShowMessage("Please save the Annexure-III first.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If
        ' The attachment dialog is modal and keyed by the organisation and salary id from
        ' SalaryObject, so it always works on the record currently open in this form.
        Dim FrmFileAttachManager As New FrmAttachFiles
        FrmFileAttachManager.TranType = 6
        FrmFileAttachManager.OrgID = SalaryObject.Orgid
        FrmFileAttachManager.TranID = SalaryObject.Salaryid
        FrmFileAttachManager.ShowDialog(Me)

    End Sub

    Private Sub DGVAllowances_UserAddingRow(sender As Object, e As Telerik.WinControls.UI.GridViewRowCancelEventArgs) Handles DGVAllowances.UserAddingRow

        Dim ri As Telerik.WinControls.UI.GridViewNewRowInfo = Me.DGVAllowances.MasterView.TableAddNewRow
        ' The new row is rejected only when both the description and the amount are Nothing. A row
        ' with just one of them filled is kept.
        If ri.Cells("AllDesc").Value Is Nothing And ri.Cells("AllAmt").Value Is Nothing Then
            e.Cancel = True
        End If
        ri = Nothing
    End Sub
    Private Sub DgvChapterVIAOthers_UserAddingRow(sender As Object, e As Telerik.WinControls.UI.GridViewRowCancelEventArgs) Handles DgvChapterVIAOthers.UserAddingRow

        Dim ri As Telerik.WinControls.UI.GridViewNewRowInfo = Me.DgvChapterVIAOthers.MasterView.TableAddNewRow
        ' Only the cell at index 3 decides whether a new row is kept. Other cells may be empty.
        If ri.Cells(3).Value Is Nothing Then
            e.Cancel = True
        End If
        ri = Nothing
    End Sub
    Private Sub DgvChapterVIA80C_UserAddingRow(sender As Object, e As Telerik.WinControls.UI.GridViewRowCancelEventArgs) Handles DgvChapterVIA80C.UserAddingRow

        Dim ri As Telerik.WinControls.UI.GridViewNewRowInfo = Me.DgvChapterVIA80C.MasterView.TableAddNewRow
        ' As in the other Chapter VI-A grid, a new row needs a value in cell index 3 or it is
        ' cancelled.
        If ri.Cells(3).Value Is Nothing Then
            e.Cancel = True
        End If
        ri = Nothing
    End Sub


    Private Sub RadScrollablePanel1_Click(sender As Object, e As EventArgs) Handles RadScrollablePanel1.Click

    End Sub

    ''' <summary>
    ''' Hides the other panels and shows the HRA panel at a fixed 500×200 size on the left edge. It
    ''' then binds DgvLandLord to the landlord table in DSSalary. Turning off AutoGenerateColumns
    ''' means only the designer's columns appear, mapped by FieldName. Any failure here only shows a
    ''' generic load error.
    ''' </summary>
    Private Sub btnHRADetails_Click(sender As Object, e As EventArgs)
        Try
            PnlChapterVIAOthers.Visible = False
            PnlAllowances.Visible = False
            Me.PanelHRA.Visible = True
            Me.PanelHRA.Size = New Size(500, 200)
            Me.PanelHRA.Left = 0
            DgvLandLord.AutoGenerateColumns = False
            DgvLandLord.DataSource = SalaryObject.DSSalary.Tables("EmployeeHRAWithLandLordPAN")
            DgvLandLord.Columns("Orgid").IsVisible = False
            DgvLandLord.Columns("Salaryid").IsVisible = False
            DgvLandLord.Columns("Rowid").IsVisible = False
            DgvLandLord.Columns("FinYear").IsVisible = False

            ' Maps the hidden key columns to their DataTable fields, so the Orgid, SalaryId and
            ' RowID values travel with each bound row even though they are not displayed.
            DgvLandLord.Columns("Orgid").FieldName = "Orgid"
            DgvLandLord.Columns("Salaryid").FieldName = "SalaryId"
            DgvLandLord.Columns("Rowid").FieldName = "RowID"

            DgvLandLord.Columns("LandLordName").HeaderText = "Name of LandLord"
            DgvLandLord.Columns("LandLordName").Width = 350
            DgvLandLord.Columns("LandLordPAN").HeaderText = "PAN Number"
            DgvLandLord.Columns("LandLordPAN").Width = 120
            PanelHRA.BringToFront()
            DgvLandLord.Select()
            DgvLandLord.Focus()
        Catch ex As Exception
            ShowMessage("Error in Load HRA Details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub


    ''' <summary>
    ''' Hides the panel first, then checks every landlord row's PAN in cell 5. A blank or
    ''' whitespace-only value is accepted. A non-blank value that fails the format check shows an
    ''' error and makes the panel visible again. It stops at the first bad row, so for the rows "",
    ''' "X" and a valid PAN, it stops at "X".
    ''' </summary>
    Private Sub ButtonPnlHRAClose_Click(sender As Object, e As EventArgs) Handles RadLabel4.Click
        Try
            Me.PanelHRA.Visible = False
            For kk As Integer = 0 To Me.DgvLandLord.RowCount - 1

                Dim pancheck As New GenricClass.PAN
                ' The IIf yields True only for an empty trimmed string. So the error fires only
                ' when the value is both non-empty and rejected by LandLordPanformatcheck.
                If pancheck.LandLordPanformatcheck(Me.DgvLandLord.Rows(kk).Cells(5).Value.ToString) = False And Convert.ToBoolean(IIf(Trim(Me.DgvLandLord.Rows(kk).Cells(5).Value.ToString) = "", True, False)) = False Then
                    ShowMessage("Invalid PAN Format", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                    Me.PanelHRA.Visible = True
                    Exit Sub
                End If
            Next

        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try

    End Sub
    ''' <summary>
    ''' Performs the same hide-then-check as closing the panel. Any exception during the loop, for
    ''' example from reading a cell value, is shown as its message.
    ''' </summary>
    Private Sub btnLandlordSave_Click(sender As Object, e As EventArgs) Handles btnLandlordSave.Click
        Try
            Me.PanelHRA.Visible = False
            For kk As Integer = 0 To Me.DgvLandLord.RowCount - 1

                Dim pancheck As New GenricClass.PAN
                If pancheck.LandLordPanformatcheck(Me.DgvLandLord.Rows(kk).Cells(5).Value.ToString) = False And Convert.ToBoolean(IIf(Trim(Me.DgvLandLord.Rows(kk).Cells(5).Value.ToString) = "", True, False)) = False Then
                    ShowMessage("Invalid PAN Format", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                    Me.PanelHRA.Visible = True
                    Exit Sub
                End If
            Next

        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub
    Private Sub DgvLandLord_CellEditorInitialized(sender As Object, e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvLandLord.CellEditorInitialized
        ' Records which grid is being edited before the editor is wired up.
        dgvedit = "DgvLandLord"
        If e.ActiveEditor IsNot Nothing Then
            If TypeOf e.Column Is Telerik.WinControls.UI.GridViewTextBoxColumn Then
                Dim editor As Telerik.WinControls.UI.RadTextBoxEditor = DirectCast(e.ActiveEditor, Telerik.WinControls.UI.RadTextBoxEditor)
                Dim txtbox As Telerik.WinControls.UI.RadTextBoxEditorElement = TryCast(editor.EditorElement, Telerik.WinControls.UI.RadTextBoxEditorElement)
                If e.ColumnIndex = Me.DgvLandLord.Columns("LandLordPAN").Index Then
                    ' Limits only the PAN column's editor to 10 characters. Other text columns
                    ' keep their default length.
                    editor.MaxLength = 10
                End If
                ' Removing the handler before adding it keeps a single subscription on the text
                ' box, even when the same editor instance is reused for many cells.
                RemoveHandler txtbox.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
                ' The editor's text is seeded from the underlying cell. For the new-row line this
                ' comes from TableAddNewRow, because that row is not yet in Rows.
                If Me.DgvLandLord.MasterView.TableAddNewRow.IsCurrent Then
                    If Me.DgvLandLord.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value IsNot Nothing Then
                        txtbox.Text = Me.DgvLandLord.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString()
                    End If
                Else
                    If Me.DgvLandLord.Rows(e.RowIndex).Cells(e.ColumnIndex).Value IsNot Nothing Then
                        txtbox.Text = Me.DgvLandLord.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString()
                    End If
                End If
                AddHandler txtbox.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
            End If
        End If
    End Sub
    Private Sub DgvLandLord_CellEndEdit(sender As Object, e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvLandLord.CellEndEdit
        ' Fills in a GUID Rowid whenever editing ends on a row that lacks one. Convert.ToString
        ' turns Nothing into "", so both missing and empty ids count as blank.
        If Me.DgvLandLord.MasterView.TableAddNewRow.IsCurrent Then
            If Convert.ToString(Me.DgvLandLord.MasterView.TableAddNewRow.Cells("Rowid").Value) = "" Then
                Me.DgvLandLord.MasterView.TableAddNewRow.Cells("Rowid").Value = Guid.NewGuid().ToString()
            End If
        Else
            If Convert.ToString(Me.DgvLandLord.Rows(e.RowIndex).Cells("Rowid").Value) = "" Then
                Me.DgvLandLord.Rows(e.RowIndex).Cells("Rowid").Value = Guid.NewGuid().ToString()
            End If
        End If
    End Sub
    Private Sub DgvLandLord_KeyDown(sender As Object, e As KeyEventArgs) Handles DgvLandLord.KeyDown
        ' And binds tighter than Or, so this swallows Ctrl+V and Shift+Insert. That blocks pasting
        ' into the grid by either shortcut.
        If e.Control And e.KeyCode = Keys.V Or e.Shift And e.KeyCode = Keys.Insert Then
            e.Handled = True
        End If
    End Sub
    Private Sub DgvLandLord_UserAddedRow(sender As Object, e As Telerik.WinControls.UI.GridViewRowEventArgs) Handles DgvLandLord.UserAddedRow
        If Me.DgvLandLord.Rows.Count >= 1 Then
            Me.DgvLandLord.Rows(e.Row.Index).Cells("Rowid").Value = Guid.NewGuid().ToString()
        End If
    End Sub
    Private Sub DgvLandLord_UserAddingRow(sender As Object, e As Telerik.WinControls.UI.GridViewRowCancelEventArgs) Handles DgvLandLord.UserAddingRow
        Dim ri As Telerik.WinControls.UI.GridViewNewRowInfo = Me.DgvLandLord.MasterView.TableAddNewRow
        ' A new landlord row is dropped only when both the name and the PAN are Nothing.
        If ri.Cells("LandLordName").Value Is Nothing And ri.Cells("LandLordPAN").Value Is Nothing Then
            e.Cancel = True
        End If
        ri = Nothing
    End Sub

    ''' <summary>
    ''' Mirrors the landlord editor setup for the lender grid, capping LenderPAN at 10 characters
    ''' and seeding the editor from the cell's current value.
    ''' </summary>
    Private Sub DgvLender_CellEditorInitialized(sender As Object, e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvLender.CellEditorInitialized
        dgvedit = "DgvLender"
        If e.ActiveEditor IsNot Nothing Then
            If TypeOf e.Column Is Telerik.WinControls.UI.GridViewTextBoxColumn Then
                Dim editor As Telerik.WinControls.UI.RadTextBoxEditor = DirectCast(e.ActiveEditor, Telerik.WinControls.UI.RadTextBoxEditor)
                Dim txtbox As Telerik.WinControls.UI.RadTextBoxEditorElement = TryCast(editor.EditorElement, Telerik.WinControls.UI.RadTextBoxEditorElement)
                If e.ColumnIndex = Me.DgvLender.Columns("LenderPAN").Index Then
                    editor.MaxLength = 10
                End If
                RemoveHandler txtbox.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
                If Me.DgvLender.MasterView.TableAddNewRow.IsCurrent Then
                    If Me.DgvLender.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value IsNot Nothing Then
                        txtbox.Text = Me.DgvLender.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString()
                    End If
                Else
                    If Me.DgvLender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value IsNot Nothing Then
                        txtbox.Text = Me.DgvLender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString()
                    End If
                End If
                AddHandler txtbox.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
            End If
        End If
    End Sub
    ' Names this grid for txtBoxSalarydetails_KeyPress and hooks it to the cell editor, as DgvLender's does.
    Private Sub DgvSuperannuation_CellEditorInitialized(sender As Object, e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvSuperannuation.CellEditorInitialized
        dgvedit = "DgvSuperannuation"
        ' Unlike the PAN grids, no length cap is applied and the editor text is not seeded from
        ' the cell.
        If e.ActiveEditor IsNot Nothing AndAlso TypeOf e.Column Is Telerik.WinControls.UI.GridViewTextBoxColumn Then
            Dim editorElement As Telerik.WinControls.UI.RadTextBoxEditorElement = TryCast(DirectCast(e.ActiveEditor, Telerik.WinControls.UI.RadTextBoxEditor).EditorElement, Telerik.WinControls.UI.RadTextBoxEditorElement)
            ' Removing first means a reused editor element never ends up with the key handler
            ' attached twice.
            RemoveHandler editorElement.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
            AddHandler editorElement.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
        End If
    End Sub
    Private Sub DgvLender_CellEndEdit(sender As Object, e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvLender.CellEndEdit
        ' As in the landlord grid, any row that finishes editing without a Rowid gets a new GUID.
        ' This covers both the new-row line and existing rows.
        If Me.DgvLender.MasterView.TableAddNewRow.IsCurrent Then
            If Convert.ToString(Me.DgvLender.MasterView.TableAddNewRow.Cells("Rowid").Value) = "" Then
                Me.DgvLender.MasterView.TableAddNewRow.Cells("Rowid").Value = Guid.NewGuid().ToString()
            End If
        Else
            If Convert.ToString(Me.DgvLender.Rows(e.RowIndex).Cells("Rowid").Value) = "" Then
                Me.DgvLender.Rows(e.RowIndex).Cells("Rowid").Value = Guid.NewGuid().ToString()
            End If
        End If
    End Sub
    Private Sub DgvLender_KeyDown(sender As Object, e As KeyEventArgs) Handles DgvLender.KeyDown
        ' Blocks Ctrl+V and Shift+Insert paste in the lender grid, in the same way as the landlord
        ' grid.
        If e.Control And e.KeyCode = Keys.V Or e.Shift And e.KeyCode = Keys.Insert Then
            e.Handled = True
        End If
    End Sub
    Private Sub DgvLender_UserAddedRow(sender As Object, e As Telerik.WinControls.UI.GridViewRowEventArgs) Handles DgvLender.UserAddedRow
        If Me.DgvLender.Rows.Count >= 1 Then
            Me.DgvLender.Rows(e.Row.Index).Cells("Rowid").Value = Guid.NewGuid().ToString()
        End If
    End Sub
    Private Sub DgvLender_UserAddingRow(sender As Object, e As Telerik.WinControls.UI.GridViewRowCancelEventArgs) Handles DgvLender.UserAddingRow
        Dim ri As Telerik.WinControls.UI.GridViewNewRowInfo = Me.DgvLender.MasterView.TableAddNewRow
        ' A new lender row is cancelled only if both the lender name and the PAN cells are
        ' Nothing.
        If ri.Cells("LenderName").Value Is Nothing And ri.Cells("LenderPAN").Value Is Nothing Then
            e.Cancel = True
        End If
        ri = Nothing
    End Sub
    ''' <summary>
    ''' Hides the housing-loan panel and validates each lender PAN in cell 5 with
    ''' LenderPanformatcheck. A blank value passes. The first non-blank invalid one reopens the
    ''' panel and ends the check.
    ''' </summary>
    Private Sub btnLenderSave_Click(sender As Object, e As EventArgs) Handles btnLenderSave.Click
        Try
            Me.PanelHousingLoan.Visible = False
            For kk As Integer = 0 To Me.DgvLender.RowCount - 1

                Dim pancheck As New GenricClass.PAN
                If pancheck.LenderPanformatcheck(Me.DgvLender.Rows(kk).Cells(5).Value.ToString) = False And Convert.ToBoolean(IIf(Trim(Me.DgvLender.Rows(kk).Cells(5).Value.ToString) = "", True, False)) = False Then
                    ShowMessage("Invalid PAN Format", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                    Me.PanelHousingLoan.Visible = True
                    Exit Sub
                End If
            Next

        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' Runs the same lender PAN check as the save button, so closing the panel by this label also
    ''' blocks on an invalid PAN.
    ''' </summary>
    Private Sub RadLabel6_Click(sender As Object, e As EventArgs) Handles RadLabel6.Click
        Try
            Me.PanelHousingLoan.Visible = False
            For kk As Integer = 0 To Me.DgvLender.RowCount - 1

                Dim pancheck As New GenricClass.PAN
                If pancheck.LenderPanformatcheck(Me.DgvLender.Rows(kk).Cells(5).Value.ToString) = False And Convert.ToBoolean(IIf(Trim(Me.DgvLender.Rows(kk).Cells(5).Value.ToString) = "", True, False)) = False Then
                    ShowMessage("Invalid PAN Format", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                    Me.PanelHousingLoan.Visible = True
                    Exit Sub
                End If
            Next

        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' Shows the housing-loan panel at the same fixed size and position as the HRA panel, after
    ''' hiding the allowance and Chapter VI-A panels. It binds DgvLender to the lender table in
    ''' DSSalary with the key columns hidden but mapped.
    ''' </summary>
    Private Sub btnHousingLoan_Click(sender As Object, e As EventArgs)
        Try
            PnlChapterVIAOthers.Visible = False
            PnlAllowances.Visible = False
            Me.PanelHousingLoan.Visible = True
            Me.PanelHousingLoan.Size = New Size(500, 200)
            Me.PanelHousingLoan.Left = 0

            DgvLender.AutoGenerateColumns = False
            DgvLender.DataSource = SalaryObject.DSSalary.Tables("EmployeeHousePropertyLenderPAN")
            DgvLender.Columns("Orgid").IsVisible = False
            DgvLender.Columns("Salaryid").IsVisible = False
            DgvLender.Columns("Rowid").IsVisible = False
            DgvLender.Columns("FinYear").IsVisible = False

            ' These FieldName mappings tie the hidden grid columns to the table's Orgid, SalaryId
            ' and RowID fields, so new rows carry their keys.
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

End Class

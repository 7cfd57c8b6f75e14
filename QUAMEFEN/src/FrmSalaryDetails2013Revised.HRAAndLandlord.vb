' Manages input housekeeping on the salary-details form and its two pop-up grids for landlord and
' lender PAN entries. Blank amount boxes are set to "0". Rows added to the grids get a GUID in
' their row-id column, and the landlord grid also fills that column when an edit ends with it
' empty. The HRA and housing-loan buttons open a panel under themselves and bind a grid to a table
' of the dataset held by ObjSalaryRevised. The landlord panel's close and save actions check every
' PAN before leaving the panel hidden. Option Compare Text makes this file's string equality tests
' ignore case.
Option Compare Text
Imports QUAMEFEN.EnumSalaryDetails
Imports DataAccessLayer
Imports GenricClass
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.RadItem
Imports System.Drawing
Imports System.ComponentModel
Partial Public Class FrmSalaryDetails2013Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Writes "0" into every listed amount box whose text is empty or only whitespace, because Trim
    ''' reduces such text to "". Non-blank text is left as it is, even if it is not a number.
    ''' </summary>
    Private Sub checkblancktextbox()
        If Trim(TxtFld1a.Text) = "" Then TxtFld1a.Text = "0"
        If Trim(TxtFld1b.Text) = "" Then TxtFld1b.Text = "0"
        If Trim(TxtFld1c.Text) = "" Then TxtFld1c.Text = "0"
        If Trim(TxtFld2.Text) = "" Then TxtFld2.Text = "0"
        If Trim(TxtFld4b.Text) = "" Then TxtFld4b.Text = "0"
        If Trim(TxtFld4c.Text) = "" Then TxtFld4c.Text = "0"
        If Trim(TxtFld6.Text) = "" Then TxtFld6.Text = "0"
        If Trim(TxtFld7.Text) = "" Then TxtFld7.Text = "0"
        If Trim(TxtFld8.Text) = "" Then TxtFld8.Text = "0"
        If Trim(TxtFld10.Text) = "" Then TxtFld10.Text = "0"
        If Trim(TxtFld11.Text) = "" Then TxtFld11.Text = "0"
        If Trim(TxtFld12.Text) = "" Then TxtFld12.Text = "0"
        If Trim(TxtSurcharge.Text) = "" Then TxtSurcharge.Text = "0"
        If Trim(TxtEcess.Text) = "" Then TxtEcess.Text = "0"
        If Trim(TxtSHEC.Text) = "" Then TxtSHEC.Text = "0"
        If Trim(TxtFld13III.Text) = "" Then TxtFld13III.Text = "0"
        If Trim(TxtFld15.Text) = "" Then TxtFld15.Text = "0"
        If Trim(TxtFld16.Text) = "" Then TxtFld16.Text = "0"
        If Trim(TxtFld17.Text) = "" Then TxtFld17.Text = "0"
        If Trim(TxtRebate.Text) = "" Then TxtRebate.Text = "0"
        If Trim(txtTaxSal.Text) = "" Then txtTaxSal.Text = "0"
        If Trim(txtWholeTax.Text) = "" Then txtWholeTax.Text = "0"
        If Trim(txtTaxDed.Text) = "" Then txtTaxDed.Text = "0"
        If Trim(TxtFld337A.Text) = "" Then TxtFld337A.Text = "0"
    End Sub
    ''' <summary>
    ''' Opens the deductee master as a modal dialog owned by this form. It first clears the stored
    ''' deductee ID and sets the form code to "24Q" so the master starts with no deductee selected.
    ''' Any exception is shown as an error message instead of propagating.
    ''' </summary>
    Private Sub btnCreateMaster_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreateMaster.Click
        Try
            My.Settings.G_DeducteeID = ""
            gCurrentFormCode = "24Q"
            My.Forms.FrmDeducteeMasterRevised.BringToFront()
            My.Forms.FrmDeducteeMasterRevised.ShowDialog(Me)
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' Has no Handles clause, so it runs only where it is attached at run time. The sender must be
    ''' a RadDropDownListEditorElement, or the CType cast throws.
    ''' </summary>
    Private Sub CmbDsc80C_SelectedIndexChanged(sender As Object, e As EventArgs)
        Dim str As String = ""
        str = CType(sender, Telerik.WinControls.UI.RadDropDownListEditorElement).Text
        Select Case str.Trim.ToUpper
            Case "National saving certificate (IX issue)".ToUpper
                ' Commits the 80C grid edit only before financial year 2013. For example, 2012
                ' calls EndEdit, while 2013 or later matches Case Else and does nothing.
                Select Case gCurrentFinyear
                    Case Is < 2013
                        DgvChapterVIA80C.EndEdit()
                    Case Else
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Works the same way as the 80C handler, but has a different year cut-off for each pair of
    ''' items in the other chapter VI-A grid.
    ''' </summary>
    Private Sub CmbDsc80TTA_SelectedIndexChanged(sender As Object, e As EventArgs)
        Dim str As String = ""
        str = CType(sender, Telerik.WinControls.UI.RadDropDownListEditorElement).Text
        Select Case str.Trim.ToUpper
            ' For 80TTB or 80GGC, a financial year of 2017 ends the edit, and 2018 or later leaves
            ' it open.
            Case "Deduction under section 80TTB".ToUpper, "Deduction under section 80GGC".ToUpper
                Select Case gCurrentFinyear
                    Case Is < 2018
                        DgvChapterVIAOthers.EndEdit()
                    Case Else
                End Select
            ' For 80TTA or 80GGA, only years before 2012 end the edit. For example, 2015 leaves
            ' the cell in edit mode.
            Case "Deduction under section 80TTA".ToUpper, "Deduction under section 80GGA".ToUpper
                Select Case gCurrentFinyear
                    Case Is < 2012
                        DgvChapterVIAOthers.EndEdit()
                    Case Else
                End Select
        End Select
    End Sub
    Private Sub CmbDsc80TTA_SelectedIndexChanging(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangingCancelEventArgs)

    End Sub
#Region "20 Product Development"
#Region "Form Declaration"
    ''' <summary>
    ''' These initializers run once, when the form instance is built. The deductee, organisation and
    ''' year are fixed from the settings and globals at that moment, and later changes to them do
    ''' not reach this instance.
    ''' </summary>
    Dim empid As String = My.Settings.G_DeducteeID
    Dim Orgid As String = My.Settings.gCurrentOrgID
    Dim finy As Integer = gCurrentFinyear
    ''' <summary>
    ''' Holds the dataset shared by this form's grids. The landlord and lender grids bind straight
    ''' to its tables, so their edits land in those tables.
    ''' </summary>
    Dim ObjSalaryRevised As ClsDLSalaryDetails = New ClsDLSalaryDetails(empid, finy, True)
    Dim fetchingdata As Boolean = True
    Dim pauseUpdate As Boolean = False
    Dim ConMenu As New ContextMenu()
    Dim CmbLoadType As Boolean = False
    Public bAddNewRevised As Boolean = False
    Dim strNum As String = ""
    Dim Dt80C As New DataTable
    Dim DtOtherSalary As New DataTable
    Dim DTAllow As New DataTable
    Dim DtLand As New DataTable
    Dim DtLender As New DataTable
    Dim DTSuperAnn As New DataTable
    ''' <summary>
    ''' Builds the designer controls, then adds WS_EX_COMPOSITED to the window's extended style.
    ''' This makes Windows paint the form and its child controls double-buffered, which cuts flicker
    ''' while panels and grids redraw.
    ''' </summary>
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Dim styles As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        styles = styles Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, styles)
    End Sub
#End Region

    ''' <summary>
    ''' Gives each row a user adds a new GUID in its Rowid cell. The count guard stops the index
    ''' lookup when the grid has no rows.
    ''' </summary>
    Private Sub DGVAllowances_UserAddedRow(sender As Object, e As Telerik.WinControls.UI.GridViewRowEventArgs) Handles DGVAllowances.UserAddedRow
        If DGVAllowances.Rows.Count < 1 Then Exit Sub
        DGVAllowances.Rows(e.Row.Index).Cells("Rowid").Value = Guid.NewGuid().ToString
    End Sub

    Private Sub DgvChapterVIAOthers_UserAddedRow(sender As Object, e As Telerik.WinControls.UI.GridViewRowEventArgs) Handles DgvChapterVIAOthers.UserAddedRow
        If DgvChapterVIAOthers.Rows.Count < 1 Then Exit Sub
        DgvChapterVIAOthers.Rows(e.Row.Index).Cells("ColumnRowidOther").Value = Guid.NewGuid().ToString
    End Sub

    Private Sub DgvChapterVIA80C_UserAddedRow(sender As Object, e As Telerik.WinControls.UI.GridViewRowEventArgs) Handles DgvChapterVIA80C.UserAddedRow
        If DgvChapterVIA80C.Rows.Count < 1 Then Exit Sub
        DgvChapterVIA80C.Rows(e.Row.Index).Cells("ColumnRowid80C").Value = Guid.NewGuid().ToString
    End Sub

    ''' <summary>
    ''' Cancels adding the pending row only when both the description and the amount are Nothing. A
    ''' row with either one filled is accepted.
    ''' </summary>
    Private Sub DGVAllowances_UserAddingRow(sender As Object, e As Telerik.WinControls.UI.GridViewRowCancelEventArgs) Handles DGVAllowances.UserAddingRow
        Dim newRowInfo As GridViewNewRowInfo = DGVAllowances.MasterView.TableAddNewRow
        If newRowInfo.Cells("AllDesc").Value Is Nothing And newRowInfo.Cells("AllAmt").Value Is Nothing Then
            e.Cancel = True
        End If
        newRowInfo = Nothing
    End Sub

    ''' <summary>
    ''' Cancels the new row when the cell at column index 3 is Nothing. Cells are chosen by position
    ''' here, so reordering columns changes which one is checked.
    ''' </summary>
    Private Sub DgvChapterVIAOthers_UserAddingRow(sender As Object, e As Telerik.WinControls.UI.GridViewRowCancelEventArgs) Handles DgvChapterVIAOthers.UserAddingRow
        Dim newRowInfo As GridViewNewRowInfo = DgvChapterVIAOthers.MasterView.TableAddNewRow
        If newRowInfo.Cells(3).Value Is Nothing Then
            e.Cancel = True
        End If
        newRowInfo = Nothing
    End Sub

    Private Sub DgvChapterVIA80C_UserAddingRow(sender As Object, e As Telerik.WinControls.UI.GridViewRowCancelEventArgs) Handles DgvChapterVIA80C.UserAddingRow
        Dim newRowInfo As GridViewNewRowInfo = DgvChapterVIA80C.MasterView.TableAddNewRow
        If newRowInfo.Cells(3).Value Is Nothing Then
            e.Cancel = True
        End If
        newRowInfo = Nothing
    End Sub

    ''' <summary>
    ''' Shows the HRA details button only while the HRA check box is ticked.
    ''' </summary>
    Private Sub chkHRACheck_ToggleStateChanged(sender As Object, args As Telerik.WinControls.UI.StateChangedEventArgs) Handles chkHRACheck.ToggleStateChanged
        If chkHRACheck.Checked = True Then
            btnHRADetails.Visible = True
        Else
            btnHRADetails.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Hides the other chapter VI-A and allowance panels, then places the HRA panel directly below
    ''' its button at the form's left edge with a fixed size of 500 by 200.
    ''' </summary>
    Private Sub btnHRADetails_Click(sender As Object, e As EventArgs) Handles btnHRADetails.Click
        Try

            Me.PnlChapterVIAOthers.Visible = False
            Me.PnlAllowances.Visible = False
            Me.PanelHRA.Visible = True
            Me.PanelHRA.Top = btnHRADetails.Top + btnHRADetails.Height
            Me.PanelHRA.Size = New System.Drawing.Size(500, 200)
            Me.PanelHRA.Left = 0

            ' AutoGenerateColumns is False, so the named designer columns must already exist. A
            ' missing name throws, and the Catch reports that as a generic load error. The grid is
            ' rebound on every click.
            DgvLandLord.AutoGenerateColumns = False
            DgvLandLord.DataSource = ObjSalaryRevised.DSSalary.Tables("EmployeeHRAWithLandLordPAN")

            DgvLandLord.Columns("Orgid").IsVisible = False
            DgvLandLord.Columns("Salaryid").IsVisible = False
            DgvLandLord.Columns("Rowid").IsVisible = False
            DgvLandLord.Columns("FinYear").IsVisible = False

            ' Maps the hidden key columns to the dataset field names, and sets the captions and
            ' widths of the two visible columns.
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
    ''' Acts as the HRA panel's close action through a label click. It hides the panel first and
    ''' reopens it only if a PAN fails the check, so the user cannot leave with a bad entry.
    ''' </summary>
    Private Sub ButtonPnlHRAClose_Click(sender As Object, e As EventArgs) Handles RadLabel4.Click
        Try
            PanelHRA.Visible = False
            For i As Integer = 0 To DgvLandLord.RowCount - 1
                Dim objpan As New GenricClass.PAN
                ' Reads column index 5 as the PAN. The row passes when the format check succeeds
                ' or the trimmed value is blank. Because Or evaluates both sides, the format check
                ' runs even on blanks.
                If Not (objpan.LandLordPanformatcheck(DgvLandLord.Rows(i).Cells(5).Value.ToString) Or Convert.ToBoolean(IIf(Trim(DgvLandLord.Rows(i).Cells(5).Value.ToString) = "", True, False))) Then
                    ShowMessage("Invalid PAN Format", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                    ' Stops at the first invalid row, so a second bad PAN is reported only after
                    ' the first one is corrected.
                    PanelHRA.Visible = True
                    Exit Sub
                End If
            Next
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Runs the same PAN validation as the label close action: the panel is hidden on success and
    ''' reopened at the first invalid PAN.
    ''' </summary>
    Private Sub btnLandlordSave_Click(sender As Object, e As EventArgs) Handles btnLandlordSave.Click
        Try
            PanelHRA.Visible = False

            For i As Integer = 0 To DgvLandLord.RowCount - 1
                Dim objpan As New GenricClass.PAN
                If Not (objpan.LandLordPanformatcheck(DgvLandLord.Rows(i).Cells(5).Value.ToString) Or Convert.ToBoolean(IIf(Trim(DgvLandLord.Rows(i).Cells(5).Value.ToString) = "", True, False))) Then
                    ShowMessage("Invalid PAN Format", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                    PanelHRA.Visible = True
                    Exit Sub
                End If
            Next
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try


    End Sub

    ''' <summary>
    ''' Prepares each text editor in the landlord grid. It records this grid in the shared dgvedit
    ''' value, limits the PAN column to 10 characters and loads the cell's current value into the
    ''' editor.
    ''' </summary>
    Private Sub DgvLandLord_CellEditorInitialized(sender As Object, e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvLandLord.CellEditorInitialized
        dgvedit = "DgvLandLord"
        If Not e.ActiveEditor Is Nothing Then
            If (TypeOf e.Column Is GridViewTextBoxColumn) Then
                Dim tblock As RadTextBoxEditor = CType(e.ActiveEditor, RadTextBoxEditor)
                ' Handle the event here 
                Dim textBlockEditor As RadTextBoxEditorElement = TryCast(TryCast(tblock, BaseInputEditor).EditorElement, RadTextBoxEditorElement)
                If e.ColumnIndex = DgvLandLord.Columns("LandLordPAN").Index Then
                    tblock.MaxLength = 10
                End If

                ' Removes the KeyPress handler before adding it back. Editors are initialized
                ' again for every cell edited, and this keeps exactly one subscription instead of
                ' stacking extra handler calls.
                RemoveHandler textBlockEditor.KeyPress, AddressOf Me.txtBoxSalarydetails_KeyPress
                ' The pending new row is read through TableAddNewRow because it is not in Rows.
                ' Existing rows are read by e.RowIndex. A cell that is Nothing leaves the editor
                ' text unchanged.
                If DgvLandLord.MasterView.TableAddNewRow.IsCurrent = True Then
                    If Not DgvLandLord.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value Is Nothing Then
                        textBlockEditor.Text = (DgvLandLord.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value).ToString
                    End If
                Else
                    If Not DgvLandLord.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Is Nothing Then
                        textBlockEditor.Text = (DgvLandLord.Rows(e.RowIndex).Cells(e.ColumnIndex).Value).ToString
                    End If
                End If
                AddHandler textBlockEditor.KeyPress, AddressOf Me.txtBoxSalarydetails_KeyPress
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills Rowid with a new GUID after an edit if it is still empty, on either the pending new
    ''' row or an existing row. Convert.ToString turns Nothing into "", so null cells also get an
    ''' ID, and cells that already have an ID keep it.
    ''' </summary>
    Private Sub DgvLandLord_CellEndEdit(sender As Object, e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvLandLord.CellEndEdit
        If DgvLandLord.MasterView.TableAddNewRow.IsCurrent = True Then
            If Convert.ToString(DgvLandLord.MasterView.TableAddNewRow.Cells("Rowid").Value) = "" Then
                DgvLandLord.MasterView.TableAddNewRow.Cells("Rowid").Value = Guid.NewGuid().ToString
            End If
        Else

            If Convert.ToString(DgvLandLord.Rows(e.RowIndex).Cells("Rowid").Value) = "" Then
                DgvLandLord.Rows(e.RowIndex).Cells("Rowid").Value = Guid.NewGuid().ToString
            End If
        End If
    End Sub

    Private Sub DgvLandLord_KeyDown(sender As Object, e As KeyEventArgs) Handles DgvLandLord.KeyDown
        ' Suppresses paste by Ctrl+V and by Shift+Insert. "=" binds tighter than And, and And
        ' binds tighter than Or, so the test reads (Ctrl and V) or (Shift and Insert).
        If e.Control And e.KeyCode = Keys.V Or e.Shift And e.KeyCode = Keys.Insert Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Gives each landlord row a user adds a new GUID in its Rowid cell, with the same empty-grid
    ''' guard as the other grids.
    ''' </summary>
    Private Sub DgvLandLord_UserAddedRow(sender As Object, e As Telerik.WinControls.UI.GridViewRowEventArgs) Handles DgvLandLord.UserAddedRow
        If DgvLandLord.Rows.Count < 1 Then Exit Sub
        DgvLandLord.Rows(e.Row.Index).Cells("Rowid").Value = Guid.NewGuid().ToString
    End Sub

    ''' <summary>
    ''' Rejects the pending landlord row only when both name and PAN are Nothing, so a row with just
    ''' a name is still added.
    ''' </summary>
    Private Sub DgvLandLord_UserAddingRow(sender As Object, e As Telerik.WinControls.UI.GridViewRowCancelEventArgs) Handles DgvLandLord.UserAddingRow
        Dim newRowInfo As GridViewNewRowInfo = DgvLandLord.MasterView.TableAddNewRow
        If newRowInfo.Cells("LandLordName").Value Is Nothing And newRowInfo.Cells("LandLordPAN").Value Is Nothing Then
            e.Cancel = True
        End If
        newRowInfo = Nothing
    End Sub

    ''' <summary>
    ''' Shows every non-empty landlord cell value in upper case, so a PAN entered in lower case is
    ''' displayed in upper case.
    ''' </summary>
    Private Sub DgvLandLord_CellFormatting(sender As Object, e As Telerik.WinControls.UI.CellFormattingEventArgs) Handles DgvLandLord.CellFormatting
        If Not e.CellElement.Value Is Nothing Then
            e.CellElement.Value = e.CellElement.Value.ToString.ToUpper
        End If
    End Sub

    ''' <summary>
    ''' Blocks editing when the grid already has more than three rows and the cell's row index is
    ''' -1. For example, with four rows the edit is cancelled, and with three it goes ahead.
    ''' </summary>
    Private Sub DgvLandLord_CellBeginEdit(sender As Object, e As Telerik.WinControls.UI.GridViewCellCancelEventArgs) Handles DgvLandLord.CellBeginEdit
        If DgvLandLord.Rows.Count > 3 And e.RowIndex = -1 Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Shows the housing loan button only while its check box is ticked.
    ''' </summary>
    Private Sub chkHousingLoanCheck_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles chkHousingLoanCheck.ToggleStateChanged
        If chkHousingLoanCheck.Checked = True Then
            btnHousingLoan.Visible = True
        Else
            btnHousingLoan.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the HRA panel setup for lenders: it hides the other panels, places the housing loan
    ''' panel under its button, and rebinds the lender grid to the lender PAN table on every click.
    ''' </summary>
    Private Sub btnHousingLoan_Click(sender As Object, e As EventArgs) Handles btnHousingLoan.Click
        Try
            Me.PnlChapterVIAOthers.Visible = False
            Me.PnlAllowances.Visible = False
            Me.PanelHousingLoan.Visible = True
            Me.PanelHousingLoan.Top = btnHousingLoan.Top + btnHousingLoan.Height
            Me.PanelHousingLoan.Size = New System.Drawing.Size(500, 200)
            Me.PanelHousingLoan.Left = 0


            DgvLender.AutoGenerateColumns = False
            DgvLender.DataSource = ObjSalaryRevised.DSSalary.Tables("EmployeeHousePropertyLenderPAN")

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
            ShowMessage("Error in Load Housing Loan Details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

#End Region

End Class

' Handles the salary form's deductee search list, zero-filling of blank amount boxes, row-adding
' rules for the allowance, Chapter VI-A and landlord grids, and the HRA landlord panel. The fields
' read the current deductee, organisation and financial year from settings once, and
' ObjSalaryRevised is built from them; its DSSalary table feeds the landlord grid. Ticking the HRA
' box shows a button, the button opens the landlord panel, and closing or saving it checks every
' PAN and reopens the panel on the first bad one. Each new or edited grid row gets a GUID in its
' row-id cell. Option Compare Text makes every string comparison here case-insensitive.
Option Compare Text
Imports Telerik.WinControls.UI
Imports Telerik.WinControls


Imports DataAccessLayer
Imports GenricClass

Partial Public Class FrmSalaryDetails2024Revised
    Inherits Telerik.WinControls.UI.RadForm

#Region "Different Regions"
    ''' <summary>
    ''' These initializers run once, before the constructor body, so later changes to the settings
    ''' (as btnCreateMaster_Click makes) do not reach empid, Orgid, finy or ObjSalaryRevised.
    ''' </summary>
    Dim empid As String = My.Settings.G_DeducteeID
    Dim Orgid As String = My.Settings.gCurrentOrgID
    Dim finy As Integer = modCommon.gCurrentFinyear
    Dim ObjSalaryRevised As DataAccessLayer.ClsDLSalaryDetails = New DataAccessLayer.ClsDLSalaryDetails(empid, finy, True)
    Private fetchingdata As Boolean = True
    Private pauseUpdate As Boolean = False
    Private ConMenu As New ContextMenu
    Private CmbLoadType As Boolean = False
    Public bAddNewRevised As Boolean = False
    Dim strNum As String = ""
    Dim Dt80C As New DataTable
    Dim DtOtherSalary As New DataTable
    Dim DTAllow As New DataTable
    Dim DtLand As New DataTable
    Dim DtLender As New DataTable
    Dim DTSuperAnn As New DataTable
    Dim StopshowingTooltip As Boolean = True
#End Region

    Public Sub New()
        InitializeComponent()
        ' Adds WS_EX_COMPOSITED to the window's extended style, so Windows paints the form and all
        ' its child controls off-screen in one pass, which cuts flicker when panels and grids
        ' redraw. Reading Me.Handle here also forces the window handle to be created.
        Dim exStyle As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        exStyle = exStyle Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, exStyle)
    End Sub

#Region "Controls"
#Region "Deductee scrollbar control validations"
    ''' <summary>
    ''' Outside add mode the name box is locked as soon as its text changes, so a deductee can only
    ''' be searched for while adding a new record.
    ''' </summary>
    Private Sub txtName_TextChanged(sender As Object, e As EventArgs) Handles txtName.TextChanged
        If Not bAddNewRevised Then
            txtName.Enabled = False
        Else
            AddLstViewData()
            ' Trim means text of only spaces counts as blank and hides the list, just as empty
            ' text does.
            If Trim(txtName.Text) = "" Then
                lstviewDeductee.Visible = False
            Else
                If lstviewDeductee.Items.Count > 0 Then
                    lstviewDeductee.Visible = True : lstviewDeductee.BringToFront()
                Else
                    lstviewDeductee.Visible = False
                    ShowMessage("Deductee not found ... ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Selects the first match whenever the list gets focus, so the user can pick it by key without
    ''' clicking.
    ''' </summary>
    Private Sub lstviewDeductee_GotFocus(sender As Object, e As EventArgs) Handles lstviewDeductee.GotFocus
        If lstviewDeductee.Items.Count > 0 Then
            lstviewDeductee.Items(0).Selected = True
            lstviewDeductee.Select()
        End If
    End Sub

    ''' <summary>
    ''' Every key press hands off to Lstvalue, not just Enter.
    ''' </summary>
    Private Sub lstviewDeductee_KeyPress(sender As Object, e As KeyPressEventArgs) Handles lstviewDeductee.KeyPress
        Lstvalue()
    End Sub

    Private Sub lstviewDeductee_MouseClick(sender As Object, e As MouseEventArgs) Handles lstviewDeductee.MouseClick
        Lstvalue()
    End Sub
#End Region
    ''' <summary>
    ''' Puts "0" in each listed amount box that is empty or holds only spaces, so every one of them
    ''' carries a numeric string. Boxes not named here, such as TxtFld3 or TxtFld5, are left as they
    ''' are.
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
        If Trim(TxtFld388A.Text) = "" Then TxtFld388A.Text = "0"

        If Trim(TxtFld337A.Text) = "" Then TxtFld337A.Text = "0"

        If Trim(txtHPIncome.Text) = "" Then txtHPIncome.Text = "0"

        If Trim(txtOtherSource1922B.Text) = "" Then txtOtherSource1922B.Text = "0"

    End Sub
    ''' <summary>
    ''' Clears the saved deductee id before the master form opens, so that form starts with no
    ''' deductee selected. The dialog is modal, so this form waits until it closes.
    ''' </summary>
    Private Sub btnCreateMaster_Click(sender As System.Object, e As System.EventArgs) Handles btnCreateMaster.Click
        Try
            My.Settings.G_DeducteeID = ""
            gCurrentFormCode = "24Q"
            FrmDeducteeMasterRevised.BringToFront()
            FrmDeducteeMasterRevised.ShowDialog(Me)
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' No Handles clause, so this runs only where it is attached by hand. The sender must be a
    ''' RadDropDownListEditorElement, or the DirectCast throws InvalidCastException.
    ''' </summary>
    Private Sub CmbDsc80C_SelectedIndexChanged(sender As Object, e As EventArgs)
        Dim CmbDesc As String = ""
        CmbDesc = DirectCast(sender, Telerik.WinControls.UI.RadDropDownListEditorElement).Text
        Select Case CmbDesc.Trim.ToUpper
            Case "National saving certificate (IX issue)".ToUpper
                ' Example: choosing the NSC IX issue with financial year 2012 ends the grid edit;
                ' with 2013 or later nothing happens.
                Select Case gCurrentFinyear
                    Case Is < 2013
                        DgvChapterVIA80C.EndEdit()
                    Case Else
                End Select
        End Select


    End Sub
    ''' <summary>
    ''' Also attached by hand. Choosing 80TTB or 80GGC before 2018, or 80TTA or 80GGA before 2012,
    ''' ends the edit in the other-deductions grid. For example, 80TTB with year 2017 ends the edit,
    ''' and 80TTA with year 2017 does nothing.
    ''' </summary>
    Private Sub CmbDsc80TTA_SelectedIndexChanged(sender As Object, e As EventArgs)
        Dim CmbDesc As String = ""
        CmbDesc = DirectCast(sender, Telerik.WinControls.UI.RadDropDownListEditorElement).Text
        Select Case CmbDesc.Trim.ToUpper
            Case "Deduction under section 80TTB".ToUpper, "Deduction under section 80GGC".ToUpper
                Select Case gCurrentFinyear
                    Case Is < 2018
                        DgvChapterVIAOthers.EndEdit()
                    Case Else
                End Select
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
#End Region

#Region "Grid Events"
#Region "Allowances Grid"

    ''' <summary>
    ''' Runs after the new row is committed and stamps it with a fresh GUID, so each allowance row
    ''' gets a unique Rowid.
    ''' </summary>
    Private Sub DGVAllowances_UserAddedRow(sender As Object, e As GridViewRowEventArgs) Handles DGVAllowances.UserAddedRow
        If DGVAllowances.Rows.Count >= 1 Then
            DGVAllowances.Rows(e.Row.Index).Cells("Rowid").Value = System.Guid.NewGuid.ToString
        End If
    End Sub
#End Region


#Region "Chapter VI Deduction Other Grid"

    ''' <summary>
    ''' Same GUID stamping for the other-deductions grid, using its ColumnRowidOther column.
    ''' </summary>
    Private Sub DgvChapterVIAOthers_UserAddedRow(sender As Object, e As Telerik.WinControls.UI.GridViewRowEventArgs) Handles DgvChapterVIAOthers.UserAddedRow
        If (DgvChapterVIAOthers.Rows.Count >= 1) Then
            DgvChapterVIAOthers.Rows(e.Row.Index).Cells("ColumnRowidOther").Value = System.Guid.NewGuid.ToString()
        End If
    End Sub
#End Region

#Region "Chapter VI Deduction 80C Grid"

    ''' <summary>
    ''' Same GUID stamping for the 80C grid, using ColumnRowid80C.
    ''' </summary>
    Private Sub DgvChapterVIA80C_UserAddedRow(sender As Object, e As Telerik.WinControls.UI.GridViewRowEventArgs) Handles DgvChapterVIA80C.UserAddedRow
        If (DgvChapterVIA80C.Rows.Count >= 1) Then
            DgvChapterVIA80C.Rows(e.Row.Index).Cells("ColumnRowid80C").Value = System.Guid.NewGuid.ToString
        End If
    End Sub

#End Region

#Region "Allowance grid User Adding Row"

    ''' <summary>
    ''' The add is refused only when both description and amount are Nothing, so a row with just one
    ''' filled is kept. An empty string is not Nothing, so a cleared cell does not count as missing.
    ''' And evaluates both tests every time.
    ''' </summary>
    Private Sub DGVAllowances_UserAddingRow(sender As Object, e As GridViewRowCancelEventArgs) Handles DGVAllowances.UserAddingRow
        Dim tableNewRowAllowance As GridViewNewRowInfo = DGVAllowances.MasterView.TableAddNewRow
        If tableNewRowAllowance.Cells("AllDesc").Value Is Nothing And tableNewRowAllowance.Cells("AllAmt").Value Is Nothing Then
            e.Cancel = True
        End If
        tableNewRowAllowance = Nothing
    End Sub

#End Region

#Region "Chapter VI Deduction Other Grid User Adding Row"

    ''' <summary>
    ''' Only the cell at position 3 decides here; if it is Nothing the new row is dropped, whatever
    ''' the other cells hold.
    ''' </summary>
    Private Sub DgvChapterVIAOthers_UserAddingRow(sender As Object, e As GridViewRowCancelEventArgs) Handles DgvChapterVIAOthers.UserAddingRow
        Dim tableNewRow As GridViewNewRowInfo = DgvChapterVIAOthers.MasterView.TableAddNewRow
        If (tableNewRow.Cells(3).Value Is Nothing) Then
            e.Cancel = True
        End If
        tableNewRow = Nothing
    End Sub

#End Region

#Region "Chapter VI Deduction 80C Grid User Adding Row"

    ''' <summary>
    ''' Same rule as the other-deductions grid: the new 80C row is refused when cell 3 is Nothing.
    ''' </summary>
    Private Sub DgvChapterVIA80C_UserAddingRow(sender As Object, e As GridViewRowCancelEventArgs) Handles DgvChapterVIA80C.UserAddingRow
        Dim tableNewRow As GridViewNewRowInfo = DgvChapterVIA80C.MasterView.TableAddNewRow
        If (tableNewRow.Cells(3).Value Is Nothing) Then
            e.Cancel = True
        End If
        tableNewRow = Nothing
    End Sub
#End Region

#End Region

#Region "HRA Details"
    ''' <summary>
    ''' The HRA details button is shown only while the HRA box is ticked.
    ''' </summary>
    Private Sub chkHRACheck_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles chkHRACheck.ToggleStateChanged
        If chkHRACheck.Checked = True Then
            btnHRADetails.Visible = True
        Else
            btnHRADetails.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Hides the allowance and other-deduction panels so only the HRA panel shows, and places it
    ''' just below the button at 500 by 200. The grid is rebound to EmployeeHRAWithLandLordPAN on
    ''' every click, and its key columns are hidden but mapped to their data fields.
    ''' </summary>
    Private Sub btnHRADetails_Click(sender As Object, e As EventArgs) Handles btnHRADetails.Click
        Try
            PnlChapterVIAOthers.Visible = False
            PnlAllowances.Visible = False
            PanelHRA.Visible = True
            PanelHRA.Top = btnHRADetails.Top + btnHRADetails.Height
            PanelHRA.Size = New Size(500, 200)
            PanelHRA.Left = 0

            DgvLandLord.AutoGenerateColumns = False
            DgvLandLord.DataSource = ObjSalaryRevised.DSSalary.Tables("EmployeeHRAWithLandLordPAN")
            DgvLandLord.Columns("Orgid").IsVisible = False
            DgvLandLord.Columns("Salaryid").IsVisible = False
            DgvLandLord.Columns("Rowid").IsVisible = False
            DgvLandLord.Columns("FinYear").IsVisible = False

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
            ShowMessage("Error in Load HRA Details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error)
            Exit Sub
        End Try

    End Sub


    ''' <summary>
    ''' Wired to RadLabel4, so clicking that label closes the panel. The panel is hidden first and
    ''' shown again on the first row whose cell 5 is neither blank nor passes
    ''' LandLordPanformatcheck. Or evaluates both tests. A Nothing cell makes ToString throw; the
    ''' catch shows the message and the panel stays hidden.
    ''' </summary>
    Private Sub ButtonPnlHRAClose_Click(sender As Object, e As EventArgs) Handles RadLabel4.Click
        Try
            PanelHRA.Visible = False
            For i As Integer = 0 To DgvLandLord.RowCount - 1
                Dim LbjPan As New GenricClass.PAN
                If Not (LbjPan.LandLordPanformatcheck(DgvLandLord.Rows(i).Cells(5).Value.ToString) Or Convert.ToBoolean(IIf(Trim(DgvLandLord.Rows(i).Cells(5).Value.ToString) = "", True, False))) Then
                    ShowMessage("Invalid PAN Format", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error)
                    PanelHRA.Visible = True
                    Exit Sub
                End If
            Next
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Runs the same PAN check as the close label, with the same result: the panel is reopened on
    ''' the first bad value, and a Nothing cell goes to the catch.
    ''' </summary>
    Private Sub btnLandlordSave_Click(sender As Object, e As EventArgs) Handles btnLandlordSave.Click
        Try     '' Pan Number format check for all exist data in Grid 

            PanelHRA.Visible = False
            For i As Integer = 0 To DgvLandLord.RowCount - 1
                Dim LbjPan As New GenricClass.PAN
                If Not (LbjPan.LandLordPanformatcheck(DgvLandLord.Rows(i).Cells(5).Value.ToString) Or Convert.ToBoolean(IIf(Trim(DgvLandLord.Rows(i).Cells(5).Value.ToString) = "", True, False))) Then
                    ShowMessage("Invalid PAN Format", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error)
                    PanelHRA.Visible = True
                    Exit Sub
                End If
            Next
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Records the grid being edited in dgvedit, caps the PAN editor at 10 characters, and fills
    ''' the editor with the cell's current value. The KeyPress handler is removed before it is added
    ''' because editors are reused, so it can only ever be attached once.
    ''' </summary>
    Private Sub DgvLandLord_CellEditorInitialized(sender As Object, e As GridViewCellEventArgs) Handles DgvLandLord.CellEditorInitialized
        dgvedit = "DgvLandLord"
        Dim editor As RadTextBoxEditor
        If Not (e.ActiveEditor Is Nothing) Then
            If TypeOf e.Column Is GridViewTextBoxColumn Then
                editor = CType(e.ActiveEditor, RadTextBoxEditor)
                Dim txtBox As RadTextBoxEditorElement = TryCast(editor.EditorElement, RadTextBoxEditorElement)
                If (e.ColumnIndex = DgvLandLord.Columns("LandLordPAN").Index) Then
                    editor.MaxLength = 10
                End If
                RemoveHandler txtBox.KeyPress, AddressOf txtBoxSalarydetails_KeyPress

                ' The new-row line is read through TableAddNewRow because its values are not
                ' reached through Rows.
                If DgvLandLord.MasterView.TableAddNewRow.IsCurrent Then
                    If Not DgvLandLord.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value Is Nothing Then
                        txtBox.Text = DgvLandLord.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString
                    End If
                Else
                    If Not DgvLandLord.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Is Nothing Then
                        txtBox.Text = DgvLandLord.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString
                    End If
                End If
                AddHandler txtBox.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
            End If
        End If
    End Sub

    ''' <summary>
    ''' Gives a GUID to any row, new or existing, whose Rowid is still empty when an edit ends, so
    ''' rows loaded without an id get one too.
    ''' </summary>
    Private Sub DgvLandLord_CellEndEdit(sender As Object, e As GridViewCellEventArgs) Handles DgvLandLord.CellEndEdit
        If DgvLandLord.MasterView.TableAddNewRow.IsCurrent Then
            If Convert.ToString(DgvLandLord.MasterView.TableAddNewRow.Cells("Rowid").Value) = "" Then
                DgvLandLord.MasterView.TableAddNewRow.Cells("Rowid").Value = System.Guid.NewGuid.ToString
            End If
        Else
            If Convert.ToString(DgvLandLord.Rows(e.RowIndex).Cells("Rowid").Value) = "" Then
                DgvLandLord.Rows(e.RowIndex).Cells("Rowid").Value = System.Guid.NewGuid.ToString
            End If
        End If
    End Sub

    ''' <summary>
    ''' Since = binds tighter than And and And tighter than Or, this reads (Ctrl and V) or (Shift
    ''' and Insert), so both paste shortcuts are swallowed.
    ''' </summary>
    Private Sub DgvLandLord_KeyDown(sender As Object, e As KeyEventArgs) Handles DgvLandLord.KeyDown
        ' Disable Ctrl+V, Shift+Insert
        If (e.Control And e.KeyCode = Keys.V Or e.Shift And e.KeyCode = Keys.Insert) Then
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Stamps each landlord row with a new GUID once it is committed.
    ''' </summary>
    Private Sub DgvLandLord_UserAddedRow(sender As Object, e As GridViewRowEventArgs) Handles DgvLandLord.UserAddedRow
        If DgvLandLord.Rows.Count >= 1 Then
            DgvLandLord.Rows(e.Row.Index).Cells("Rowid").Value = System.Guid.NewGuid.ToString
        End If

    End Sub

    ''' <summary>
    ''' A new landlord row is dropped only when both name and PAN are Nothing; either one alone is
    ''' enough to keep it.
    ''' </summary>
    Private Sub DgvLandLord_UserAddingRow(sender As Object, e As GridViewRowCancelEventArgs) Handles DgvLandLord.UserAddingRow
        Dim tableNewRowSpecified As GridViewNewRowInfo = DgvLandLord.MasterView.TableAddNewRow
        If tableNewRowSpecified.Cells("LandLordName").Value Is Nothing And tableNewRowSpecified.Cells("LandLordPAN").Value Is Nothing Then
            e.Cancel = True
        End If
        tableNewRowSpecified = Nothing
    End Sub

    ''' <summary>
    ''' Editing a row with index -1 is blocked once the grid has more than 3 rows. For example, with
    ''' 4 rows it is cancelled, and with 3 it is allowed.
    ''' </summary>
    Private Sub DgvLandLord_CellBeginEdit(sender As Object, e As GridViewCellCancelEventArgs) Handles DgvLandLord.CellBeginEdit
        If (DgvLandLord.Rows.Count > 3 And e.RowIndex = -1) Then
            e.Cancel = True
        End If
    End Sub


#End Region

#Region "Housing Loan"

    ''' <summary>
    ''' The housing loan button is shown only while its box is ticked.
    ''' </summary>
    Private Sub chkHousingLoanCheck_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles chkHousingLoanCheck.ToggleStateChanged
        If chkHousingLoanCheck.Checked = True Then
            btnHousingLoan.Visible = True
        Else
            btnHousingLoan.Visible = False
        End If
    End Sub

#End Region

End Class

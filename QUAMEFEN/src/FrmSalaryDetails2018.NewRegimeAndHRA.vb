' Handles the salary form's choice between the old and new tax regimes, works out the slab tax
' under the new regime, and runs the small grids for allowances, Chapter VI-A deductions,
' landlords, lenders and superannuation. Choosing a regime or the PAN option writes a flag on
' SalaryObject first, then calls TaxCalReset and UpdateTDSDetails, and only then recalculates, so
' the later steps read the new flag. The landlord and lender grids all follow one pattern: the
' editor is set up with a key filter, a row that is still empty is rejected, and every row gets a
' GUID Rowid. SalaryObject and its DSSalary dataset hold the shared state, and fetchingdata keeps
' the change handlers from firing while data is loading. dgvedit tells the shared key-press
' handler which grid is being edited.
Option Compare Text
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports Telerik.WinControls.UI
Imports Newtonsoft.Json.Linq
Imports Newtonsoft.Json
Imports DataAccessLayer
Imports GenricClass
Imports QUAMEFEN.UpdateAnnexure1
Imports QUAMEFEN.NavyWelfareFund

Partial Public Class FrmSalaryDetails2018
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Field initializers run before the constructor body, so the employee, organisation and
    ''' financial year come from settings when the form is created, and SalaryObject is built from
    ''' empid and finy at that same moment.
    ''' </summary>
    Friend empid As String = My.Settings.G_DeducteeID
    Friend Orgid As String = My.Settings.gCurrentOrgID
    Friend finy As Integer = gCurrentFinyear
    Friend SalaryObject As New ClsDLSalaryDetails(empid, finy, False)
    ''' <summary>
    ''' Starts True, so CmbYesNo and CmbIsNewResimeYesNo ignore their change events until some other
    ''' code clears it after loading.
    ''' </summary>
    Dim fetchingdata As Boolean = True
    Dim pauseUpdate As Boolean = False

    Dim ConMenu As New ContextMenu()

    ''' <summary>
    ''' While False, a change of the PAN combo rewrites SalaryObject.PanFur and resets the TDS
    ''' figures; when True, that handler only recalculates.
    ''' </summary>
    Dim CmbLoadType As Boolean = False
    Dim healthEc As Double = 0
    Dim dshec As Double = 0


    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' Adds WS_EX_COMPOSITED to the window's extended style, so Windows paints the form and all
        ' its child controls together with double buffering, which cuts flicker on this crowded
        ' form.
        Dim acsExStyle As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        acsExStyle = acsExStyle Or NativeWinAPI.WS_EX_COMPOSITED : NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, acsExStyle)
        ' Hooks the command bar's customize menu so that its DropDownOpening handler below can
        ' cancel it every time.
        AddHandler RadCommandBar1.CustomizeContextMenu.DropDownOpening, AddressOf CustomizeContextMenu_DropDownOpening

    End Sub
    Private Sub CustomizeContextMenu_DropDownOpening(sender As Object, e As System.ComponentModel.CancelEventArgs)
        e.Cancel = True
    End Sub
    ''' <summary>
    ''' Not attached here with Handles; the cast on sender means it must be hooked to a drop-down
    ''' editor element. It commits the 80C grid edit only when the chosen text is the IX issue
    ''' certificate and the financial year is before 2013. In every other case it does nothing.
    ''' </summary>
    Private Sub CmbDsc80C_SelectedIndexChanged(sender As Object, e As EventArgs)
        Dim selText As String = CType(sender, Telerik.WinControls.UI.RadDropDownListEditorElement).Text
        ' Both sides are trimmed and upper-cased, so "national saving certificate (ix issue) "
        ' still matches.
        Select Case selText.Trim.ToUpper
            Case "National saving certificate (IX issue)".ToUpper
                Select Case gCurrentFinyear
                    Case Is < 2013
                        DgvChapterVIA80C.EndEdit()
                    Case Else
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Works the same way as the 80C handler, but for the other deductions grid. Either of the two
    ''' section texts commits the edit, and only for financial years before 2012.
    ''' </summary>
    Private Sub CmbDsc80TTA_SelectedIndexChanged(sender As Object, e As EventArgs)
        Dim selText As String = CType(sender, Telerik.WinControls.UI.RadDropDownListEditorElement).Text
        Select Case selText.Trim.ToUpper
            Case "Deduction under section 80TTA".ToUpper, "Deduction under section 80GGA".ToUpper
                Select Case gCurrentFinyear
                    Case Is < 2012
                        DgvChapterVIAOthers.EndEdit()
                    Case Else
                End Select
        End Select
    End Sub


    Private Sub CmbYesNo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbYesNo.SelectedIndexChanged
        If fetchingdata = True Then Exit Sub
        If CmbLoadType = False Then
            ' Index 1 sets PanFur to False. Any other index sets it to True, and that includes -1
            ' when nothing is selected.
            SalaryObject.PanFur = IIf(CmbYesNo.SelectedIndex = 1, False, True)
            TaxCalReset()
            UpdateTDSDetails()
        End If

        ' This check runs even when CmbLoadType is True, so the new-regime tax is refreshed
        ' however the PAN value changed.
        If SalaryObject.regime115BAC = True And gCurrentFinyear >= 2020 Then
            TaxCalNewRegime2020()
        End If

        ' Calls the TxtFld1a change handler directly, with no real text change, to run the
        ' calculation chain that starts from that field again.
        TxtFld1a_TextChanged(TxtFld1a, Nothing)
    End Sub
    ''' <summary>
    ''' Clamps a value to zero or more: -500 gives 0, 0 gives 0, and 1200.5 is returned as it is.
    ''' </summary>
    Public Function IsLessthanZero(ByVal value As Double) As Double
        If Val(value) <= 0 Then Return 0
        Return value
    End Function
    ''' <summary>
    ''' Computes tax on the TxtFld11 amount with cumulative slabs and writes it to TxtFld12 with two
    ''' decimals. Each base figure is the full tax of the slabs below it: 12500, 37500, 75000,
    ''' 125000 and 187500. For example, 1,100,000 falls in the 20% band, giving (1,100,000 -
    ''' 1,000,000) * 0.2 + 75000 = 95000.00.
    ''' </summary>
    Public Sub TaxCalNewRegime2020()
        If SalaryObject.regime115BAC = True And gCurrentFinyear >= 2020 Then
            ' Val reads only the leading numeric part of the text, so an empty or non-numeric
            ' field counts as 0 and gives a tax of "0". Text like "1,00,000" reads as 1.
            If Val(TxtFld11.Text) <= 250000 Then
                TxtFld12.Text = "0"
            ElseIf Val(TxtFld11.Text) > 250000 And Val(TxtFld11.Text) <= 500000 Then
                TxtFld12.Text = Format(IsLessthanZero((Val(TxtFld11.Text) - 250000) * 0.05), "0.00")
            ElseIf Val(TxtFld11.Text) > 500000 And Val(TxtFld11.Text) <= 750000 Then
                TxtFld12.Text = Format(IsLessthanZero(((Val(TxtFld11.Text) - 500000) * 0.1) + 12500), "0.00")
            ElseIf Val(TxtFld11.Text) > 750000 And Val(TxtFld11.Text) <= 1000000 Then
                TxtFld12.Text = Format(IsLessthanZero(((Val(TxtFld11.Text) - 750000) * 0.15) + 37500), "0.00")
            ElseIf Val(TxtFld11.Text) > 1000000 And Val(TxtFld11.Text) <= 1250000 Then
                TxtFld12.Text = Format(IsLessthanZero(((Val(TxtFld11.Text) - 1000000) * 0.2) + 75000), "0.00")
            ElseIf Val(TxtFld11.Text) > 1250000 And Val(TxtFld11.Text) <= 1500000 Then
                TxtFld12.Text = Format(IsLessthanZero(((Val(TxtFld11.Text) - 1250000) * 0.25) + 125000), "0.00")
            ElseIf Val(TxtFld11.Text) > 1500000 Then
                TxtFld12.Text = Format(IsLessthanZero(((Val(TxtFld11.Text) - 1500000) * 0.3) + 187500), "0.00")
            End If
            ' After TxtFld12 is set, these three click handlers are fired in this order so that
            ' the figures that depend on the tax are refreshed.
            Label45_Click(BtnOKChapVIA80c, New System.EventArgs)
            Button6_Click(Button6, New System.EventArgs)
            Button11_Click(Button11, New System.EventArgs)
        End If

    End Sub
    ''' <summary>
    ''' Index 1 means the old regime (regime115BAC False); any other index turns the new regime on.
    ''' The flag is stored before the reset and TDS update so that both of them see it.
    ''' </summary>
    Private Sub CmbIsNewResimeYesNo_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles CmbIsNewResimeYesNo.SelectedIndexChanged
        If fetchingdata = True Then Exit Sub
        SalaryObject.regime115BAC = IIf(CmbIsNewResimeYesNo.SelectedIndex = 1, False, True)
        TaxCalReset()
        UpdateTDSDetails()
        ' Org types "A" and "S" enable TxtFld4b here. This runs before the regime block, so under
        ' the new regime the field is disabled again straight away.
        Dim otType As String = ClsDLDataManager.GetOrgTypeByOrgID(My.Settings.gCurrentOrgID, False)
        If otType = "A" Or otType = "S" Then
            Label4.Enabled = True
            TxtFld4b.Enabled = True
        End If
        If SalaryObject.regime115BAC = True And gCurrentFinyear >= 2020 Then
            ' Under the new regime these deduction and exemption inputs, and the 80C button, are
            ' locked. The else branch unlocks them again, but it does not unlock TxtFld4b; only
            ' the org-type check above does that.
            TxtFld2.Enabled = False
            TxtFld337A.Enabled = False
            BtnOpenSection80C.Enabled = False
            TxtFld10.Enabled = False
            TxtFld4c.Enabled = False
            TxtFld4b.Enabled = False

            TaxCalNewRegime2020()
        Else
            TxtFld2.Enabled = True
            TxtFld337A.Enabled = True
            BtnOpenSection80C.Enabled = True
            TxtFld10.Enabled = True
            TxtFld4c.Enabled = True
        End If
        ' Runs for both regimes, after the fields are enabled or disabled and after any new-regime
        ' tax.
        Button6_Click(Button6, New System.EventArgs)

    End Sub

#Region "CustomizeToolStrip"
#Region "Attach Files"

    ''' <summary>
    ''' Opens the attachment dialog for this salary record, but only once a row with this salaryid
    ''' exists in EmployeesalaryDetails.
    ''' </summary>
    Private Sub CommandBarButton1_Click(sender As Object, e As EventArgs) Handles CommandBarButton1.Click
        ' Single quotes in the salary id are doubled, so the id stays one literal inside the SQL
        ' text. A count of zero, or a result Val cannot read, stops the action with a message.
        If Val(ClsDLDataManager.GetScalarValue("Select Count(*) from EmployeesalaryDetails where salaryid='" & Replace(SalaryObject.Salaryid, "'", "''") & "'")) = 0 Then
            ShowMessage("Please save the Annexure-II first.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If
        Dim AttachFile As New FrmAttachFiles
        AttachFile.TranType = DataAccessLayer.ClsDLAttachFiles.enTranType.AnnexureII
        AttachFile.OrgID = SalaryObject.Orgid
        AttachFile.TranID = SalaryObject.Salaryid
        ' Shown modally with this form as owner; the dialog links the files through TranType,
        ' OrgID and TranID.
        AttachFile.ShowDialog(Me)
    End Sub

#End Region
#End Region

#Region "Allowances Grid View"

    Private Sub DGVAllowances_UserAddedRow(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewRowEventArgs) Handles DGVAllowances.UserAddedRow
        ' Gives each committed allowance row a new GUID in Rowid. The count check skips the
        ' assignment when the grid reports no rows.
        If Not (DGVAllowances.Rows.Count < 1) Then DGVAllowances.Rows(e.Row.Index).Cells("Rowid").Value = System.Guid.NewGuid.ToString
    End Sub

#End Region

#Region "DgvChapterVIAOthers"
    Private Sub DgvChapterVIAOthers_UserAddedRow(sender As Object, e As Telerik.WinControls.UI.GridViewRowEventArgs) Handles DgvChapterVIAOthers.UserAddedRow
        If Not (DgvChapterVIAOthers.Rows.Count < 1) Then DgvChapterVIAOthers.Rows(e.Row.Index).Cells("ColumnRowidOther").Value = System.Guid.NewGuid.ToString
    End Sub
#End Region

#Region "DgvChapterVIA80C"

    Private Sub DgvChapterVIA80C_UserAddedRow(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewRowEventArgs) Handles DgvChapterVIA80C.UserAddedRow
        If Not (DgvChapterVIA80C.Rows.Count < 1) Then DgvChapterVIA80C.Rows(e.Row.Index).Cells("ColumnRowid80C").Value = System.Guid.NewGuid.ToString
    End Sub


#End Region

#Region " Grid New Rows "

    Private Sub DGVAllowances_UserAddingRow(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewRowCancelEventArgs) Handles DGVAllowances.UserAddingRow
        Dim Newrow As GridViewNewRowInfo = Me.DGVAllowances.MasterView.TableAddNewRow
        ' A new allowance row is rejected only when both the description and the amount are still
        ' Nothing; one of them is enough to keep it.
        If Newrow.Cells("AllDesc").Value Is Nothing And Newrow.Cells("AllAmt").Value Is Nothing Then
            e.Cancel = True
        End If
        Newrow = Nothing

    End Sub

    Private Sub DgvChapterVIAOthers_UserAddingRow(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewRowCancelEventArgs) Handles DgvChapterVIAOthers.UserAddingRow
        Dim Newrow As GridViewNewRowInfo = Me.DgvChapterVIAOthers.MasterView.TableAddNewRow
        ' For both Chapter VI-A grids, the column at index 3 alone decides: if it is Nothing, the
        ' new row is cancelled.
        If Newrow.Cells(3).Value Is Nothing Then
            e.Cancel = True
        End If
        Newrow = Nothing

    End Sub

    Private Sub DgvChapterVIA80C_UserAddingRow(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewRowCancelEventArgs) Handles DgvChapterVIA80C.UserAddingRow
        Dim Newrow As GridViewNewRowInfo = Me.DgvChapterVIA80C.MasterView.TableAddNewRow
        If Newrow.Cells(3).Value Is Nothing Then
            e.Cancel = True
        End If
        Newrow = Nothing

    End Sub

#End Region
    Private Sub RadScrollablePanel1_Click(sender As Object, e As EventArgs) Handles RadScrollablePanel1.Click

    End Sub
    Private Sub chkSuperAnnuationCheck_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles chkSuperAnnuationCheck.ToggleStateChanged
        If chkSuperAnnuationCheck.Checked Then
            btnSuperAnnuation.Visible = True
        Else
            btnSuperAnnuation.Visible = False
        End If
    End Sub

    Private Sub chkHRACheck_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles chkHRACheck.ToggleStateChanged
        If chkHRACheck.Checked Then
            btnHRADetails.Visible = True
        Else
            btnHRADetails.Visible = False
        End If
    End Sub
    Private Sub chkHousingLoanCheck_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles chkHousingLoanCheck.ToggleStateChanged
        If chkHousingLoanCheck.Checked Then
            btnHousingLoan.Visible = True
        Else
            btnHousingLoan.Visible = False
        End If
    End Sub
    Private Sub btnHRADetails_Click(sender As Object, e As EventArgs) Handles btnHRADetails.Click
        Try
            PnlChapterVIAOthers.Visible = False
            PnlAllowances.Visible = False
            PanelHRA.Visible = True
            ' Puts the HRA panel just under its button at the left edge, at a fixed 500 by 200
            ' size, after hiding the other two panels that use the same space.
            PanelHRA.Top = btnHRADetails.Top + btnHRADetails.Height

            PanelHRA.Size = New Size(500, 200)
            PanelHRA.Left = 0

            DgvLandLord.AutoGenerateColumns = False
            ' Binds the grid straight to the dataset table, so edits go into
            ' SalaryObject.DSSalary. The column setup below hides the key columns and expects them
            ' to exist.
            DgvLandLord.DataSource = SalaryObject.DSSalary.Tables("EmployeeHRAWithLandLordPAN")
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
            ' Any failure here, such as a missing table or column, shows only this generic message
            ' and leaves the panel as far as it got.
            ShowMessage("Error in Load HRA Details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try

    End Sub
    ''' <summary>
    ''' Hides the landlord panel, then checks the cell at index 5 of every row. A blank value or one
    ''' that passes LandLordPanformatcheck is accepted. The first failing row shows the panel again
    ''' and stops the loop.
    ''' </summary>
    Private Sub ButtonPnlHRAClose_Click(sender As Object, e As EventArgs) Handles RadLabel4.Click
        Try
            PanelHRA.Visible = False

            For iLandlord = 0 To (DgvLandLord.RowCount - 1)
                Dim panFormatCheck As New PAN

                ' Or does not short-circuit, so both sides are evaluated. A row whose cell 5 is
                ' Nothing throws in ToString, and the Catch shows that exception's message while
                ' the panel stays hidden.
                If panFormatCheck.LandLordPanformatcheck(DgvLandLord.Rows(iLandlord).Cells(5).Value.ToString()) = True Or Convert.ToBoolean(IIf(Trim(DgvLandLord.Rows(iLandlord).Cells(5).Value.ToString()) = "", True, False)) Then
                Else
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
    ''' Runs the same landlord PAN check as closing the panel; the handler itself does not write to
    ''' the database.
    ''' </summary>
    Private Sub btnLandlordSave_Click(sender As Object, e As EventArgs) Handles btnLandlordSave.Click
        Try
            PanelHRA.Visible = False
            For iLandlord = 0 To (DgvLandLord.RowCount - 1)
                Dim panFormatCheck As New PAN
                If panFormatCheck.LandLordPanformatcheck(DgvLandLord.Rows(iLandlord).Cells(5).Value.ToString()) = True Or Convert.ToBoolean(IIf(Trim(DgvLandLord.Rows(iLandlord).Cells(5).Value.ToString()) = "", True, False)) Then
                Else
                    ShowMessage("Invalid PAN Format", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                    PanelHRA.Visible = True
                    Exit Sub
                End If
            Next
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    Private Sub DgvLandLord_CellEditorInitialized(sender As Object, e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvLandLord.CellEditorInitialized
        ' Records which grid is being edited, for txtBoxSalarydetails_KeyPress, which is attached
        ' to the editor below.
        dgvedit = "DgvLandLord"
        If e.ActiveEditor IsNot Nothing Then
            If TypeOf e.Column Is GridViewTextBoxColumn Then
                Dim dateEdit As RadTextBoxEditor = CType(e.ActiveEditor, RadTextBoxEditor)
                Dim Editor As RadTextBoxEditorElement = TryCast(dateEdit.EditorElement, RadTextBoxEditorElement)
                If (e.ColumnIndex = DgvLandLord.Columns("LandLordPAN").Index) Then
                    ' Caps the PAN cell editor at 10 characters.
                    dateEdit.MaxLength = 10
                End If
                ' Editors are reused between cells, so the handler is removed before it is added;
                ' this keeps exactly one KeyPress subscription per editor.
                RemoveHandler Editor.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
                ' Loads the cell's current value into the editor, from the new-row slot when it is
                ' current and otherwise from the edited row. A Nothing value leaves the editor
                ' text unchanged.
                If (DgvLandLord.MasterView.TableAddNewRow.IsCurrent) Then
                    If (DgvLandLord.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value IsNot Nothing) Then
                        Editor.Text = DgvLandLord.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString()
                    End If
                Else
                    If (DgvLandLord.Rows(e.RowIndex).Cells(e.ColumnIndex).Value IsNot Nothing) Then
                        Editor.Text = DgvLandLord.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString()
                    End If
                End If
                AddHandler Editor.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
            End If
        End If
    End Sub
    Private Sub DgvLandLord_CellEndEdit(sender As Object, e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvLandLord.CellEndEdit
        ' Makes sure the row has a Rowid as soon as any cell edit ends. The check uses
        ' Convert.ToString, so both Nothing and "" get a new GUID and an existing id is kept.
        If (DgvLandLord.MasterView.TableAddNewRow.IsCurrent) Then
            If Convert.ToString(DgvLandLord.MasterView.TableAddNewRow.Cells("Rowid").Value) = "" Then
                DgvLandLord.MasterView.TableAddNewRow.Cells("Rowid").Value = System.Guid.NewGuid.ToString
            End If
        Else
            If Convert.ToString(DgvLandLord.Rows(e.RowIndex).Cells("Rowid").Value) = "" Then
                DgvLandLord.Rows(e.RowIndex).Cells("Rowid").Value = System.Guid.NewGuid.ToString
            End If
        End If
    End Sub


    Private Sub DgvLandLord_KeyDown(sender As Object, e As KeyEventArgs) Handles DgvLandLord.KeyDown
        ' Blocks the Ctrl+V and Shift+Insert paste shortcuts on the grid, so pasted text cannot
        ' skip the key-press filter.
        If (e.Control And (e.KeyCode = Keys.V)) Or (e.Shift And (e.KeyCode = Keys.Insert)) Then
            e.Handled = True
        End If
    End Sub


    Private Sub DgvLandLord_UserAddedRow(sender As Object, e As Telerik.WinControls.UI.GridViewRowEventArgs) Handles DgvLandLord.UserAddedRow
        If Not (DgvLandLord.Rows.Count < 1) Then DgvLandLord.Rows(e.Row.Index).Cells("Rowid").Value = System.Guid.NewGuid.ToString
    End Sub

    Private Sub DgvLandLord_UserAddingRow(sender As Object, e As Telerik.WinControls.UI.GridViewRowCancelEventArgs) Handles DgvLandLord.UserAddingRow
        Dim Newrow As GridViewNewRowInfo = Me.DgvLandLord.MasterView.TableAddNewRow
        ' A new landlord row is cancelled only when both the name and the PAN are Nothing.
        If Newrow.Cells("LandLordName").Value Is Nothing And Newrow.Cells("LandLordPAN").Value Is Nothing Then
            e.Cancel = True
        End If
        Newrow = Nothing
    End Sub

#Region " Lender Details"
    Private Sub DgvLender_CellEditorInitialized(sender As Object, e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvLender.CellEditorInitialized
        dgvedit = "DgvLender"
        If e.ActiveEditor IsNot Nothing Then
            If TypeOf e.Column Is GridViewTextBoxColumn Then
                Dim dateEdit As RadTextBoxEditor = CType(e.ActiveEditor, RadTextBoxEditor)
                Dim Editor As RadTextBoxEditorElement = TryCast(dateEdit.EditorElement, RadTextBoxEditorElement)
                ' Lender PAN cells are capped at 10 characters, the same as landlord PANs.
                If (e.ColumnIndex = DgvLender.Columns("LenderPAN").Index) Then
                    dateEdit.MaxLength = 10
                End If
                ' The remove-then-add pair keeps one KeyPress subscription on the reused editor
                ' element.
                RemoveHandler Editor.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
                If (DgvLender.MasterView.TableAddNewRow.IsCurrent) Then
                    If (DgvLender.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value IsNot Nothing) Then
                        Editor.Text = DgvLender.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString()
                    End If
                Else
                    If (DgvLender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value IsNot Nothing) Then
                        Editor.Text = DgvLender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString()
                    End If
                End If
                AddHandler Editor.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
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
    Private Sub DgvLender_CellEndEdit(sender As Object, e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvLender.CellEndEdit
        ' Gives a lender row a GUID Rowid once an edit ends if it has none yet; a row that already
        ' has one keeps it.
        If (DgvLender.MasterView.TableAddNewRow.IsCurrent) Then
            If Convert.ToString(DgvLender.MasterView.TableAddNewRow.Cells("Rowid").Value) = "" Then
                DgvLender.MasterView.TableAddNewRow.Cells("Rowid").Value = System.Guid.NewGuid.ToString
            End If
        Else
            If Convert.ToString(DgvLender.Rows(e.RowIndex).Cells("Rowid").Value) = "" Then
                DgvLender.Rows(e.RowIndex).Cells("Rowid").Value = System.Guid.NewGuid.ToString
            End If
        End If
    End Sub


    Private Sub DgvLender_KeyDown(sender As Object, e As KeyEventArgs) Handles DgvLender.KeyDown
        ' Pasting is blocked on the lender grid for the same reason as on the landlord grid.
        If (e.Control And (e.KeyCode = Keys.V)) Or (e.Shift And (e.KeyCode = Keys.Insert)) Then
            e.Handled = True
        End If
    End Sub


    Private Sub DgvLender_UserAddedRow(sender As Object, e As Telerik.WinControls.UI.GridViewRowEventArgs) Handles DgvLender.UserAddedRow
        If Not (DgvLender.Rows.Count < 1) Then DgvLender.Rows(e.Row.Index).Cells("Rowid").Value = System.Guid.NewGuid.ToString
    End Sub

    Private Sub DgvLender_UserAddingRow(sender As Object, e As Telerik.WinControls.UI.GridViewRowCancelEventArgs) Handles DgvLender.UserAddingRow
        Dim Newrow As GridViewNewRowInfo = Me.DgvLender.MasterView.TableAddNewRow
        ' A new lender row is rejected only when both the lender name and the PAN are still
        ' Nothing.
        If Newrow.Cells("LenderName").Value Is Nothing And Newrow.Cells("LenderPAN").Value Is Nothing Then
            e.Cancel = True

        End If
        Newrow = Nothing
    End Sub
#End Region

End Class

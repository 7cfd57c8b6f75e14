' Handles tax-regime switching, row identity and the HRA landlord and lender grids for the
' salary-details form. A change to the regime combo passes through a Changing handler, which asks
' for confirmation when a Schedule S salary row already exists, rewrites the associated data and
' sets ChangingNewRegimeOption. The Changed handler then stores the regime on SalaryObject,
' recalculates and sets which fields are enabled. When that flag is set, it also starts Timer1,
' which saves and briefly opens frmSalary2021. The grid handlers fill blank Rowid cells with new
' GUIDs, reject empty new rows, block pasting and check landlord PAN format when the HRA panel
' closes.
Option Compare Text
Imports DigitalSignature
Imports Telerik.WinControls.UI
Imports Telerik.WinControls
Imports Telerik.WinControls.Styles
Imports GenricClass
Imports System.Data.SqlClient
Imports System.Math
Imports DataAccessLayer.ClsDLSalaryDetails

Partial Public Class FrmSalaryDetails2024
    Inherits Telerik.WinControls.UI.RadForm


#Region "Variable Declarations"
    ''' <summary>
    ''' Field initializers run in declaration order before the constructor body, so empid and finy
    ''' are already read from settings when SalaryObject is built from them.
    ''' </summary>
    Public empid As String = My.Settings.G_DeducteeID
    Dim Orgid As String = My.Settings.gCurrentOrgID
    Dim finy As Integer = gCurrentFinyear
    Dim SalaryObject As New DataAccessLayer.ClsDLSalaryDetails(empid, finy, False)

    ''' <summary>
    ''' While this is True, the regime Changed handler skips recalculation and field toggling, so
    ''' combo values set during loading do not trigger it.
    ''' </summary>
    Friend fetchingdata As Boolean = True
    Dim pauseUpdate As Boolean = False
    Dim ConMenu As New ContextMenu

#End Region
    Dim CmbLoadType As Boolean = False
    Dim healthEc As Double = 0
    Dim dshec As Double = 0

    Dim openAllowance As Boolean = False

    ''' <summary>
    ''' Shared by both regime combos. The index read here has not yet been replaced by the pending
    ''' selection, so it describes the regime being left. Setting e.Cancel keeps the old selection
    ''' when the user declines.
    ''' </summary>
    Private Sub CmbIsNewResimeYesNo_SelectedIndexChanging(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangingCancelEventArgs) Handles CmbIsNewResimeYesNo.SelectedIndexChanging, CmbIsNewResimeNoYes.SelectedIndexChanging
        Dim NewregimeConfirmation As Boolean = True
        ' From 2023 on, only CmbIsNewResimeNoYes drives the change, and CmbIsNewResimeYesNo is
        ' just kept in step with it. Ignoring the mirror's own event stops the prompt from
        ' appearing twice.
        If gCurrentFinyear >= 2023 AndAlso sender Is CmbIsNewResimeYesNo Then Exit Sub

        If LoadType = False Then

            If gCurrentFinyear >= 2023 Then
                CmbIsNewResimeYesNo.SelectedIndex = CmbIsNewResimeNoYes.SelectedIndex
            End If

            ' The confirmation and data rewrite run only when a Schedule S salary row already
            ' exists for this salary id. With no row, the change goes through without a prompt.
            Dim _dt As DataTable = DataAccessLayer.ClsDLDataManager.getTable(("SELECT * FROM ScheduleSSalaryDetail WHERE ScheduleSId='" & Replace(SalaryObject.Salaryid, "'", "''") & "'"), True, False)
            If _dt.Rows.Count > 0 Then
                ' Index 1 gives False, meaning the outgoing selection is not the 115BAC regime, so
                ' the user is moving into it. Any other index gives True.
                Dim ReSelection As Boolean = IIf(CmbIsNewResimeYesNo.SelectedIndex = 1, False, True)
                If ReSelection = False Then
                    Dim ans As MsgBoxResult = MsgBox("You are opting new tax regime of section 115BAC, tax benefit of certain exemptions, deductions and housing loan interest repayment etc. will be deleted, further these items cannot be recovered.", MsgBoxStyle.YesNo, sProdName)
                    If ans = MsgBoxResult.Yes Then
                        'RemoveData
                        Dim removedata As New DataAccessLayer.ClsSalaryCalculation.SalaryAssociatedDataUpdateForNewRegime
                        ' Declines first update the salary record for the new regime (True), then
                        ' the associated data, with the current org, quarter and form code.
                        removedata.UpdateSalaryForNewRegime(SalaryObject.Salaryid, gCurrentFinyear, My.Settings.gCurrentUserID, True)
                        Dim updatedata As New DataAccessLayer.ClsSalaryCalculation.SalaryAssociatedDataUpdateForNewRegime
                        updatedata.UpdateAssociatedData(SalaryObject.Salaryid, gCurrentFinyear, My.Settings.gCurrentUserID, My.Settings.gCurrentOrgID.ToString, gCurrentQuarter, gCurrentFormCode, True)

                        'Delete Others
                        For i As Integer = DgvChapterVIAOthers.RowCount - 1 To 0 Step -1
                            If DgvChapterVIAOthers.Rows(i).Cells("ColumnSectionOther").Value.ToString = "Others" And Not DgvChapterVIAOthers.Rows(i).Cells("ColumnDescriptionOther").Value.ToString.Contains("80CCD(2)") Then
                                DgvChapterVIAOthers.Rows(i).Delete()
                            End If
                        Next

                        ' Every 80C row is cleared, again from the end so indexes stay valid.
                        For i As Integer = DgvChapterVIA80C.RowCount - 1 To 0 Step -1
                            DgvChapterVIA80C.Rows(i).Delete()
                        Next
                        ' This tells the Changed handler, which fires next, to skip Button6_Click
                        ' and start Timer1 instead.
                        ChangingNewRegimeOption = True

                    Else
                        e.Cancel = True
                    End If
                ElseIf ReSelection = NewregimeConfirmation Then
                    Dim ans As MsgBoxResult = MsgBox("You are opting out new tax regime of section 115BAC, all exemptions, deductions and housing loan interest repayment etc. are allowable. Please re-enter the data according to normal provisions.", MsgBoxStyle.YesNo, sProdName)
                    If ans = MsgBoxResult.No Then
                        e.Cancel = True
                    Else
                        Dim removedata As New DataAccessLayer.ClsSalaryCalculation.SalaryAssociatedDataUpdateForNewRegime
                        ' This mirrors the branch above with False, restoring the data for the
                        ' normal provisions.
                        removedata.UpdateSalaryForNewRegime(SalaryObject.Salaryid, gCurrentFinyear, My.Settings.gCurrentUserID, False)
                        Dim updatedata As New DataAccessLayer.ClsSalaryCalculation.SalaryAssociatedDataUpdateForNewRegime
                        updatedata.UpdateAssociatedData(SalaryObject.Salaryid, gCurrentFinyear, My.Settings.gCurrentUserID, My.Settings.gCurrentOrgID.ToString, gCurrentQuarter, gCurrentFormCode, False)
                        ChangingNewRegimeOption = True
                    End If

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The timer is switched off first, so each start gives a single tick. The form is disabled and
    ''' frmSalary2021 is opened minimized on its salary tab and closed again, but only after the
    ''' salary data saves successfully.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Timer1.Enabled = False
        If SaveSalaryDataBeforeOpenAssociatedItems() = True Then
            Me.Enabled = False
            Dim NewSalaryform2021 As New frmSalary2021
            NewSalaryform2021.WindowState = FormWindowState.Minimized
            NewSalaryform2021.tabSelected = "tabSalary"
            NewSalaryform2021.Show()
            NewSalaryform2021.Close()

        End If
    End Sub

    Private Sub CmbIsNewResimeYesNo_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles CmbIsNewResimeYesNo.SelectedIndexChanged, CmbIsNewResimeNoYes.SelectedIndexChanged
        If gCurrentFinyear >= 2023 AndAlso sender Is CmbIsNewResimeYesNo Then Exit Sub
        If fetchingdata = False Then
            If gCurrentFinyear >= 2023 Then
                CmbIsNewResimeYesNo.SelectedIndex = CmbIsNewResimeNoYes.SelectedIndex
            End If
            ' The regime flag is set before TaxCalReset and UpdateTDSDetails, so both work from
            ' the new choice.
            SalaryObject.regime115BAC = IIf(CmbIsNewResimeYesNo.SelectedIndex = 1, False, True)
            TaxCalReset()
            UpdateTDSDetails()
            Dim OrgType As String = DataAccessLayer.ClsDLDataManager.GetOrgTypeByOrgID(My.Settings.gCurrentOrgID, False)
            ' Label4 and TxtFld4b are enabled only for org types A and S. The branches below may
            ' disable TxtFld4b again, and the final Else does not re-enable it.
            If OrgType = "A" Or OrgType = "S" Then
                Label4.Enabled = True
                TxtFld4b.Enabled = True
            End If
            ' The 2023 test comes first, so years from 2023 keep TxtFld337A enabled. Years 2020 to
            ' 2022 under 115BAC disable it. Both run TaxCalNewRegime2020.
            If SalaryObject.regime115BAC = True And gCurrentFinyear >= 2023 Then
                TxtFld2.Enabled = False
                TxtFld337A.Enabled = True
                BtnOpenSection80C.Enabled = False
                TxtFld10.Enabled = False
                TxtFld4c.Enabled = False
                TxtFld4b.Enabled = False
                TaxCalNewRegime2020()
            ElseIf SalaryObject.regime115BAC = True And gCurrentFinyear >= 2020 Then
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
            ' Button6_Click is called directly only for an ordinary change. After a regime
            ' rewrite, Timer1 takes over instead.
            If ChangingNewRegimeOption = False Then
                Button6_Click(Button6, New EventArgs)
            End If
        End If

        ' This runs even while fetchingdata is True. The flag is then cleared, so it affects only
        ' the change that set it.
        If ChangingNewRegimeOption = True Then
            Timer1.Enabled = True
        End If
        ChangingNewRegimeOption = False
        ' The NoYes text "No" labels the form as the new regime and "Yes" as the old. Any other
        ' text leaves the label as it was, and errors are ignored.
        If gCurrentFinyear >= 2023 Then
            Try
                If CmbIsNewResimeNoYes.Text = "No" Then
                    RadLabel15.Text = "(New Tax Regime)"

                End If

                If CmbIsNewResimeNoYes.Text = "Yes" Then
                    RadLabel15.Text = "(Old Tax Regime)"
                End If
            Catch ex As Exception
            End Try
        End If

    End Sub

    Dim StopshowingTooltip As Boolean = True
    Dim ChangingNewRegimeOption As Boolean = False
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' Adds WS_EX_COMPOSITED to the window's extended style so the form and its child controls
        ' are painted together through the Win32 style bits.
        Dim intExStyle As Integer = NativeWinAPI.GetWindowLong(Handle, NativeWinAPI.GWL_EXSTYLE)
        intExStyle = intExStyle Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Handle, NativeWinAPI.GWL_EXSTYLE, intExStyle)

        ' Add any initialization after the InitializeComponent() call.
        AddHandler RadCommandBar1.CustomizeContextMenu.DropDownOpening, AddressOf CustomizeContextMenu_DropDownOpening
    End Sub


    ''' <summary>
    ''' Cancelling every opening keeps the command bar's customize menu from ever showing.
    ''' </summary>
    Private Sub CustomizeContextMenu_DropDownOpening(sender As Object, e As System.ComponentModel.CancelEventArgs)
        e.Cancel = True
    End Sub

    Private Sub DGVAllowances_UserAddedRow(sender As Object, e As GridViewRowEventArgs) Handles DGVAllowances.UserAddedRow
        If DGVAllowances.Rows.Count >= 1 Then
            ' Each row the user adds gets a fresh GUID as its Rowid key. The same pattern follows
            ' for the Chapter VI-A grids.
            DGVAllowances.Rows(e.Row.Index).Cells("Rowid").Value = Guid.NewGuid.ToString
        End If
    End Sub

    Private Sub DgvChapterVIAOthers_UserAddedRow(sender As Object, e As GridViewRowEventArgs) Handles DgvChapterVIAOthers.UserAddedRow
        If DgvChapterVIAOthers.Rows.Count >= 1 Then
            DgvChapterVIAOthers.Rows(e.Row.Index).Cells("ColumnRowidOther").Value = Guid.NewGuid.ToString
        End If
    End Sub

    Private Sub DgvChapterVIA80C_UserAddedRow(sender As Object, e As GridViewRowEventArgs) Handles DgvChapterVIA80C.UserAddedRow
        If DgvChapterVIA80C.Rows.Count >= 1 Then
            DgvChapterVIA80C.Rows(e.Row.Index).Cells("ColumnRowid80C").Value = Guid.NewGuid.ToString
        End If
    End Sub

    Private Sub CommandBarButton1_Click(sender As Object, e As EventArgs) Handles CommandBarButton1.Click

        ' Attachments are allowed only once an EmployeesalaryDetails row exists for this salary
        ' id. A count of 0 shows an error instead.
        If Val(DataAccessLayer.ClsDLDataManager.GetScalarValue("Select Count(*) from EmployeesalaryDetails where salaryid='" & Replace(SalaryObject.Salaryid, "'", "''") & "'")) = 0 Then
            ShowMessage("Please save the Annexure-II first.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        Else
            Dim frm As New FrmAttachFiles
            frm.TranType = DataAccessLayer.ClsDLAttachFiles.enTranType.AnnexureII
            frm.OrgID = SalaryObject.Orgid
            frm.TranID = SalaryObject.Salaryid
            frm.ShowDialog(Me)


        End If
    End Sub

    ''' <summary>
    ''' The new row is rejected only when both description and amount are empty. Either one filled
    ''' is enough to keep it.
    ''' </summary>
    Private Sub DGVAllowances_UserAddingRow(sender As Object, e As GridViewRowCancelEventArgs) Handles DGVAllowances.UserAddingRow
        Dim rowInfo As GridViewNewRowInfo = DGVAllowances.MasterView.TableAddNewRow

        If rowInfo.Cells("AllDesc").Value Is Nothing And rowInfo.Cells("AllAmt").Value Is Nothing Then
            e.Cancel = True
        End If
        rowInfo = Nothing
    End Sub

    Private Sub DgvChapterVIAOthers_UserAddingRow(sender As Object, e As GridViewRowCancelEventArgs) Handles DgvChapterVIAOthers.UserAddingRow
        Dim rowInfo As GridViewNewRowInfo = DgvChapterVIAOthers.MasterView.TableAddNewRow

        ' Cell index 3 of the new row must hold a value, or the row is not added. The 80C grid
        ' below uses the same check.
        If rowInfo.Cells(3).Value Is Nothing Then

            e.Cancel = True
        End If
        rowInfo = Nothing
    End Sub

    Private Sub DgvChapterVIA80C_UserAddingRow(sender As Object, e As GridViewRowCancelEventArgs) Handles DgvChapterVIA80C.UserAddingRow
        Dim rowInfo As GridViewNewRowInfo = DgvChapterVIA80C.MasterView.TableAddNewRow

        If rowInfo.Cells(3).Value Is Nothing Then

            e.Cancel = True
        End If
        rowInfo = Nothing
    End Sub

    Private Sub RadScrollablePanel1_Click(sender As Object, e As EventArgs) Handles RadScrollablePanel1.Click

    End Sub

    Private Sub chkSuperAnnuationCheck_ToggleStateChanged(sender As Object, args As Telerik.WinControls.UI.StateChangedEventArgs) Handles chkSuperAnnuationCheck.ToggleStateChanged
        ' The detail button is shown only while its check box is ticked. The HRA and housing-loan
        ' toggles below do the same.
        If chkSuperAnnuationCheck.Checked Then btnSuperAnnuation.Visible = True Else btnSuperAnnuation.Visible = False
    End Sub

    Private Sub chkHRACheck_ToggleStateChanged(sender As Object, args As Telerik.WinControls.UI.StateChangedEventArgs) Handles chkHRACheck.ToggleStateChanged
        If chkHRACheck.Checked Then btnHRADetails.Visible = True Else btnHRADetails.Visible = False
    End Sub

    Private Sub chkHousingLoanCheck_ToggleStateChanged(sender As Object, args As Telerik.WinControls.UI.StateChangedEventArgs) Handles chkHousingLoanCheck.ToggleStateChanged
        If chkHousingLoanCheck.Checked Then btnHousingLoan.Visible = True Else btnHousingLoan.Visible = False
    End Sub

    Private Sub btnHRADetails_Click(sender As Object, e As EventArgs) Handles btnHRADetails.Click
        Try
            ' The other overlay panels are hidden so only the HRA panel shows. It is placed just
            ' below its button at the left edge with a fixed 500×200 size.
            PnlChapterVIAOthers.Visible = False
            PnlAllowances.Visible = False
            PanelHRA.Visible = True
            PanelHRA.Top = btnHRADetails.Top + btnHRADetails.Height
            PanelHRA.Size = New Size(500, 200)
            PanelHRA.Left = 0
            DgvLandLord.AutoGenerateColumns = False
            ' The grid is bound straight to the EmployeeHRAWithLandLordPAN table of
            ' SalaryObject.DSSalary, so edits go into that table. The key columns are hidden and
            ' their FieldName values set.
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
            ShowMessage("Error in Load HRA Details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try

    End Sub
    ''' <summary>
    ''' The panel is hidden first and then reopened at the first row whose cell 5, read as the
    ''' landlord PAN, is neither blank nor a valid PAN format. A blank PAN is accepted, and any
    ''' exception shows its message.
    ''' </summary>
    Private Sub ButtonPnlHRAClose_Click(sender As Object, e As EventArgs) Handles RadLabel4.Click
        Try
            PanelHRA.Visible = False
            For i As Integer = 0 To DgvLandLord.RowCount - 1
                Dim objpan As New PAN
                If objpan.LandLordPanformatcheck(DgvLandLord.Rows(i).Cells(5).Value.ToString) Or Convert.ToBoolean(IIf(Trim(DgvLandLord.Rows(i).Cells(5).Value.ToString) = "", True, False)) Then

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
    ''' Runs the same PAN validation as closing the panel. Nothing is written here, since the grid
    ''' edits the bound table directly.
    ''' </summary>
    Private Sub btnLandlordSave_Click(sender As Object, e As EventArgs) Handles btnLandlordSave.Click
        Try
            PanelHRA.Visible = False
            For i As Integer = 0 To DgvLandLord.RowCount - 1
                Dim objpan As New PAN
                If objpan.LandLordPanformatcheck(DgvLandLord.Rows(i).Cells(5).Value.ToString) Or Convert.ToBoolean(IIf(Trim(DgvLandLord.Rows(i).Cells(5).Value.ToString) = "", True, False)) Then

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
    Private Sub DgvLandLord_CellEditorInitialized(sender As Object, e As GridViewCellEventArgs) Handles DgvLandLord.CellEditorInitialized
        ' dgvedit records which grid is editing, for the shared txtBoxSalarydetails_KeyPress
        ' handler.
        dgvedit = "DgvLandLord"
        If Not e.ActiveEditor Is Nothing Then
            If TypeOf e.Column Is GridViewTextBoxColumn Then
                Dim editor As RadTextBoxEditor = CType(e.ActiveEditor, RadTextBoxEditor)
                Dim textBoxElement As RadTextBoxEditorElement = TryCast(editor.EditorElement, RadTextBoxEditorElement)
                If e.ColumnIndex = DgvLandLord.Columns("LandLordPAN").Index Then
                    ' The PAN editor is limited to 10 characters, and other text columns keep
                    ' their default length.
                    editor.MaxLength = 10
                End If
                ' The handler is removed before it is added, so an editor element reused across
                ' cells never gets it twice.
                RemoveHandler textBoxElement.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
                ' The editor is seeded with the cell's current value. The new-row cell is read
                ' through TableAddNewRow because it is not one of the Rows collection.
                If DgvLandLord.MasterView.TableAddNewRow.IsCurrent Then

                    If DgvLandLord.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value IsNot Nothing Then
                        textBoxElement.Text = DgvLandLord.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString
                    End If
                Else
                    If DgvLandLord.Rows(e.RowIndex).Cells(e.ColumnIndex).Value IsNot Nothing Then
                        textBoxElement.Text = DgvLandLord.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString
                    End If

                End If
                AddHandler textBoxElement.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
            End If

        End If
    End Sub
    Private Sub DgvLandLord_CellEndEdit(sender As Object, e As GridViewCellEventArgs) Handles DgvLandLord.CellEndEdit
        ' Any row left without a Rowid when editing ends gets a new GUID, whether it is the
        ' pending new row or an existing one. Rows already keyed keep theirs.
        If DgvLandLord.MasterView.TableAddNewRow.IsCurrent Then
            If Convert.ToString(DgvLandLord.MasterView.TableAddNewRow.Cells("Rowid").Value) = "" Then
                DgvLandLord.MasterView.TableAddNewRow.Cells("Rowid").Value = Guid.NewGuid.ToString
            End If
        Else
            If Convert.ToString(DgvLandLord.Rows(e.RowIndex).Cells("Rowid").Value) = "" Then
                DgvLandLord.Rows(e.RowIndex).Cells("Rowid").Value = Guid.NewGuid.ToString
            End If

        End If
    End Sub
    Private Sub DgvLandLord_KeyDown(sender As Object, e As KeyEventArgs) Handles DgvLandLord.KeyDown
        ' Ctrl+V and Shift+Insert are marked handled, which blocks pasting into the grid.
        ' DgvLender does the same.
        If (e.Control And e.KeyCode = Keys.V) Or (e.Shift And e.KeyCode = Keys.Insert) Then
            e.Handled = True


        End If
    End Sub
    Private Sub DgvLandLord_UserAddedRow(sender As Object, e As GridViewRowEventArgs) Handles DgvLandLord.UserAddedRow
        If DgvLandLord.Rows.Count >= 1 Then
            DgvLandLord.Rows(e.Row.Index).Cells("Rowid").Value = Guid.NewGuid.ToString
        End If

    End Sub
    Private Sub DgvLandLord_UserAddingRow(sender As Object, e As GridViewRowCancelEventArgs) Handles DgvLandLord.UserAddingRow
        Dim rowInfo As GridViewNewRowInfo = DgvLandLord.MasterView.TableAddNewRow
        ' A new landlord row is dropped only when both name and PAN are empty.
        If rowInfo.Cells("LandLordName").Value Is Nothing And rowInfo.Cells("LandLordPAN").Value Is Nothing Then
            e.Cancel = True
        End If
        rowInfo = Nothing

    End Sub

    ''' <summary>
    ''' Repeats the landlord editor set-up for lenders: it marks the active grid, caps LenderPAN at
    ''' 10 characters, seeds the editor text and re-hooks the key handler once.
    ''' </summary>
    Private Sub DgvLender_CellEditorInitialized(sender As Object, e As GridViewCellEventArgs) Handles DgvLender.CellEditorInitialized
        dgvedit = "DgvLender"
        If Not e.ActiveEditor Is Nothing Then
            If TypeOf e.Column Is GridViewTextBoxColumn Then
                Dim editor As RadTextBoxEditor = CType(e.ActiveEditor, RadTextBoxEditor)
                Dim textBoxElement As RadTextBoxEditorElement = TryCast(editor.EditorElement, RadTextBoxEditorElement)
                If e.ColumnIndex = DgvLender.Columns("LenderPAN").Index Then
                    editor.MaxLength = 10
                End If
                RemoveHandler textBoxElement.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
                If DgvLender.MasterView.TableAddNewRow.IsCurrent Then

                    If DgvLender.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value IsNot Nothing Then
                        textBoxElement.Text = DgvLender.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString
                    End If
                Else
                    If DgvLender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value IsNot Nothing Then
                        textBoxElement.Text = DgvLender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString
                    End If

                End If
                AddHandler textBoxElement.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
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
    ''' As with landlords, any lender row that ends an edit without a Rowid, whether new or
    ''' existing, gets a fresh GUID.
    ''' </summary>
    Private Sub DgvLender_CellEndEdit(sender As Object, e As GridViewCellEventArgs) Handles DgvLender.CellEndEdit
        If DgvLender.MasterView.TableAddNewRow.IsCurrent Then
            If Convert.ToString(DgvLender.MasterView.TableAddNewRow.Cells("Rowid").Value) = "" Then
                DgvLender.MasterView.TableAddNewRow.Cells("Rowid").Value = Guid.NewGuid.ToString
            End If
        Else
            If Convert.ToString(DgvLender.Rows(e.RowIndex).Cells("Rowid").Value) = "" Then
                DgvLender.Rows(e.RowIndex).Cells("Rowid").Value = Guid.NewGuid.ToString
            End If

        End If
    End Sub
    Private Sub DgvLender_KeyDown(sender As Object, e As KeyEventArgs) Handles DgvLender.KeyDown
        If (e.Control And e.KeyCode = Keys.V) Or (e.Shift And e.KeyCode = Keys.Insert) Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' A newly committed lender row is given its own GUID Rowid.
    ''' </summary>
    Private Sub DgvLender_UserAddedRow(sender As Object, e As GridViewRowEventArgs) Handles DgvLender.UserAddedRow
        If DgvLender.Rows.Count >= 1 Then
            DgvLender.Rows(e.Row.Index).Cells("Rowid").Value = Guid.NewGuid.ToString
        End If
    End Sub

End Class

' Manages the salary details form's grids of allowances, Chapter VI-A deductions, landlords,
' lenders and superannuation, along with the HRA landlord panel and the tax regime choice. The
' grid handlers give each new row a GUID Rowid, cancel new rows left empty and block pasting.
' Before editing starts, they set dgvedit to the grid's name and hook the editor to
' txtBoxSalarydetails_KeyPress. A regime switch takes two steps: SelectedIndexChanging confirms
' with the user, rewrites the stored data and sets ChangingNewRegimeOption, then
' SelectedIndexChanged sets SalaryObject.regime115BAC, recalculates, and either calls
' Button6_Click or starts Timer1. Option Compare Text makes every = and <> string comparison here
' case-insensitive.
Option Compare Text

Imports DataAccessLayer.ClsDLDataManager
Imports DataAccessLayer.clsAssessessDetailsDl
Imports DataAccessLayer.clsDLTaxation
Imports DataAccessLayer.ClsDLSalaryDetails
Imports DataAccessLayer.ClsSalaryCalculation
Imports DataAccessLayer.ClsDLPermanentInfo
Imports DataAccessLayer.ClsDLLoan
Imports LicenseModule

Imports Telerik.WinControls.UI

Imports Telerik.WinControls
Imports Telerik.WinControls.Enumerations
Imports Telerik.WinControls.Data
Imports DataAccessLayer
Imports GenricClass
Imports Newtonsoft.Json
Imports System.Data.SqlClient
Imports System.ComponentModel


Partial Public Class FrmSalaryDetails2021
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' These three values are read from settings and globals once, when the form instance is
    ''' created, so later changes to the settings do not reach this instance.
    ''' </summary>
    Dim empid As String = My.Settings.G_DeducteeID
    Dim Orgid As String = My.Settings.gCurrentOrgID
    Dim finy As Integer = gCurrentFinyear
    ''' <summary>
    ''' Holds the salary record and its DataSet (DSSalary) that the grids bind to. Its Salaryid keys
    ''' every lookup and update in this file.
    ''' </summary>
    Dim SalaryObject As New ClsDLSalaryDetails(empid, finy, False)
    ''' <summary>
    ''' While this is True, SelectedIndexChanged skips the regime recalculation, so selection
    ''' changes made while data is being loaded do not trigger tax resets.
    ''' </summary>
    Friend fetchingdata As Boolean = True
    Dim pauseUpdate As Boolean = False
    Dim ConMenu As New ContextMenu
    Dim CmbLoadType As Boolean = False
    Dim healthEc As Double = 0D
    Dim dshec As Double = 0D
    Dim dteTodate As Date
    Dim openAllowance As Boolean = False
    ''' <summary>
    ''' Set by SelectedIndexChanging after the user confirms a regime switch and the stored data is
    ''' rewritten. Read and cleared by SelectedIndexChanged, which then starts Timer1 instead of
    ''' calling Button6_Click.
    ''' </summary>
    Dim ChangingNewRegimeOption As Boolean = False
    Dim StopshowingTooltip As Boolean = True

    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Dim style As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        ' WS_EX_COMPOSITED makes Windows paint the form and all its child controls double-buffered
        ' in one pass, which cuts flicker on this heavily populated form. Reading Me.Handle
        ' creates the window handle here if it does not exist yet.
        style = style Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, style)
        ' Every opening of the command bar's customize menu is cancelled by the handler below, so
        ' users cannot rearrange the bar.
        AddHandler RadCommandBar1.CustomizeContextMenu.DropDownOpening, AddressOf Me.CustomizeContextMenu_DropDownOpening

    End Sub

    Private Sub CustomizeContextMenu_DropDownOpening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        e.Cancel = True
    End Sub

    Private Sub DGVAllowances_UserAddedRow(ByVal sender As Object, e As GridViewRowEventArgs) Handles DGVAllowances.UserAddedRow
        ' Gives the row just committed from the new-row line a fresh GUID string as its key. The
        ' same pattern keys the other grids' rows.
        If DGVAllowances.Rows.Count >= 1 Then
            DGVAllowances.Rows(e.Row.Index).Cells("Rowid").Value = Guid.NewGuid().ToString()
        End If
    End Sub

    Private Sub DgvChapterVIAOthers_UserAddedRow(ByVal sender As Object, e As GridViewRowEventArgs) Handles DgvChapterVIAOthers.UserAddedRow
        If DgvChapterVIAOthers.Rows.Count >= 1 Then

            DgvChapterVIAOthers.Rows(e.Row.Index).Cells("ColumnRowidOther").Value = Guid.NewGuid().ToString()

        End If
    End Sub

    Private Sub DgvChapterVIA80C_UserAddedRow(ByVal sender As Object, e As GridViewRowEventArgs) Handles DgvChapterVIA80C.UserAddedRow
        If DgvChapterVIA80C.Rows.Count >= 1 Then

            DgvChapterVIA80C.Rows(e.Row.Index).Cells("ColumnRowid80C").Value = Guid.NewGuid().ToString()

        End If

    End Sub

    Private Sub CommandBarButton1_Click(sender As Object, e As EventArgs) Handles CommandBarButton1.Click

        ' Attachments are tied to a saved salary record, so the button stops unless
        ' EmployeesalaryDetails already has a row for this Salaryid. Val turns a missing or
        ' non-numeric scalar into 0, which is treated as not saved.
        If Val(ClsDLDataManager.GetScalarValue("Select Count(*) from EmployeesalaryDetails where salaryid='" & Replace(CStr(SalaryObject.Salaryid), "'", "''") & "'")) = 0 Then
            ShowMessage("Please save the Annexure-II first.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If
        ' The attach dialog receives the organisation and salary ids as its transaction keys and
        ' runs modally over this form.
        Dim AttachForm = New FrmAttachFiles With {.TranType = 4, .OrgID = SalaryObject.Orgid, .TranID = SalaryObject.Salaryid}
        AttachForm.ShowDialog(Me)
    End Sub

    Private Sub DGVAllowances_UserAddingRow(sender As Object, e As GridViewRowCancelEventArgs) Handles DGVAllowances.UserAddingRow
        Dim NewRow As GridViewNewRowInfo = DGVAllowances.MasterView.TableAddNewRow
        ' A new allowance row is discarded only when both description and amount are still
        ' Nothing. A row with either one filled is kept.
        If NewRow.Cells("AllDesc").Value Is Nothing And NewRow.Cells("AllAmt").Value Is Nothing Then
            e.Cancel = True
            Exit Sub
        End If
    End Sub

    Private Sub DgvChapterVIAOthers_UserAddingRow(sender As Object, e As GridViewRowCancelEventArgs) Handles DgvChapterVIAOthers.UserAddingRow
        Dim NewRow As GridViewNewRowInfo = DgvChapterVIAOthers.MasterView.TableAddNewRow
        ' In both Chapter VI-A grids, the column at position 3 alone decides whether a new row is
        ' kept. If that cell is Nothing, the row is cancelled even when other cells are filled.
        If NewRow.Cells(3).Value Is Nothing Then
            e.Cancel = True
            Exit Sub
        End If
    End Sub

    Private Sub DgvChapterVIA80C_UserAddingRow(sender As Object, e As GridViewRowCancelEventArgs) Handles DgvChapterVIA80C.UserAddingRow
        Dim NewRow As GridViewNewRowInfo = DgvChapterVIA80C.MasterView.TableAddNewRow
        If NewRow.Cells(3).Value Is Nothing Then
            e.Cancel = True
            Exit Sub
        End If
    End Sub


    Private Sub RadScrollablePanel1_Click(sender As Object, e As EventArgs) Handles RadScrollablePanel1.Click

    End Sub

    Private Sub chkSuperAnnuationCheck_ToggleStateChanged(ByVal sender As Object, ByVal args As StateChangedEventArgs) _
        Handles chkSuperAnnuationCheck.ToggleStateChanged
        ' Each of these three checkboxes shows its details button only while it is ticked.
        ' Unticking hides the button but leaves any entered data in place.
        If chkSuperAnnuationCheck.Checked Then
            btnSuperAnnuation.Visible = True
        Else
            btnSuperAnnuation.Visible = False
        End If
    End Sub

    Private Sub chkHRACheck_ToggleStateChanged(ByVal sender As Object, ByVal args As StateChangedEventArgs) _
        Handles chkHRACheck.ToggleStateChanged
        If chkHRACheck.Checked Then
            btnHRADetails.Visible = True
        Else
            btnHRADetails.Visible = False
        End If
    End Sub

    Private Sub chkHousingLoanCheck_ToggleStateChanged(ByVal sender As Object, ByVal args As StateChangedEventArgs) _
        Handles chkHousingLoanCheck.ToggleStateChanged
        If chkHousingLoanCheck.Checked Then
            btnHousingLoan.Visible = True
        Else
            btnHousingLoan.Visible = False
        End If
    End Sub

    Private Sub btnHRADetails_Click(sender As Object, e As EventArgs) Handles btnHRADetails.Click
        Try

            ' Hides the allowances and Chapter VI-A panels so the HRA panel is the only popup
            ' showing. It then sits directly below the button, at the left edge, with a fixed 500
            ' x 200 size.
            PnlChapterVIAOthers.Visible = False
            PnlAllowances.Visible = False
            PanelHRA.Visible = True
            PanelHRA.Top = btnHRADetails.Top + btnHRADetails.Height

            PanelHRA.Size = New Size(500, 200)
            PanelHRA.Left = 0


            DgvLandLord.AutoGenerateColumns = False
            DgvLandLord.DataSource = SalaryObject.DSSalary.Tables("EmployeeHRAWithLandLordPAN")
            DgvLandLord.Columns("Orgid").IsVisible = False

            DgvLandLord.Columns("Salaryid").IsVisible = False

            DgvLandLord.Columns("Rowid").IsVisible = False

            DgvLandLord.Columns("FinYear").IsVisible = False

            ' Points the key columns at the exact field names in the table. These columns stay
            ' hidden but keep the binding, so Rowid can still be read and set.
            DgvLandLord.Columns("Orgid").FieldName = "Orgid"
            DgvLandLord.Columns("Salaryid").FieldName = "SalaryId"
            DgvLandLord.Columns("Rowid").FieldName = "RowID"

            DgvLandLord.Columns("LandLordName").HeaderText = "Name of LandLord" 'HeaderText
            DgvLandLord.Columns("LandLordName").Width = 350

            DgvLandLord.Columns("LandLordPAN").HeaderText = "PAN Number" 'HeaderText
            DgvLandLord.Columns("LandLordPAN").Width = 120


            ' Brings the panel above the other controls and gives the grid the keyboard focus, so
            ' the user can type at once.
            PanelHRA.BringToFront()
            DgvLandLord.Select()
            DgvLandLord.Focus()
        Catch ex As Exception
            ShowMessage("Error in Load HRA Details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try


    End Sub

    Private Sub ButtonPnlHRAClose_Click(sender As Object, e As EventArgs) Handles RadLabel4.Click
        Try
            PanelHRA.Visible = False

            ' Checks the PAN in column 5 of every landlord row. A row passes if
            ' LandLordPanformatcheck accepts it or if it is blank after trimming. Because Or does
            ' not short-circuit, the format check runs even on blank values.
            For i = 0 To DgvLandLord.RowCount - 1

                Dim N_Pan As New PAN

                If N_Pan.LandLordPanformatcheck(DgvLandLord.Rows(i).Cells(5).Value.ToString()) Or
               Convert.ToBoolean(IIf(Trim(DgvLandLord.Rows(i).Cells(5).Value.ToString()) = "", True, False)) Then
                Else
                    ' Stops at the first bad PAN and reopens the panel so the user can correct it.
                    ' Any exception during the loop is shown with its own message instead, and the
                    ' panel stays closed.
                    ShowMessage("Invalid PAN Format", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                    PanelHRA.Visible = True

                    Return
                End If
            Next
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try

    End Sub

    Private Sub btnLandlordSave_Click(sender As Object, e As EventArgs) Handles btnLandlordSave.Click
        Try
            ' Runs the same PAN check as the panel's close label. Nothing is written to the
            ' database here, since the edits already sit in the bound DataTable.
            PanelHRA.Visible = False

            For i = 0 To DgvLandLord.RowCount - 1

                Dim N_Pan As New PAN

                If N_Pan.LandLordPanformatcheck(DgvLandLord.Rows(i).Cells(5).Value.ToString()) Or
               Convert.ToBoolean(IIf(Trim(DgvLandLord.Rows(i).Cells(5).Value.ToString()) = "", True, False)) Then
                Else
                    ShowMessage("Invalid PAN Format", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                    PanelHRA.Visible = True

                    Return
                End If
            Next
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try

    End Sub

    Private Sub DgvLandLord_CellEditorInitialized(sender As Object, e As GridViewCellEventArgs) _
        Handles DgvLandLord.CellEditorInitialized
        ' Records which grid is being edited, for txtBoxSalarydetails_KeyPress, before the editor
        ' is hooked up.
        dgvedit = "DgvLandLord"
        If e.ActiveEditor Is Nothing Then
        Else
            If (TypeOf e.Column Is Telerik.WinControls.UI.GridViewTextBoxColumn) = True Then
                Dim _txtBox As RadTextBoxEditor = CType(e.ActiveEditor, RadTextBoxEditor)
                Dim txtElement As RadTextBoxEditorElement = TryCast(_txtBox.EditorElement, RadTextBoxEditorElement)

                If e.ColumnIndex = DgvLandLord.Columns("LandLordPAN").Index Then
                    ' Limits the PAN cell's editor to 10 characters. Other text columns keep the
                    ' editor's default length.
                    _txtBox.MaxLength = 10
                End If

                ' Removing before adding keeps exactly one KeyPress subscription on the editor
                ' element, even when the grid reuses the same editor for many cells.
                RemoveHandler txtElement.KeyPress, AddressOf txtBoxSalarydetails_KeyPress

                ' The new-row line is not part of Rows, so its value has to be read from
                ' TableAddNewRow. An existing row is read by e.RowIndex. Either way, the editor
                ' starts with the cell's current text.
                If DgvLandLord.MasterView.TableAddNewRow.IsCurrent Then
                    If DgvLandLord.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value IsNot Nothing Then
                        txtElement.Text = DgvLandLord.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString()
                    End If
                Else
                    If DgvLandLord.Rows(e.RowIndex).Cells(e.ColumnIndex).Value IsNot Nothing Then
                        txtElement.Text = DgvLandLord.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString()
                    End If
                End If


                AddHandler txtElement.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
            End If

        End If
    End Sub

    Private Sub DgvLandLord_CellEndEdit(sender As Object, e As GridViewCellEventArgs) _
        Handles DgvLandLord.CellEndEdit
        ' Makes sure the row being edited has a key once editing ends. Convert.ToString turns
        ' Nothing into "", so both an empty and an unset Rowid get a new GUID, while an existing
        ' one is kept.
        If DgvLandLord.MasterView.TableAddNewRow.IsCurrent Then
            If Convert.ToString(DgvLandLord.MasterView.TableAddNewRow.Cells("Rowid").Value) = "" Then
                DgvLandLord.MasterView.TableAddNewRow.Cells("Rowid").Value = Guid.NewGuid().ToString()

            End If
        Else
            If Convert.ToString(DgvLandLord.Rows(e.RowIndex).Cells("Rowid").Value) = "" Then
                DgvLandLord.Rows(e.RowIndex).Cells("Rowid").Value = Guid.NewGuid().ToString()
            End If
        End If
    End Sub

    Private Sub DgvLandLord_KeyDown(sender As Object, e As KeyEventArgs) Handles DgvLandLord.KeyDown
        ' Swallows Ctrl+V and Shift+Insert so text cannot be pasted into the grid past the
        ' editor's key filter and PAN length limit. Because = binds tighter than And, each test
        ' reads as modifier And (key matches).
        If (e.Control And e.KeyCode = Keys.V) Or (e.Shift And e.KeyCode = Keys.Insert) Then
            e.Handled = True
        End If
    End Sub

    Private Sub DgvLandLord_UserAddedRow(ByVal sender As Object, e As GridViewRowEventArgs) _
        Handles DgvLandLord.UserAddedRow
        If DgvLandLord.Rows.Count >= 1 Then
            DgvLandLord.Rows(e.Row.Index).Cells("Rowid").Value = Guid.NewGuid().ToString()
        End If

    End Sub

    Private Sub DgvLandLord_UserAddingRow(sender As Object, e As GridViewRowCancelEventArgs) _
        Handles DgvLandLord.UserAddingRow
        Dim NewRow As GridViewNewRowInfo = DgvLandLord.MasterView.TableAddNewRow
        ' A new landlord row is cancelled only when both name and PAN are Nothing.
        If NewRow.Cells("LandLordName").Value Is Nothing And NewRow.Cells("LandLordPAN").Value Is Nothing Then
            e.Cancel = True
            Exit Sub
        End If
    End Sub

    Private Sub DgvLender_CellEditorInitialized(sender As Object, e As GridViewCellEventArgs) _
        Handles DgvLender.CellEditorInitialized
        ' Mirrors the landlord grid's editor setup for the lender grid, with the 10-character
        ' limit on LenderPAN.
        dgvedit = "DgvLender"
        If e.ActiveEditor Is Nothing Then
        Else
            If (TypeOf e.Column Is Telerik.WinControls.UI.GridViewTextBoxColumn) = True Then
                Dim _txtBox As RadTextBoxEditor = CType(e.ActiveEditor, RadTextBoxEditor)
                Dim txtElement As RadTextBoxEditorElement = TryCast(_txtBox.EditorElement, RadTextBoxEditorElement)

                If e.ColumnIndex = DgvLender.Columns("LenderPAN").Index Then
                    _txtBox.MaxLength = 10
                End If

                RemoveHandler txtElement.KeyPress, AddressOf txtBoxSalarydetails_KeyPress

                If DgvLender.MasterView.TableAddNewRow.IsCurrent Then
                    If DgvLender.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value IsNot Nothing Then
                        txtElement.Text = DgvLender.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString()
                    End If
                Else
                    If DgvLender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value IsNot Nothing Then
                        txtElement.Text = DgvLender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString()
                    End If
                End If


                AddHandler txtElement.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
            End If

        End If
    End Sub
    ' Names this grid for txtBoxSalarydetails_KeyPress and hooks it to the cell editor, as DgvLender's does.
    Private Sub DgvSuperannuation_CellEditorInitialized(sender As Object, e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvSuperannuation.CellEditorInitialized
        dgvedit = "DgvSuperannuation"
        ' AndAlso skips the cast when there is no editor or the column is not a text column, so
        ' other column types keep their own editors unhooked.
        If e.ActiveEditor IsNot Nothing AndAlso TypeOf e.Column Is Telerik.WinControls.UI.GridViewTextBoxColumn Then
            Dim editorElement As Telerik.WinControls.UI.RadTextBoxEditorElement = TryCast(DirectCast(e.ActiveEditor, Telerik.WinControls.UI.RadTextBoxEditor).EditorElement, Telerik.WinControls.UI.RadTextBoxEditorElement)
            RemoveHandler editorElement.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
            AddHandler editorElement.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
        End If
    End Sub

    Private Sub DgvLender_CellEndEdit(sender As Object, e As GridViewCellEventArgs) _
        Handles DgvLender.CellEndEdit
        ' Same rule as the landlord grid: after an edit, any lender row without a Rowid gets a new
        ' GUID.
        If DgvLender.MasterView.TableAddNewRow.IsCurrent Then
            If Convert.ToString(DgvLender.MasterView.TableAddNewRow.Cells("Rowid").Value) = "" Then
                DgvLender.MasterView.TableAddNewRow.Cells("Rowid").Value = Guid.NewGuid().ToString()

            End If
        Else
            If Convert.ToString(DgvLender.Rows(e.RowIndex).Cells("Rowid").Value) = "" Then
                DgvLender.Rows(e.RowIndex).Cells("Rowid").Value = Guid.NewGuid().ToString()
            End If
        End If
    End Sub

    Private Sub DgvLender_KeyDown(sender As Object, e As KeyEventArgs) Handles DgvLender.KeyDown
        ' Blocks the same two paste shortcuts in the lender grid.
        If (e.Control And e.KeyCode = Keys.V) Or (e.Shift And e.KeyCode = Keys.Insert) Then
            e.Handled = True
        End If
    End Sub

    Private Sub DgvLender_UserAddedRow(ByVal sender As Object, e As GridViewRowEventArgs) _
        Handles DgvLender.UserAddedRow
        If DgvLender.Rows.Count >= 1 Then
            DgvLender.Rows(e.Row.Index).Cells("Rowid").Value = Guid.NewGuid().ToString()
        End If

    End Sub

    Private Sub DgvLender_UserAddingRow(sender As Object, e As GridViewRowCancelEventArgs) _
        Handles DgvLender.UserAddingRow
        Dim NewRow As GridViewNewRowInfo = DgvLender.MasterView.TableAddNewRow
        ' A new lender row is cancelled only when both lender name and PAN are Nothing.
        If NewRow.Cells("LenderName").Value Is Nothing And NewRow.Cells("LenderPAN").Value Is Nothing Then
            e.Cancel = True
            Exit Sub
        End If
    End Sub

    Private Sub CmbIsNewResimeYesNo_SelectedIndexChanging(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangingCancelEventArgs) _
     Handles CmbIsNewResimeYesNo.SelectedIndexChanging, CmbIsNewResimeNoYes.SelectedIndexChanging

        ' No is always True, so the Case No branch below is really Case True.
        Dim No As Boolean = True
        ' Both regime combos share this handler. From financial year 2023 on, only
        ' CmbIsNewResimeNoYes drives the change, and the other combo is made to follow its index.
        If gCurrentFinyear >= 2023 AndAlso sender Is CmbIsNewResimeYesNo Then Exit Sub
        ' Confirmation and data rewriting run only when LoadType is False and a
        ' ScheduleSSalaryDetail row already exists for this Salaryid. Otherwise the selection
        ' changes without any prompt.
        If LoadType = False Then

            If gCurrentFinyear >= 2023 Then
                CmbIsNewResimeYesNo.SelectedIndex = CmbIsNewResimeNoYes.SelectedIndex
            End If

            Dim YesNoNew As Boolean
            Dim s As String = "SELECT * FROM ScheduleSSalaryDetail WHERE ScheduleSId='" & Replace(CStr(SalaryObject.Salaryid), "'", "''") & "'"
            If getTable(s, True, False).Rows.Count > 0 Then
                ' In this Changing event, SelectedIndex still holds the current choice, so
                ' YesNoNew describes the regime in force before the change. Index 1 gives False,
                ' meaning the user is now moving to the new regime. Any other index gives True,
                ' meaning the user is leaving it.
                YesNoNew = IIf(CmbIsNewResimeYesNo.SelectedIndex = 1, False, True)
                Select Case YesNoNew
                    Case False
                        If MsgBox("You are opting new tax regime of section 115BAC, tax benefit of certain exemptions, deductions and housing loan interest repayment etc. will be deleted, further these items cannot be recovered.", MsgBoxStyle.YesNo, sProdName) = MsgBoxResult.Yes Then
                            ' On confirmation, the salary record is rewritten for the new regime
                            ' first, and the associated data for the current organisation, quarter
                            ' and form code second, both with the flag True.
                            Dim objSalAsscData As New ClsSalaryCalculation.SalaryAssociatedDataUpdateForNewRegime()
                            objSalAsscData.UpdateSalaryForNewRegime(SalaryObject.Salaryid, gCurrentFinyear, My.Settings.gCurrentUserID, True)

                            Dim objSalAsscData1 As New ClsSalaryCalculation.SalaryAssociatedDataUpdateForNewRegime
                            objSalAsscData1.UpdateAssociatedData(SalaryObject.Salaryid, gCurrentFinyear, My.Settings.gCurrentUserID, My.Settings.gCurrentOrgID.ToString, gCurrentQuarter, gCurrentFormCode, True)

                            'delete other deduction schedule VIA
                            For i As Integer = DgvChapterVIAOthers.RowCount - 1 To 0 Step -1
                                ' Walks the rows backwards so that deleting a row never shifts the
                                ' ones still to be visited. For example, with rows 0 to 2,
                                ' deleting 2 and then 1 leaves index 0 valid. "Others" matches in
                                ' any case because of Option Compare Text, but Contains is
                                ' case-sensitive, so only rows with exactly "80CCD(2)" in the
                                ' description survive.
                                If (DgvChapterVIAOthers.Rows(i).Cells("ColumnSectionOther").Value).ToString = "Others" And Not (DgvChapterVIAOthers.Rows(i).Cells("ColumnDescriptionOther").Value).ToString.Contains("80CCD(2)") Then
                                    DgvChapterVIAOthers.Rows(i).Delete()
                                End If
                            Next

                            'delete other deduction schedule 80C
                            For i As Integer = DgvChapterVIA80C.RowCount - 1 To 0 Step -1
                                ' Every 80C row is removed under the new regime.
                                DgvChapterVIA80C.Rows(i).Delete()
                            Next

                            ' Tells SelectedIndexChanged to start Timer1 instead of calling
                            ' Button6_Click.
                            ChangingNewRegimeOption = True
                        Else

                            ' Declining cancels the change, so the combo keeps its previous choice
                            ' and no data is touched.
                            e.Cancel = True

                        End If
                    Case No
                        ' Leaving the new regime rewrites the stored data with the flag False. No
                        ' grid rows are deleted in this direction, and answering No cancels the
                        ' change.
                        If MsgBox("You are opting out new tax regime of section 115BAC, all exemptions, deductions and housing loan interest repayment etc. are allowable. Please re-enter the data according to normal provisions.", MsgBoxStyle.YesNo, sProdName) = MsgBoxResult.No Then
                            e.Cancel = True
                        Else
                            'Salary data updating as per new regime option

                            Dim objSalAsscData As New ClsSalaryCalculation.SalaryAssociatedDataUpdateForNewRegime()
                            objSalAsscData.UpdateSalaryForNewRegime(SalaryObject.Salaryid, gCurrentFinyear, My.Settings.gCurrentUserID, False)

                            Dim objSalAsscData1 As New ClsSalaryCalculation.SalaryAssociatedDataUpdateForNewRegime
                            objSalAsscData1.UpdateAssociatedData(SalaryObject.Salaryid, gCurrentFinyear, My.Settings.gCurrentUserID, My.Settings.gCurrentOrgID.ToString, gCurrentQuarter, gCurrentFormCode, False)

                            ChangingNewRegimeOption = True
                        End If
                End Select
            End If
        End If

    End Sub
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Disabling the timer first makes each confirmed switch trigger a single tick.
        Timer1.Enabled = False
        ' Acts only if saving the salary data succeeds. This form is then disabled, and a
        ' minimized frmSalary2021 set to its salary tab is shown and closed straight away, which
        ' runs that form's load and closing events without leaving it open.
        If Me.SaveSalaryDataBeforeOpenAssociatedItems Then
            Me.Enabled = False
            Dim SalaryForm As New frmSalary2021
            SalaryForm.WindowState = FormWindowState.Minimized
            SalaryForm.tabSelected = "tabSalary"
            SalaryForm.Show()
            SalaryForm.Close()
        End If
    End Sub

    Private Sub CmbIsNewResimeYesNo_SelectedIndexChanged(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) _
        Handles CmbIsNewResimeYesNo.SelectedIndexChanged, CmbIsNewResimeNoYes.SelectedIndexChanged


        ' Uses the same combo filter and index syncing as the Changing handler.
        If gCurrentFinyear >= 2023 AndAlso sender Is CmbIsNewResimeYesNo Then Exit Sub
        If fetchingdata = False Then
            If gCurrentFinyear >= 2023 Then
                CmbIsNewResimeYesNo.SelectedIndex = CmbIsNewResimeNoYes.SelectedIndex
            End If

            ' Index 1 means the old regime. Any other index, including -1 for no selection, sets
            ' regime115BAC to True.
            SalaryObject.regime115BAC = IIf(CmbIsNewResimeYesNo.SelectedIndex = 1, False, True)

            ' Tax figures are reset and the TDS details refreshed before the fields are
            ' re-enabled, so the recalculations below start from cleared values.
            TaxCalReset()
            UpdateTDSDetails()

            Dim OrgType As String
            OrgType = GetOrgTypeByOrgID(My.Settings.gCurrentOrgID, False)

            ' Enables TxtFld4b for organisation types A and S, compared case-insensitively. Both
            ' new-regime branches disable it again, so this only lasts under the old regime.
            If OrgType = "A" Or OrgType = "S" Then
                Label4.Enabled = True
                TxtFld4b.Enabled = True
            End If

            ' From 2023 on, the new regime keeps TxtFld337A open. In 2020 to 2022 it is locked
            ' too. Before 2020 the regime flag is ignored and every field is enabled.
            If gCurrentFinyear >= 2023 Then
                If SalaryObject.regime115BAC = True Then
                    TxtFld2.Enabled = False
                    TxtFld337A.Enabled = True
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
            Else
                If SalaryObject.regime115BAC = True And gCurrentFinyear >= 2020 Then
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
            End If
            ' A confirmed switch has already rewritten the data, so Button6_Click is skipped here
            ' and Timer1 takes over. A plain selection change calls it directly.
            If ChangingNewRegimeOption = False Then
                Button6_Click(Button6, New EventArgs)
            End If

        End If
        ' This check and the reset below run even while fetchingdata is True, so the flag never
        ' carries over to the next selection change.
        If ChangingNewRegimeOption = True Then
            Timer1.Enabled = True
        End If
        ChangingNewRegimeOption = False

    End Sub

End Class

' Runs the salary-details form's switch between the old tax regime and the section 115BAC regime,
' and manages its allowance, gratuity, Chapter VI-A, landlord, lender and superannuation grids. A
' regime change goes through two steps: the SelectedIndexChanging handler asks the user to
' confirm, purges or restores associated data and sets ChangingNewRegimeOption. The
' SelectedIndexChanged handler then recalculates tax and enables or disables fields. When that
' flag is set, it starts Timer1, whose tick saves the salary and reopens it. The grid handlers
' give each user-added row a GUID Rowid and cancel blank new rows. The landlord panel is bound
' straight to a table in SalaryObject.DSSalary and checks PAN formats before it closes.
Option Compare Text

Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports DataAccessLayer
Imports System.Data.OleDb
Imports Telerik.WinControls.Data
Imports System.ComponentModel
Imports GenricClass

Partial Public Class FrmSalaryDetails2026
    Inherits Telerik.WinControls.UI.RadForm

#Region "Variables & Address Assignments "
    Private empid As String = My.MySettings.Default.G_DeducteeID  ' Employee ID 
    Private Orgid As String = My.MySettings.Default.gCurrentOrgID ' Organisation ID 
    ''' <summary>
    ''' The financial year is captured once, when the form is created, so a later change to
    ''' gCurrentFinyear does not reach finy or SalaryObject.
    ''' </summary>
    Dim finy As Integer = gCurrentFinyear
    ''' <summary>
    ''' Field initialisers run before the constructor body, so the salary object is built from the
    ''' settings as they stand when the form is instantiated.
    ''' </summary>
    Dim SalaryObject As New ClsDLSalaryDetails(empid, finy, False)
    ''' <summary>
    ''' While True, SelectedIndexChanged skips recalculation, field toggling and Button6_Click, so
    ''' loading values into the regime combos does not trigger them.
    ''' </summary>
    Friend fetchingdata As Boolean = True
    Dim pauseUpdate As Boolean = False
    Dim ConMenu As New ContextMenu
    Dim CmbLoadType As Boolean = False
    Dim healthEc As Double = 0
    Dim dshec As Double = 0
    Dim openAllowance As Boolean = False
    ''' <summary>
    ''' Set by the Changing handler after a confirmed regime switch, then read and reset by the
    ''' Changed handler to decide between Button6_Click and the Timer1 save-and-reload.
    ''' </summary>
    Dim ChangingNewRegimeOption As Boolean = False
    Dim StopshowingTooltip As Boolean = True
#End Region
#Region "Form Events"
    ''' <summary>
    ''' Runs before the new selection is applied and is shared by both regime combos, so it can
    ''' still cancel the change through e.Cancel.
    ''' </summary>
    Private Sub CmbIsNewResimeYesNo_SelectedIndexChanging(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangingCancelEventArgs) Handles CmbIsNewResimeYesNo.SelectedIndexChanging, CmbIsNewResimeNoYes.SelectedIndexChanging
        Dim Sqlqstr As String
        Dim dsnew As DataTable
        Dim CW As Boolean = True
        Dim blnValue As Boolean
        If LoadType Then Exit Sub

        ' From 2023 the user picks on CmbIsNewResimeNoYes, and its index is copied into
        ' CmbIsNewResimeYesNo so the logic below only reads one combo.
        If gCurrentFinyear >= 2023 Then CmbIsNewResimeYesNo.SelectedIndex = CmbIsNewResimeNoYes.SelectedIndex
        ' Single quotes in the salary id are doubled before being put into the SQL text. Prompts
        ' and data changes happen only when this salary already has Schedule S detail rows;
        ' otherwise the change goes through silently.
        Sqlqstr = "SELECT * FROM ScheduleSSalaryDetail WHERE ScheduleSId='" & Replace(SalaryObject.Salaryid, "'", "''") & "'"
        dsnew = ClsDLDataManager.getTable(Sqlqstr, CW, False)
        If dsnew.Rows.Count > 0 Then

            ' The index is read before the new position is applied, so index 1 means the user is
            ' leaving that choice; the message below treats this as opting into 115BAC. Any other
            ' index, including -1, gives True.
            blnValue = IIf(CmbIsNewResimeYesNo.SelectedIndex = 1, False, True)


            If blnValue = False Then
                If MsgBox("You are opting new tax regime of section 115BAC, tax benefit of certain exemptions, deductions and housing loan interest repayment etc. will be deleted, further these items cannot be recovered.", vbYesNo, sProdName) = MsgBoxResult.Yes Then
                    Dim objnewRegime As New ClsSalaryCalculation.SalaryAssociatedDataUpdateForNewRegime
                    ' The salary is converted first with True, and then its associated data is
                    ' updated for the new regime, using the current user, organisation, quarter
                    ' and form code.
                    objnewRegime.UpdateSalaryForNewRegime(SalaryObject.Salaryid, gCurrentFinyear, My.Settings.gCurrentUserID, True)
                    Dim obchangedNewRegime As New ClsSalaryCalculation.SalaryAssociatedDataUpdateForNewRegime
                    obchangedNewRegime.UpdateAssociatedData(SalaryObject.Salaryid, gCurrentFinyear, My.Settings.gCurrentUserID, My.Settings.gCurrentOrgID.ToString, gCurrentQuarter, gCurrentFormCode, True)
                    ' The loop runs backwards so deleting a row does not shift the rows still to
                    ' be visited. It keeps "Others" rows whose description mentions 80CCD(2) and
                    ' rows of any other section.
                    For i As Integer = DgvChapterVIAOthers.RowCount - 1 To 0 Step -1
                        If DgvChapterVIAOthers.Rows(i).Cells("ColumnSectionOther").Value.ToString = "Others" And Not DgvChapterVIAOthers.Rows(i).Cells("ColumnDescriptionOther").Value.ToString.Contains("80CCD(2)") Then
                            DgvChapterVIAOthers.Rows(i).Delete()
                        End If
                    Next
                    ' Every 80C row is removed from the grid.
                    For i As Integer = DgvChapterVIA80C.RowCount - 1 To 0 Step -1
                        DgvChapterVIA80C.Rows(i).Delete()
                    Next
                    ' Tells the Changed handler to start Timer1 instead of calling Button6_Click.
                    ChangingNewRegimeOption = True

                Else
                    ' Declining cancels the selection change, so the combo keeps its previous
                    ' value and no data is touched.
                    e.Cancel = True
                    Exit Sub
                End If
            ElseIf blnValue = CW Then
                If MsgBox("You are opting out new tax regime of section 115BAC, all exemptions, deductions and housing loan interest repayment etc. are allowable. Please re-enter the data according to normal provisions.", MsgBoxStyle.YesNo, sProdName) = MsgBoxResult.No Then
                    e.Cancel = True

                    Exit Sub
                Else
                    Dim objnewRegime As New ClsSalaryCalculation.SalaryAssociatedDataUpdateForNewRegime
                    ' Mirrors the opt-in path with False, so salary and associated data are
                    ' updated for the normal provisions and no grid rows are deleted.
                    objnewRegime.UpdateSalaryForNewRegime(SalaryObject.Salaryid, gCurrentFinyear, My.Settings.gCurrentUserID, False)
                    Dim obchangedNewRegime As New ClsSalaryCalculation.SalaryAssociatedDataUpdateForNewRegime
                    obchangedNewRegime.UpdateAssociatedData(SalaryObject.Salaryid, gCurrentFinyear, My.Settings.gCurrentUserID, My.Settings.gCurrentOrgID.ToString, gCurrentQuarter, gCurrentFormCode, False)
                    ChangingNewRegimeOption = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Applies a regime change that has already happened and is shared by both combos. The body is
    ''' skipped while fetchingdata is True, but the timer start, flag reset and label update at the
    ''' end always run.
    ''' </summary>
    Private Sub CmbIsNewResimeYesNo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles CmbIsNewResimeYesNo.SelectedIndexChanged, CmbIsNewResimeNoYes.SelectedIndexChanged
        Dim OrgTypeForEmp As String
        If fetchingdata = False Then

            If gCurrentFinyear >= 2023 Then
                ' LoadType is raised while mirroring so the shared Changing handler does not run again.
                Dim prevLoadType As Boolean = LoadType
                LoadType = True
                Try
                    CmbIsNewResimeYesNo.SelectedIndex = CmbIsNewResimeNoYes.SelectedIndex
                Finally
                    LoadType = prevLoadType
                End Try
            End If

            ' Index 1 maps to False and every other index to True. For example, index 0 sets
            ' regime115BAC to True, which selects a new-regime branch below when the year is 2020
            ' or later.
            SalaryObject.regime115BAC = CBool(IIf(CmbIsNewResimeYesNo.SelectedIndex = 1, False, True))
            ' Tax figures are reset and TDS details refreshed before the field states change and
            ' before any new-regime calculation.
            TaxCalReset()
            UpdateTDSDetails()
            OrgTypeForEmp = ClsDLDataManager.GetOrgTypeByOrgID(My.MySettings.Default.gCurrentOrgID, False)
            ' For organisation types A and S, field 4b is enabled here, but a new-regime branch
            ' below turns it off again. The Else branch leaves it as it is, so for other
            ' organisation types its previous state stays.
            If OrgTypeForEmp = "A" Or OrgTypeForEmp = "S" Then
                Label4.Enabled = True
                TxtFld4b.Enabled = True
            End If


            ' From 2023 the new regime keeps TxtFld337A editable. In 2020–2022 it is disabled as
            ' well. Both branches use TaxCalNewRegime2020.
            If SalaryObject.regime115BAC And gCurrentFinyear >= 2023 Then
                TxtFld2.Enabled = False
                TxtFld337A.Enabled = True
                BtnOpenSection80C.Enabled = False
                TxtFld10.Enabled = False

                TxtFld4c.Enabled = False
                TxtFld4b.Enabled = False

                TaxCalNewRegime2020()
            ElseIf SalaryObject.regime115BAC And gCurrentFinyear >= 2020 Then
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

            ' Button6_Click runs only when the Changing step made no data change. After a
            ' confirmed switch, the Timer1 path takes its place.
            If ChangingNewRegimeOption = False Then
                Button6_Click(Button6, New EventArgs)

            End If

        End If


        ' The save and reopen are left to a timer tick so they run after this event handler has
        ' finished.
        If ChangingNewRegimeOption Then Timer1.Enabled = True


        ChangingNewRegimeOption = False
        If gCurrentFinyear >= 2023 Then
            Try
                ' Only the exact texts "No" and "Yes" update the label, so any other text keeps
                ' the previous caption; exceptions here are swallowed.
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

    ''' <summary>
    ''' Reading Me.Handle forces the window to be created, and adding WS_EX_COMPOSITED to its
    ''' extended style makes Windows paint the form and its child controls double-buffered, which
    ''' reduces flicker.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        Dim exStyle As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        exStyle = exStyle Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, exStyle)
        AddHandler RadCommandBar1.CustomizeContextMenu.DropDownOpening, AddressOf CustomizeContextMenu_DropDownOpening
    End Sub

    Private Sub CustomizeContextMenu_DropDownOpening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs)
        ' Cancelling every opening stops the command bar's customize menu from ever appearing.
        e.Cancel = True
    End Sub
    Private Sub DGVAllowances_UserAddedRow(sender As Object, e As Telerik.WinControls.UI.GridViewRowEventArgs) Handles DGVAllowances.UserAddedRow


        ' Each row the user adds to a grid gets a fresh GUID as its Rowid, so rows can be told
        ' apart before they are saved.
        If DGVAllowances.Rows.Count >= 1 Then
            DGVAllowances.Rows(e.Row.Index).Cells("Rowid").Value = System.Guid.NewGuid().ToString()
        End If

    End Sub
    Private Sub DGVGratuity_UserAddedRow(sender As Object, e As Telerik.WinControls.UI.GridViewRowEventArgs) Handles DGVGratuity.UserAddedRow

        If DGVGratuity.Rows.Count >= 1 Then
            DGVGratuity.Rows(e.Row.Index).Cells("Rowid").Value = System.Guid.NewGuid().ToString()
        End If

    End Sub
    Private Sub DgvChapterVIAOthers_UserAddedRow(sender As Object, e As Telerik.WinControls.UI.GridViewRowEventArgs) Handles DgvChapterVIAOthers.UserAddedRow


        If DgvChapterVIAOthers.Rows.Count >= 1 Then
            DgvChapterVIAOthers.Rows(e.Row.Index).Cells("ColumnRowidOther").Value = System.Guid.NewGuid().ToString()
        End If


    End Sub
    Private Sub DgvChapterVIA80C_UserAddedRow(sender As Object, e As Telerik.WinControls.UI.GridViewRowEventArgs) Handles DgvChapterVIA80C.UserAddedRow


        If DgvChapterVIA80C.Rows.Count >= 1 Then
            DgvChapterVIA80C.Rows(e.Row.Index).Cells("ColumnRowid80C").Value = System.Guid.NewGuid().ToString()
        End If


    End Sub

    Private Sub CommandBarButton1_Click(sender As Object, e As EventArgs) Handles CommandBarButton1.Click
        Dim attcount As Object

        ' The count of saved EmployeesalaryDetails rows for this salary id controls access. Val
        ' turns a Nothing or non-numeric result into 0, so attachments are refused until the
        ' salary has been saved.
        attcount = ClsDLDataManager.GetScalarValue("Select Count(*) from EmployeesalaryDetails where salaryid='" & Replace(SalaryObject.Salaryid, "'", "''") & "'")
        If (Val(attcount) = 0) Then
            ShowMessage("Please save the Annexure-II first.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        Dim objFrm As New FrmAttachFiles
        ' The attachment form receives the transaction type 4, the organisation and the salary id,
        ' and opens as a modal child of this form.
        objFrm.TranType = 4
        objFrm.OrgID = SalaryObject.Orgid
        objFrm.TranID = SalaryObject.Salaryid
        objFrm.ShowDialog(Me)


    End Sub

#Region "Adding Allowance,Gratuity,Other Income,Chapter VI-A,Chapter VI-A Others Grid"
    Private Sub DGVAllowances_UserAddingRow(sender As Object, e As Telerik.WinControls.UI.GridViewRowCancelEventArgs) Handles DGVAllowances.UserAddingRow

        Dim RowGridView As Telerik.WinControls.UI.GridViewNewRowInfo = Me.DGVAllowances.MasterView.TableAddNewRow

        ' A new row is committed only if its description or its amount has a value. A row with
        ' both cells Nothing is cancelled, so no blank row reaches the bound table.
        If (Not RowGridView.Cells("AllDesc").Value Is Nothing Or Not RowGridView.Cells("AllAmt").Value Is Nothing) Then
        Else
            e.Cancel = True
        End If
        RowGridView = Nothing
    End Sub
    Private Sub DGVGratuity_UserAddingRow(sender As Object, e As Telerik.WinControls.UI.GridViewRowCancelEventArgs) Handles DGVGratuity.UserAddingRow

        Dim RowGridView As Telerik.WinControls.UI.GridViewNewRowInfo = Me.DGVGratuity.MasterView.TableAddNewRow

        If (Not RowGridView.Cells("AllDesc").Value Is Nothing Or Not RowGridView.Cells("AllAmt").Value Is Nothing) Then
        Else
            e.Cancel = True
        End If
        RowGridView = Nothing
    End Sub
    Private Sub DgvChapterVIAOthers_UserAddingRow(sender As Object, e As Telerik.WinControls.UI.GridViewRowCancelEventArgs) Handles DgvChapterVIAOthers.UserAddingRow

        Dim RowGridView As Telerik.WinControls.UI.GridViewNewRowInfo = Me.DgvChapterVIAOthers.MasterView.TableAddNewRow

        ' Only the cell at index 3 decides whether a new Chapter VI-A row is kept; if it is
        ' Nothing, the row is discarded.
        If (Not RowGridView.Cells(3).Value Is Nothing) Then
        Else
            e.Cancel = True
        End If
        RowGridView = Nothing
    End Sub
    Private Sub DgvChapterVIA80C_UserAddingRow(sender As Object, e As Telerik.WinControls.UI.GridViewRowCancelEventArgs) Handles DgvChapterVIA80C.UserAddingRow

        Dim RowGridView As Telerik.WinControls.UI.GridViewNewRowInfo = Me.DgvChapterVIA80C.MasterView.TableAddNewRow

        If (Not RowGridView.Cells(3).Value Is Nothing) Then
        Else
            e.Cancel = True
        End If
        RowGridView = Nothing
    End Sub
#End Region
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' The timer is disabled first so a single regime change triggers only one save and reopen.
        Timer1.Enabled = False
        ' Nothing more happens if the save fails. On success this form is disabled and a minimized
        ' frmSalary2021, pointed at its salary tab, is shown and closed straight away.
        If SaveSalaryDataBeforeOpenAssociatedItems() Then
            Me.Enabled = False
            Dim FrmSalaryDetails As New frmSalary2021
            FrmSalaryDetails.WindowState = FormWindowState.Minimized
            FrmSalaryDetails.tabSelected = "tabSalary"
            FrmSalaryDetails.Show()
            FrmSalaryDetails.Close()
        End If
    End Sub

    Private Sub RadScrollablePanel1_Click(sender As Object, e As EventArgs) Handles RadScrollablePanel1.Click

    End Sub
#End Region
#Region "Super Annuation and hra header "
    Private Sub chkSuperAnnuationCheck_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles chkSuperAnnuationCheck.ToggleStateChanged
        ' Each check box only shows or hides the button that opens its detail panel; the
        ' underlying data is not changed.
        If chkSuperAnnuationCheck.Checked = True Then
            btnSuperAnnuation.Visible = True
        Else
            btnSuperAnnuation.Visible = False
        End If
    End Sub

    Private Sub chkHRACheck_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles chkHRACheck.ToggleStateChanged
        If chkHRACheck.Checked = True Then
            btnHRADetails.Visible = True
        Else
            btnHRADetails.Visible = False
        End If
    End Sub

    Private Sub chkHousingLoanCheck_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles chkHousingLoanCheck.ToggleStateChanged
        If chkHousingLoanCheck.Checked = True Then
            btnHousingLoan.Visible = True
        Else
            btnHousingLoan.Visible = False
        End If

    End Sub


#Region "House Rent allowance LandLord and Lender Details "
    ''' <summary>
    ''' Hides the other detail panels and places a 500 by 200 HRA panel just below its button. Any
    ''' exception, such as a missing column name, produces one generic error message.
    ''' </summary>
    Private Sub btnHRADetails_Click(sender As Object, e As EventArgs) Handles btnHRADetails.Click
        Try

            PnlChapterVIAOthers.Visible = False
            pnlGratuity.Visible = False
            PnlAllowances.Visible = False
            PanelHRA.Visible = True
            PanelHRA.Top = btnHRADetails.Top + btnHRADetails.Height
            PanelHRA.Size = New Size(500, 200)
            PanelHRA.Left = 0

            ' AutoGenerateColumns is off so the grid keeps its designer columns. Binding to the
            ' dataset table means edits go straight into SalaryObject.DSSalary.
            DgvLandLord.AutoGenerateColumns = False
            DgvLandLord.DataSource = SalaryObject.DSSalary.Tables("EmployeeHRAWithLandLordPAN")
            DgvLandLord.Columns("Orgid").IsVisible = False
            DgvLandLord.Columns("Salaryid").IsVisible = False
            DgvLandLord.Columns("Rowid").IsVisible = False
            DgvLandLord.Columns("FinYear").IsVisible = False

            ' The FieldName values tie the hidden key columns to their data columns, so the bound
            ' rows carry the organisation, salary and row ids.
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
    ''' The panel is hidden first and shown again only if a row fails the check. If an exception
    ''' occurs, its message is shown and the panel stays hidden.
    ''' </summary>
    Private Sub ButtonPnlHRAClose_Click(sender As Object, e As EventArgs) Handles RadLabel4.Click

        Try


            PanelHRA.Visible = False

            Dim intCount As Integer ' Declaration of Table Counter
            For intCount = 0 To DgvLandLord.RowCount - 1
                Dim objpan As New PAN
                ' Because Or does not short-circuit, both tests run on the cell at index 5. A row
                ' passes if LandLordPanformatcheck accepts the value or the value is blank after
                ' trimming, and the first failing row stops the loop.
                If Not (objpan.LandLordPanformatcheck(DgvLandLord.Rows(intCount).Cells(5).Value.ToString) Or Convert.ToBoolean(IIf(Trim(DgvLandLord.Rows(intCount).Cells(5).Value.ToString) = "", True, False))) Then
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
    ''' Runs the same PAN check as the close label and does nothing else, since the grid's edits
    ''' already sit in the bound table.
    ''' </summary>
    Private Sub btnLandlordSave_Click(sender As Object, e As EventArgs) Handles btnLandlordSave.Click
        Try


            PanelHRA.Visible = False

            Dim intCount As Integer ' Declaration of Table Counter
            For intCount = 0 To DgvLandLord.RowCount - 1
                Dim objpan As New PAN
                If Not (objpan.LandLordPanformatcheck(DgvLandLord.Rows(intCount).Cells(5).Value.ToString) Or Convert.ToBoolean(IIf(Trim(DgvLandLord.Rows(intCount).Cells(5).Value.ToString) = "", True, False))) Then
                    ShowMessage("Invalid PAN Format", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                    PanelHRA.Visible = True
                    Exit Sub
                End If
            Next


        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    Private Sub DgvLandLord_CellEditorInitialized(ByVal sender As Object, ByVal e As GridViewCellEventArgs) Handles DgvLandLord.CellEditorInitialized
        ' dgvedit records which grid is being edited so the shared txtBoxSalarydetails_KeyPress
        ' handler can act on it.
        dgvedit = "DgvLandLord"
        If Not e.ActiveEditor Is Nothing Then
            If TypeOf e.Column Is GridViewTextBoxColumn Then

                ' Initialize the editor.
                Dim editor As RadTextBoxEditor = CType(e.ActiveEditor, RadTextBoxEditor)
                Dim editorElement As RadTextBoxEditorElement = TryCast(editor.EditorElement, RadTextBoxEditorElement)

                If e.ColumnIndex = Me.DgvLandLord.Columns("LandLordPAN").Index Then
                    ' PAN cells accept at most 10 characters.
                    editor.MaxLength = 10
                End If
                ' The handler is removed before it is added, so an editor element that is reused
                ' attaches it only once and each key press is handled once.
                RemoveHandler CType(editorElement, RadItem).KeyPress, AddressOf txtBoxSalarydetails_KeyPress
                ' The editor is filled from the cell's current value, from the new-row line when
                ' that is current and otherwise from the edited row. A Nothing value leaves the
                ' editor text unchanged.
                If Me.DgvLandLord.MasterView.TableAddNewRow.IsCurrent Then

                    If Not Me.DgvLandLord.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value Is Nothing Then
                        CType(editorElement, RadItem).Text = Me.DgvLandLord.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString()
                    End If
                Else
                    If Not Me.DgvLandLord.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Is Nothing Then
                        CType(editorElement, RadItem).Text = Me.DgvLandLord.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString()
                    End If
                End If
                AddHandler CType(editorElement, RadItem).KeyPress, AddressOf txtBoxSalarydetails_KeyPress
            End If

        End If
    End Sub

    Private Sub DgvLandLord_CellEndEdit(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvLandLord.CellEndEdit

        ' A row that still has no Rowid after an edit gets a GUID. Convert.ToString turns Nothing
        ' into "", so a Nothing Rowid counts as blank.
        If DgvLandLord.MasterView.TableAddNewRow.IsCurrent = True Then
            If Convert.ToString(DgvLandLord.MasterView.TableAddNewRow.Cells("Rowid").Value) = "" Then
                DgvLandLord.MasterView.TableAddNewRow.Cells("Rowid").Value = System.Guid.NewGuid().ToString()
            End If
        Else

            If Convert.ToString(DgvLandLord.Rows(e.RowIndex).Cells("Rowid").Value) = "" Then
                DgvLandLord.Rows(e.RowIndex).Cells("Rowid").Value = System.Guid.NewGuid().ToString()
            End If
        End If
    End Sub

    Private Sub DgvLandLord_KeyDown(sender As Object, e As KeyEventArgs) Handles DgvLandLord.KeyDown
        ' Ctrl+V and Shift+Insert are swallowed, so text cannot be pasted into the landlord grid
        ' by keyboard.
        If (e.Control And e.KeyCode = Keys.V) Or (e.Shift And e.KeyCode = Keys.Insert) Then
            e.Handled = True
        End If
    End Sub
    Private Sub DgvLandLord_UserAddedRow(sender As Object, e As Telerik.WinControls.UI.GridViewRowEventArgs) Handles DgvLandLord.UserAddedRow

        If DgvLandLord.Rows.Count >= 1 Then
            DgvLandLord.Rows(e.Row.Index).Cells("Rowid").Value = System.Guid.NewGuid().ToString()
        End If

    End Sub

    Private Sub DgvLandLord_UserAddingRow(sender As Object, e As Telerik.WinControls.UI.GridViewRowCancelEventArgs) Handles DgvLandLord.UserAddingRow
        Dim RowGridView As Telerik.WinControls.UI.GridViewNewRowInfo = Me.DgvLandLord.MasterView.TableAddNewRow

        ' A new landlord row is kept only if its name or its PAN has a value; otherwise adding it
        ' is cancelled.
        If (Not RowGridView.Cells("LandLordName").Value Is Nothing Or Not RowGridView.Cells("LandLordPAN").Value Is Nothing) Then
        Else
            e.Cancel = True
        End If
        RowGridView = Nothing
    End Sub

    Private Sub DgvLender_CellEditorInitialized(ByVal sender As Object, ByVal e As GridViewCellEventArgs) Handles DgvLender.CellEditorInitialized
        dgvedit = "DgvLender"

        If Not e.ActiveEditor Is Nothing Then
            If TypeOf e.Column Is GridViewTextBoxColumn Then

                ' Initialize the editor.
                Dim editor As RadTextBoxEditor = CType(e.ActiveEditor, RadTextBoxEditor)
                Dim editorElement As RadTextBoxEditorElement = TryCast(editor.EditorElement, RadTextBoxEditorElement)

                ' Same as the landlord editor: PAN limited to 10 characters, the editor filled
                ' from the cell, and the key handler attached once.
                If e.ColumnIndex = Me.DgvLender.Columns("LenderPAN").Index Then
                    editor.MaxLength = 10
                End If

                RemoveHandler CType(editorElement, RadItem).KeyPress, AddressOf txtBoxSalarydetails_KeyPress
                If Me.DgvLender.MasterView.TableAddNewRow.IsCurrent Then

                    If Not Me.DgvLender.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value Is Nothing Then
                        CType(editorElement, RadItem).Text = Me.DgvLender.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString()
                    End If
                Else
                    If Not Me.DgvLender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Is Nothing Then
                        CType(editorElement, RadItem).Text = Me.DgvLender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString()
                    End If
                End If
                AddHandler CType(editorElement, RadItem).KeyPress, AddressOf txtBoxSalarydetails_KeyPress
            End If
        End If
    End Sub
    ' Names this grid for txtBoxSalarydetails_KeyPress and hooks it to the cell editor, as DgvLender's does.
    Private Sub DgvSuperannuation_CellEditorInitialized(sender As Object, e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvSuperannuation.CellEditorInitialized
        dgvedit = "DgvSuperannuation"
        ' Unlike the landlord and lender grids, this grid sets no length limit and does not copy
        ' the cell value into the editor; it only attaches the key handler to text box columns.
        If e.ActiveEditor IsNot Nothing AndAlso TypeOf e.Column Is Telerik.WinControls.UI.GridViewTextBoxColumn Then
            Dim editorElement As Telerik.WinControls.UI.RadTextBoxEditorElement = TryCast(DirectCast(e.ActiveEditor, Telerik.WinControls.UI.RadTextBoxEditor).EditorElement, Telerik.WinControls.UI.RadTextBoxEditorElement)
            RemoveHandler editorElement.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
            AddHandler editorElement.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
        End If
    End Sub


#End Region

#End Region
End Class

' Supports deductee lookup, blank-to-zero defaults for the tax fields, row identity and add-row
' rules for the allowance and Chapter VI-A grids, and the landlord and lender PAN panels on the
' pension form. Typing a name in txtName, in add-new mode only, queries DeducteeMasterRevised and
' fills lstviewDeductee, and a key press or click on that list hands over to Lstvalue. Each grid
' stamps a GUID string into its row-id cell when a row is added, and refuses to add a row whose
' key cells are still Nothing. The HRA and housing-loan panels bind their grids to tables inside
' ObjPensionRevised.DSSalary, which is built once from settings when the form is created. Closing
' or saving the landlord panel checks every row's PAN before letting the panel stay hidden.
Option Compare Text
Imports DataAccessLayer
Imports System.ComponentModel
Imports GenricClass
Imports Telerik.WinControls.UI
Imports Telerik.WinControls
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports GenerateSelectionQuary
Imports Newtonsoft.Json
Partial Public Class FrmPensionDetails2021Revised
    Inherits Telerik.WinControls.UI.RadForm

#Region "Declaration"
    ''' <summary>
    ''' Field initializers run in declaration order before the constructor body, so empid and finy
    ''' already hold the setting and the current year when ObjPensionRevised is built on the line
    ''' after them. Later changes to the settings do not reach this form.
    ''' </summary>
    Private empid As String = My.Settings.G_DeducteeID
    Private Orgid As String = My.Settings.gCurrentOrgID
    Private finy As Integer = gCurrentFinyear
    Dim ObjPensionRevised As New ClsDLPensionDetails(empid, finy, True)
    Dim fetchingdata As Boolean = True
    Private pauseUpdate As Boolean = False
    Private ConMenu As New ContextMenu()
    Private CmbLoadType As Boolean = False
    Public bAddNewRevised As Boolean = False
    Private strNum As String = ""
    Dim Dt80C As New DataTable
    Dim DtOtherSalary As New DataTable
    Dim DTAllow As New DataTable

    Dim DtLand As New DataTable
    Dim DtLender As New DataTable
    Dim DTSuperAnn As New DataTable
    Private StopshowingTooltip As Boolean = True

#End Region

#Region "Procedure"

    ''' <summary>
    ''' Rebuilds the deductee list from the database on every call. A blank name lists every
    ''' deductee of the current organisation; otherwise the name is a prefix, so "Ra" becomes
    ''' FirstName LIKE 'Ra%'. The list is cleared before refilling.
    ''' </summary>
    Private Sub AddLstViewData()
        Dim Sname As String = ""
        Sname = QReplace(txtName.Text)
        Dim struser As String = ""
        Dim i As Integer = 0
        strNum = ""
        If Trim(txtName.Text) = "" Then
            struser = "where " & "Orgid='" & My.Settings.gCurrentOrgID & "' ORDER BY FirstName"
        Else
            struser = "where " & "Orgid='" & My.Settings.gCurrentOrgID & "' and FirstName LIKE " & "'" & Sname + "%'" & " ORDER BY FirstName"
        End If
        ' Reader columns come back as 0 Deducteeid, 1 DeducteeCode, 2 FirstName, 3 Pan. The loop
        ' below reorders them into list columns: id, name, code, PAN.
        strNum = "Select DISTINCT Deducteeid,DeducteeCode,FirstName,Pan from  DeducteeMasterRevised " & struser
        Dim objReader As OleDb.OleDbDataReader
        objReader = DataAccessLayer.ClsDLDataManager.getDataReader(strNum)
        If lstviewDeductee.Items.Count > 0 Then
            lstviewDeductee.Items.Clear()
            lstviewDeductee.Refresh()
        End If
        ' Column 0 holds Deducteeid as the item text but is kept at zero width, so the id travels
        ' with each item without being shown.
        lstviewDeductee.Columns(0).Width = 0
        While objReader.Read
            i = lstviewDeductee.Items.Count
            lstviewDeductee.Items.Add(objReader(0).ToString())
            lstviewDeductee.Items(i).SubItems.Add(objReader(2).ToString())
            lstviewDeductee.Items(i).SubItems.Add(objReader(1).ToString()) 'CodeId
            lstviewDeductee.Items(i).SubItems.Add(objReader(3).ToString()) 'PAN
            i = i + 1
        End While
        lstviewDeductee.Columns(0).Width = 0
        lstviewDeductee.Columns(2).Width = 60
        lstviewDeductee.Columns(1).Width = 380
        lstviewDeductee.Columns(3).Width = 100
        lstviewDeductee.Refresh()
        objReader.Close()
    End Sub
    ''' <summary>
    ''' Runs on every keystroke. Outside add-new mode the name box is disabled instead, so an
    ''' existing record's name cannot be used to search.
    ''' </summary>
    Private Sub txtName_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtName.TextChanged
        If bAddNewRevised = True Then
            AddLstViewData()
        Else
            txtName.Enabled = False
            Return
        End If

        ' The list is shown only when the text is non-blank and at least one deductee matched. An
        ' unmatched prefix hides the list and shows a message.
        If Trim(txtName.Text) = "" Then
            lstviewDeductee.Visible = False
        Else
            If lstviewDeductee.Items.Count > 0 Then
                lstviewDeductee.Visible = True
                lstviewDeductee.BringToFront()
            Else
                lstviewDeductee.Visible = False
                ShowMessage("Deductee not found ... ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Selecting the first item on focus gives keyboard users a current row to move from.
    ''' </summary>
    Private Sub lstviewDeductee_GotFocus(sender As System.Object, e As System.EventArgs) Handles lstviewDeductee.GotFocus
        If lstviewDeductee.Items.Count > 0 Then
            lstviewDeductee.Items.Item(0).Selected = True
            lstviewDeductee.Select()
        End If
    End Sub

    ''' <summary>
    ''' KeyPress fires only for character keys such as Enter, not for arrow keys, so moving through
    ''' the list with the arrows does not call Lstvalue.
    ''' </summary>
    Private Sub lstviewDeductee_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles lstviewDeductee.KeyPress
        Lstvalue()
    End Sub

    Private Sub lstviewDeductee_MouseClick(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles lstviewDeductee.MouseClick
        Lstvalue()
    End Sub

    ''' <summary>
    ''' Each listed field that is empty or whitespace-only is set to "0". A field holding any other
    ''' text, numeric or not, is left as it is. Fields not named here are not touched.
    ''' </summary>
    Private Sub checkblancktextbox()
        If Trim(TxtFld1a.Text) = "" Then
            TxtFld1a.Text = "0"
        End If
        If Trim(TxtFld4c.Text) = "" Then
            TxtFld4c.Text = "0"
        End If
        If Trim(TxtFld6.Text) = "" Then
            TxtFld6.Text = "0"
        End If
        If Trim(TxtFld7.Text) = "" Then
            TxtFld7.Text = "0"
        End If
        If Trim(TxtFld8.Text) = "" Then
            TxtFld8.Text = "0"
        End If
        If Trim(TxtFld10.Text) = "" Then
            TxtFld10.Text = "0"
        End If
        If Trim(TxtFld11.Text) = "" Then
            TxtFld11.Text = "0"
        End If
        If Trim(TxtFld12.Text) = "" Then
            TxtFld12.Text = "0"
        End If
        If Trim(TxtSurcharge.Text) = "" Then
            TxtSurcharge.Text = "0"
        End If
        If Trim(TxtEcess.Text) = "" Then
            TxtEcess.Text = "0"
        End If
        If Trim(TxtSHEC.Text) = "" Then
            TxtSHEC.Text = "0"
        End If
        If Trim(TxtFld13III.Text) = "" Then
            TxtFld13III.Text = "0"
        End If
        If Trim(TxtFld15.Text) = "" Then
            TxtFld15.Text = "0"
        End If
        If Trim(TxtFld16.Text) = "" Then
            TxtFld16.Text = "0"
        End If
        If Trim(TxtRebate.Text) = "" Then
            TxtRebate.Text = "0"
        End If
        If Trim(TxtFld337A.Text) = "" Then
            TxtFld337A.Text = "0"
        End If
        If Trim(txtOtherSource1922B.Text) = "" Then
            txtOtherSource1922B.Text = "0"
        End If


    End Sub

    ''' <summary>
    ''' The shared deductee id is cleared and the form code set before the master form opens
    ''' modally, owned by this form. This form's own empid was captured at construction and does not
    ''' change.
    ''' </summary>
    Private Sub btnCreateMaster_Click(sender As System.Object, e As System.EventArgs) Handles btnCreateMaster.Click
        Try
            My.Settings.G_DeducteeID = ""
            gCurrentFormCode = "24QP"
            FrmDeducteeMasterRevised.BringToFront()
            FrmDeducteeMasterRevised.ShowDialog(Me)
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try

    End Sub
    ''' <summary>
    ''' Compares the trimmed, upper-cased editor text with the upper-cased description. For that one
    ''' item, the 80C grid edit is ended only when the financial year is before 2013. Any other year
    ''' or item does nothing. The sender must be a RadDropDownListEditorElement, or the cast throws.
    ''' </summary>
    Private Sub CmbDsc80C_SelectedIndexChanged(sender As Object, e As EventArgs)
        '--- only current for 2013 -> Not need after for 2013 Request
        Dim SearchString As String = ""
        SearchString = DirectCast(sender, RadDropDownListEditorElement).Text
        Dim varDescCode As String = SearchString.Trim().ToUpper()
        Select Case varDescCode
            Case "National saving certificate (IX issue)".ToUpper()
                Select Case gCurrentFinyear
                    Case Is < 2013
                        DgvChapterVIA80C.EndEdit()
                    Case Else
                End Select
            Case Else

        End Select
    End Sub
    ''' <summary>
    ''' Each pair of sections has its own year cut-off. With gCurrentFinyear = 2015, choosing 80TTB
    ''' gives 2015 &lt; 2018, so the edit ends. Choosing 80TTA gives 2015, which is not below 2012,
    ''' so nothing happens.
    ''' </summary>
    Private Sub CmbDsc80TTA_SelectedIndexChanged(sender As Object, e As EventArgs)
        Dim SearchString As String = ""
        SearchString = DirectCast(sender, RadDropDownListEditorElement).Text

        Dim varDescCode As String = SearchString.Trim().ToUpper()
        Select Case varDescCode
            Case "Deduction under section 80TTB".ToUpper(), "Deduction under section 80GGC".ToUpper()
                Select Case gCurrentFinyear
                    Case Is < 2018
                        DgvChapterVIAOthers.EndEdit()
                    Case Else
                End Select
            Case "Deduction under section 80TTA".ToUpper(), "Deduction under section 80GGA".ToUpper()
                Select Case gCurrentFinyear
                    Case Is < 2012
                        DgvChapterVIAOthers.EndEdit()
                    Case Else

                End Select

            Case Else

        End Select

    End Sub
    Private Sub CmbDsc80TTA_SelectedIndexChanging(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangingCancelEventArgs)
    End Sub


#End Region
#Region "Sheet 1 Salary Details"
    ''' <summary>
    ''' Reading Me.Handle creates the window handle here. Adding WS_EX_COMPOSITED makes Windows
    ''' paint the form and its child controls double-buffered, which cuts flicker on this
    ''' control-heavy form.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        ' Turn on WS_EX_COMPOSITED
        ' Enable double buffer and turn on WS_EX_COMPOSITED for controls with children
        Dim cp As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        cp = cp Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, cp)
    End Sub
#End Region
#Region "ChapterIVAllowances"
    ''' <summary>
    ''' Each row the user adds gets a fresh GUID string as its Rowid. The count guard skips the
    ''' assignment when the grid reports no rows.
    ''' </summary>
    Private Sub DGVAllowances_UserAddedRow(sender As System.Object, e As Telerik.WinControls.UI.GridViewRowEventArgs) Handles DGVAllowances.UserAddedRow
        If Me.DGVAllowances.Rows.Count < 1 Then Exit Sub
        Me.DGVAllowances.Rows(e.Row.Index).Cells("Rowid").Value = System.Guid.NewGuid().ToString()

    End Sub
    Private Sub DgvChapterVIAOthers_UserAddedRow(sender As System.Object, e As Telerik.WinControls.UI.GridViewRowEventArgs) Handles DgvChapterVIAOthers.UserAddedRow
        If Me.DgvChapterVIAOthers.Rows.Count < 1 Then Exit Sub
        Me.DgvChapterVIAOthers.Rows(e.Row.Index).Cells("ColumnRowidOther").Value = System.Guid.NewGuid().ToString()
    End Sub

    Private Sub DgvChapterVIA80C_UserAddedRow(sender As System.Object, e As Telerik.WinControls.UI.GridViewRowEventArgs) Handles DgvChapterVIA80C.UserAddedRow
        If Me.DgvChapterVIA80C.Rows.Count < 1 Then Exit Sub
        Me.DgvChapterVIA80C.Rows(e.Row.Index).Cells("ColumnRowid80C").Value = System.Guid.NewGuid().ToString()
    End Sub


    ''' <summary>
    ''' The new row is refused only when both description and amount are Nothing, so filling either
    ''' one is enough to add it.
    ''' </summary>
    Private Sub DGVAllowances_UserAddingRow(sender As System.Object, e As Telerik.WinControls.UI.GridViewRowCancelEventArgs) Handles DGVAllowances.UserAddingRow
        Dim NewRow As GridViewNewRowInfo = DGVAllowances.MasterView.TableAddNewRow
        If (NewRow.Cells("AllDesc").Value Is Nothing) And (NewRow.Cells("AllAmt").Value Is Nothing) Then e.Cancel = True
    End Sub
    ''' <summary>
    ''' Cell 3 is checked by position, so moving that column in the grid changes which value decides
    ''' whether a row may be added.
    ''' </summary>
    Private Sub DgvChapterVIAOthers_UserAddingRow(sender As System.Object, e As Telerik.WinControls.UI.GridViewRowCancelEventArgs) Handles DgvChapterVIAOthers.UserAddingRow
        Dim NewsRow As GridViewNewRowInfo = DgvChapterVIAOthers.MasterView.TableAddNewRow
        If (NewsRow.Cells(3).Value Is Nothing) Then e.Cancel = True
    End Sub

    Private Sub DgvChapterVIA80C_UserAddingRow(sender As System.Object, e As Telerik.WinControls.UI.GridViewRowCancelEventArgs) Handles DgvChapterVIA80C.UserAddingRow
        Dim NewsRow As GridViewNewRowInfo = DgvChapterVIA80C.MasterView.TableAddNewRow
        If (NewsRow.Cells(3).Value Is Nothing) Then e.Cancel = True
    End Sub
#End Region

#Region "EmpHRALandLordPan"
    ''' <summary>
    ''' Hides the allowance and Chapter VI-A panels, then shows the HRA panel at the left edge, 500
    ''' by 200. Columns come from the designer because AutoGenerateColumns is off. FieldName binds
    ''' those columns to the table's column names. A failure, such as a missing column name, shows
    ''' only a generic message.
    ''' </summary>
    Private Sub btnHRADetails_Click(sender As System.Object, e As System.EventArgs)
        Try
            PnlChapterVIAOthers.Visible = False
            PnlAllowances.Visible = False

            PanelHRA.Visible = True
            PanelHRA.Size = New Size(500, 200)
            PanelHRA.Left = 0

            DgvLandLord.AutoGenerateColumns = False
            DgvLandLord.DataSource = ObjPensionRevised.DSSalary.Tables("EmployeeHRAWithLandLordPAN")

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
    ''' The panel is hidden first and shown again on the first row whose PAN is neither blank nor
    ''' accepted by LandLordPanformatcheck. Checking stops at that row. Or evaluates both tests, and
    ''' a Nothing in cell 5 makes ToString throw, so the catch shows the exception text and the
    ''' panel stays hidden.
    ''' </summary>
    Private Sub ButtonPnlHRAClose_Click(sender As Object, e As EventArgs) Handles RadLabel4.Click
        Try
            PanelHRA.Visible = False
            For Rowcoun As Integer = 0 To DgvLandLord.RowCount - 1
                Dim objpan As New GenricClass.PAN
                If objpan.LandLordPanformatcheck(DgvLandLord.Rows(Rowcoun).Cells(5).Value.ToString) = True Or CBool(IIf(Trim(DgvLandLord.Rows(Rowcoun).Cells(5).Value.ToString) = "", True, False)) = True Then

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
    ''' Uses the same PAN check as closing the panel and writes nothing itself. Cell edits already
    ''' sit in the DSSalary table through the grid's data binding.
    ''' </summary>
    Private Sub btnLandlordSave_Click(sender As System.Object, e As System.EventArgs) Handles btnLandlordSave.Click
        Try
            PanelHRA.Visible = False
            For Rowcoun As Integer = 0 To DgvLandLord.RowCount - 1
                Dim objpan As New GenricClass.PAN
                If objpan.LandLordPanformatcheck(DgvLandLord.Rows(Rowcoun).Cells(5).Value.ToString) = True Or CBool(IIf(Trim(DgvLandLord.Rows(Rowcoun).Cells(5).Value.ToString) = "", True, False)) = True Then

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
    ''' Records which grid is being edited in dgvedit and caps the PAN editor at 10 characters. The
    ''' editor text is loaded from the new-row line or the existing row, whichever is current.
    ''' </summary>
    Private Sub DgvLandLord_CellEditorInitialized(sender As System.Object, e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvLandLord.CellEditorInitialized
        dgvedit = "DgvLandLord"
        If e.ActiveEditor Is Nothing = False Then
            If TypeOf e.Column Is GridViewTextBoxColumn Then
                Dim uxEdit As RadTextBoxEditor = DirectCast(e.ActiveEditor, RadTextBoxEditor)
                Dim uxEditElement As RadTextBoxEditorElement = TryCast(uxEdit.EditorElement, RadTextBoxEditorElement)
                If e.ColumnIndex = DgvLandLord.Columns("LandLordPAN").Index Then
                    uxEdit.MaxLength = 10

                End If
                ' Editors are reused between cells, so the handler is removed before being added.
                ' This keeps it attached once, rather than once more for each edit.
                RemoveHandler CType(uxEditElement, RadItem).KeyPress, AddressOf txtBoxSalarydetails_KeyPress
                If DgvLandLord.MasterView.TableAddNewRow.IsCurrent Then
                    If Not DgvLandLord.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value Is Nothing Then
                        CType(uxEditElement, RadItem).Text = DgvLandLord.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString()
                    End If
                Else
                    If Not DgvLandLord.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Is Nothing Then
                        CType(uxEditElement, RadItem).Text = DgvLandLord.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString()
                    End If
                End If
                AddHandler CType(uxEditElement, RadItem).KeyPress, AddressOf txtBoxSalarydetails_KeyPress
            End If
        End If
    End Sub

    ''' <summary>
    ''' Any finished cell edit makes sure the row has a Rowid, including the new-row line before it
    ''' is committed. An existing GUID is kept.
    ''' </summary>
    Private Sub DgvLandLord_CellEndEdit(sender As System.Object, e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvLandLord.CellEndEdit
        If DgvLandLord.MasterView.TableAddNewRow.IsCurrent Then
            If Convert.ToString(DgvLandLord.MasterView.TableAddNewRow.Cells("Rowid").Value) = "" Then
                DgvLandLord.MasterView.TableAddNewRow.Cells("Rowid").Value = System.Guid.NewGuid().ToString()
            End If
        Else
            If Convert.ToString(DgvLandLord.Rows(e.RowIndex).Cells("Rowid").Value) = "" Then
                DgvLandLord.Rows(e.RowIndex).Cells("Rowid").Value = System.Guid.NewGuid().ToString()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Ctrl+V and Shift+Insert are both swallowed, so neither keyboard paste shortcut puts text
    ''' into the grid.
    ''' </summary>
    Private Sub DgvLandLord_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles DgvLandLord.KeyDown
        If ((e.Control) And (e.KeyCode = Keys.V)) Or (((e.Shift) And (e.KeyCode = Keys.Insert))) Then e.Handled = True
    End Sub

    ''' <summary>
    ''' This assigns a new GUID when the row is committed, replacing any GUID that CellEndEdit gave
    ''' the new-row line earlier.
    ''' </summary>
    Private Sub DgvLandLord_UserAddedRow(sender As System.Object, e As Telerik.WinControls.UI.GridViewRowEventArgs) Handles DgvLandLord.UserAddedRow
        If Me.DgvLandLord.Rows.Count < 1 Then Exit Sub
        Me.DgvLandLord.Rows(e.Row.Index).Cells("Rowid").Value = System.Guid.NewGuid().ToString()

    End Sub

    ''' <summary>
    ''' A landlord row is refused only when both name and PAN are still Nothing.
    ''' </summary>
    Private Sub DgvLandLord_UserAddingRow(sender As System.Object, e As Telerik.WinControls.UI.GridViewRowCancelEventArgs) Handles DgvLandLord.UserAddingRow
        Dim NewRow As GridViewNewRowInfo = DgvLandLord.MasterView.TableAddNewRow
        If (NewRow.Cells("LandLordName").Value Is Nothing) And (NewRow.Cells("LandLordPAN").Value Is Nothing) Then e.Cancel = True
    End Sub

    ''' <summary>
    ''' Every non-empty cell is shown upper-cased each time it is formatted, names as well as PANs.
    ''' </summary>
    Private Sub DgvLandLord_CellFormatting(sender As System.Object, e As Telerik.WinControls.UI.CellFormattingEventArgs) Handles DgvLandLord.CellFormatting
        If e.CellElement.Value Is Nothing = False Then
            e.CellElement.Value = e.CellElement.Value.ToString.ToUpper()
        End If
    End Sub
    ''' <summary>
    ''' A RowIndex of -1 means the new-row line. With 3 rows, 3 &gt; 3 is false, so a fourth row can
    ''' still be typed in. Once there are 4 rows, editing the new-row line is cancelled, so the user
    ''' cannot add a fifth.
    ''' </summary>
    Private Sub DgvLandLord_CellBeginEdit(sender As System.Object, e As Telerik.WinControls.UI.GridViewCellCancelEventArgs) Handles DgvLandLord.CellBeginEdit
        If DgvLandLord.Rows.Count > 3 = True And e.RowIndex = -1 Then
            e.Cancel = True
        End If
    End Sub

#End Region

#Region "EmpHOusingLoanLenderPan"
    ''' <summary>
    ''' Mirrors the HRA panel, but binds the lender table and lender columns to DgvLender. There is
    ''' no PAN check on this path.
    ''' </summary>
    Private Sub btnHousingLoan_Click(sender As System.Object, e As System.EventArgs)
        Try
            PnlChapterVIAOthers.Visible = False
            PnlAllowances.Visible = False

            PanelHousingLoan.Visible = True
            PanelHousingLoan.Size = New Size(500, 200)
            PanelHousingLoan.Left = 0

            DgvLender.AutoGenerateColumns = False
            DgvLender.DataSource = ObjPensionRevised.DSSalary.Tables("EmployeeHousePropertyLenderPAN")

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

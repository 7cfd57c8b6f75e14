' Holds the deductee search, amount defaults, grid row handling and house rent landlord panel of
' the revised salary details form. Typing in txtName runs AddLstViewData, which queries
' DeducteeMasterRevised for the current organisation and fills lstviewDeductee; a key press or
' click in that list then calls Lstvalue. Each editable grid gives its new rows a fresh GUID
' string as a row id, and cancels a new row that is left empty. The landlord grid is bound to the
' DtLand field, and its PAN values are checked when the panel is closed or saved. Option Compare
' Text makes the string comparisons below, including the Select Case on dropdown text, ignore
' case.
Option Compare Text
Imports System.Data.OleDb
Imports Telerik.WinControls.UI.Data
Imports Telerik.WinControls.UI
Imports GenricClass

Partial Public Class FrmSalaryDetails2026Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Field initializers run before the body of New, so empid, Orgid and finy keep the settings in
    ''' force when the form was built, and ClsDLSalaryDetails receives those same values; later
    ''' changes to the settings do not reach them.
    ''' </summary>
    Dim empid As String = My.Settings.G_DeducteeID
    Dim Orgid As String = My.Settings.gCurrentOrgID
    Dim finy As Integer = gCurrentFinyear
    Dim ObjSalaryRevised As New DataAccessLayer.ClsDLSalaryDetails(empid, finy, True)
    Dim fetchingdata As Boolean = True
    Dim pauseUpdate As Boolean = False
    Dim ConMenu As New ContextMenu
    Dim CmbLoadType As Boolean = False
    ''' <summary>
    ''' Only when this public flag is True does typing in txtName search; otherwise the first text
    ''' change disables the box.
    ''' </summary>
    Public bAddNewRevised As Boolean = False
    ''' <summary>
    ''' Holds the SQL text last built by AddLstViewData; it is reset at the start of each call.
    ''' </summary>
    Dim strNum As String = ""
    ''' <summary>
    ''' DtLand is the table that btnHRADetails_Click binds to the landlord grid, so grid edits land
    ''' in it directly.
    ''' </summary>
    Dim Dt80C As New DataTable, DtOtherSalary As New DataTable, DTAllow As New DataTable, DTGratuity As New DataTable, DtLand As New DataTable, DtLender As New DataTable, DTSuperAnn As New DataTable
    Dim StopshowingTooltip As Boolean = True

#Region "Deductee List View Work"
    ''' <summary>
    ''' Rebuilds the deductee list from scratch. Column 0 carries Deducteeid at zero width, column 1
    ''' the first name, column 2 the deductee code and column 3 the PAN. Reader fields 2 and 1 are
    ''' therefore written in swapped order. Deductees whose DeducteeType is 1 are left out in both
    ''' branches.
    ''' </summary>
    Private Sub AddLstViewData()
        Dim strShort As String = ""
        ' QReplace is applied to the text that goes into the LIKE patterns, while the blank test
        ' below looks at the raw text.
        strShort = QReplace(txtName.Text)
        Dim strCond As String = ""
        Dim Index As Integer = 0
        strNum = ""
        ' Blank or whitespace-only text lists every qualifying deductee of the organisation,
        ' ordered by first name.
        If Trim(txtName.Text) = "" Then
            strCond = "where Orgid='" & My.Settings.gCurrentOrgID & "' AND DeducteeType<>1 order by FirstName"
        Else
            ' Prefix match on name or PAN. Typing "AB" gives FirstName LIKE 'AB%' OR PAN LIKE
            ' 'AB%'. The parentheses keep the organisation and type filters applied to both
            ' alternatives.
            strCond = "where Orgid='" & My.Settings.gCurrentOrgID & "' and (FirstName LIKE '" & strShort & "%' OR PAN LIKE '" & strShort & "%') " & " AND DeducteeType<>1 order by FirstName"
        End If

        strNum = "Select DISTINCT Deducteeid,DeducteeCode,FirstName,Pan from DeducteeMasterRevised " & strCond
        Dim dtrData As OleDbDataReader
        dtrData = DataAccessLayer.ClsDLDataManager.getDataReader(strNum)
        ' Old results are cleared first, so the list holds only the rows of this query.
        If lstviewDeductee.Items.Count > 0 Then
            lstviewDeductee.Items.Clear()
            lstviewDeductee.Refresh()
        End If
        ' The zero width hides the id column while its text stays available to whatever reads the
        ' selected item.
        lstviewDeductee.Columns.Item(0).Width = 0
        While dtrData.Read
            ' Counting before Add gives the index the new item will take; the increment at the end
            ' of the loop is replaced on the next pass.
            Index = lstviewDeductee.Items.Count
            lstviewDeductee.Items.Add(dtrData(0).ToString())
            lstviewDeductee.Items.Item(Index).SubItems.Add(dtrData(2).ToString())
            lstviewDeductee.Items.Item(Index).SubItems.Add(dtrData(1).ToString())
            lstviewDeductee.Items.Item(Index).SubItems.Add(dtrData(3).ToString())
            Index = Index + 1
        End While
        lstviewDeductee.Columns.Item(0).Width = 0
        lstviewDeductee.Columns.Item(2).Width = 60
        lstviewDeductee.Columns.Item(1).Width = 380
        lstviewDeductee.Columns.Item(3).Width = 100
        lstviewDeductee.Refresh()
        dtrData.Close()
    End Sub
    ''' <summary>
    ''' Runs the query again on every keystroke while the flag allows it.
    ''' </summary>
    Private Sub txtName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        If bAddNewRevised = False Then
            txtName.Enabled = False
            Exit Sub
        End If
        AddLstViewData()
        ' Empty text hides the list, matches show it in front of other controls, and no match
        ' hides it and reports "Deductee not found". For example, typing a name with no match
        ' raises the message on that same keystroke.
        If Trim(txtName.Text) = "" Then
            lstviewDeductee.Visible = False
        ElseIf lstviewDeductee.Items.Count > 0 Then
            lstviewDeductee.Visible = True
            lstviewDeductee.BringToFront()
        Else
            lstviewDeductee.Visible = False
            ShowMessage("Deductee not found ... ", System.Windows.Forms.MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Selecting the first item on focus gives keyboard input in the list an item to act on.
    ''' </summary>
    Private Sub lstviewDeductee_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstviewDeductee.GotFocus
        If lstviewDeductee.Items.Count > 0 Then
            lstviewDeductee.Items.Item(0).Selected = True
            lstviewDeductee.Select()
        End If
    End Sub
    ''' <summary>
    ''' Any key press, not only Enter, passes the current selection to Lstvalue.
    ''' </summary>
    Private Sub lstviewDeductee_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles lstviewDeductee.KeyPress
        Call Lstvalue()
    End Sub
    Private Sub lstviewDeductee_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles lstviewDeductee.MouseClick
        Call Lstvalue()
    End Sub
    ''' <summary>
    ''' Puts "0" into each listed amount field that is empty or holds only spaces, because Trim is
    ''' applied before the test. Fields with text are left as typed.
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
        'Added new fields
        If Trim(txtHPIncome.Text) = "" Then txtHPIncome.Text = "0"
        If Trim(txtOtherSource1922B.Text) = "" Then txtOtherSource1922B.Text = "0"
    End Sub

#End Region


    ''' <summary>
    ''' Clears the stored deductee id and sets form code "24Q" before opening the deductee master
    ''' modally. The empid field above keeps the id it was built with.
    ''' </summary>
    Private Sub btnCreateMaster_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCreateMaster.Click
        Try
            My.Settings.G_DeducteeID = ""
            gCurrentFormCode = "24Q"
            FrmDeducteeMasterRevised.BringToFront()
            FrmDeducteeMasterRevised.ShowDialog(Me)
        Catch ex As Exception
            ShowMessage(ex.Message, System.Windows.Forms.MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Has no Handles clause, so it runs only where it is attached with AddHandler. The sender must
    ''' be a RadDropDownListEditorElement, or the CType fails.
    ''' </summary>
    Private Sub CmbDsc80C_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim StrCurrentText As String = ""
        StrCurrentText = CType(sender, RadDropDownListEditorElement).Text
        Dim strText As String = StrCurrentText.Trim.ToUpper
        Select Case strText
            Case "National saving certificate (IX issue)".ToUpper
                ' Commits the pending 80C grid edit for years before 2013. For example, with
                ' gCurrentFinyear 2012 this item ends the edit, and with 2013 the empty Case Else
                ' does nothing.
                Select Case gCurrentFinyear
                    Case Is < 2013
                        DgvChapterVIA80C.EndEdit()
                    Case Else
                End Select
        End Select
    End Sub
    Private Sub CmbDsc80TTA_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim StrCurrentText As String = ""
        StrCurrentText = CType(sender, RadDropDownListEditorElement).Text
        Dim strText As String = StrCurrentText.Trim.ToUpper
        ' Two year cutoffs apply: 80TTB and 80GGC end the edit for years before 2018, and 80TTA
        ' and 80GGA for years before 2012. For example, 80TTB in 2017 ends the edit, but 80TTA in
        ' 2017 does not.
        If strText = "Deduction under section 80TTB".ToUpper OrElse strText = "Deduction under section 80GGC".ToUpper Then
            Select Case gCurrentFinyear
                Case Is < 2018
                    DgvChapterVIAOthers.EndEdit()
                Case Else
            End Select
        ElseIf strText = "Deduction under section 80TTA".ToUpper OrElse strText = "Deduction under section 80GGA".ToUpper Then
            Select Case gCurrentFinyear
                Case Is < 2012
                    DgvChapterVIAOthers.EndEdit()
                Case Else
            End Select
        End If
    End Sub

    Private Sub CmbDsc80TTA_SelectedIndexChanging(sender As Object, e As PositionChangingCancelEventArgs)

    End Sub
#Region "Constructor and initialization codes"
    ''' <summary>
    ''' Reading Handle creates the window handle, so the style change applies to the live window.
    ''' </summary>
    Public Sub New()
        InitializeComponent()

        Dim cp As Integer = NativeWinAPI.GetWindowLong(Handle, NativeWinAPI.GWL_EXSTYLE)
        ' Or keeps the existing extended style bits and adds WS_EX_COMPOSITED, which has Windows
        ' paint the window and its children together with double buffering.
        cp = cp Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Handle, NativeWinAPI.GWL_EXSTYLE, cp)
    End Sub
#End Region

    ''' <summary>
    ''' The allowance, gratuity and both Chapter VI-A grids stamp each user-added row with a new
    ''' GUID string in their id column; the count check guards the row lookup.
    ''' </summary>
    Private Sub DGVAllowances_UserAddedRow(sender As Object, e As Telerik.WinControls.UI.GridViewRowEventArgs) Handles DGVAllowances.UserAddedRow
        If DGVAllowances.Rows.Count >= 1 Then
            DGVAllowances.Rows(e.Row.Index).Cells("Rowid").Value = System.Guid.NewGuid.ToString
        End If
    End Sub
    Private Sub DGVGratuity_UserAddedRow(sender As Object, e As Telerik.WinControls.UI.GridViewRowEventArgs) Handles DGVGratuity.UserAddedRow
        If DGVGratuity.Rows.Count >= 1 Then
            DGVGratuity.Rows(e.Row.Index).Cells("Rowid").Value = System.Guid.NewGuid.ToString
        End If
    End Sub
    Private Sub DgvChapterVIAOthers_UserAddedRow(sender As Object, e As Telerik.WinControls.UI.GridViewRowEventArgs) Handles DgvChapterVIAOthers.UserAddedRow
        If DgvChapterVIAOthers.Rows.Count >= 1 Then
            DgvChapterVIAOthers.Rows(e.Row.Index).Cells("ColumnRowidOther").Value = System.Guid.NewGuid.ToString
        End If
    End Sub
    Private Sub DgvChapterVIA80C_UserAddedRow(sender As Object, e As Telerik.WinControls.UI.GridViewRowEventArgs) Handles DgvChapterVIA80C.UserAddedRow
        If DgvChapterVIA80C.Rows.Count >= 1 Then
            DgvChapterVIA80C.Rows(e.Row.Index).Cells("ColumnRowid80C").Value = System.Guid.NewGuid.ToString
        End If
    End Sub

    ''' <summary>
    ''' The new row is refused only when both description and amount are Nothing. A row with just
    ''' one of them filled is still added.
    ''' </summary>
    Private Sub DGVAllowances_UserAddingRow(sender As Object, e As Telerik.WinControls.UI.GridViewRowCancelEventArgs) Handles DGVAllowances.UserAddingRow
        Dim itemNew As GridViewNewRowInfo = CType(DGVAllowances.MasterView.TableAddNewRow, GridViewNewRowInfo)
        If itemNew.Cells("AllDesc").Value Is Nothing And itemNew.Cells("AllAmt").Value Is Nothing Then
            e.Cancel = True
        End If
        itemNew = Nothing
    End Sub
    Private Sub DGVGratuity_UserAddingRow(sender As Object, e As Telerik.WinControls.UI.GridViewRowCancelEventArgs) Handles DGVGratuity.UserAddingRow
        Dim itemNew As GridViewNewRowInfo = CType(DGVGratuity.MasterView.TableAddNewRow, GridViewNewRowInfo)
        If itemNew.Cells("AllDesc").Value Is Nothing And itemNew.Cells("AllAmt").Value Is Nothing Then
            e.Cancel = True
        End If
        itemNew = Nothing
    End Sub
    Private Sub DgvChapterVIAOthers_UserAddingRow(sender As Object, e As Telerik.WinControls.UI.GridViewRowCancelEventArgs) Handles DgvChapterVIAOthers.UserAddingRow
        Dim itemNew As GridViewNewRowInfo = CType(DgvChapterVIAOthers.MasterView.TableAddNewRow, GridViewNewRowInfo)
        ' The Chapter VI-A grids judge the new row only by the cell at index 3.
        If itemNew.Cells(3).Value Is Nothing Then
            e.Cancel = True
        End If
        itemNew = Nothing
    End Sub

    Private Sub DgvChapterVIA80C_UserAddingRow(sender As Object, e As Telerik.WinControls.UI.GridViewRowCancelEventArgs) Handles DgvChapterVIA80C.UserAddingRow
        Dim itemNew As GridViewNewRowInfo = CType(DgvChapterVIA80C.MasterView.TableAddNewRow, GridViewNewRowInfo)
        If itemNew.Cells(3).Value Is Nothing Then
            e.Cancel = True
        End If
        itemNew = Nothing
    End Sub
    Private Sub chkHRACheck_ToggleStateChanged(sender As Object, args As Telerik.WinControls.UI.StateChangedEventArgs) Handles chkHRACheck.ToggleStateChanged
        If chkHRACheck.Checked = True Then
            btnHRADetails.Visible = True
        Else
            btnHRADetails.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Hides the other two panels, then places the HRA panel at the left edge directly under this
    ''' button with a fixed 500 by 200 size.
    ''' </summary>
    Private Sub btnHRADetails_Click(sender As Object, e As EventArgs) Handles btnHRADetails.Click
        Try
            PnlChapterVIAOthers.Visible = False
            PnlAllowances.Visible = False

            PanelHRA.Visible = True

            PanelHRA.Top = btnHRADetails.Top + btnHRADetails.Height
            PanelHRA.Size = New Size(500, 200)
            PanelHRA.Left = 0

            'Load grid data
            DgvLandLord.AutoGenerateColumns = False
            ' The grid binds directly to the table FillSalaryTextBox loaded, so edits go straight
            ' into DtLand. With AutoGenerateColumns off, each column named below
            ' must already exist. A missing one raises an exception, which shows the generic load
            ' error.
            DgvLandLord.DataSource = DtLand
            ' Bookkeeping columns are hidden but stay bound. FieldName ties each of them to its
            ' DtLand column, including the differently cased SalaryId and RowID.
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

            ' Moves focus into the grid so the user can type landlord rows at once.
            PanelHRA.BringToFront()
            DgvLandLord.Select()
            DgvLandLord.Focus()
        Catch ex As Exception
            ShowMessage("Error in Load HRA Details", System.Windows.Forms.MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub


    ''' <summary>
    ''' Wired to the RadLabel4 click, so that label acts as the panel's close control. The panel is
    ''' hidden first and shown again only if a PAN fails the check.
    ''' </summary>
    Private Sub ButtonPnlHRAClose_Click(sender As Object, e As EventArgs) Handles RadLabel4.Click
        Try
            PanelHRA.Visible = False

            'Add for PAN Check
            For i As Integer = 0 To DgvLandLord.RowCount - 1
                Dim ObjPan As New PAN
                ' The empty Then branch lets a row pass when cell 5 is a valid landlord PAN or is
                ' blank after trimming. The first failing row reopens the panel and ends the loop,
                ' so later rows are not checked. For example, "ABC" keeps the panel open.
                If ObjPan.LandLordPanformatcheck(DgvLandLord.Rows(i).Cells(5).Value.ToString) = True Or Convert.ToBoolean(IIf(Trim(DgvLandLord.Rows(i).Cells(5).Value.ToString) = "", True, False)) Then
                Else

                    ShowMessage("Invalid PAN Format", System.Windows.Forms.MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                    PanelHRA.Visible = True
                    Exit Sub
                End If
            Next

        Catch ex As Exception
            ShowMessage(ex.Message, System.Windows.Forms.MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the same PAN check as the close label. Edited values are already in DtLand through the
    ''' data binding.
    ''' </summary>
    Private Sub btnLandlordSave_Click(sender As Object, e As EventArgs) Handles btnLandlordSave.Click
        Try
            PanelHRA.Visible = False

            'Add for PAN Check
            For i As Integer = 0 To DgvLandLord.RowCount - 1
                Dim ObjPan As New PAN
                If ObjPan.LandLordPanformatcheck(DgvLandLord.Rows(i).Cells(5).Value.ToString) = True Or Convert.ToBoolean(IIf(Trim(DgvLandLord.Rows(i).Cells(5).Value.ToString) = "", True, False)) Then
                Else

                    ShowMessage("Invalid PAN Format", System.Windows.Forms.MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                    PanelHRA.Visible = True
                    Exit Sub
                End If
            Next

        Catch ex As Exception
            ShowMessage(ex.Message, System.Windows.Forms.MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Records DgvLandLord in dgvedit and, for text columns, limits the PAN editor to 10
    ''' characters. It also loads the cell's current value into the editor and attaches
    ''' txtBoxSalarydetails_KeyPress.
    ''' </summary>
    Private Sub DgvLandLord_CellEditorInitialized(sender As Object, e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvLandLord.CellEditorInitialized
        dgvedit = "DgvLandLord"
        If Not e.ActiveEditor Is Nothing Then
            If TypeOf e.Column Is Telerik.WinControls.UI.GridViewTextBoxColumn Then
                Dim tbEditor As Telerik.WinControls.UI.RadTextBoxEditor = CType(e.ActiveEditor, Telerik.WinControls.UI.RadTextBoxEditor)
                Dim editor As Telerik.WinControls.UI.RadTextBoxEditorElement = TryCast(DirectCast(tbEditor, Telerik.WinControls.UI.BaseInputEditor).EditorElement, Telerik.WinControls.UI.RadTextBoxEditorElement)
                If e.ColumnIndex = DgvLandLord.Columns("LandLordPAN").Index Then
                    tbEditor.MaxLength = 10
                End If
                ' Removing before adding leaves a single attachment of the key handler, even when
                ' the same editor element is initialized again.
                RemoveHandler editor.KeyPress, New System.Windows.Forms.KeyPressEventHandler(AddressOf txtBoxSalarydetails_KeyPress)
                ' The value is read from the add-new row while it is current, and from the edited
                ' row otherwise.
                If DgvLandLord.MasterView.TableAddNewRow.IsCurrent Then ' Handles the NewRow.
                    If Not DgvLandLord.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value Is Nothing Then
                        editor.Text = DgvLandLord.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString
                    End If
                Else
                    If Not DgvLandLord.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Is Nothing Then
                        editor.Text = DgvLandLord.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString
                    End If
                End If
                AddHandler editor.KeyPress, New System.Windows.Forms.KeyPressEventHandler(AddressOf txtBoxSalarydetails_KeyPress)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Gives an existing row a GUID Rowid when it has none, so loaded rows without an id receive
    ''' one once a cell is edited.
    ''' </summary>
    Private Sub DgvLandLord_CellEndEdit(sender As Object, e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvLandLord.CellEndEdit
        If DgvLandLord.MasterView.TableAddNewRow.IsCurrent Then ' Handles the NewRow.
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
    ''' Marks Ctrl+V and Shift+Insert as handled inside the landlord grid, which stops those paste
    ''' shortcuts there.
    ''' </summary>
    Private Sub DgvLandLord_KeyDown(sender As Object, e As KeyEventArgs) Handles DgvLandLord.KeyDown
        If (e.Control And e.KeyCode = Keys.V) Or (e.Shift And e.KeyCode = Keys.Insert) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' This runs after the row is committed and writes a new GUID regardless, replacing any Rowid
    ''' that CellEndEdit placed on the add-new row.
    ''' </summary>
    Private Sub DgvLandLord_UserAddedRow(sender As Object, e As Telerik.WinControls.UI.GridViewRowEventArgs) Handles DgvLandLord.UserAddedRow
        If DgvLandLord.Rows.Count >= 1 Then
            DgvLandLord.Rows(e.Row.Index).Cells("Rowid").Value = System.Guid.NewGuid.ToString
        End If
    End Sub
End Class

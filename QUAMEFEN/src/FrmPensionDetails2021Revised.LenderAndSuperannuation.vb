' Manages two pop-up grid panels on the pension form, one for housing-loan lenders and one for
' superannuation funds, plus a check that picks the Chapter VI-A deduction list and warns about
' 80TTA/80TTB and 80CCD(2)/80CCH amounts. Both grids give a row a GUID in Rowid when a cell edit
' ends or a row is added. Before hooking txtBoxSalarydetails_KeyPress to their text editors, they
' set the shared dgvedit field. The superannuation grid is bound straight to DSSalary's
' EmployeeSuperAnnuationAdditional table, and the checks read SalaryDeductionOthers from the same
' dataset. Under Option Compare Text every string "=" in this file ignores case, so "y" matches
' "Y".
Option Compare Text

Imports System.Drawing
Imports System.ComponentModel
Imports System.Windows.Forms
Imports Telerik.WinControls
Imports Telerik.WinControls.Enumerations
Imports Telerik.WinControls.Layouts
Imports Telerik.WinControls.Primitives
Imports Telerik.WinControls.UI
Imports System.Data.SqlClient
Imports DataAccessLayer
Imports GenricClass

Partial Public Class FrmPensionDetails2021Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Closes the housing-loan panel, then walks every lender row and reopens the panel at the
    ''' first PAN that is neither accepted by LenderPanformatcheck nor blank, so a blank PAN passes.
    ''' Cell 5 is read by position, so reordering the grid's columns changes which value is checked.
    ''' Because Or does not short-circuit, LenderPanformatcheck also runs on blank cells.
    ''' </summary>
    Private Sub RadLabel6_Click(sender As Object, e As EventArgs) Handles RadLabel6.Click
        Try

            ' Hidden first so the loop only has to make it visible again on failure; when every
            ' row passes, the panel stays closed.
            PanelHousingLoan.Visible = False
            For i As Int32 = 0 To DgvLender.RowCount - 1
                Dim P As New PAN

                If Not (P.LenderPanformatcheck(Convert.ToString(DgvLender.Rows(i).Cells(5).Value)) Or IIf(Trim(Convert.ToString(DgvLender.Rows(i).Cells(5).Value)) = "", True, False)) Then
                    ShowMessage("Invalid PAN Format", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                    PanelHousingLoan.Visible = True
                    ' Stops at the first bad row, so only one message shows even when several PANs
                    ' are wrong.
                    Exit Sub
                End If
            Next
        Catch ex As Exception
            ' An exception inside the loop leaves the panel hidden, since only the format-failure
            ' path reopens it.
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the same PAN check as RadLabel6_Click, so both ways of closing the panel refuse to
    ''' leave it on a bad PAN; a change to the rule has to be made in both handlers.
    ''' </summary>
    Private Sub btnLenderSave_Click(sender As Object, e As EventArgs) Handles btnLenderSave.Click
        Try
            PanelHousingLoan.Visible = False
            For i As Int32 = 0 To DgvLender.RowCount - 1
                Dim P As New PAN

                If Not (P.LenderPanformatcheck(Convert.ToString(DgvLender.Rows(i).Cells(5).Value)) Or IIf(Trim(Convert.ToString(DgvLender.Rows(i).Cells(5).Value)) = "", True, False)) Then
                    ShowMessage("Invalid PAN Format", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                    PanelHousingLoan.Visible = True
                    Exit Sub
                End If
            Next

        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' Runs each time a lender cell editor opens: it records the grid name in dgvedit, caps
    ''' LenderPAN input at 10 characters, loads the current cell value into the editor text and
    ''' subscribes the shared KeyPress handler.
    ''' </summary>
    Private Sub DgvLender_CellEditorInitialized(sender As Object, e As GridViewCellEventArgs) Handles DgvLender.CellEditorInitialized
        dgvedit = "DgvLender"
        If Not e.ActiveEditor Is Nothing Then
            If TypeOf e.Column Is GridViewTextBoxColumn Then
                Dim Txt As RadTextBoxEditor = CType(e.ActiveEditor, RadTextBoxEditor)
                Dim Txtbx As RadTextBoxEditorElement = TryCast(Txt.EditorElement, RadTextBoxEditorElement)
                ' Only the LenderPAN column gets a 10-character cap here.
                If e.ColumnIndex = DgvLender.Columns("LenderPAN").Index Then
                    Txt.MaxLength = 10
                End If
                ' Removing before adding keeps exactly one subscription when the same editor
                ' element is reused for several cells; RemoveHandler on a handler that is not
                ' attached does nothing.
                RemoveHandler Txtbx.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
                ' The add-new row is read through MasterView.TableAddNewRow rather than
                ' Rows(e.RowIndex), because it is not part of the Rows collection.
                If DgvLender.MasterView.TableAddNewRow.IsCurrent Then
                    If Not DgvLender.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value Is Nothing Then
                        Txtbx.Text = DgvLender.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString
                    End If
                Else
                    ' A Nothing value leaves the editor text untouched instead of throwing on
                    ' ToString.
                    If Not DgvLender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Is Nothing Then
                        Txtbx.Text = DgvLender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString
                    End If
                End If

                AddHandler Txtbx.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
            End If
        End If
    End Sub
    ' Names this grid for txtBoxSalarydetails_KeyPress and hooks it to the cell editor, as DgvLender's does.
    Private Sub DgvSuperannuation_CellEditorInitialized(sender As Object, e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvSuperannuation.CellEditorInitialized
        dgvedit = "DgvSuperannuation"
        If e.ActiveEditor IsNot Nothing AndAlso TypeOf e.Column Is Telerik.WinControls.UI.GridViewTextBoxColumn Then
            Dim editorElement As Telerik.WinControls.UI.RadTextBoxEditorElement = TryCast(DirectCast(e.ActiveEditor, Telerik.WinControls.UI.RadTextBoxEditor).EditorElement, Telerik.WinControls.UI.RadTextBoxEditorElement)
            ' Removing first keeps a single KeyPress subscription even when the same editor
            ' element is initialized again; unlike the lender grid, no MaxLength or text copy
            ' happens here.
            RemoveHandler editorElement.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
            AddHandler editorElement.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
        End If
    End Sub
    ''' <summary>
    ''' Gives the edited row a new GUID in Rowid only when Rowid is empty, so an existing id
    ''' survives later edits. Convert.ToString turns Nothing or DBNull into "", so both count as
    ''' empty.
    ''' </summary>
    Private Sub DgvLender_CellEndEdit(sender As Object, e As GridViewCellEventArgs) Handles DgvLender.CellEndEdit
        ' The add-new row is handled through TableAddNewRow, so it gets an id before it is
        ' committed.
        If DgvLender.MasterView.TableAddNewRow.IsCurrent Then
            If Convert.ToString(DgvLender.MasterView.TableAddNewRow.Cells("Rowid").Value) = "" Then
                DgvLender.MasterView.TableAddNewRow.Cells("Rowid").Value = System.Guid.NewGuid().ToString()
            End If
        Else
            If Convert.ToString(DgvLender.Rows(e.RowIndex).Cells("Rowid").Value) = "" Then
                DgvLender.Rows(e.RowIndex).Cells("Rowid").Value = System.Guid.NewGuid().ToString()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Marks Ctrl+V and Shift+Insert as handled so the grid does not act on these paste shortcuts.
    ''' VB's And binds tighter than Or, so the test reads (Ctrl and V) or (Shift and Insert).
    ''' </summary>
    Private Sub DgvLender_KeyDown(sender As Object, e As KeyEventArgs) Handles DgvLender.KeyDown
        If e.Control And e.KeyCode = Keys.V Or e.Shift And e.KeyCode = Keys.Insert Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' The committed row's Rowid is overwritten with a fresh GUID, replacing any id CellEndEdit
    ''' placed on the add-new row; the count guard avoids indexing an empty Rows collection.
    ''' </summary>
    Private Sub DgvLender_UserAddedRow(sender As Object, e As GridViewRowEventArgs) Handles DgvLender.UserAddedRow
        If DgvLender.Rows.Count < 1 Then
            Exit Sub
        End If

        DgvLender.Rows(e.Row.Index).Cells("Rowid").Value = System.Guid.NewGuid().ToString()
    End Sub

    ''' <summary>
    ''' Refuses to commit a new lender row when both LenderName and LenderPAN are Nothing; a row
    ''' with either one filled is accepted. Only Nothing counts here, so a value of "" is not
    ''' treated as missing.
    ''' </summary>
    Private Sub DgvLender_UserAddingRow(sender As Object, e As GridViewRowCancelEventArgs) Handles DgvLender.UserAddingRow
        Dim row As GridViewNewRowInfo = DgvLender.MasterView.TableAddNewRow

        If row.Cells("LenderName").Value Is Nothing And row.Cells("LenderPAN").Value Is Nothing Then
            e.Cancel = True
        End If
    End Sub


    ''' <summary>
    ''' Upper-cases the displayed value of every non-null cell in every column, so names and PANs
    ''' show in capitals whatever was typed; numbers and dates are shown through their ToString
    ''' text.
    ''' </summary>
    Private Sub DgvLender_CellFormatting(sender As Object, e As CellFormattingEventArgs) Handles DgvLender.CellFormatting
        If Not e.CellElement.Value Is Nothing Then
            e.CellElement.Value = e.CellElement.Value.ToString().ToUpper
        End If
    End Sub
    ''' <summary>
    ''' RowIndex -1 is taken as the add-new row. Once the grid holds more than three rows, editing
    ''' it is cancelled, so at most four lender rows can be entered. Example: with 3 rows, 3 &gt; 3
    ''' is false and a fourth can be typed; with 4 rows the new row is blocked.
    ''' </summary>
    Private Sub DgvLender_CellBeginEdit(sender As Object, e As GridViewCellCancelEventArgs) Handles DgvLender.CellBeginEdit
        If DgvLender.Rows.Count > 3 And e.RowIndex = -1 Then
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Shows the superannuation panel over the other panels and binds the grid to the dataset
    ''' table, so grid edits go directly into that DataTable. AutoGenerateColumns is off, so every
    ''' column named below must already exist in the grid; a missing name throws, and only the
    ''' generic load error is shown.
    ''' </summary>
    Private Sub btnSuperAnnuation_Click(sender As Object, e As EventArgs)
        Try
            PnlChapterVIAOthers.Visible = False
            PnlAllowances.Visible = False
            PanelSuperAnnuation.Visible = True
            PanelSuperAnnuation.Size = New Size(820, 200)
            PanelSuperAnnuation.Left = 0
            DgvSuperannuation.AutoGenerateColumns = False
            DgvSuperannuation.DataSource = ObjPensionRevised.DSSalary.Tables("EmployeeSuperAnnuationAdditional")
            DgvSuperannuation.Columns("Orgid").IsVisible = False
            DgvSuperannuation.Columns("Salaryid").IsVisible = False
            DgvSuperannuation.Columns("Rowid").IsVisible = False
            DgvSuperannuation.Columns("FinYear").IsVisible = False
            DgvSuperannuation.Columns("WhetherContributionsPaid").IsVisible = False

            ' FieldName ties these grid columns to the table's column names, for example grid
            ' column Salaryid to table column SalaryId.
            DgvSuperannuation.Columns("Orgid").FieldName = "Orgid"
            DgvSuperannuation.Columns("Salaryid").FieldName = "SalaryId"
            DgvSuperannuation.Columns("Rowid").FieldName = "RowID"
            DgvSuperannuation.Columns("WhetherContributionsPaid").FieldName = "WhetherContributionsPaid"

            DgvSuperannuation.Columns("NameSuperannuationFund").HeaderText = "Name of superannuation fund"
            DgvSuperannuation.Columns("NameSuperannuationFund").Width = 250

            DgvSuperannuation.Columns("Datefrom").HeaderText = "Date from which the employee has contributed to the superannuation fund"
            DgvSuperannuation.Columns("Datefrom").Width = 200
            ' Shows a date such as 5 March 2021 as 05/03/2021.
            DgvSuperannuation.Columns("Datefrom").FormatString = "{0:dd/MM/yyyy}"
            DgvSuperannuation.Columns("Datefrom").WrapText = True
            DgvSuperannuation.Columns("DateTo").HeaderText = "Date to which the employee has contributed to the superannuation fund"
            DgvSuperannuation.Columns("DateTo").Width = 200
            DgvSuperannuation.Columns("DateTo").FormatString = "{0:dd/MM/yyyy}"
            DgvSuperannuation.Columns("DateTo").WrapText = True
            DgvSuperannuation.Columns("AmtPrincipalSuper").HeaderText = "Amount of contribution repaid on account of principal and interest from superannuation fund"
            DgvSuperannuation.Columns("AmtPrincipalSuper").Width = 250
            DgvSuperannuation.Columns("AmtPrincipalSuper").WrapText = True
            DgvSuperannuation.Columns("AvgRateTaxProceedingThreeYrs").HeaderText = "Average rate of deduction of tax"
            DgvSuperannuation.Columns("AvgRateTaxProceedingThreeYrs").Width = 100
            DgvSuperannuation.Columns("AvgRateTaxProceedingThreeYrs").WrapText = True
            DgvSuperannuation.Columns("AmtDeductionSuper").HeaderText = "Amount of tax deducted on repayment of superannuation fund"
            DgvSuperannuation.Columns("AmtDeductionSuper").Width = 200
            DgvSuperannuation.Columns("AmtDeductionSuper").WrapText = True
            DgvSuperannuation.Columns("GrossTotIncome").HeaderText = "Gross total income including contribution repaid on account of principal and interest from superannuation fund"
            DgvSuperannuation.Columns("GrossTotIncome").Width = 300
            DgvSuperannuation.Columns("GrossTotIncome").WrapText = True

            ' Brought to front and focused so the grid sits above any overlapping panel and takes
            ' keystrokes at once.
            PanelSuperAnnuation.BringToFront()
            DgvSuperannuation.Select()
            DgvSuperannuation.Focus()

        Catch ex As Exception
            ShowMessage("Error in Load superannuation fund Details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub


    ''' <summary>
    ''' Only hides the panel. The grid is bound to the DataTable, so its rows are already in
    ''' DSSalary and nothing is copied here.
    ''' </summary>
    Private Sub RadLabel2_Click(sender As Object, e As EventArgs) Handles RadLabel2.Click
        Try
            PanelSuperAnnuation.Visible = False
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub


    ''' <summary>
    ''' Like RadLabel2_Click, this only hides the panel; the bound table already holds the edits.
    ''' </summary>
    Private Sub btnSuperannuationSave_Click(sender As Object, e As EventArgs) Handles btnSuperannuationSave.Click
        Try
            PanelSuperAnnuation.Visible = False
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' With any row present, editing the add-new row (RowIndex -1) is cancelled, so at most one
    ''' superannuation row can be entered.
    ''' </summary>
    Private Sub DgvSuperannuation_CellBeginEdit(sender As Object, e As GridViewCellCancelEventArgs) Handles DgvSuperannuation.CellBeginEdit
        If DgvSuperannuation.Rows.Count > 0 And e.RowIndex = -1 Then
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Mirrors DgvLender_CellEndEdit: Rowid gets a GUID only when it is empty or DBNull.
    ''' </summary>
    Private Sub DgvSuperannuation_CellEndEdit(sender As Object, e As GridViewCellEventArgs) Handles DgvSuperannuation.CellEndEdit
        If DgvSuperannuation.MasterView.TableAddNewRow.IsCurrent Then
            If Convert.ToString(DgvSuperannuation.MasterView.TableAddNewRow.Cells("Rowid").Value) = "" Then
                DgvSuperannuation.MasterView.TableAddNewRow.Cells("Rowid").Value = System.Guid.NewGuid().ToString()
            End If
        Else
            If Convert.ToString(DgvSuperannuation.Rows(e.RowIndex).Cells("Rowid").Value) = "" Then
                DgvSuperannuation.Rows(e.RowIndex).Cells("Rowid").Value = System.Guid.NewGuid().ToString()
            End If
        End If
    End Sub
    ''' <summary>
    ''' As with the lender grid, the committed row gets a fresh GUID, replacing any id set while it
    ''' was being edited.
    ''' </summary>
    Private Sub DgvSuperannuation_UserAddedRow(sender As Object, e As GridViewRowEventArgs) Handles DgvSuperannuation.UserAddedRow
        If DgvSuperannuation.Rows.Count < 1 Then
            Exit Sub
        End If
        DgvSuperannuation.Rows(e.Row.Index).Cells("Rowid").Value = System.Guid.NewGuid().ToString()
    End Sub
    Private Sub DgvSuperannuation_UserAddingRow(sender As Object, e As GridViewRowCancelEventArgs) Handles DgvSuperannuation.UserAddingRow
        Dim row As GridViewNewRowInfo = DgvSuperannuation.MasterView.TableAddNewRow
    End Sub


    ''' <summary>
    ''' With sCheck = 0 (the default) and a financial year after 2017, it looks up the deductee's
    ''' residency, gets a category from GetEmpCategory, fills column 3 of DgvChapterVIAOthers with
    ''' the matching deduction list and, unless data is being fetched, warns if a saved row uses the
    ''' section left out. With sCheck = 1 it only warns about 80CCD(2)/80CCH amounts. Any other
    ''' value does nothing.
    ''' </summary>
    Private Sub ShowMsg80CCD1_ShowHide80TTA_B(Optional sCheck As Integer = 0)
        Dim sCurrResident As String = String.Empty
        Dim sNewResident As String = String.Empty

        If gCurrentFinyear > 2017 And sCheck = 0 Then
            Dim dt As New DataTable
            ' Single quotes in the org and deductee ids are doubled so they stay inside the SQL
            ' string literals. Column 1 of the result is IsDeducteeResident.
            dt = ClsDLDataManager.ReturnDT("Select RecState,IsDeducteeResident From DeducteeMaster Where OrgID = '" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' AND DeducteeID = '" & Replace(My.Settings.G_DeducteeID, "'", "''") & "'")
            If dt.Rows.Count > 0 Then
                If Not (IsDBNull(dt.Rows(0).Item(1).ToString) = True) And (dt.Rows(0).Item(1).ToString <> "") Then 'IsDeducteeResident
                    sNewResident = dt.Rows(0).Item(1).ToString
                End If
                ' Only "Y" sets sCurrResident to "2"; under Option Compare Text a lower-case "y"
                ' also matches. Any other value leaves it empty for GetEmpCategory.
                If sNewResident = "Y" Then
                    sCurrResident = "2"
                End If
            End If

            Dim sSectionColumn As String = String.Empty
            ' The gender argument is 0 for "Male" or a blank combo and 1 for any other text.
            Dim aCat As String = GetEmpCategory(gCurrentFinyear, DateTimePickerDOB.Value, sCurrResident, IIf(CmbGender.Text = "Male" Or CmbGender.Text = "", 0, 1))
            ' A category other than G, W, VS or S leaves sSectionColumn empty, which falls to the
            ' 80TTB lists below. Example: category S with resident "Y" gives 80TTA; category VS
            ' with resident "N" gives 80TTB.
            Select Case aCat
                Case "G", "W"
                    sSectionColumn = "80TTA"

                Case "VS", "S"
                    If sNewResident = "Y" Then
                        sSectionColumn = "80TTA"
                    Else
                        sSectionColumn = "80TTB"
                    End If
            End Select

            If sSectionColumn = "80TTA" Then
                ' From FY 2019 the list adds 80EEA and 80EEB, giving 17 entries instead of 15;
                ' apart from that, the 80TTA and 80TTB branches differ only in that one section.
                If gCurrentFinyear >= 2019 Then
                    'DgvChapterVIAOthers
                    CType(DgvChapterVIAOthers.Columns(3), GridViewComboBoxColumn).DataSource = New String() {
                    "Deduction under section 80CCF",
                    "Deduction under section 80CCG",
                    "Deduction under section 80D",
                    "Deduction under section 80DD",
                    "Deduction under section 80DDB",
                    "Deduction under section 80E",
                    "Deduction under section 80EE",
                    "Deduction under section 80EEA",
                    "Deduction under section 80EEB",
                    "Deduction under section 80G",
                    "Deduction under section 80GG",
                    "Deduction under section 80GGA",
                    "Deduction under section 80GGC",
                    "Deduction under section 80TTA",
                    "Deduction under section 80U",
                    "Any other including 80CCD(2) [Employer's cont. to NPS]",
                    "Deduction under section 80CCD(1B)"}
                Else
                    CType(DgvChapterVIAOthers.Columns(3), GridViewComboBoxColumn).DataSource = New String() {
                    "Deduction under section 80CCF",
                    "Deduction under section 80CCG",
                    "Deduction under section 80D",
                    "Deduction under section 80DD",
                    "Deduction under section 80DDB",
                    "Deduction under section 80E",
                    "Deduction under section 80EE",
                    "Deduction under section 80G",
                    "Deduction under section 80GG",
                    "Deduction under section 80GGA",
                    "Deduction under section 80GGC",
                    "Deduction under section 80TTA",
                    "Deduction under section 80U",
                    "Any other including 80CCD(2) [Employer's cont. to NPS]",
                    "Deduction under section 80CCD(1B)"}
                End If

            Else
                If gCurrentFinyear >= 2019 Then
                    CType(DgvChapterVIAOthers.Columns(3), GridViewComboBoxColumn).DataSource = New String() {
                    "Deduction under section 80CCF",
                    "Deduction under section 80CCG",
                    "Deduction under section 80D",
                    "Deduction under section 80DD",
                    "Deduction under section 80DDB",
                    "Deduction under section 80E",
                    "Deduction under section 80EE",
                    "Deduction under section 80EEA",
                    "Deduction under section 80EEB",
                    "Deduction under section 80G",
                    "Deduction under section 80GG",
                    "Deduction under section 80GGA",
                    "Deduction under section 80GGC",
                    "Deduction under section 80TTB",
                    "Deduction under section 80U",
                    "Any other including 80CCD(2) [Employer's cont. to NPS]",
                    "Deduction under section 80CCD(1B)"}
                Else
                    CType(DgvChapterVIAOthers.Columns(3), GridViewComboBoxColumn).DataSource = New String() {
                    "Deduction under section 80CCF",
                    "Deduction under section 80CCG",
                    "Deduction under section 80D",
                    "Deduction under section 80DD",
                    "Deduction under section 80DDB",
                    "Deduction under section 80E",
                    "Deduction under section 80EE",
                    "Deduction under section 80G",
                    "Deduction under section 80GG",
                    "Deduction under section 80GGA",
                    "Deduction under section 80GGC",
                    "Deduction under section 80TTB",
                    "Deduction under section 80U",
                    "Any other including 80CCD(2) [Employer's cont. to NPS]",
                    "Deduction under section 80CCD(1B)"}
                End If

            End If

            ' Counts matches for a single warning; at most one branch below runs, so it ends at 0
            ' or 1.
            Dim iCheck As Integer = 0

            ' Skipped while fetchingdata is True, so loading saved data shows no warning.
            If fetchingdata = False Then

                ' Each branch looks for a saved row with GrossAmt > 0 under the section the new
                ' list leaves out: 80TTB for G/W, 80TTB for resident VS/S, and 80TTA for VS/S with
                ' "N" or no residency value. A VS/S deductee with any other residency value gets
                ' no check.
                If (aCat = "G" Or aCat = "W") And sSectionColumn = "80TTA" Then
                    If ObjPensionRevised.DSSalary.Tables("SalaryDeductionOthers").Select("Description='" & "Deduction under section 80TTB" & "' AND GrossAmt>0").Length > 0 Then
                        iCheck = iCheck + 1
                    End If
                ElseIf (aCat = "VS" Or aCat = "S") And sNewResident = "Y" Then
                    If ObjPensionRevised.DSSalary.Tables("SalaryDeductionOthers").Select("Description='" & "Deduction under section 80TTB" & "' AND GrossAmt>0").Length > 0 Then
                        iCheck = iCheck + 1
                    End If
                ElseIf (aCat = "VS" Or aCat = "S") And (sNewResident = "N" Or sNewResident = "") Then
                    If ObjPensionRevised.DSSalary.Tables("SalaryDeductionOthers").Select("Description='" & "Deduction under section 80TTA" & "' AND GrossAmt>0").Length > 0 Then
                        iCheck = iCheck + 1
                    End If
                End If
                If iCheck > 0 Then
                    ShowMessage("Please check the amount of deduction u/s 80TTA/80TTB", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                End If
            End If
        End If
        ' No residency lookup or list rebuild happens for sCheck = 1; only the saved
        ' 80CCD(2)/80CCH rows are checked, and nothing is shown while fetchingdata is True.
        If sCheck = 1 Then
            If Not fetchingdata = True Then
                Dim aColumnname As String = "Any other including 80CCD(2) [Employer's cont. to NPS]"
                ' The apostrophe is doubled because DataTable.Select escapes a quote inside a
                ' string literal as ''. The 80CCH name has none, and the 80CCD(2) literal in the
                ' FY 2023 filter is already written with ''.
                aColumnname = Replace(aColumnname, "'", "''")
                ' FY 2018 to 2022 check the 80CCD(2) row against total pension. From FY 2023 the
                ' 80CCH and the 80CCD(2) rows are checked, as the message names both sections.
                If gCurrentFinyear > 2017 And gCurrentFinyear < 2023 Then
                    If ObjPensionRevised.DSSalary.Tables("SalaryDeductionOthers").Select("Description='" & aColumnname & "' AND GrossAmt>0").Length > 0 Then
                        ShowMessage("Please ensure that 'Gross amount' entered in 80CCD(2) " & vbCrLf & "[Employer's cont. to NPS] is included in 'Total amount of Pension'", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    End If
                End If

                aColumnname = "Deduction under section 80CCH (Agnipath Scheme)"
                If gCurrentFinyear >= 2023 Then
                    If ObjPensionRevised.DSSalary.Tables("SalaryDeductionOthers").Select("(Description='" & aColumnname & "' OR Description='Any other including 80CCD(2) [Employer''s cont. to NPS]') AND GrossAmt>0").Length > 0 Then
                        ShowMessage("Please ensure that 'Gross amount' entered in 80CCD(2)/80CCH " & vbCrLf & "is included in 'Total amount of salary'", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Recalculates through CheckStandardDeductionCal first, then locks or unlocks TxtFld337A to
    ''' match the check box.
    ''' </summary>
    Private Sub ChkStandarddeduction_CheckStateChanged(sender As Object, e As EventArgs) Handles ChkStandarddeduction.CheckStateChanged
        CheckStandardDeductionCal()
        SetBackColorField()
    End Sub

    ''' <summary>
    ''' When checked, TxtFld337A becomes read-only with a grey-blue back colour (221, 229, 235);
    ''' when unchecked, it turns white and editable again.
    ''' </summary>
    Private Sub SetBackColorField()
        If ChkStandarddeduction.Checked Then
            TxtFld337A.ReadOnly = True
            Dim c As New Color
            c = Color.FromArgb(221, 229, 235)
            TxtFld337A.BackColor = c
        Else
            TxtFld337A.BackColor = Color.White
            TxtFld337A.ReadOnly = False
        End If
    End Sub

End Class

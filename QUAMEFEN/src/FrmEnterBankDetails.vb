' Lets the user keep a grid of bank accounts for the current organisation, loaded through
' getBankDetails and bound to DGVBankDetails through a BindingSource. A row can be added one at a
' time from the text boxes and saved at once with SaveObject, or the whole grid can be saved with
' saveOrgBankDetails. The Edit button copies a grid row into the text boxes and sets BankEdit, so
' the next single save writes the text back into that grid row instead of inserting. That row is
' found again by matching its Rowid against the rowid field.
Option Compare Text

Imports DataAccessLayer.ClsDLDataManager

Public Class FrmEnterBankDetails
    ''' <summary>
    ''' Holds one table, renamed "OrgBankDetails" on load; the other methods look it up by that
    ''' name.
    ''' </summary>
    Dim DtBankDetails As New DataSet
    ''' <summary>
    ''' Sits between the grid and the table, so grid edits change DtBankDetails rows directly.
    ''' </summary>
    Dim binsrc As New BindingSource
    Dim BSRvarification As New GenricClass.BSRCode
    ''' <summary>
    ''' Once set by the Edit button, single saves write into the matching grid row instead of
    ''' inserting; the shown code clears it only when loading for edit fails.
    ''' </summary>
    Dim BankEdit As Boolean = False
    ''' <summary>
    ''' Rowid of the row being edited, set by the Edit button and matched again by the single-row
    ''' save.
    ''' </summary>
    Private rowid As String
    ''' <summary>
    ''' An empty menu given to the account number and BSR boxes in place of their default one, so no
    ''' Paste entry appears there.
    ''' </summary>
    Private ConMenu As New System.Windows.Forms.ContextMenu

    ''' <summary>
    ''' Adds WS_EX_COMPOSITED to the window's extended style, which makes Windows double-buffer the
    ''' form and its children to reduce flicker. Then it loads the ValrelixETDS theme package from
    ''' the application folder and makes it the active Telerik theme.
    ''' </summary>
    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        'this is embedded code for glass UI
        Dim styl As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        styl = styl Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, styl)
        Telerik.WinControls.ThemeResolutionService.LoadPackageFile(Application.StartupPath + "\ValrelixETDS.tssp")
        Telerik.WinControls.ThemeResolutionService.ApplicationThemeName = "ValrelixETDS"
        DataAccessLayer.ModCommon.ChangeTheme("ValrelixETDS")

    End Sub

    Private Sub FrmEnterBankDetails_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    Private Sub FrmEnterBankDetails_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Control.ToString begins with the type name, so this matches only Telerik RadTextBox
        ' controls; Enter pressed in one of them is turned into a Tab character.
        If e.KeyChar = vbCr And Me.ActiveControl.ToString.StartsWith("Telerik.WinControls.UI.RadTextBox") Then
            e.KeyChar = ControlChars.Tab
        End If
    End Sub
    Private Sub FrmEnterBankDetails_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ChangeBackGroundImage(Me)
        Try
            Me.Width = 718
            Me.Height = 176
            ' Passing an empty string to getBankDetails supplies the rows shown in the grid.
            DtBankDetails.Tables.Add(getBankDetails(""))
            DtBankDetails.Tables(0).TableName = "OrgBankDetails"
            binsrc.DataSource = DtBankDetails.Tables("OrgBankDetails")
            DGVBankDetails.DataSource = binsrc
            ' Orgid and Rowid stay in the table for saving and matching, but are hidden from the
            ' user.
            DGVBankDetails.Columns("Orgid").Visible = False
            DGVBankDetails.Columns("Rowid").Visible = False
            Me.TxtBankAccountNo.ContextMenu = ConMenu
            Me.TxtBankBSRCode.ContextMenu = ConMenu
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    'Saving the data for single row from form for without Queue Maintenance

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The BSR code must pass BSRCodeformatcheck before anything else happens; the message asks
        ' for seven digits, e.g. 0001077.
        Try
            'checking for valid BSRCode

            If BSRvarification.BSRCodeformatcheck(TxtBankBSRCode.Text) = False Then
                ShowMessage("Invalid BSR code format,enter 7 digit BSRCode eg:-0001077", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If

            'for Editing the Bank details
            If BankEdit = True Then
                Dim introwid As Integer

                ' Count - 2 leaves out the last grid row, the placeholder for new rows, matching
                ' the bound used by the Edit button.
                For introwid = 0 To DGVBankDetails.Rows.Count - 2
                    If Convert.ToString(DGVBankDetails.Rows(introwid).Cells("Rowid").Value) = rowid Then
                        DGVBankDetails.Rows(introwid).Cells("AccountNo").Value = TxtBankAccountNo.Text
                        DGVBankDetails.Rows(introwid).Cells("BSRCode").Value = TxtBankBSRCode.Text
                        DGVBankDetails.Rows(introwid).Cells("BankName").Value = TxtBankName.Text
                        DGVBankDetails.Rows(introwid).Cells("BankBranch").Value = TxtBankBranch.Text
                        DGVBankDetails.Rows(introwid).Cells("BankAddress").Value = TxtBankAddress.Text
                        ' An edit changes only the grid cells and returns without a database save
                        ' or duplicate check. If no row has the stored rowid, control falls
                        ' through and the text is inserted as a new account.
                        Exit Sub
                    End If
                Next
            End If
            ' Only inserts are checked for a BSR code already on record.
            If checkBSRDuplicasy() = True Then
                Exit Sub
            End If

            'if this is the first account number
            Dim BankRow As DataRow = DtBankDetails.Tables("OrgBankDetails").NewRow
            ' Each new row gets the current organisation and a fresh GUID as its Rowid, which
            ' edits use later to find it in the grid.
            BankRow("Orgid") = My.Settings.gCurrentOrgID
            BankRow("Rowid") = Guid.NewGuid().ToString()
            BSRID = TxtBankBSRCode.Text
            BankRow("AccountNo") = TxtBankAccountNo.Text
            BankRow("BSRCode") = TxtBankBSRCode.Text
            BankRow("BankName") = TxtBankName.Text
            BankRow("BankBranch") = TxtBankBranch.Text
            BankRow("BankAddress") = TxtBankAddress.Text
            ' A copy of the table holds only this one new row, so SaveObject does not receive the
            ' rows loaded into the grid.
            Dim SaveTable As DataTable = DtBankDetails.Tables("OrgBankDetails").Clone()
            ' Values are copied through ItemArray because a DataRow can belong to only one table;
            ' BankRow itself is added to the grid's table only after the save succeeds.
            SaveTable.Rows.Add(BankRow.ItemArray)
            If SaveObject(SaveTable, "dfsdf", 0, Nothing, "OrgBankDetails") Then
                DtBankDetails.Tables("OrgBankDetails").Rows.Add(BankRow)
                ' Marks the new row Unchanged so it does not count as a pending change in the next
                ' check.
                BankRow.AcceptChanges()
                ShowMessage("Data saved Successfully", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                ' The form closes only if no other rows have unsaved changes; grid edits or edits
                ' made through the Edit button keep it open.
                If Not DtBankDetails.HasChanges() Then Me.Close()
            Else
                ShowMessage("error in saving", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
            End If

        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    Private Function checkBSRDuplicasy() As Boolean
        Dim Resultbool As Boolean = False
        ' Runs the "BSRCheck" query with the trimmed BSR code and current organisation id; any
        ' non-empty result counts as a duplicate.
        Dim strorgIno As String = GetScalarValue(ReturnQueryStr("BSRCheck", Me.TxtBankBSRCode.Text.Trim, My.Settings.gCurrentOrgID.ToString, "", "", "", False, ""))
        If Len(strorgIno) > 0 Then
            ShowMessage("Duplicate records in Bank, Kindly Check", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
            Resultbool = True
        Else

        End If
        Return Resultbool
    End Function
    ''' <summary>
    ''' The grid reuses its editing text box, so the handler is removed before it is added again;
    ''' otherwise each edit would attach one more copy and run it several times per key.
    ''' </summary>
    Private Sub DGVBankDetails_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DGVBankDetails.EditingControlShowing
        If (e.Control.GetType().ToString() = "System.Windows.Forms.DataGridViewTextBoxEditingControl") Then
            Dim ed As TextBox = CType(e.Control, TextBox)

            If ed IsNot Nothing Then
                RemoveHandler ed.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
                AddHandler ed.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
            End If

        End If

    End Sub
    ''' <summary>
    ''' Limits typing by the column being edited: once the cell text is longer than the limit,
    ''' further keys are refused. AccountNo stops at 15 characters, BSRCode at 7, BankName and
    ''' BankBranch at 75, BankAddress at 150.
    ''' </summary>
    Private Sub txtBoxSalarydetails_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim dgv As New DataGridView
        Dim diff As TextBox = CType(sender, TextBox)

        Dim headerText As String = DGVBankDetails.Columns(DGVBankDetails.CurrentCell.ColumnIndex).Name
        If headerText = "AccountNo" Then
            ' For example, with 15 characters already typed in AccountNo the 16th key is refused;
            ' shorter text is passed on to DecimalValid.
            If diff.Text.Length > 14 Then e.Handled = True Else DecimalValid(diff, e)
        ElseIf headerText = "BSRCode" Then
            If diff.Text.Length > 6 Then e.Handled = True Else DecimalValid(diff, e)
        ElseIf headerText = "BankName" OrElse headerText = "BankBranch" Then
            If diff.Text.Length > 74 Then e.Handled = True
        ElseIf headerText = "BankAddress" Then
            If diff.Text.Length > 149 Then e.Handled = True
        End If
    End Sub
    Private Sub BtnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClose.Click
        Me.Close()
    End Sub

    'saving the data from Grid with queue maintenance
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' All rows except the new-row placeholder are checked before saving. The first bad BSR
        ' code stops the save, but rows before it have already been given new Orgid and Rowid
        ' values.
        Dim introwid As Integer
        'in button2 check for invalid BSRCode for all the rows 
        For introwid = 0 To DGVBankDetails.Rows.Count - 2
            DGVBankDetails.Rows(introwid).Cells("Orgid").Value = My.Settings.gCurrentOrgID
            ' Every row gets a new GUID here, replacing any Rowid it had, including ones set by
            ' earlier edits.
            DGVBankDetails.Rows(introwid).Cells("rowid").Value = Guid.NewGuid().ToString()
            If BSRvarification.BSRCodeformatcheck(Convert.ToString(DGVBankDetails.Rows(introwid).Cells("BSRCode").Value)) = False Then
                ShowMessage("Please Fix the error Before save", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
        Next
        ' All rows are marked Unchanged before the whole table, including rows loaded at startup,
        ' is passed to saveOrgBankDetails.
        DtBankDetails.AcceptChanges()
        If Not saveOrgBankDetails(DtBankDetails.Tables("OrgBankDetails")) Then
            ShowMessage("Error in Saving ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        Else
            ShowMessage("Data saved", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
            Me.Close()
        End If

    End Sub

    'Loading the data from the grid row for editing
    Private Sub BTnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTnEdit.Click
        ' Copies the selected row into the text boxes and sets BankEdit, so the next single-row
        ' save updates that grid row.
        Try
            If DGVBankDetails.CurrentRow Is Nothing Then Exit Sub
            ' Rejects the trailing placeholder row, which has no data to edit.
            If DGVBankDetails.CurrentRow.Index < 0 Or DGVBankDetails.CurrentRow.Index > DGVBankDetails.Rows.Count - 2 Then Exit Sub
            rowid = Convert.ToString(DGVBankDetails.CurrentRow.Cells("Rowid").Value)
            ' A row without a Rowid gets a new GUID written into its cell, so the single-row save
            ' can find it again.
            If Trim(rowid) = "" Then
                rowid = Guid.NewGuid().ToString
                DGVBankDetails.CurrentRow.Cells("Rowid").Value = rowid
            End If
            BankEdit = True
            TxtBankAccountNo.Text = Convert.ToString(DGVBankDetails.CurrentRow.Cells("AccountNo").Value)
            TxtBankAddress.Text = Convert.ToString(DGVBankDetails.CurrentRow.Cells("BankAddress").Value)
            TxtBankBranch.Text = Convert.ToString(DGVBankDetails.CurrentRow.Cells("BankBranch").Value)
            TxtBankBSRCode.Text = Convert.ToString(DGVBankDetails.CurrentRow.Cells("BSRCode").Value)
            TxtBankName.Text = Convert.ToString(DGVBankDetails.CurrentRow.Cells("BankName").Value)
        Catch ex As Exception
            ShowMessage("Error in Load For Editing data", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
            Clslogger.LogInfo(ex)
            BankEdit = False
        End Try
    End Sub

    ''' <summary>
    ''' Only sets ErrorText on cells whose value fails the format check or is too long; e.Cancel is
    ''' not set, so the user can still leave the row. Button2 checks only the BSR format again
    ''' before saving.
    ''' </summary>
    Private Sub DGVBankDetails_RowValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles DGVBankDetails.RowValidating
        If BSRvarification.BSRCodeformatcheck(Convert.ToString(DGVBankDetails.Rows(e.RowIndex).Cells("BSRCode").Value)) = False Then
            DGVBankDetails.Rows(e.RowIndex).Cells("BSRCode").ErrorText = "Invalid BSR code format,enter 7 digit Pincodeeg:-0001077"
        Else
            DGVBankDetails.Rows(e.RowIndex).Cells("BSRCode").ErrorText = ""
        End If
        If Len(Convert.ToString(DGVBankDetails.Rows(e.RowIndex).Cells("AccountNo").Value)) > 15 Then
            DGVBankDetails.Rows(e.RowIndex).Cells("AccountNo").ErrorText = "Invalid BSR code format,enter 7 digit Pincodeeg:-0001077"
        Else
            DGVBankDetails.Rows(e.RowIndex).Cells("AccountNo").ErrorText = ""
        End If
        If Len(Convert.ToString(DGVBankDetails.Rows(e.RowIndex).Cells("BankName").Value)) > 74 Then
            DGVBankDetails.Rows(e.RowIndex).Cells("BankName").ErrorText = "Invalid BSR code format,enter 7 digit Pincodeeg:-0001077"
        Else
            DGVBankDetails.Rows(e.RowIndex).Cells("BankName").ErrorText = ""
        End If
        If Len(Convert.ToString(DGVBankDetails.Rows(e.RowIndex).Cells("BankBranch").Value)) > 74 Then
            DGVBankDetails.Rows(e.RowIndex).Cells("BankBranch").ErrorText = "Invalid BSR code format,enter 7 digit Pincodeeg:-0001077"
        Else
            DGVBankDetails.Rows(e.RowIndex).Cells("BankBranch").ErrorText = ""
        End If
        If Len(Convert.ToString(DGVBankDetails.Rows(e.RowIndex).Cells("BankAddress").Value)) > 149 Then
            DGVBankDetails.Rows(e.RowIndex).Cells("BankAddress").ErrorText = "Invalid BSR code format,enter 7 digit Pincodeeg:-0001077"
        Else
            DGVBankDetails.Rows(e.RowIndex).Cells("BankAddress").ErrorText = ""
        End If
    End Sub
    Private Sub TxtBankAccountNo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtBankAccountNo.KeyDown, TxtBankBSRCode.KeyDown
        ' Ctrl+V and Shift+Insert are marked handled in the account number and BSR boxes; with the
        ' empty context menu, this keeps pasted text out of those digit-only fields.
        If (e.Control = True And e.KeyCode = Keys.V) Or (e.Shift = True And e.KeyCode = Keys.Insert) Then
            e.Handled = True
        End If
    End Sub
    Private Sub TxtBankAccountNo_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtBankAccountNo.KeyPress, TxtBankBSRCode.KeyPress
        ' Only ASCII 48 to 57 (digits 0 to 9) and 8 (Backspace) get through; anything else, e.g.
        ' "a" (97), becomes a null character and is dropped.
        If (Not ((Asc(e.KeyChar) > 47 And Asc(e.KeyChar) < 58) Or (Asc(e.KeyChar) = 8))) Then
            e.KeyChar = ControlChars.NullChar
        End If
    End Sub

    'Insert values for Bank Master from OrgBankDetails table
    Private Sub AddBankMaster(ByVal orgid As String)
        Dim dt As New DataTable
        ' Picks this organisation's bank rows whose BSR code is not blank and not yet in
        ' BankMaster; single quotes in orgid are doubled so they stay inside the SQL string.
        Dim strsql As String = "Select BSRCode,BankName,BankBranch,BankAddress from OrgBankDetails OBM where OBM.BSRCODE not in (Select Bsrcode from BankMaster)  and  OBM.Orgid= '" & Replace(orgid, "'", "''") & "' and trim(obm.Bsrcode)<>''"
        dt = getTable(strsql, True, False)
        ' An empty result has zero rows, so the loop below simply does not run.
        If dt.Rows.Count < 0 Then Exit Sub
        For i As Integer = 0 To dt.Rows.Count - 1
            ' Each missing BSR code becomes a BankMaster row under a new GUID BSRID, with quotes
            ' in every copied value doubled as in the select.
            Dim strinsert As String = "Insert into BankMaster (BSRID,BSRCode,BankName,BankBranch,BankAddress) values ('" & Guid.NewGuid().ToString & "','" & Replace(dt.Rows(i)("BSRCode").ToString, "'", "''") & "','" & Replace(dt.Rows(i)("BankName").ToString, "'", "''") & "','" & Replace(dt.Rows(i)("BankBranch").ToString, "'", "''") & "','" & Replace(dt.Rows(i)("BankAddress").ToString, "'", "''") & "')"
            executequery(strinsert, True)
        Next
    End Sub

End Class

' Supports the authorised-persons grid on the organization form. It blanks stored person details,
' sets up cell editors, and fills a row's address and contact cells from the form's own fields
' once column 2 gets a value. It also checks column values by regular expression, marks failing
' cells with a red border, and moves focus on Enter. Option Compare Text makes every = and <> on
' strings in this file case-insensitive. CellValidated writes ErrorText and BankGotError, and
' CellFormatting draws the red border on any cell that reports ContainsErrors.
Option Compare Text
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports DataAccessLayer.ClsDLOrganization
Imports DataAccessLayer
Partial Public Class frmOrganizationInfo
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Below Method clears the Authorised Person Details properties on deletion
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub __Set_AuthorisedPerson_Properties_OnDeletion()
        ' Walks the AuthRows slots in step with AuthPerson; with AuthRows at 0 nothing is cleared.
        ' Matching slots are blanked in place rather than removed, so the indexes of the other
        ' slots stay aligned.
        For k As Integer = 0 To objOrg.AuthRows - 1
            ' Because of Option Compare Text, "ABC" and "abc" count as a match here.
            If objOrg.ResponPerson(k) = AuthPerson(k) Then
                objOrg.PRId(k) = ""
                objOrg.NameSignatory(k) = ""
                objOrg.ResponPerson(k) = ""
                objOrg.PRDesignation(k) = ""
                objOrg.PRFlatNo(k) = ""
                objOrg.PRPremises(k) = ""
                objOrg.PRRoad(k) = ""
                objOrg.PRArea(k) = ""
                objOrg.PRCity(k) = ""
                ' State and PIN are reset to 0 rather than to an empty string like the other
                ' fields.
                objOrg.PRState(k) = 0
                objOrg.PRPin(k) = 0
                objOrg.PRFatherName(k) = ""
                objOrg.PRPhone(k) = ""
                objOrg.PRFax(k) = ""
                objOrg.PREmail(k) = ""
                objOrg.PRRemarks(k) = ""
            End If
        Next
    End Sub
    Private Sub dgvAuthorised_CellEditorInitialized(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles dgvAuthorised.CellEditorInitialized
        Dim editor As RadTextBoxEditor = CType(e.ActiveEditor, RadTextBoxEditor)
        ' Both handlers are removed first so each stays attached once even when the same editor
        ' element is initialised again; otherwise every keystroke would run them once per earlier
        ' edit.
        If editor IsNot Nothing Then
            Dim textBoxElement As RadTextBoxEditorElement = TryCast(editor.EditorElement, RadTextBoxEditorElement)
            RemoveHandler textBoxElement.TextChanged, AddressOf txtTAN_TextChanged
            RemoveHandler textBoxElement.KeyPress, AddressOf txtBox_KeyPress
            ' The new-row line is read through TableAddNewRow rather than Rows; a cell value of
            ' Nothing leaves the editor text as the editor set it.
            If dgvAuthorised.MasterView.TableAddNewRow.IsCurrent Then
                If dgvAuthorised.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value IsNot Nothing Then
                    textBoxElement.Text = dgvAuthorised.MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString
                End If
            Else
                If dgvAuthorised.Rows(e.RowIndex).Cells(e.ColumnIndex).Value IsNot Nothing Then
                    textBoxElement.Text = dgvAuthorised.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString
                End If
            End If
            Select Case e.ColumnIndex
                Case 12, 14, 15, 16, 19, 20 ' PIN, STD code, phone, mobile, alternate STD code and phone (the columns GetRecords fills)
                    AddHandler textBoxElement.TextChanged, AddressOf txtTAN_TextChanged
            End Select
            ' KeyPress is attached for every column, while the TextChanged handler is limited to
            ' the columns listed above.
            AddHandler textBoxElement.KeyPress, AddressOf txtBox_KeyPress
        End If
    End Sub
    Private Sub dgvAuthorised_CellEndEdit(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles dgvAuthorised.CellEndEdit
        Try
            ' Only an edit of column 2 starts the copy; edits to any other column, including the
            ' copied address cells, leave the row alone.
            If e.ColumnIndex = 2 Then
                ' The new row gets its own branch because it is addressed through TableAddNewRow,
                ' not through Rows.
                If e.RowIndex = dgvAuthorised.MasterView.TableAddNewRow.Index AndAlso e.Value.ToString.Trim.Length > 0 Then
                    If dgvAuthorised.MasterView.TableAddNewRow.Cells(2).Value IsNot "" Then
                        ' Cells 6 to 12, 14, 15, 17 and 19 to 21 are overwritten from the form's
                        ' fields each time column 2 is edited, replacing anything typed into them
                        ' earlier; cells 13 and 18 are never touched.
                        dgvAuthorised.MasterView.TableAddNewRow.Cells(11).Value = cmbState.Text
                        dgvAuthorised.MasterView.TableAddNewRow.Cells(6).Value = txtFlatNo.Text
                        dgvAuthorised.MasterView.TableAddNewRow.Cells(7).Value = txtPremises.Text
                        dgvAuthorised.MasterView.TableAddNewRow.Cells(8).Value = txtPostOffice.Text
                        dgvAuthorised.MasterView.TableAddNewRow.Cells(9).Value = txtArea.Text
                        dgvAuthorised.MasterView.TableAddNewRow.Cells(10).Value = txtCity.Text
                        dgvAuthorised.MasterView.TableAddNewRow.Cells(12).Value = txtPinCode.Text
                        dgvAuthorised.MasterView.TableAddNewRow.Cells(14).Value = TxtStdCode.Text
                        dgvAuthorised.MasterView.TableAddNewRow.Cells(15).Value = TxtPhNo.Text
                        ' Fax goes to cell 16 only when the form's fax box is not blank and cell
                        ' 16 is still Nothing, so a value already in the cell is kept; a fax box
                        ' holding only spaces leaves cell 16 as it was.
                        If txtFax.Text.Trim <> "" Then
                            If dgvAuthorised.MasterView.TableAddNewRow.Cells(16).Value Is Nothing Then
                                dgvAuthorised.MasterView.TableAddNewRow.Cells(16).Value = txtFax.Text
                            End If
                        End If
                        dgvAuthorised.MasterView.TableAddNewRow.Cells(17).Value = txtEmailID.Text
                        dgvAuthorised.MasterView.TableAddNewRow.Cells(19).Value = txtAltStdcode.Text
                        dgvAuthorised.MasterView.TableAddNewRow.Cells(20).Value = txtAltPhno.Text
                        dgvAuthorised.MasterView.TableAddNewRow.Cells(21).Value = txtAltEmailid.Text
                    End If
                Else
                    Dim rowindex As Integer = e.RowIndex
                    ' Convert.ToString turns Nothing into an empty string, so a row whose column 2
                    ' was never filled is skipped.
                    If Convert.ToString(dgvAuthorised.Rows(rowindex).Cells(2).Value) <> "" Then
                        dgvAuthorised.Rows(rowindex).Cells(11).Value = cmbState.Text
                        dgvAuthorised.Rows(rowindex).Cells(6).Value = txtFlatNo.Text
                        dgvAuthorised.Rows(rowindex).Cells(7).Value = txtPremises.Text
                        dgvAuthorised.Rows(rowindex).Cells(8).Value = txtPostOffice.Text
                        dgvAuthorised.Rows(rowindex).Cells(9).Value = txtArea.Text
                        dgvAuthorised.Rows(rowindex).Cells(10).Value = txtCity.Text
                        dgvAuthorised.Rows(rowindex).Cells(12).Value = txtPinCode.Text
                        dgvAuthorised.Rows(rowindex).Cells(14).Value = TxtStdCode.Text
                        dgvAuthorised.Rows(rowindex).Cells(15).Value = TxtPhNo.Text
                        If txtFax.Text.Trim <> "" Then
                            If dgvAuthorised.Rows(rowindex).Cells(16).Value Is Nothing Then
                                dgvAuthorised.Rows(rowindex).Cells(16).Value = txtFax.Text
                            End If
                        End If
                        dgvAuthorised.Rows(rowindex).Cells(17).Value = txtEmailID.Text
                        dgvAuthorised.Rows(rowindex).Cells(19).Value = txtAltStdcode.Text
                        dgvAuthorised.Rows(rowindex).Cells(20).Value = txtAltPhno.Text
                        dgvAuthorised.Rows(rowindex).Cells(21).Value = txtAltEmailid.Text
                    End If
                End If
            End If
        Catch ex As Exception
            ' The cells are assigned one by one, so after a failure the cells set before it keep
            ' their new values; the exception is only logged.
            Clslogger.LogInfo(ex)
        End Try
    End Sub
    Private Sub dgvAuthorised_CellFormatting(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.CellFormattingEventArgs) Handles dgvAuthorised.CellFormatting
        Dim cell As GridDataCellElement = TryCast(e.CellElement, GridDataCellElement)
        If cell IsNot Nothing Then

            ' The assignment chain below makes the left and right shadow colours and the top and
            ' bottom colours transparent, and the left and right colours and the top and bottom
            ' shadow colours red, each side 1 pixel wide.
            If cell.ContainsErrors Then
                cell.DrawBorder = True
                cell.BorderBoxStyle = BorderBoxStyle.FourBorders
                cell.BorderLeftShadowColor = Color.Transparent
                cell.BorderRightShadowColor = cell.BorderLeftShadowColor
                cell.BorderTopColor = cell.BorderRightShadowColor
                cell.BorderBottomColor = cell.BorderTopColor
                cell.BorderLeftColor = Color.Red
                cell.BorderRightColor = cell.BorderLeftColor
                cell.BorderTopShadowColor = cell.BorderRightColor
                cell.BorderBottomShadowColor = cell.BorderTopShadowColor
                cell.BorderLeftWidth = 1
                cell.BorderRightWidth = cell.BorderLeftWidth
                cell.BorderTopWidth = cell.BorderRightWidth
                cell.BorderBottomWidth = cell.BorderTopWidth
                cell.BorderDrawMode = BorderDrawModes.HorizontalOverVertical
                ' ZIndex 2 raises the cell so its border is drawn above neighbouring cells.
                cell.ZIndex = 2
            Else
                ' Cell elements are reused as the grid scrolls, so these local values must be
                ' reset, or a valid cell could keep a red border set for another cell.
                cell.ResetValue(LightVisualElement.DrawBorderProperty, ValueResetFlags.Local)
                cell.ResetValue(LightVisualElement.BorderBoxStyleProperty, ValueResetFlags.Local)
                cell.ResetValue(LightVisualElement.BorderDrawModeProperty, ValueResetFlags.Local)
                cell.ResetValue(RadElement.ZIndexProperty, ValueResetFlags.Local)
            End If
        End If
    End Sub
    Private Sub dgvAuthorised_CellValidated(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.CellValidatedEventArgs) Handles dgvAuthorised.CellValidated
        ' The grid's Name picks the column rules, so this handler also carries rules for a grid
        ' named dgvBankDetails.
        Dim grid As RadGridView = CType(sender, RadGridView)
        Dim validateRegEx = ""
        ' Any exception here is discarded without logging, so checking stops at the row that
        ' failed.
        Try

            Select Case grid.Name
                Case "dgvBankDetails"
                    Select Case e.ColumnIndex
                        Case 2
                            ' One digit followed by up to 15 more, with an optional trailing %:
                            ' "022" passes and "02-2" fails.
                            validateRegEx = "^[0-9]\d{0,15}%?$"
                        Case 3
                            ' Exactly seven digits.
                            validateRegEx = "^[0-9]{7}$"
                        Case Else
                            validateRegEx = ""
                    End Select
                Case "dgvAuthorised"
                    Select Case e.ColumnIndex
                        Case 3
                            ' This pattern has no ^ or $ anchors, so a matching stretch anywhere
                            ' inside the value is enough.
                            validateRegEx = "[^_|\s](.+(\w+(\W+|).*)|(\w+).*)"
                        Case 4
                            ' Five letters, four digits, then one letter.
                            validateRegEx = "^[A-Za-z]{5}\d{4}[A-Za-z]{1}$"
                        Case 12
                            ' Exactly six digits: "56001" has five and fails, which sets the pin
                            ' code error.
                            validateRegEx = "^[0-9]{6}$"
                        Case 14, 15, 16
                            validateRegEx = "^[0-9]\d{0,15}%?$"
                        Case 17, 21
                            validateRegEx = "^([\.a-zA-Z0-9_\-])+@([a-zA-Z0-9_\-])+(([a-zA-Z0-9_\-])*\.([a-zA-Z0-9_\-])+)+$"
                        Case Else
                            validateRegEx = ""
                    End Select
            End Select

            ' The whole column is rechecked on every validation, not just the edited row. Null or
            ' empty cells are skipped and their ErrorText is cleared.
            If validateRegEx <> "" Then
                BankGotError = False
                ' RowCount and Rows cover the data rows; the new-row line is reached through
                ' TableAddNewRow elsewhere and is not rechecked in this loop.
                For i As Integer = 0 To (grid.RowCount - 1)
                    If Convert.ToString(grid.Rows(i).Cells(e.ColumnIndex).Value) = "" Then grid.Rows(i).Cells(e.ColumnIndex).ErrorText = ""
                    If Not IsNothing(grid.Rows(i).Cells(e.ColumnIndex).Value) Then
                        If Convert.ToString(grid.Rows(i).Cells(e.ColumnIndex).Value) <> "" Then
                            If Not System.Text.RegularExpressions.Regex.IsMatch(Convert.ToString(grid.Rows(i).Cells(e.ColumnIndex).Value), validateRegEx) Then
                                ' ErrorText is set only for columns 2, 3, 12, 14, 15 and 17. A
                                ' mismatch in any other column leaves the cell unmarked.
                                If e.ColumnIndex = 3 Then
                                    ' Messages are chosen by column index alone, not by grid, so
                                    ' column 2 and column 3 get these texts in either grid.
                                    grid.Rows(i).Cells(e.ColumnIndex).ErrorText = "Length should be 7 and Only numeric characters are allowed"
                                    BankGotError = True
                                End If
                                If e.ColumnIndex = 2 Then
                                    grid.Rows(i).Cells(e.ColumnIndex).ErrorText = "Only numeric characters are allowed"
                                    BankGotError = True
                                End If
                                If e.ColumnIndex = 17 Then
                                    grid.Rows(i).Cells(e.ColumnIndex).ErrorText = "Email ID is not in proper format"
                                    BankGotError = True
                                End If
                                If e.ColumnIndex = 12 Then
                                    grid.Rows(i).Cells(e.ColumnIndex).ErrorText = "Pin code in not in proper format"
                                    BankGotError = True
                                End If
                                If e.ColumnIndex = 15 Then
                                    grid.Rows(i).Cells(e.ColumnIndex).ErrorText = "Phone number is not in proper format"
                                    BankGotError = True
                                End If
                                If e.ColumnIndex = 14 Then
                                    grid.Rows(i).Cells(e.ColumnIndex).ErrorText = "STD Code is not in proper format"
                                    BankGotError = True
                                End If
                            Else
                                ' The flag is cleared once before the loop, so after the loop
                                ' BankGotError reflects every non-empty row checked.
                                grid.Rows(i).Cells(e.ColumnIndex).ErrorText = ""
                            End If
                        End If
                    End If
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub chkAddressChanged_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles chkAddressChanged.KeyPress
        ' Asc 13 is the carriage return sent by Enter. Pressing Enter moves focus from
        ' chkAddressChanged to chkChangeAddPerson, then to RadPageView1, then to cmdOk1.
        If Asc(e.KeyChar) = 13 Then chkChangeAddPerson.Focus()
    End Sub
    Private Sub chkChangeAddPerson_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles chkChangeAddPerson.KeyPress
        ' Second step of the Enter chain, from the person-address check box to the page view.
        If Asc(e.KeyChar) = 13 Then RadPageView1.Focus()
    End Sub

    Private Sub TabControl1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles RadPageView1.KeyPress
        ' Last step of the Enter chain: Enter on the page view moves focus to cmdOk1.
        If Asc(e.KeyChar) = 13 Then cmdOk1.Focus()
    End Sub


End Class

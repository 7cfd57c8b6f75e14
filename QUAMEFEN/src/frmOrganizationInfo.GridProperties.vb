' Part of the organization form that copies its bank, authorized-person and Form 16/16A series
' grids into the shared objOrg object, and handles several small control events. Each copy routine
' walks its grid in order and packs only rows that pass its checks into consecutive objOrg slots,
' adding a slot only after the first one is used. objOrg is shared state here, and the routines
' assume it already exists. Option Compare Text makes every string equality test in this file
' case-insensitive, including the BSR match and the value checks against "".
Option Compare Text

Imports System.ComponentModel

Partial Public Class frmOrganizationInfo
    Inherits Telerik.WinControls.UI.RadForm

    Private Function checkTanAvailability() As Boolean
        checkTanAvailability = False
        If txtTAN.Text.Trim <> "" Then
            ' Returns True only when GetCompare reports the TAN on a non-archived organization
            ' other than the current one, after showing a warning; otherwise the function result
            ' stays False. Single quotes are doubled so the typed TAN cannot end the SQL literal
            ' early.
            If GetCompare("select TAN from OrgTDSDetail inner join OrganizationMaster on  OrganizationMaster.orgid = OrgTDSDetail.orgid  where TAN = '" & txtTAN.Text.Replace("'", "''") & "' and OrganizationMaster.orgid <> '" & My.Settings.gCurrentOrgID & "' and OrganizationMaster.ArchiveOrg = 0", txtTAN.Text, True, False) Then
                ShowMessage("TAN Already Exists" & vbNewLine & "Kindly Enter another TAN", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                Return True
            End If
        End If
    End Function
    Private Function Set_Bank_Properties() As Boolean
        ' The result starts as True, so a grid with no filled rows still reports success.
        Set_Bank_Properties = True
        Dim i As Integer
        Dim j As Integer
        j = 0
        Dim BankCount As Integer
        BankCount = objOrg.BankRows
        ' A first slot is made here when none exists, because the packing loop below adds slots
        ' only once j > 0, so the first accepted row must find slot 0 already present.
        If BankCount = 0 Then objOrg.AddBAnkDetails()

        Try
            ' Rows are walked from the end so that RemoveAt does not shift rows that are still to
            ' be visited. Rows tagged "IsNew" are kept even with an empty BSR cell.
            For i = dgvBankDetails.RowCount - 1 To 0 Step -1

                If Not CStr(dgvBankDetails.Rows(i).Tag) = "IsNew" Then
                    Try
                        If dgvBankDetails.Rows(i).Cells(3).Value Is Nothing Then
                            dgvBankDetails.Rows.RemoveAt(i)
                        End If
                    Catch ex As Exception
                    End Try
                End If

            Next i

            For i = 0 To dgvBankDetails.RowCount - 1 Step 1
                Try

                    ' Because of the Or, this outer test lets most rows through; the
                    ' trimmed-length check on the next line is what actually filters out blank BSR
                    ' codes.
                    If Not dgvBankDetails.Rows(i).Cells(3).Value = "" Or dgvBankDetails.Rows(i).Cells(3).Value IsNot Nothing Then
                        If Len(Trim(dgvBankDetails.Rows(i).Cells(3).Value)) > 0 Then
                            ' Slots are packed by j, not by the grid index. For example, if rows 0
                            ' and 2 have BSR codes and row 1 is blank, row 0 fills slot 0, row 1
                            ' is skipped, and row 2 adds a slot and fills slot 1.
                            If j > 0 Then objOrg.AddBAnkDetails()

                            ' This rejects the grid only when both the account number and the BSR
                            ' code are non-numeric; if either one is numeric, the row is accepted.
                            If Not IsNumeric(dgvBankDetails.Rows(i).Cells(2).Value) And Not IsNumeric(dgvBankDetails.Rows(i).Cells(3).Value) Then
                                Return False
                            End If
                            Set_Bank_Properties = True
                            ' Every save gets a fresh GUID, so row ids are not kept between calls.
                            objOrg.Rowid(j) = Convert.ToString(Guid.NewGuid)
                            objOrg.AccountNo(j) = dgvBankDetails.Rows(i).Cells(2).Value
                            objOrg.BSRCode(j) = dgvBankDetails.Rows(i).Cells(3).Value
                            objOrg.BankName(j) = dgvBankDetails.Rows(i).Cells(4).Value
                            objOrg.BankBranch(j) = dgvBankDetails.Rows(i).Cells(5).Value
                            objOrg.BankAddress(j) = dgvBankDetails.Rows(i).Cells(6).Value

                            j = j + 1
                        Else
                            'This Else Part and its respective end if should be commented if you wany complete empty row to come empty in collection
                            If i = dgvBankDetails.RowCount - 1 Then
                                Set_Bank_Properties = False
                                Exit Function
                            End If
                        End If
                    End If
                Catch ex As Exception
                    ' A failing row is logged and skipped, and it does not change the result; only
                    ' an exception outside the row loop returns False.
                    getErrorMsg()
                    Clslogger.LogInfo(ex)
                End Try

            Next
            Return Set_Bank_Properties

        Catch ex As Exception
            Set_Bank_Properties = False
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Function
    Private Function Set_AuthorizedPerson_Properties() As Boolean
        Set_AuthorizedPerson_Properties = True
        ' As with the bank grid, slot 0 must exist before the loop, since new slots are added only
        ' when j > 0.
        If objOrg.AuthRows = 0 Then objOrg.AddAuthorisedPersons()
        Dim i As Integer
        Dim j As Integer
        j = 0
        For i = 0 To dgvAuthorised.RowCount - 1 Step 1
            Try

                ' A Nothing name in column 2 goes to the last Else, which blanks the slot at the
                ' packed index j when that slot exists.
                If Not dgvAuthorised.Rows(i).Cells(2).Value() = "" Or Not IsNothing(dgvAuthorised.Rows(i).Cells(2).Value) Then
                    ' A row is copied only when columns 2 to 6 are all non-blank after trimming;
                    ' otherwise it falls to the Else that blanks a slot.
                    If Len(Trim(dgvAuthorised.Rows(i).Cells(2).Value)) > 0 And _
                        Len(Trim(dgvAuthorised.Rows(i).Cells(3).Value)) > 0 And _
                        Len(Trim(dgvAuthorised.Rows(i).Cells(4).Value)) > 0 And
                        Len(Trim(dgvAuthorised.Rows(i).Cells(5).Value)) > 0 And
                        Len(Trim(dgvAuthorised.Rows(i).Cells(6).Value)) > 0 Then
                        If j > 0 Then objOrg.AddAuthorisedPersons()
                        objOrg.PRId(j) = Convert.ToString(Guid.NewGuid)
                        objOrg.NameSignatory(j) = dgvAuthorised.Rows(i).Cells(2).Value
                        objOrg.ResponPerson(j) = dgvAuthorised.Rows(i).Cells(3).Value
                        objOrg.PrPan(j) = dgvAuthorised.Rows(i).Cells(4).Value
                        objOrg.PRDesignation(j) = dgvAuthorised.Rows(i).Cells(5).Value
                        objOrg.PRFlatNo(j) = dgvAuthorised.Rows(i).Cells(6).Value
                        objOrg.PRPremises(j) = dgvAuthorised.Rows(i).Cells(7).Value
                        objOrg.PRRoad(j) = dgvAuthorised.Rows(i).Cells(8).Value
                        objOrg.PRArea(j) = dgvAuthorised.Rows(i).Cells(9).Value
                        objOrg.PRCity(j) = dgvAuthorised.Rows(i).Cells(10).Value
                        ' Column 11 holds a state name, which is turned into an id before it is
                        ' stored.
                        objOrg.PRState(j) = DataAccessLayer.ClsDLOrganization.GetStateID(dgvAuthorised.Rows(i).Cells(11).Value)
                        ' An empty pin cell is stored as 0 instead of being left empty.
                        If Len(dgvAuthorised.Rows(i).Cells(12).Value) = 0 Then
                            objOrg.PRPin(j) = 0
                        Else
                            objOrg.PRPin(j) = dgvAuthorised.Rows(i).Cells(12).Value
                        End If

                        objOrg.PRFatherName(j) = dgvAuthorised.Rows(i).Cells(13).Value

                        ' The phone number comes from column 15 and the fax from column 14; the
                        ' STD code below is also read from column 14, without the empty check.
                        If Not String.IsNullOrEmpty(dgvAuthorised.Rows(i).Cells(15).Value) Then
                            objOrg.PRPhone(j) = dgvAuthorised.Rows(i).Cells(15).Value
                        Else
                            objOrg.PRPhone(j) = 0
                        End If

                        If Not String.IsNullOrEmpty(dgvAuthorised.Rows(i).Cells(14).Value) Then
                            objOrg.PRFax(j) = dgvAuthorised.Rows(i).Cells(14).Value
                        Else
                            objOrg.PRFax(j) = ""
                        End If
                        objOrg.PRStdCOde(j) = dgvAuthorised.Rows(i).Cells(14).Value
                        objOrg.prmobileno(j) = dgvAuthorised.Rows(i).Cells(16).Value

                        objOrg.PREmail(j) = dgvAuthorised.Rows(i).Cells(17).Value
                        objOrg.PRRemarks(j) = dgvAuthorised.Rows(i).Cells(18).Value
                        If Not String.IsNullOrEmpty(dgvAuthorised.Rows(i).Cells(19).Value) Then
                            objOrg.PRAltStdCOde(j) = dgvAuthorised.Rows(i).Cells(19).Value
                        Else
                            objOrg.PRAltStdCOde(j) = ""
                        End If

                        If Not String.IsNullOrEmpty(dgvAuthorised.Rows(i).Cells(20).Value) Then
                            objOrg.PRAltPhone(j) = dgvAuthorised.Rows(i).Cells(20).Value
                        Else
                            objOrg.PRAltPhone(j) = ""
                        End If

                        objOrg.PRAltEmail(j) = dgvAuthorised.Rows(i).Cells(21).Value
                        ' Any exception from column 22 is swallowed, so a problem with the country
                        ' value does not drop an otherwise complete row.
                        Try
                            objOrg.PRCountryName(j) = dgvAuthorised.Rows(i).Cells(22).Value
                        Catch ex As Exception
                        End Try
                        j = j + 1
                    Else
                        ' Incomplete rows do not advance j, so several incomplete rows in a row
                        ' blank the same slot j, and that slot is overwritten again if a later
                        ' complete row arrives. The check keeps the index inside the slots that
                        ' already exist.
                        If j <= objOrg.AuthRows - 1 Then
                            objOrg.PRId(j) = ""
                            objOrg.NameSignatory(j) = ""
                            objOrg.ResponPerson(j) = ""
                            objOrg.PrPan(j) = ""
                            objOrg.PRDesignation(j) = ""
                            objOrg.PRFlatNo(j) = ""
                            objOrg.PRPremises(j) = ""
                            objOrg.PRRoad(j) = ""
                            objOrg.PRArea(j) = ""
                            objOrg.PRCity(j) = ""
                            objOrg.PRState(j) = 0
                            If Len(dgvAuthorised.Rows(i).Cells(12).Value) = 0 Then
                                objOrg.PRPin(j) = 0
                            Else
                                objOrg.PRPin(j) = 0
                            End If
                            objOrg.PRFatherName(j) = ""
                            ' Phone and fax are reset only when they already hold a value; in the
                            ' Nothing-name branch below they are reset unconditionally.
                            If Not String.IsNullOrEmpty(objOrg.PRPhone(j)) Then
                                objOrg.PRPhone(j) = 0
                            End If

                            If Not String.IsNullOrEmpty(objOrg.PRFax(j)) Then
                                objOrg.PRFax(j) = ""
                            End If
                            objOrg.PREmail(j) = ""
                            objOrg.PRRemarks(j) = ""
                            objOrg.PRAltStdCOde(j) = ""
                            objOrg.PRAltPhone(j) = ""
                            objOrg.PRAltEmail(j) = ""

                        End If

                    End If
                Else
                    If j <= objOrg.AuthRows - 1 Then
                        objOrg.PRId(j) = ""
                        objOrg.NameSignatory(j) = ""
                        objOrg.ResponPerson(j) = ""
                        objOrg.PrPan(j) = ""
                        objOrg.PRDesignation(j) = ""
                        objOrg.PRFlatNo(j) = ""
                        objOrg.PRPremises(j) = ""
                        objOrg.PRRoad(j) = ""
                        objOrg.PRArea(j) = ""
                        objOrg.PRCity(j) = ""
                        objOrg.PRState(j) = 0
                        If Len(dgvAuthorised.Rows(i).Cells(12).Value) = 0 Then
                            objOrg.PRPin(j) = 0
                        Else
                            objOrg.PRPin(j) = 0
                        End If
                        objOrg.PRFatherName(j) = ""
                        objOrg.PRPhone(j) = ""
                        objOrg.PRFax(j) = ""
                        objOrg.PREmail(j) = ""
                        objOrg.PRRemarks(j) = ""
                        objOrg.PRAltStdCOde(j) = ""
                        objOrg.PRAltPhone(j) = ""
                        objOrg.PRAltEmail(j) = ""
                    End If
                End If
            Catch ex As Exception
                ' The error sets the result to False, but the loop goes on with the next row.
                Set_AuthorizedPerson_Properties = False
                getErrorMsg()
                Clslogger.LogInfo(ex)
            End Try
        Next
    End Function
    ''' <summary>
    ''' Returns the 1-based position of the last combo item that matches the name, ignoring case and
    ''' outer spaces, as a string. For example, with items "A", "B", "b " and the name "b", the
    ''' result is "3". It returns "" when nothing matches or when statename is Nothing.
    ''' </summary>
    Private Function GetStateIndex(ByVal statename As String) As String
        Try
            GetStateIndex = ""
            For i As Integer = 0 To cmbState.Items.Count - 1
                If statename.ToLower.Trim = cmbState.Items(i).ToString.ToLower.Trim Then
                    GetStateIndex = i + 1
                End If
            Next
        Catch ex As Exception
            GetStateIndex = ""
        End Try
    End Function
    Private Function Set_Series_Properties() As Boolean

        Set_Series_Properties = True
        Dim i As Integer
        Dim j As Integer
        j = 0
        ' Form 16 series rows are packed into slots 0, 1, 2 and so on, and the Printed value goes
        ' through Val, so a non-numeric entry is stored as 0.
        For i = 0 To dgvForm16.RowCount - 1 Step 1
            Try
                If Not dgvForm16.Rows(i).Cells(0).Value() = "" Or Not IsNothing(dgvForm16.Rows(i).Cells(0).Value) Then
                    If Len(Trim(dgvForm16.Rows(i).Cells(0).Value)) > 0 Then
                        If j > 0 Then objOrg.addSeiesDetails()

                        objOrg.SeriesID(j) = Convert.ToString(Guid.NewGuid)
                        objOrg.Series16(j) = dgvForm16.Rows(i).Cells(0).Value
                        objOrg.Printed16(j) = Val(dgvForm16.Rows(i).Cells(1).Value)
                        j = j + 1

                    End If
                End If
            Catch ex As Exception
                getErrorMsg()
                Clslogger.LogInfo(ex)
            End Try
        Next

        Dim j16A As Integer
        Dim i16A As Integer

        j16A = 0
        i16A = 0
        ' The Form 16A loop restarts its own counter at 0 and writes into the same slots, so slot
        ' k ends up holding the kth Form 16 series and the kth Form 16A series. The SeriesID in a
        ' shared slot is the one written here. Each loop adds a slot for every row after its first
        ' accepted one, so the total number of slots grows with the row counts of both grids.
        For i16A = 0 To dgvForm16A.RowCount - 1 Step 1
            Try
                If Not dgvForm16A.Rows(i16A).Cells(0).Value() = "" Or Not IsNothing(dgvForm16A.Rows(i16A).Cells(0).Value) Then
                    If Len(Trim(dgvForm16A.Rows(i16A).Cells(0).Value)) > 0 Then
                        If j16A > 0 Then objOrg.addSeiesDetails()
                        objOrg.SeriesID(j16A) = Convert.ToString(Guid.NewGuid)
                        objOrg.Series16A(j16A) = dgvForm16A.Rows(i16A).Cells(0).Value
                        objOrg.Printed16A(j16A) = Val(dgvForm16A.Rows(i16A).Cells(1).Value)
                        j16A = j16A + 1

                    End If
                End If
            Catch ex As Exception
                ' Only a failure in the Form 16A loop sets the result to False; failures in the
                ' Form 16 loop are just logged.
                Set_Series_Properties = False
                getErrorMsg()
                Clslogger.LogInfo(ex)
            End Try
        Next

    End Function
    Private Sub txtOrgName_Validating(sender As Object, e As CancelEventArgs) Handles txtFlatNo.Validating, txtOrgName.Validating, txtPinCode.Validating, txtPAN.Validating, txtTAN.Validating, txtEmailID.Validating

    End Sub
    Private Sub txtConfirm_LostFocus(sender As Object, e As System.EventArgs) Handles txtConfirm.LostFocus
        Try
            ' On a mismatch, both password boxes are cleared and focus moves back to the first
            ' one, so the user has to type both again.
            If txtConfirm.Text <> txtPassWord.Text Then
                ShowMessage("Incorrect confrimation of password", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                txtConfirm.Text = ""
                txtPassWord.Text = ""
                txtPassWord.Focus()
            End If
        Catch ex As Exception
            Clslogger.LogInfo(ex)
        End Try
    End Sub
    Private Sub cmbStatus_LostFocus(sender As Object, e As EventArgs) Handles cmbStatus.LostFocus
        ' SelectedIndex is stored as it is, which gives -1 when nothing is selected.
        objOrg.Ostatus = cmbStatus.SelectedIndex
    End Sub
    Private Sub Panhelp_Click(sender As Object, e As EventArgs) Handles Panhelp.Click
        ShowMessage("This service is terminated by income tax department", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If txtTAN.Text.Trim.Length > 0 Then
            Dim intCount As Integer = 0
            ' The verification dialog is shown at most twice. IsError is cleared before each
            ' showing, and a second attempt is made after a one-second pause only if IsError is
            ' True after the first one.
            While True
                IsError = False
                Dim objfrmTanverification As New frmTanverification(txtTAN.Text.Trim, cmbOrgType.Text, cmbState.Text, txtOrgName.Text.Trim)
                objfrmTanverification.BringToFront()
                objfrmTanverification.ShowDialog(Me)
                ' The organization name is read from the frmTanverification type rather than from
                ' the instance, and it is copied in upper case whenever it differs from the text
                ' box, ignoring case and spaces.
                If txtOrgName.Text.ToUpper.Trim <> frmTanverification.OrganizationName.ToUpper.Trim Then
                    txtOrgName.Text = frmTanverification.OrganizationName.ToUpper.Trim
                End If
                objfrmTanverification.Dispose()
                objfrmTanverification = Nothing
                intCount += 1
                If IsError = True And intCount < 2 Then
                    System.Threading.Thread.Sleep(1000)
                Else
                    Exit While
                End If
            End While
        End If

    End Sub
    Private Sub LnkBSR_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LnkBSR.LinkClicked
        GETBSRINFO()
    End Sub
    Private Sub dgvBankDetails_CellEditorInitialized(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles dgvBankDetails.CellEditorInitialized
        ' Only the editors of columns 3 to 6 get extra key handling. The handlers are removed
        ' before being added because the grid can reuse editor elements, and adding them again
        ' would run each handler more than once.
        Select Case e.ColumnIndex
            Case 3, 4, 5, 6
                Dim editor As Telerik.WinControls.UI.RadTextBoxEditor = DirectCast(e.ActiveEditor, Telerik.WinControls.UI.RadTextBoxEditor)
                If Not editor Is Nothing Then

                    Dim editorElement As Telerik.WinControls.UI.RadTextBoxEditorElement = TryCast(editor.EditorElement, Telerik.WinControls.UI.RadTextBoxEditorElement)

                    RemoveHandler editorElement.TextChanged, AddressOf txtTAN_TextChanged
                    RemoveHandler editorElement.KeyPress, AddressOf txtBoxBankDetails_KeyPress
                    ' The TextChanged handler is attached only for column 3, the BSR code column.
                    If e.ColumnIndex = 3 Then
                        AddHandler editorElement.TextChanged, AddressOf txtTAN_TextChanged
                    End If
                    AddHandler editorElement.KeyPress, AddressOf txtBoxBankDetails_KeyPress
                End If
        End Select
    End Sub
    Private Sub dgvBankDetails_CellValidated(sender As Object, e As Telerik.WinControls.UI.CellValidatedEventArgs) Handles dgvBankDetails.CellValidated
        Dim sExp As String = ""
        Try
            ' Only columns 2 and 3 get a pattern; for every other column sExp stays "" and nothing
            ' is checked.
            Select Case e.ColumnIndex
                Case 2
                    ' This allows 1 to 16 digits with an optional trailing percent sign. For
                    ' example, "12345" and "12345%" match, while "12a" does not.
                    sExp = "^[0-9]\d{0,15}%?$"
                Case 3
                    ' This requires exactly seven digits. For example, "1234567" matches, while
                    ' "123456" and "12345678" do not.
                    sExp = "^[0-9]{7}$"
                Case Else
                    sExp = ""
            End Select
            If Not sExp = "" Then
                ' The flag is reset and then rebuilt over every row of the edited column, so it
                ' reflects only the column that was validated most recently.
                BankGotError = False
                For i As Integer = 0 To dgvBankDetails.RowCount - 1
                    If Not IsNothing(dgvBankDetails.Rows(i).Cells(e.ColumnIndex).Value) Then
                        ' Empty cells are skipped, so any error text they already had stays on
                        ' them.
                        If Not Convert.ToString(dgvBankDetails.Rows(i).Cells(e.ColumnIndex).Value) = "" Then
                            If Not System.Text.RegularExpressions.Regex.IsMatch(Convert.ToString(dgvBankDetails.Rows(i).Cells(e.ColumnIndex).Value), sExp) Then
                                If e.ColumnIndex = 3 Then
                                    dgvBankDetails.Rows(i).Cells(e.ColumnIndex).ErrorText = "Length should be 7 and Only numeric characters are allowed"
                                    BankGotError = True
                                End If
                                If e.ColumnIndex = 2 Then
                                    dgvBankDetails.Rows(i).Cells(e.ColumnIndex).ErrorText = "Only numeric characters are allowed"
                                    BankGotError = True
                                End If
                                If e.ColumnIndex = 15 Then
                                    dgvBankDetails.Rows(i).Cells(e.ColumnIndex).ErrorText = "Email ID is not in proper format"
                                    BankGotError = True
                                End If
                                If e.ColumnIndex = 11 Then
                                    dgvBankDetails.Rows(i).Cells(e.ColumnIndex).ErrorText = "Pin code in not in proper format"
                                    BankGotError = True
                                End If
                                If e.ColumnIndex = 13 Then
                                    dgvBankDetails.Rows(i).Cells(e.ColumnIndex).ErrorText = "Phone number is not in proper format"
                                    BankGotError = True
                                End If
                                If e.ColumnIndex = 14 Then
                                    dgvBankDetails.Rows(i).Cells(e.ColumnIndex).ErrorText = "STD Code is not in proper format"
                                    BankGotError = True
                                End If
                            Else
                                ' A cell that now matches has its earlier error text cleared.
                                dgvBankDetails.Rows(i).Cells(e.ColumnIndex).ErrorText = ""
                            End If
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub __Set_Bank_Properties_OnDeletion()
        Dim i As Integer
        ' A slot is blanked rather than removed, so BankRows stays the same. Under Option Compare
        ' Text, BSR codes that differ only in letter case still count as a match.
        For i = 0 To objOrg.BankRows - 1 Step 1
            If objOrg.BSRCode(i) = BSRCode(i) Then
                objOrg.Rowid(i) = ""
                objOrg.AccountNo(i) = ""
                objOrg.BSRCode(i) = ""
                objOrg.BankName(i) = ""
                objOrg.BankBranch(i) = ""
                objOrg.BankAddress(i) = ""
            End If
        Next
    End Sub

End Class

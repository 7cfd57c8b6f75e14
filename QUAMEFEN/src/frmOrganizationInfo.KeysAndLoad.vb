' Holds the keystroke filters, the close routine and the load sequence of the organization
' information form. Two grid-editor KeyPress handlers pick the cell's column index and accept or
' block each typed character by its character code and the current trimmed length. The form-level
' KeyPress turns Enter into Tab and keeps digit-only text boxes numeric. Load fills the lookup
' combos, then loads the organization in My.Settings.gCurrentOrgID through objOrg and GetRecords,
' or clears the form when that ID is empty. Load then copies objOrg's bank and authorised-person
' rows into arrays. Option Compare Text makes every "=" string comparison in this file
' case-insensitive, including the organization-type letters tested in OrgTyprIndexNum.
Option Compare Text
#Region "Imports"
Imports DataAccessLayer
Imports GenricClass
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
#End Region

Partial Public Class frmOrganizationInfo
    Inherits Telerik.WinControls.UI.RadForm
#Region "Common Routines for this form"

    ''' <summary>
    ''' Filters keys typed into cells of dgvAuthorised by column. The sender must be a
    ''' RadTextBoxEditorElement. Backspace (8), Enter (13) and, where listed, space (32) are always
    ''' accepted. Other allowed characters are blocked only when the trimmed text is already longer
    ''' than the limit, so with a limit of 50 and 50 characters present one more is still accepted.
    ''' Characters outside a column's list are always blocked. Columns that are not listed, and
    ''' columns 22 to 25, get no filtering.
    ''' </summary>
    Private Sub txtBox_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim txt As RadTextBoxEditorElement

        txt = sender
        ' The column index decides the rule set. The cast assumes CurrentCell is a
        ' GridCellElement.
        Select Case CType(dgvAuthorised.CurrentCell, Telerik.WinControls.UI.GridCellElement).ColumnIndex
            Case 2
                Select Case (Asc(e.KeyChar))
                    Case (Asc("a")) To (Asc("z"))
                        If (Len(Trim(txt.Text)) > 50) Then e.Handled = True
                    Case (Asc("A")) To (Asc("Z"))
                        If (Len(Trim(txt.Text)) > 50) Then e.Handled = True
                    Case (Asc("0")) To (Asc("9"))
                        If (Len(Trim(txt.Text)) > 50) Then e.Handled = True
                    Case 8, 13, 32
                    ' A fixed set of ASCII punctuation codes that is allowed in columns 2 and 3
                    ' under the same 50-character limit as letters and digits.
                    Case 126, 33, 35, 64, 36, 37, 94, 38, 42, 40, 41, 95, 43, 39, 46, 47, 63, 59, 58, 91, 93, 123, 125, 92, 124
                        If (Len(Trim(txt.Text)) > 50) Then e.Handled = True
                    Case Else
                        e.Handled = True
                End Select
            Case 3
                Select Case (Asc(e.KeyChar))
                    Case (Asc("a")) To (Asc("z"))
                        If (Len(Trim(txt.Text)) > 50) Then e.Handled = True
                    Case (Asc("A")) To (Asc("Z"))
                        If (Len(Trim(txt.Text)) > 50) Then e.Handled = True
                    Case (Asc("0")) To (Asc("9"))
                        If (Len(Trim(txt.Text)) > 50) Then e.Handled = True
                    Case 8, 13, 32
                    Case 126, 33, 35, 64, 36, 37, 94, 38, 42, 40, 41, 95, 43, 39, 46, 47, 63, 59, 58, 91, 93, 123, 125, 92, 124
                        If (Len(Trim(txt.Text)) > 50) Then e.Handled = True
                    Case Else
                        e.Handled = True
                End Select
            Case 5
                Select Case (Asc(e.KeyChar))
                    Case (Asc("a")) To (Asc("z"))
                        If (Len(Trim(txt.Text)) > 50) Then e.Handled = True
                    Case (Asc("A")) To (Asc("Z"))
                        If (Len(Trim(txt.Text)) > 50) Then e.Handled = True
                    ' Besides letters, column 5 also accepts code 46 ('.') and code 47 ('/') at
                    ' any length. Digits are blocked here.
                    Case 8, 13, 32, 46, 47
                    Case Else
                        e.Handled = True
                End Select
            Case 28
                Select Case (Asc(e.KeyChar))
                    Case (Asc("a")) To (Asc("z"))
                        If (Len(Trim(txt.Text)) > 50) Then e.Handled = True
                    Case (Asc("A")) To (Asc("Z"))
                        If (Len(Trim(txt.Text)) > 50) Then e.Handled = True
                    Case 8, 13, 32, 46, 47
                    Case Else
                        e.Handled = True
                End Select
            ' These columns fall through with no rule, so any key reaches the editor unchanged.
            Case 22, 23, 24, 25
            Case 26
                Select Case (Asc(e.KeyChar))
                    Case (Asc("a")) To (Asc("z"))
                        If (Len(Trim(txt.Text)) > 25) Then e.Handled = True
                    Case (Asc("A")) To (Asc("Z"))
                        If (Len(Trim(txt.Text)) > 25) Then e.Handled = True
                    Case 8, 13, 32
                    Case Else
                        e.Handled = True
                End Select
            ' Digits only, with a limit of 5. A digit is blocked once the trimmed text exceeds 5
            ' characters.
            Case 27
                Select Case (Asc(e.KeyChar))
                    Case (Asc("0")) To (Asc("9"))
                        If (Len(Trim(txt.Text)) > 5) Then e.Handled = True
                    Case 8, 13
                    Case Else
                        e.Handled = True
                End Select
            ' Columns 14, 15, 12, 19 and 20 share the digits-only pattern and differ only in the
            ' length threshold: 14, 14, 14, 4 and 9.
            Case 14 'TAN TEXT VALIDATION ALONE
                Select Case (Asc(e.KeyChar))
                    Case (Asc("0")) To (Asc("9"))
                        If (Len(Trim(txt.Text)) > 14) Then e.Handled = True
                    Case 8, 13
                    Case Else
                        e.Handled = True
                End Select

            Case 15 'Deductor PAN no 
                Select Case (Asc(e.KeyChar))
                    Case (Asc("0")) To (Asc("9"))
                        If (Len(Trim(txt.Text)) > 14) Then e.Handled = True
                    Case 8, 13
                    Case Else
                        e.Handled = True
                End Select

            Case 16 'CPSO Number
                Select Case (Asc(e.KeyChar))
                    Case (Asc("0")) To (Asc("9"))
                        If (Len(Trim(txt.Text)) > 10) Then e.Handled = True
                    Case 8, 13
                    Case Else
                        e.Handled = True
                End Select

            Case 12 'TINNO
                Select Case (Asc(e.KeyChar))
                    Case (Asc("0")) To (Asc("9"))
                        If (Len(Trim(txt.Text)) > 14) Then e.Handled = True
                    Case 8, 13
                    Case Else
                        e.Handled = True
                End Select

            Case 19 ' Arrears remission no
                Select Case (Asc(e.KeyChar))
                    Case (Asc("0")) To (Asc("9"))
                        If (Len(Trim(txt.Text)) > 4) Then e.Handled = True
                    Case 8, 13
                    Case Else
                        e.Handled = True
                End Select

            Case 20 ' Arrears remission Amount
                Select Case (Asc(e.KeyChar))
                    Case (Asc("0")) To (Asc("9"))
                        If (Len(Trim(txt.Text)) > 9) Then e.Handled = True
                    Case 8, 13
                    Case Else
                        e.Handled = True
                End Select


        End Select
    End Sub

    ''' <summary>
    ''' Filters keys in dgvForm16A editors. Any exception is logged and swallowed, so a bad cast
    ''' never reaches the user.
    ''' </summary>
    Private Sub txtBoxForm16A_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Try
            Dim txt As RadTextBoxEditorElement

            txt = sender
            Select Case CType(dgvForm16A.CurrentCell, Telerik.WinControls.UI.GridCellElement).ColumnIndex
                Case 5

                    Select Case (Asc(e.KeyChar))
                        Case (Asc("0")) To (Asc("9"))
                            ' Column 5 accepts digits until the trimmed text exceeds 6 characters.
                            If (Len(Trim(txt.Text)) > 6) Then e.Handled = True
                        Case 8, 13
                        Case Else
                            e.Handled = True
                    End Select
                Case 6
                    ' Any keystroke in column 6 makes the Printed16A column read-only before the
                    ' key is checked.
                    CType(dgvForm16A.Columns("Printed16A"), Telerik.WinControls.UI.GridViewColumn).ReadOnly = True
                    Select Case (Asc(e.KeyChar))
                        Case (Asc("0")) To (Asc("9"))
                            ' With a threshold of 0, a digit is blocked as soon as any non-blank
                            ' text exists, so only a single digit can be typed.
                            If (Len(Trim(txt.Text)) > 0) Then e.Handled = True
                        Case 8, 13
                        Case Else
                            e.Handled = True
                    End Select

            End Select
        Catch ex As Exception
            Clslogger.LogInfo(ex)
        End Try
    End Sub


#End Region

#Region "Regular Filing Routine for this form"
    ''' <summary>
    ''' Asks for confirmation first. Button2 (No) is the default, so pressing Enter on the prompt
    ''' keeps the form open.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        If ShowMessage("Do you want to Close the Form?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, Nothing) = Windows.Forms.DialogResult.Yes Then
            Try
                ' Clears the form itself and also both group boxes.
                clear(Me)
                clear(Me.GroupBox1)
                clear(Me.GroupBox2)

                ' If no current organization is set, the held ID is restored. In a single-line If,
                ' the colon-joined Save belongs to the Then branch, so settings are saved only
                ' when the restore happens.
                If My.Settings.gCurrentOrgID = "" Then My.Settings.gCurrentOrgID = HoldOrgID : My.Settings.Save()

                Me.Close()

                Me.Dispose()


            Catch ex As Exception
                ' Failures while clearing or closing show the generic error message and are
                ' logged. The form may then stay open.
                Call getErrorMsg()
                Clslogger.LogInfo(ex)

            End Try
        End If
    End Sub

    Private Sub frmOrganizationInfo_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        If OrgOnParent Then

        End If
        ' Logs the close whenever the form is disposed, whether through cmdCancel or any other
        ' path.
        Clslogger.LogInfo("Closing " & "frmOrganizationInfo")
    End Sub
    Private Sub frmOrganizationInfo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        Try
            'Move focus to next control by Enter Key
            If e.KeyChar = vbCr And (Me.ActiveControl.ToString.StartsWith("Telerik.WinControls.UI.RadTextBox") Or Me.ActiveControl.ToString.StartsWith("Telerik.WinControls.UI.RadDropDownList")) Then
                System.Windows.Forms.SendKeys.Send("{TAB}")
            End If

            'Numeric Text Validation
            If Me.ActiveControl.ToString.StartsWith("Telerik.WinControls.UI.RadTextBox") Then
                ' Tag is checked with "Is", a reference comparison against the two literal
                ' strings.
                If Me.ActiveControl.Tag Is "NUMBERONLY" Or Me.ActiveControl.Tag Is "PIN" Then
                    ' Char.IsNumber also accepts non-ASCII numeric characters. Backspace (8) is
                    ' the only other key allowed.
                    If Not (Char.IsNumber(e.KeyChar) Or Asc(e.KeyChar) = 8) Then
                        e.Handled = True
                    End If
                End If
            End If

        Catch ex As Exception

        End Try

    End Sub
    Private Sub frmOrganizationInfo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ChangeBackGroundImage(Me)
        ChangeBackGroundImage(Me)
        ' Replaces the default context menus of the hosted PAN and TAN text boxes with the form's
        ' own strips, CM1 and CM2.
        CType(Me.txtPAN.TextBoxElement.TextBoxItem, RadHostItem).HostedControl.ContextMenuStrip = CM1
        CType(Me.txtTAN.TextBoxElement.TextBoxItem, RadHostItem).HostedControl.ContextMenuStrip = CM2
        ToolTip1.SetToolTip(dgvBankDetails, "To delete current selected record press delete button on keyboard")
        ToolTip1.ShowAlways = True
        ' The CIT page is removed for financial years before 2010 and stays for 2010 onward.
        If gCurrentFinyear < 2010 Then RadPageView1.Pages.Remove(PageCit)

        RadPageView1.SelectedPage = PageFiling
        ' Registers the form once by name in SCurrentFormList, so a repeated load does not add a
        ' duplicate key.
        If Not (SCurrentFormList.ContainsKey(Me.Name)) Then
            SCurrentFormList.Add(Me.Name, Me)
        End If
        Try
            ' fecthing stays True while the combos are filled and the record is loaded, and is
            ' reset just below. If an exception is thrown in between, it remains True.
            fecthing = True
            Clslogger.LogInfo("Entering " & "frmOrganizationInfo")

            Clslogger.LogInfo("Entering " & "frmOrganizationInfo_Load event")
            MinsterData.FillMinister(CmbMinistry)
            StateData.FillState(Me.cmbState)

            OrgType.FillOrgTypee(Me.cmbOrgType)
            cmbStatus.SelectedIndex = 0
            ' The UNION adds a blank row (empty ID and name) to the group list. Real groups show
            ' as "id-name", and ID '99999' is excluded.
            Call FillCombo(Me.cmbGroup, "Select '' As ID, '' As GrpName From GroupMaster UNION select ID, id + '-' + name as GrpName from GroupMaster where id <> '99999'", "ID", "GrpName")
            bsrList = New ArrayList 'We are refering BsrList in another form so we need not declare it in common declaration

            Dim loc As New Point(115, 25)
            ' cmbBlnk is a disabled drop-down holding only an empty item. It is placed at (115,
            ' 25) on the filing page.
            With cmbBlnk
                .DropDownStyle = RadDropDownStyle.DropDownList
                .Enabled = False
                .Items.Add("")
                .Location = loc
                .Name = "cmbBlnk"
                .Size = New System.Drawing.Size(250, 21)
                .TabIndex = 3
                ToolTip1.SetToolTip(cmbBlnk, "Select Ministry name  from list")
                RadPageView1.Pages("PageFiling").Controls.Add(Me.cmbBlnk)
            End With
            ' An empty current ID means a new organization, so the form is cleared. Otherwise
            ' objOrg is built for that ID and GetRecords fills the controls from it.
            If My.Settings.gCurrentOrgID = "" Then
                clear(Me)
                clear(Me.GroupBox1)
                clear(Me.GroupBox2)
            Else
                objOrg = New ClsDLOrganization(My.Settings.gCurrentOrgID, False)
                GetRecords()
            End If
            fecthing = False

            ' Attaches the error provider to the six required inputs, each with its own index from
            ' 0 to 5.
            AddErrorProvider1(txtOrgName, ErrProv, 0)
            AddErrorProvider1(txtFlatNo, ErrProv, 1)
            AddErrorProvider1(txtPinCode, ErrProv, 2)
            AddErrorProvider1(txtEmailID, ErrProv, 3)
            AddErrorProvider1(txtPAN, ErrProv, 4)
            AddErrorProvider1(txtTAN, ErrProv, 5)
            Me.HelpProvider1.SetHelpString(txtPAN, "Enter 10 digit PAN number Format[AAAAA1111N][5Alpha-4Numeric-1Alpha]")
            Me.HelpProvider1.SetHelpString(txtTAN, "Enter 10 digit TAN numbr Format[AAAA11111N][4Alpha-5Numeric-1Alpha]")
            Me.HelpProvider1.SetHelpString(txtPinCode, "Enter  6  digit PINNo")
            Me.HelpProvider1.SetHelpString(txtOrgName, "Enter name of the Organization")
            Me.HelpProvider1.SetHelpString(txtAsses_Rang, "Enter Circle in which tax deposited.It should be alphanumeric")
            Me.HelpProvider1.SetHelpString(txtAssesOfficer, "Enter accessing officer code")
            Me.HelpProvider1.SetHelpString(cmbStatus, "Select Status of Organization")
            Me.HelpProvider1.SetHelpString(txtArea, "Enter area of Organization")
            Me.HelpProvider1.SetHelpString(cmbState, "Select State from List")
            Me.HelpProvider1.SetHelpString(txtCity, "Enter City of Organization")
            Me.HelpProvider1.SetHelpString(TxtStdCode, "Enter the Std Code")
            Me.HelpProvider1.SetHelpString(txtFlatNo, "Enter Flat no of Organization")
            Me.HelpProvider1.SetHelpString(txtPremises, "Enter Premises of Organization")
            Me.HelpProvider1.SetHelpString(txtPostOffice, "Enter Post office of Organization")
            Me.HelpProvider1.SetHelpString(cmbOrgType, "Select Organization type from list")
            Me.HelpProvider1.SetHelpString(TxtPhNo, "Enter the phone number of Organization")
            Me.HelpProvider1.SetHelpString(txtFax, "Enter the mobile number of Organization")
            Me.HelpProvider1.SetHelpString(txtAODesig, "Enter the Designation of Assesment Officer")
            Me.HelpProvider1.SetHelpString(txtEmailID, "Enter E-mailid ")
            Me.HelpProvider1.SetHelpString(txtPassWord, "Enter Password to protect Organization information")
            Me.HelpProvider1.SetHelpString(txtConfirm, "Re-enter Password to match Organization password")
            Me.HelpProvider1.SetHelpString(CmbMinistry, "Select Ministry Name")
            Me.HelpProvider1.SetHelpString(txtPaoCode, "Enter the PAO Code")
            Me.HelpProvider1.SetHelpString(txtDDOCode, "Enter the DDO Code")
            Me.HelpProvider1.SetHelpString(txtMinistryNameOthr, "Enter the ministry name others")
            Me.HelpProvider1.SetHelpString(txtPAORegNum, "Enter the PAO Registry number")
            Me.HelpProvider1.SetHelpString(txtDDORegNum, "Enter the DDO Registry number")
            Me.HelpProvider1.SetHelpString(txtCITAdd, "Enter the Address, Length cannot be more than 100")
            Me.HelpProvider1.SetHelpString(txtCITCity, "Enter the City, Length cannot be more than 25")
            Me.HelpProvider1.SetHelpString(txtCITPinCode, "Enter the Pin code, Length canot be more than 6 and it should be numeric")
            'for gstin no CR033 
            Me.HelpProvider1.SetHelpString(txtGstinNo, "Enter 15 digit Gstin number Format[12AAAAA1245A3Z2]")

            Clslogger.LogInfo("Exiting " & "frmOrganizationInfo_Load event")

            ' ReDim takes an upper bound, so BankRows = 3 gives indices 0 to 3. The loop fills 0
            ' to 2, and the extra slot keeps its earlier or default value. Preserve keeps existing
            ' entries.
            ReDim Preserve BSRCode(objOrg.BankRows)
            For i = 0 To objOrg.BankRows - 1
                BSRCode(i) = objOrg.BSRCode(i)
            Next

            ' The same pattern copies the authorised persons from objOrg.ResponPerson into
            ' AuthPerson, AuthRows entries in all.
            ReDim Preserve AuthPerson(objOrg.AuthRows)
            For i = 0 To objOrg.AuthRows - 1
                AuthPerson(i) = objOrg.ResponPerson(i)
            Next
            ' Runs after objOrg and the combos are loaded, so the ministry combo can be set from
            ' the organization type.
            SetMinistryComboForOrgType()
            Me.StartPosition = FormStartPosition.CenterScreen
            ' Top and Left are both set to 1, placing the window near the screen's top-left
            ' corner.
            Me.Top = 1
            Me.Left = 1

        Catch ex As Exception
            Call getErrorMsg()
            Clslogger.LogInfo(ex)

        End Try
    End Sub
    ''' <summary>
    ''' Maps objOrg.OType, a single-letter organization type code, to an index from 0 to 15. Because
    ''' of Option Compare Text, lower-case letters match too, so "h" gives 5. A code that matches no
    ''' branch leaves the Integer default, 0, which is the same value as "A".
    ''' </summary>
    Private Function OrgTyprIndexNum() As Integer
        If CStr(objOrg.OType) = "A" Then
            OrgTyprIndexNum = 0
        ElseIf UCase(objOrg.OType) = "S" Then
            OrgTyprIndexNum = 1
        ElseIf UCase(objOrg.OType) = "D" Then
            OrgTyprIndexNum = 2
        ElseIf UCase(objOrg.OType) = "E" Then
            OrgTyprIndexNum = 3
        ElseIf UCase(objOrg.OType) = "G" Then
            OrgTyprIndexNum = 4
        ElseIf UCase(objOrg.OType) = "H" Then
            OrgTyprIndexNum = 5
        ElseIf UCase(objOrg.OType) = "L" Then
            OrgTyprIndexNum = 6
        ElseIf UCase(objOrg.OType) = "N" Then
            OrgTyprIndexNum = 7
        ElseIf UCase(objOrg.OType) = "K" Then
            OrgTyprIndexNum = 8
        ElseIf UCase(objOrg.OType) = "M" Then
            OrgTyprIndexNum = 9
        ElseIf UCase(objOrg.OType) = "P" Then
            OrgTyprIndexNum = 10
        ElseIf UCase(objOrg.OType) = "T" Then
            OrgTyprIndexNum = 11
        ElseIf UCase(objOrg.OType) = "J" Then
            OrgTyprIndexNum = 12
        ElseIf UCase(objOrg.OType) = "B" Then
            OrgTyprIndexNum = 13
        ElseIf UCase(objOrg.OType) = "Q" Then
            OrgTyprIndexNum = 14
        ElseIf UCase(objOrg.OType) = "F" Then
            OrgTyprIndexNum = 15
        End If
    End Function
#End Region


End Class

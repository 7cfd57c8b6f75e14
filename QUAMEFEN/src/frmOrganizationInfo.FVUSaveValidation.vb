' Validates and saves the organization record edited on this form, and handles several of its
' control events. SetAllErrors runs every field, grid and duplicate check without stopping and
' reports them all on the validation panel. SaveForFVU calls it first, then repeats the blocking
' checks as gates that each exit early, loads the bank, authorised person and series grids into
' objOrg, and then inserts or updates the organization before closing the form. DBank and DAuth
' are shared between these steps and decide which grids are written. Option Compare Text makes
' every = and <> string comparison in this file case-insensitive.
Option Compare Text

#Region " Imports "

Imports DataAccessLayer
Imports GenricClass
Imports System.Data.SqlClient
Imports Telerik.WinControls.UI
Imports TelerikData
Imports Telerik.WinControls.UI.Localization
Imports Telerik.WinControls.UI.Export
Imports System.ComponentModel
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.Export
Imports System.Drawing.Printing
#End Region


Partial Public Class frmOrganizationInfo
    Inherits Telerik.WinControls.UI.RadForm

#Region " Variables Declarartion "
    ''' <summary>
    ''' Six ErrorProvider slots (0 to 5). SetAllErrors uses slot 0 for name and country, 1 for all
    ''' four address fields, 2 for pincode, 3 for both email fields and 4 for PAN. SaveForFVU passes
    ''' the whole array to ErrorFlag.
    ''' </summary>
    Dim ErrProv(5) As ErrorProvider
    Dim StateData As New State
    Dim MinsterData As New Ministry
    Dim OrgType As New OrgTypeList

    ''' <summary>
    ''' Built once when the form instance is created, from the organization id in settings at that
    ''' moment. SaveForFVU later reads that setting again to choose between save1 for a new record
    ''' and Update1 for an existing one.
    ''' </summary>
    Dim objOrg As New ClsDLOrganization(My.Settings.gCurrentOrgID, False)
    'Main Work table for Organization

    Dim DBank As Boolean = False
    'Store Detail of Bank Changes (if True then Update)
    Dim DAuth As Boolean = False
    'Store Detail of Authorised person Changes (if True then Update)

    Dim BankGotError As Boolean = False
    'Detail of Bank Changes (if True then Update)

    Dim fecthing As Boolean = False

    Dim TDS_FVU_RCC() As String = {"AGR", "AHM", "ALD", "AMR", "BBN", "BLR", "BPL", "BRD", "CAL", "CHE", "CHN", "CMB", "DEL", "HYD", "JBP", "JDH", "JLD", "JPR", "KLP", "KNP", "LKN", "MRI", "MRT", "MUM", "NGP", "NSK", "PNE", "PTL", "PTN", "RCH", "RKT", "RTK", "SHL", "SRT", "TVD", "VPN"}

    Dim Tan_Last_Char() As String = {"A", "B", "C", "D", "E", "F", "G", "H", "I", "J", "K", "L", "M", "N"}

    Dim bsrFound As Boolean = False

    Dim cmbBlnk As New RadDropDownList
#End Region


    ''' <summary>
    ''' Returns True when any check fails. Checks never stop early, so one click lists every problem
    ''' through setError. Order matters only for side effects: an empty authorised grid switches the
    ''' page view and clears DAuth before the other checks run.
    ''' </summary>
    Private Function SetAllErrors() As Boolean
        Dim IsAnyError As Boolean = False


        '----------------------------------------------------
        'Check whether Data of different tables has been completely entered or not

        If dgvAuthorised.Rows.Count = 0 Then
            ' A zero row count means no authorised person exists, so DAuth is reset. That makes
            ' SaveForFVU reload the authorised properties instead of treating the grid as changed.
            setError("Authorised person data has not been entered, Cannot save the data", "dgvAuthorised", "")
            Me.RadPageView1.SelectedPage = Me.PageAuthPer
            IsAnyError = True
            DAuth = False
        End If
        '----------------------------------------------------

        If SetControlerror(txtOrgName, ErrProv(0), False) Then
            setError("Organization Name is a Mandatory Field", "txtOrgName", "")
            IsAnyError = True
        End If


        ' Because of Option Compare Text, passwords that differ only in letter case count as
        ' matching here.
        If txtPassWord.Text.Trim() <> txtConfirm.Text.Trim() Then
            setError("Password Not Matched", "txtpassword", "")
            IsAnyError = True
        End If

        If SetControlerror(txtFlatNo, ErrProv(1), False) Then
            setError("Flat Number is a Mandatory Field", "txtFlatNo", "")
            IsAnyError = True
        End If
        If SetControlerror(txtPremises, ErrProv(1), False) Then
            setError("Name of Premises/Building, Not Allowed Only Special Charcters", "txtPremises", "")
            IsAnyError = True
        End If
        If SetControlerror(txtPostOffice, ErrProv(1), False) Then
            setError("Road/Street/Lane/PostOffice, Not Allowed Only Special Charcters", "txtPostOffice", "")
            IsAnyError = True
        End If
        If SetControlerror(txtArea, ErrProv(1), False) Then
            setError("Area/Locality/Sub-division, Not Allowed Only Special Charcters", "txtArea", "")
            IsAnyError = True
        End If
        If SetControlerror(txtCity, ErrProv(1), False) Then
            setError("Town/City/District, Not Allowed Only Special Charcters", "txtCity", "")
            IsAnyError = True
        End If


        If SetControlerror(txtPinCode, ErrProv(2), False) Then
            setError("Invalid Pincode format,enter 6 digit Pincode eg:-123456", "txtPinCode", "")
            IsAnyError = True
        End If

        If SetControlerror(txtEmailID, ErrProv(3), True) Then
            setError("Invalid emailid Format,enter emailid in correct format eg:-mail@mail.com", "txtEmailID", "")
            IsAnyError = True
        End If

        If SetControlerror(txtAltEmailid, ErrProv(3), True) Then
            setError("Invalid emailid Format,enter alternate emailid in correct format eg:-mail@mail.com", "txtAltEmailid", "")
            IsAnyError = True
        End If

        If SetControlerror(txtPAN, ErrProv(4), False) Then
            setError("Invalid PAN Format,enter PAN in correct format eg:-ASDFG1234A", "txtPAN", "")
            IsAnyError = True
        End If


        ' checkTan returns True for an invalid TAN. The form's own ErrorProvider1 marks the box,
        ' and setError adds the message to the list.
        If checkTan(txtTAN.Text) = True Then
            Me.ErrorProvider1.SetError(txtTAN, "TAN is not Valid")
            setError("TAN is not Valid", "txtTAN", "")
            IsAnyError = True
        Else
            Me.ErrorProvider1.SetError(txtTAN, "")
        End If

        ' An empty GSTIN passes, and so does any GSTIN of 15 or more characters. For example, a
        ' 14-character entry is flagged.
        If (txtGstinNo.Text.Trim.Length > 0) And (txtGstinNo.Text.Trim.Length < 15) Then
            Me.ErrorProvider1.SetError(txtGstinNo, "Gstin is not Valid")
            setError("Gstin is not Valid", "txtGstinNo", "")
            IsAnyError = True
        Else
            Me.ErrorProvider1.SetError(txtGstinNo, "")
        End If

        If Len(txtPAORegNum.Text) > 0 Then
            If PaoRegistrationCheck(txtPAORegNum.Text) Then
                Me.ErrorProvider1.SetError(txtPAORegNum, "Wrong format for PAO registration number")
                setError("Wrong format for PAO registration number", "txtPAORegNum", "")
                IsAnyError = True
            Else
                Me.ErrorProvider1.SetError(txtPAORegNum, "")
            End If
        End If

        If Len(txtDDORegNum.Text) > 0 Then
            Dim orgtype As String = ""
            If Convert.ToString(objOrg.OType) = "A" Or Convert.ToString(objOrg.OType) = "D" Or Convert.ToString(objOrg.OType) = "G" Or Convert.ToString(objOrg.OType) = "L" Then
                orgtype = "CGV"
            ElseIf objOrg.OType Is "S" Or objOrg.OType Is "E" Or objOrg.OType Is "H" Or objOrg.OType Is "N" Then
                orgtype = "SGV"
            End If
            If checkDDORegis(txtDDORegNum.Text) Then
                Me.ErrorProvider1.SetError(txtDDORegNum, "Wrong format for DDO registration number")
                setError("Wrong format for DDO registration number", "txtDDORegNum", "")
                IsAnyError = True
            Else
                Me.ErrorProvider1.SetError(txtDDORegNum, "")
            End If
        End If

        ' Both year branches flag an AIN code of 1 to 6 characters for types A and S. For example,
        ' "12345" fails and "1234567" passes. From 2013 on, an empty AIN leaves any earlier error
        ' mark in place. Before 2013, an empty AIN clears it.
        If gCurrentFinyear >= 2013 Then
            Select Case Convert.ToString(objOrg.OType)
                Case "A", "S"
                    If txtAINCODE.Text.Trim.Length = 0 Then

                    Else
                        If Len(txtAINCODE.Text) > 0 And Len(txtAINCODE.Text) < 7 Then
                            Me.ErrorProvider1.SetError(txtAINCODE, "AIN code length should be 7 Character")
                            setError("AIN code can not less than 7 Character ", "txtAINCODE", "")
                            IsAnyError = True
                        Else
                            Me.ErrorProvider1.SetError(txtAINCODE, "")
                        End If
                    End If

                Case Else
                    Me.ErrorProvider1.SetError(txtAINCODE, "")
            End Select
        Else
            Select Case Convert.ToString(objOrg.OType)
                Case "A", "S"
                    If Len(txtAINCODE.Text) > 0 And Len(txtAINCODE.Text) < 7 Then
                        Me.ErrorProvider1.SetError(txtAINCODE, "AIN code length should be 7 Character")
                        setError("AIN code can not less than 7 Character ", "txtAINCODE", "")
                        IsAnyError = True
                    Else
                        Me.ErrorProvider1.SetError(txtAINCODE, "")
                    End If

                Case Else
                    Me.ErrorProvider1.SetError(txtAINCODE, "")
            End Select
        End If

        ' The STD code and phone number must be given together or not at all. The test is on
        ' untrimmed text, so a single space counts as entered.
        If TxtStdCode.Text = "" And Not TxtPhNo.Text = "" Then
            Me.ErrorProvider1.SetError(TxtStdCode, "Please Enter STD code")
            setError("STD code is mandatory when phone no. is given", "TxtStdCode", "")
            IsAnyError = True
        Else
            Me.ErrorProvider1.SetError(TxtStdCode, "")
        End If

        If Not TxtStdCode.Text = "" And TxtPhNo.Text = "" Then
            Me.ErrorProvider1.SetError(TxtPhNo, "Please Enter Phone numbere")
            setError("Phone no is mandatory when Std Code is given", "TxtPhNo", "")
            IsAnyError = True
        Else
            Me.ErrorProvider1.SetError(TxtPhNo, "")
        End If

        ' The country name becomes mandatory only from financial year 2026. It shares
        ' ErrorProvider slot 0 with the organization name.
        If gCurrentFinyear >= 2026 Then
            If SetControlerror(txtCountryName, ErrProv(0), False) Then
                setError("Country Name is a Mandatory Field", "txtCountryName", "")
                IsAnyError = True
            End If
        End If

        If checkSeriesDuplicasy() Then
            IsAnyError = True
        End If

        If checkBSRDuplicasy() Then
            IsAnyError = True
        End If

        If CheckMandInBank() Then
            IsAnyError = True
        End If


        If CheckMandInAuth() Then
            IsAnyError = True
        End If

        If dgvBankDetails.RowCount > 0 Then
            ' Walks backwards so that RemoveAt does not shift rows still to be visited. It starts
            ' at Count - 2, so the last grid row is never examined. Rows not tagged "IsNew" with
            ' an empty BSR cell (index 3) are dropped. A row with no Tag throws in ToString, the
            ' exception is caught, and the row stays.
            For r As Integer = (dgvBankDetails.Rows.Count - 2) To 0 Step -1
                Try
                    If Not (dgvBankDetails.Rows(r).Tag).ToString = "IsNew" Then
                        Try
                            If dgvBankDetails.Rows(r).Cells(3).Value Is Nothing Then
                                dgvBankDetails.Rows.RemoveAt(r)
                            End If

                        Catch ex As Exception

                        End Try

                    End If

                Catch ex As Exception

                End Try
            Next


            ' An unknown BSR code only produces a warning. The text is passed in setError's third
            ' argument and on the cell's ErrorText, and IsAnyError is not set, so this alone does
            ' not block saving.
            For r As Integer = 0 To (dgvBankDetails.RowCount - 1)
                Try
                    If Not (dgvBankDetails.Rows(r).Tag).ToString = "IsNew" Then
                        If BSRCheck(CStr(dgvBankDetails.Rows(r).Cells(3).Value)) Then
                            setError("", "dgvBankDetails", "BSR Code does not exist in BSR code list, This may give warning while FVU generation")
                            dgvBankDetails.Rows(r).Cells(3).ErrorText = "BSR Code does not exist in BSR code list, This may give warning while FVU generation"
                        End If
                    End If

                Catch ex As Exception

                End Try
            Next

        End If

        ' The validation panel is shown only when errors exist. The matching background image is
        ' swapped in so the panel's edge lines up.
        If IsAnyError Then
            PnlValidation.Visible = True
            RadPanel5.BackgroundImage = Global.QUAMEFEN.My.Resources.Resources.PnlRightTopWhite
        Else
            PnlValidation.Visible = False
            RadPanel5.BackgroundImage = Global.QUAMEFEN.My.Resources.Resources.PnlRightWhite
        End If

        Return IsAnyError
    End Function


    ''' <summary>
    ''' Returns True when the name matches any Text of pickcode 4, ignoring case. An empty table
    ''' gives False. Each call queries the database again, and a Nothing argument throws in ToLower.
    ''' </summary>
    Private Function CheckState(ByVal state As String) As Boolean

        Dim IsStateRight As Boolean = False
        Dim dtStateList As New DataTable
        Dim qstr As String
        qstr = "Select Text from pickcode where pickcode = 4"
        dtStateList = DataAccessLayer.ClsDLDataManager.getTable(qstr, True, False)
        If dtStateList.Rows.Count > 0 Then
            For i As Integer = 0 To dtStateList.Rows.Count - 1
                If (state.ToLower = CStr(dtStateList.Rows(i).Item(0)).ToLower) Then
                    IsStateRight = True
                    Exit For
                End If
            Next
        End If
        Return IsStateRight
    End Function


    ''' <summary>
    ''' This function will set the properties and validate all the entered data
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' The result is ignored here. Properties are copied into objOrg only so that the checks
        ' below see current values.
        If SetPropertiesValueOnSave() Then
        End If
        clearError()
        ' The success message appears only when SetAllErrors found nothing. Any errors are already
        ' shown on the validation panel.
        If Not SetAllErrors() Then

            ShowMessage("Validation succesfully completed", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
        End If


    End Sub
    ''' <summary>
    ''' Saves the organization only after every gate passes. Each failing gate exits with its
    ''' message or error mark in place, so nothing is written and the form stays open. Any exception
    ''' is logged and reported through getErrorMsg.
    ''' </summary>
    Friend Sub SaveForFVU()
        Try


            Dim IsError As Boolean = True

            ' The same validating handler is run against six different controls, passing each as
            ' sender. This refreshes their error marks before the full check.
            txtOrgName_Validating(txtOrgName, New System.ComponentModel.CancelEventArgs)
            txtOrgName_Validating(txtFlatNo, New System.ComponentModel.CancelEventArgs)
            txtOrgName_Validating(txtPinCode, New System.ComponentModel.CancelEventArgs)
            txtOrgName_Validating(txtEmailID, New System.ComponentModel.CancelEventArgs)
            txtOrgName_Validating(txtPAN, New System.ComponentModel.CancelEventArgs)
            txtOrgName_Validating(txtTAN, New System.ComponentModel.CancelEventArgs)

            clearError()
            ' Its result does not stop the save by itself. It fills the validation panel, and the
            ' gates below repeat the blocking checks.
            SetAllErrors()


            If SetPropertiesValueOnSave() Then
                Exit Sub
            End If

            If checkTan(txtTAN.Text) = True Then
                Me.ErrorProvider1.SetError(txtTAN, "TAN is not Valid")
                Exit Sub
            Else
                Me.ErrorProvider1.SetError(txtTAN, "")
            End If

            If CheckFilingForMandatory() Then Exit Sub

            If Len(txtPAORegNum.Text) > 0 Then
                If PaoRegistrationCheck(txtPAORegNum.Text) Then
                    Me.ErrorProvider1.SetError(txtPAORegNum, "Wrong format for PAO registration number")
                    Exit Sub
                Else
                    Me.ErrorProvider1.SetError(txtPAORegNum, "")
                End If
            End If

            If Len(txtDDORegNum.Text) > 0 Then
                Dim orgtype As String = ""
                If Convert.ToString(objOrg.OType) = "A" Or Convert.ToString(objOrg.OType) = "D" Or Convert.ToString(objOrg.OType) = "G" Or Convert.ToString(objOrg.OType) = "L" Then
                    orgtype = "CGV"
                ElseIf objOrg.OType Is "S" Or objOrg.OType Is "E" Or objOrg.OType Is "H" Or objOrg.OType Is "N" Then
                    orgtype = "SGV"
                End If
                If checkDDORegis(txtDDORegNum.Text) Then
                    Me.ErrorProvider1.SetError(txtDDORegNum, "Wrong format for DDO registration number")
                    Exit Sub
                Else
                    Me.ErrorProvider1.SetError(txtDDORegNum, "")
                End If
            End If

            If checkSeriesDuplicasy() Then Exit Sub

            If checkBSRDuplicasy() Then Exit Sub

            ' Stops if any of the six ErrorProvider slots still holds an error set by
            ' SetControlerror or the validating handler.
            If ErrorFlag(ErrProv) Then Exit Sub

            If CheckMandInBank() Then
                ShowMessage("Some Data is not correct or missing in bank details, Kindly make correction", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If

            If CheckMandInAuth() Then
                ShowMessage("Some Data is not correct or missing in Authorised person, Kindly make correction", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If

            ' When a grid is not flagged as changed, its current rows are still loaded into
            ' objOrg. A False result from the loader means the rows are unusable, and the save is
            ' abandoned.
            If Not DBank = True Then
                If Not Set_Bank_Properties() Then
                    Exit Sub
                End If
            End If

            If Not DAuth = True Then
                If Not Set_AuthorizedPerson_Properties() Then
                    Exit Sub
                End If
            End If

            If Not Set_Series_Properties() Then
                Exit Sub
            End If

            If Not DAuth Then
                If Not Is_Authorised_Data_Entered() Then
                    setError("Authorised preson data has not been entered, Cannot save the data", "dgvAuthorised", "")
                    Me.RadPageView1.SelectedPage = Me.PageAuthPer
                    Exit Sub
                End If
            Else
                ' When DAuth is set, a count of 1 is treated as no authorised person entered.
                ' DAuth is then cleared so the next attempt goes through
                ' Is_Authorised_Data_Entered.
                If (dgvAuthorised.Rows.Count - 1) = 0 Then
                    setError("Authorised person data has not been entered, Cannot save the data", "dgvAuthorised", "")
                    Me.RadPageView1.SelectedPage = Me.PageAuthPer
                    DAuth = False
                    Exit Sub

                End If
            End If

            If checkTanAvailability() Then
                Exit Sub
            End If

            ' An empty organization id means a new record. On success, the id produced by save1 is
            ' written back to settings and saved, so later opens load this organization.
            If My.Settings.gCurrentOrgID = "" Then
                objOrg.OCreatedBy = My.Settings.gCurrentUserID
                objOrg.OLastUpdatedBy = My.Settings.gCurrentUserID
                objOrg.OCreatedon = Date.Today
                If objOrg.save1() Then
                    My.Settings.gCurrentOrgID = ClsDLOrganization.NeworgID
                    My.Settings.Save()
                    clear(Me)
                    clear(GroupBox1)
                    clear(GroupBox2)


                End If
            Else

                objOrg.OLastUpdatedBy = My.Settings.gCurrentUserID
                ' Changed grids are written in a first Update1 call. Their flags are then reset
                ' and their properties reloaded, and the second Update1 below runs with the flags
                ' now False.
                If DBank Or DAuth Then
                    If objOrg.Update1(My.Settings.gCurrentOrgID, DBank, DAuth, False) Then
                        If DBank Then
                            DBank = False
                            Set_Bank_Properties()
                        End If

                        If DAuth Then
                            DAuth = False
                            Set_AuthorizedPerson_Properties()
                        End If
                    End If
                End If

                If objOrg.Update1(My.Settings.gCurrentOrgID, DBank, DAuth, False) Then
                    clear(Me)
                    clear(GroupBox1)
                    clear(GroupBox2)


                End If
            End If

            ' The form is closed and disposed whether or not save1 or Update1 returned True.
            Me.Close()
            Me.Dispose()

        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Enter in a Telerik text box or dropdown sends Tab to move to the next field. Boxes tagged
    ''' "NUMBERONLY" or "PIN" accept only digits and backspace (character code 8). Any exception,
    ''' such as no active control, is ignored.
    ''' </summary>
    Private Sub SplitContainer1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        Try
            If (e.KeyChar = vbCr) And ((Me.ActiveControl.ToString.StartsWith("Telerik.WinControls.UI.RadTextBox") = True) Or (Me.ActiveControl.ToString.StartsWith("Telerik.WinControls.UI.RadDropDownList"))) Then

                SendKeys.Send(vbTab)

            End If
            If Me.ActiveControl.ToString.StartsWith("Telerik.WinControls.UI.RadTextBox") = True Then
                If (Me.ActiveControl.Tag Is "NUMBERONLY") Or (Me.ActiveControl.Tag Is "PIN") Then
                    If Not (Char.IsNumber(e.KeyChar) = True Or Asc(e.KeyChar) = 8) Then
                        e.Handled = True
                    End If
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmbOrgType_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbOrgType.SelectedValueChanged
        SetMinistryComboForOrgType()
    End Sub
    ''' <summary>
    ''' The ministry dropdown is shown only when the type text starts with A, D, G, E, H, L or N,
    ''' checked case-insensitively under Option Compare Text. Otherwise the empty cmbBlnk is given
    ''' the same position and size and shown in its place. Empty text leaves both unchanged.
    ''' </summary>
    Private Sub SetMinistryComboForOrgType()


        If cmbOrgType.Text.Length = 0 Then Exit Sub
        If cmbOrgType.Text.Substring(0, 1) = "A" Or cmbOrgType.Text.Substring(0, 1) = "D" Or cmbOrgType.Text.Substring(0, 1) = "G" Or cmbOrgType.Text.Substring(0, 1) = "E" Or cmbOrgType.Text.Substring(0, 1) = "H" Or cmbOrgType.Text.Substring(0, 1) = "L" Or cmbOrgType.Text.Substring(0, 1) = "N" Then
            CmbMinistry.Visible = True
            cmbBlnk.Visible = False
        Else
            cmbBlnk.Location = CmbMinistry.Location
            cmbBlnk.Size = CmbMinistry.Size
            CmbMinistry.Visible = False
            cmbBlnk.Visible = True

        End If
    End Sub

    ''' <summary>
    ''' The context menu copy and paste items act on the PAN box only, whichever control opened the
    ''' menu.
    ''' </summary>
    Private Sub CopyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToolStripMenuItem.Click
        txtPAN.Copy()
    End Sub

    Private Sub PasteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasteToolStripMenuItem.Click
        txtPAN.Paste()
    End Sub

    Private Sub SplitContainer1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim g As Graphics = e.Graphics
        Dim p As Pen = New Pen(Color.RosyBrown, 1)
        Dim ctrl As Control
        For Each ctrl In Me.Controls
            If TypeOf ctrl Is SplitContainer Then
                If TypeOf ctrl Is GroupBox Then
                    If TypeOf ctrl Is TextBox Then
                        g.DrawRectangle(p, New Rectangle(ctrl.Location, ctrl.Size))
                    End If
                End If
            End If
        Next
        ' The pen is disposed at the end so its GDI resource is released on every paint.
        p.Dispose()
    End Sub

    ''' <summary>
    ''' Before financial year 2026, leaving the DDO code empty fills in a fixed default text. From
    ''' 2026 on, the field stays empty.
    ''' </summary>
    Private Sub txtDDOCode_LostFocus(sender As Object, e As System.EventArgs) Handles txtDDOCode.LostFocus
        If gCurrentFinyear < 2026 Then
            If Len(txtDDOCode.Text) < 1 Then
                txtDDOCode.Text = "DDOCDNOTAVBL"
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same rule as the DDO code: before 2026, an empty PAO code gets its own fixed default text
    ''' when the box loses focus.
    ''' </summary>
    Private Sub txtPaoCode_LostFocus(sender As Object, e As System.EventArgs) Handles txtPaoCode.LostFocus
        If gCurrentFinyear < 2026 Then
            If Len(txtPaoCode.Text) < 1 Then
                txtPaoCode.Text = "PAOCDNOTAVBL"
            End If
        End If

    End Sub

    ''' <summary>
    ''' Releasing the mouse capture and sending a non-client left-button-down with hit-test 2 (the
    ''' title bar) lets the user drag the form by this picture.
    ''' </summary>
    Private Sub PictureBox1_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs)
        ReleaseCapture()
        SendMessage(CInt(Me.Handle), WM_NCLBUTTONDOWN, 2, 0)
    End Sub

    'used to update bankmaster table
    Private Sub AddBankMaster(ByVal orgid As String)
        ' Copies this organization's bank rows into BankMaster, skipping BSR codes already present
        ' there and blank codes. Single quotes in the id are doubled so they stay inside the SQL
        ' literal. Returning inside the If has the same effect as falling through.
        Dim qstr As String
        qstr = "Insert into BankMaster Select Rowid as BSRID,BSRCode,BankName,BankBranch,BankAddress from OrgBankDetails OBM where OBM.BSRCODE not in (Select Bsrcode from BankMaster)  and  OBM.Orgid= '" & Replace(orgid, "'", "''") & "' and trim(obm.Bsrcode)<>''"
        If ClsDLDataManager.executequery(qstr, True) Then
            Return
        End If
    End Sub


    ''' <summary>
    ''' While fecthing is True, such as during loading, checking the box only sets the flag value.
    ''' Otherwise the user must confirm. Declining unchecks the box, which raises this handler again
    ''' and leaves ORoundOffSal at 0.
    ''' </summary>
    Private Sub chkroundoffsal_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkroundoffsal.ToggleStateChanged
        If chkroundoffsal.Checked Then
            objOrg.ORoundOffSal = 1
            If fecthing = False Then
                If msg() Then
                    chkroundoffsal.Checked = False
                    objOrg.ORoundOffSal = 0
                End If
            End If
        Else
            objOrg.ORoundOffSal = 0
        End If
    End Sub

    Private Sub chkroundoffanx_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkroundoffanx.ToggleStateChanged
        If chkroundoffanx.Checked Then
            objOrg.ORoundOffAnx = 1
        Else
            objOrg.ORoundOffAnx = 0
        End If
    End Sub


    ''' <summary>
    ''' True means do not round off. It is returned for a No answer and also when showing the
    ''' message throws, so a failure never turns rounding on.
    ''' </summary>
    Public Function msg() As Boolean
        Try
            Dim msgreturn As DialogResult = ShowMessage("Data will be rounded off.These can not be restored.", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
            If msgreturn = Windows.Forms.DialogResult.No Then
                Return True
            End If
            Return False
        Catch ex As Exception
            Return True
        End Try

    End Function

    Public Sub New()
        InitializeComponent()
        ' Reading Me.Handle creates the window handle early. Adding WS_EX_COMPOSITED makes Windows
        ' paint the form and all child controls double-buffered together, which reduces flicker
        ' with many controls.
        Dim exStyle As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        exStyle = exStyle Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, exStyle)
    End Sub
End Class

' Handles the organization entry form's clearing, copying of field values into the shared objOrg
' object, and the OK-button save. Each field's LostFocus handler writes its value to objOrg as the
' user leaves it, and SetPropertiesValueOnSave copies every field again just before saving.
' cmdOk1_Click runs validation and duplicate checks, then either inserts a new organization with
' save1 when My.Settings.gCurrentOrgID is empty, or updates the existing one with Update1. The
' DBank and DAuth flags decide whether bank and authorised-person data are set before the save or
' re-set after a first update. Option Compare Text makes string comparisons here case-insensitive,
' including the TAN match against the organization grid.
Option Compare Text
Imports System.Windows.Forms
Imports DataAccessLayer
Imports GenricClass
Partial Public Class frmOrganizationInfo
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Resets every entry field to empty and both combos to their first item, so the next save
    ''' starts from a blank organization.
    ''' </summary>
    Private Sub ClearControls()
        txtOrgName.Text = ""
        cmbOrgType.SelectedIndex = 0
        cmbState.SelectedIndex = 0
        txtFlatNo.Text = ""
        txtPremises.Text = ""
        txtPostOffice.Text = ""
        txtArea.Text = ""
        txtCity.Text = ""
        txtCountryName.Text = ""
        txtPinCode.Text = ""
        txtEmailID.Text = ""
        txtPAN.Text = ""
        txtTAN.Text = ""
        TxtStdCode.Text = ""
        TxtPhNo.Text = ""
        txtAODesig.Text = ""
        txtAssesOfficer.Text = ""
        txtGstinNo.Text = ""
        If gCurrentFinyear >= 2013 Then
            txtAltEmailid.Text = ""
            txtTanReg.Text = ""
            txtAltStdcode.Text = ""
            txtAltPhno.Text = ""
            txtAINCODE.Text = ""
        Else
            txtAltEmailid.Text = ""
            txtTanReg.Text = ""
            txtAltStdcode.Text = ""
            txtAltPhno.Text = ""
            txtAINCODE.Text = ""
        End If
        ' Unchecking these makes the next save store False for OChangedAddLastReturn and
        ' OChangedPerson.
        chkAddressChanged.Checked = False
        chkChangeAddPerson.Checked = False

        '*******************************************
        'change for 26q and token functionality
        dgvAuthorised.DataSource = Nothing
        dgvBankDetails.DataSource = Nothing
        dgvForm16.DataSource = Nothing
        dgvForm16A.DataSource = Nothing
        '*******************************************

    End Sub
    ''' <summary>
    ''' Returns True on failure, not success, and cmdOk1_Click stops the save when it does. Every
    ''' field is copied again so objOrg is current even when a LostFocus handler never ran.
    ''' </summary>
    Private Function SetPropertiesValueOnSave() As Boolean
        Dim ErrorFlag As Boolean = False
        Try
            objOrg.O_AODesignation = txtAODesig.Text
            objOrg.OArea = txtArea.Text
            objOrg.OTdsCircle = txtAsses_Rang.Text
            objOrg.OAssOfficer = txtAssesOfficer.Text
            objOrg.OCity = txtCity.Text
            objOrg.OEmailId = txtEmailID.Text
            objOrg.OFax = txtFax.Text
            objOrg.OFlatNo = txtFlatNo.Text
            objOrg.Oname = txtOrgName.Text
            objOrg.OGstinNo = txtGstinNo.Text
            objOrg.OArchive = 0
            ' An empty PAN is replaced by the placeholder both on screen and in objOrg, as
            ' txtPAN_LostFocus also does.
            If txtPAN.Text = "" Then txtPAN.Text = "PANNOTREQD"
            objOrg.OPan = txtPAN.Text
            objOrg.OPassword = txtPassWord.Text
            objOrg.OPhno = TxtPhNo.Text
            ' Val reads the leading numeric part, so "560001" gives 560001, "12ab" gives 12 and an
            ' empty box gives 0.
            objOrg.OPinCode = CLng(Val(txtPinCode.Text))
            objOrg.OPostOffice = txtPostOffice.Text
            objOrg.OPremises = txtPremises.Text
            objOrg.Ostdcode = TxtStdCode.Text
            objOrg.OTan = txtTAN.Text
            ' Stores the first character of the displayed type text, replacing the index that
            ' cmbOrgType_LostFocus put there. Empty text makes Substring throw, and the Catch
            ' turns that into a failed save.
            objOrg.OType = cmbOrgType.Text.Substring(0, 1)
            objOrg.Ostatus = Val(cmbStatus.SelectedIndex)
            ' The state is saved as an ID looked up from the displayed state name.
            objOrg.OStateID = ClsDLOrganization.GetStateID(cmbState.Text)
            ' Indexes 0 and 2 through 7 take the ministry from CmbMinistry. Index 1, or any index
            ' above 7, stores an empty ministry name.
            If cmbOrgType.SelectedIndex = 0 Or cmbOrgType.SelectedIndex = 2 Or cmbOrgType.SelectedIndex = 3 Or cmbOrgType.SelectedIndex = 4 Or cmbOrgType.SelectedIndex = 5 Or cmbOrgType.SelectedIndex = 6 Or cmbOrgType.SelectedIndex = 7 Then

                objOrg.MinistryName = CmbMinistry.SelectedValue
            Else

                objOrg.MinistryName = ""
            End If
            objOrg.OPAOCode = txtPaoCode.Text
            objOrg.ODDOCode = txtDDOCode.Text
            ' Non-numeric registration text gives 0 through Val.
            objOrg.OPAORegistration = Val(txtPAORegNum.Text)
            objOrg.OMinistryNameOther = txtMinistryNameOthr.Text
            objOrg.ODDORegistration = txtDDORegNum.Text
            If chkAddressChanged.Checked = True Then
                objOrg.OChangedAddLastReturn = True
            Else
                objOrg.OChangedAddLastReturn = False
            End If
            If chkChangeAddPerson.Checked = True Then
                objOrg.OChangedPerson = True
            Else
                objOrg.OChangedPerson = False
            End If
            objOrg.OCITAddress = txtCITAdd.Text
            objOrg.OCITCity = txtCITCity.Text
            objOrg.OCITPinCode = txtCITPinCode.Text
            objOrg.OTanReg = txtTanReg.Text
            objOrg.OAltstdcode = txtAltStdcode.Text
            objOrg.OAltPhno = txtAltPhno.Text
            objOrg.OAltEmailId = txtAltEmailid.Text
            objOrg.OAINCode = txtAINCODE.Text
            ' A blank group stores an empty name. If there is text but SelectedValue is Nothing,
            ' ToString throws and the Catch reports a failed save.
            If cmbGroup.Text.Trim.Length = 0 Then
                objOrg.OGroupName = ""
            Else
                objOrg.OGroupName = cmbGroup.SelectedValue.ToString
            End If
        Catch ex As System.Exception
            ' Any exception while copying values is shown and logged, and True is returned so the
            ' caller aborts.
            ErrorFlag = True
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
        Return ErrorFlag
    End Function

    ''' <summary>
    ''' Keeps objOrg in step with the field as soon as focus leaves it. Exceptions are swallowed so
    ''' a focus change never raises an error.
    ''' </summary>
    Private Sub txtAODesig_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAODesig.LostFocus
        Try
            objOrg.O_AODesignation = txtAODesig.Text
        Catch ex As System.Exception
        End Try
    End Sub

    Private Sub txtArea_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtArea.LostFocus
        Try
            objOrg.OArea = txtArea.Text
        Catch ex As System.Exception
        End Try
    End Sub

    Private Sub txtAsses_Rang_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAsses_Rang.LostFocus
        Try
            objOrg.OTdsCircle = txtAsses_Rang.Text
        Catch ex As System.Exception
        End Try
    End Sub

    Private Sub txtAssesOfficer_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAssesOfficer.LostFocus
        Try
            objOrg.OAssOfficer = txtAssesOfficer.Text
        Catch ex As System.Exception
        End Try
    End Sub

    Private Sub txtCity_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCity.LostFocus
        Try
            objOrg.OCity = txtCity.Text
        Catch ex As System.Exception
        End Try
    End Sub

    Private Sub txtEmailID_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmailID.LostFocus
        Try
            objOrg.OEmailId = txtEmailID.Text
        Catch ex As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' Lets only characters that Char.IsNumber accepts, plus backspace (code 8), reach the box; any
    ''' other key is marked handled and is not inserted.
    ''' </summary>
    Private Sub txtFax_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtFax.KeyPress
        If (Char.IsNumber(e.KeyChar) Or (Asc(e.KeyChar) = 8)) = False Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtFax_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFax.LostFocus
        Try
            objOrg.OFax = txtFax.Text
        Catch ex As System.Exception
        End Try
    End Sub

    Private Sub txtFlatNo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFlatNo.LostFocus
        Try
            objOrg.OFlatNo = txtFlatNo.Text
        Catch ex As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' Leaving the name field also resets OArchive to 0, the same value the save uses.
    ''' </summary>
    Private Sub txtOrgName_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOrgName.LostFocus
        Try
            objOrg.Oname = txtOrgName.Text
            objOrg.OArchive = 0
        Catch ex As System.Exception

        End Try
    End Sub

    ''' <summary>
    ''' An empty PAN gets the placeholder, and the error shown for ErrProv(4) is updated through
    ''' SetControlerror with False.
    ''' </summary>
    Private Sub txtPAN_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPAN.LostFocus
        Try
            If txtPAN.Text = "" Then
                txtPAN.Text = "PANNOTREQD"

                SetControlerror(txtPAN, ErrProv(4), False)
            End If
            objOrg.OPan = txtPAN.Text
        Catch ex As System.Exception
        End Try
    End Sub

    Private Sub txtPassWord_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPassWord.LostFocus
        Try
            objOrg.OPassword = txtPassWord.Text
        Catch ex As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same digit-and-backspace filter as the fax box.
    ''' </summary>
    Private Sub TxtPhNo_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TxtPhNo.KeyPress
        If (Char.IsNumber(e.KeyChar) Or (Asc(e.KeyChar) = 8)) = False Then
            e.Handled = True
        End If
    End Sub

    Private Sub TxtPhNo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtPhNo.LostFocus
        Try
            objOrg.OPhno = TxtPhNo.Text
        Catch ex As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same digit-and-backspace filter as the fax box.
    ''' </summary>
    Private Sub txtPinCode_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtPinCode.KeyPress
        If (Char.IsNumber(e.KeyChar) Or (Asc(e.KeyChar) = 8)) = False Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Val and CLng turn empty or non-numeric text into 0 instead of throwing.
    ''' </summary>
    Private Sub txtPinCode_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPinCode.LostFocus
        Try
            objOrg.OPinCode = CLng(Val(txtPinCode.Text))
        Catch ex As System.Exception
        End Try
    End Sub

    Private Sub txtPostOffice_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPostOffice.LostFocus
        Try
            objOrg.OPostOffice = txtPostOffice.Text
        Catch ex As System.Exception
        End Try
    End Sub

    Private Sub txtPremises_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPremises.LostFocus
        Try
            objOrg.OPremises = txtPremises.Text
        Catch ex As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same digit-and-backspace filter as the fax box.
    ''' </summary>
    Private Sub TxtStdCode_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TxtStdCode.KeyPress
        If (Char.IsNumber(e.KeyChar) Or (Asc(e.KeyChar) = 8)) = False Then
            e.Handled = True
        End If
    End Sub

    Private Sub TxtStdCode_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtStdCode.LostFocus
        Try
            objOrg.Ostdcode = TxtStdCode.Text
        Catch ex As System.Exception
        End Try
    End Sub

    Private Sub txtTAN_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTAN.LostFocus
        Try
            objOrg.OTan = txtTAN.Text
        Catch ex As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' Stores the combo index here, but SetPropertiesValueOnSave later overwrites OType with the
    ''' first letter of the type text.
    ''' </summary>
    Private Sub cmbOrgType_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbOrgType.LostFocus
        Try
            objOrg.OType = cmbOrgType.SelectedIndex
        Catch ex As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' Writes the state name into the first cell of row index 10 of the authorised grid. If the
    ''' grid has fewer than eleven rows, the index error is swallowed.
    ''' </summary>
    Private Sub cmbState_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbState.LostFocus
        Try
            dgvAuthorised.Rows(10).Cells(0).Value = cmbState.Text
        Catch ex As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' True only when the first entries of ResponPerson, NameSignatory and PRDesignation are all
    ''' non-empty. Or evaluates all three conditions without short-circuiting.
    ''' </summary>
    Private Function Is_Authorised_Data_Entered() As Boolean
        Dim Flag As Boolean = False

        If CStr(objOrg.ResponPerson(0)).Length = 0 Or CStr(objOrg.NameSignatory(0)).Length = 0 Or CStr(objOrg.PRDesignation(0)).Length = 0 Then
            Flag = False
        Else
            Flag = True
        End If

        Return Flag
    End Function
    ''' <summary>
    ''' Runs the whole save. Validation, duplicate checks, property copying, then insert or update,
    ''' optional salary rounding, and finally re-selecting the current organization by TAN.
    ''' </summary>
    Private Sub cmdOk1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOk1.Click

        Try
            Dim b = True

            ' Calls one validating routine directly, with each field as sender. Each
            ' CancelEventArgs is new and never read afterwards.
            txtOrgName_Validating(txtOrgName, New System.ComponentModel.CancelEventArgs())
            txtOrgName_Validating(txtFlatNo, New System.ComponentModel.CancelEventArgs())
            txtOrgName_Validating(txtPinCode, New System.ComponentModel.CancelEventArgs())




            txtOrgName_Validating(txtEmailID, New System.ComponentModel.CancelEventArgs())


            txtOrgName_Validating(txtPAN, New System.ComponentModel.CancelEventArgs())
            txtOrgName_Validating(txtTAN, New System.ComponentModel.CancelEventArgs())

            clearError()
            If SetAllErrors() Then Exit Sub

            ' GSTIN is optional, but any non-empty value shorter than 15 characters after trimming
            ' is rejected; "27ABC" (5) fails, a 15-character value passes.
            If txtGstinNo.Text.Trim.Length > 0 And txtGstinNo.Text.Trim.Length < 15 Then ErrorProvider1.SetError(txtGstinNo, "Gstin No is not Valid") : Exit Sub
            ErrorProvider1.SetError(txtGstinNo, "")

            ' checkTan returning True means the TAN is invalid.
            If checkTan(txtTAN.Text) Then ErrorProvider1.SetError(txtTAN, "TAN is not Valid") : Exit Sub
            ErrorProvider1.SetError(txtTAN, "")
            ' The trimmed, upper-cased TAN is kept to find this organization in fTab's grid after
            ' the save.
            TANToUpdateOrg = Trim(UCase(txtTAN.Text))
            ' Each check below returns True to stop the save, so their order decides which problem
            ' is reported first.
            If CheckFilingForMandatory() = True Then Exit Sub
            If checkSeriesDuplicasy() = True Then Exit Sub
            If checkBSRDuplicasy() = True Then Exit Sub
            If ErrorFlag(ErrProv) = True Then Exit Sub
            If CheckMandInBank() = True Then ShowMessage("Some Data is not correct or missing in bank details, Kindly make correction", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk) : Exit Sub
            'check manndatory for Authorised
            If CheckMandInAuth() = True Then ShowMessage("Some Data is not correct or missing in Authorised person, Kindly make correction", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk) : Exit Sub
            ' True here means copying failed and an error was already shown.
            If SetPropertiesValueOnSave() Then Exit Sub
            ' Bank and authorised data are set here only when their D flags are False. These
            ' setters return False on failure.
            If DBank = False Then
                If Set_Bank_Properties() = False Then Exit Sub
            End If
            If DAuth = False Then
                If Set_AuthorizedPerson_Properties() = False Then Exit Sub
            End If
            If Set_Series_Properties() = False Then Exit Sub
            If checkTanAvailability() = True Then Exit Sub
            If SetAllErrors() Then Exit Sub
            ' An empty current organization ID means a new organization, so it is inserted and the
            ' creator fields are stamped.
            If My.Settings.gCurrentOrgID = "" Then
                objOrg.OCreatedBy = My.Settings.gCurrentUserID
                objOrg.OLastUpdatedBy = My.Settings.gCurrentUserID
                objOrg.OCreatedon = Date.Today
                If objOrg.save1() = True Then
                    ' Unless OrgOnParent is set, the new organization becomes current: its name
                    ' goes into the parent form's title and its ID is saved to settings.
                    If OrgOnParent = False Then
                        gCurrentOrgName = txtOrgName.Text
                        If FromReg = True Then
                            fReg.Text = sProdName & "-" & gCurrentOrgName
                        Else
                            fTab.Text = sProdName & "-" & gCurrentOrgName
                        End If
                        My.Settings.gCurrentOrgID = objOrg.OrgID
                        My.Settings.Save()
                    Else
                        If FromReg = True Then
                            fReg.Text = sProdName
                        Else
                            fTab.Text = sProdName
                        End If
                    End If
                    ' Yes clears the form and the current ID so the next save inserts again. No
                    ' makes the new organization current through NeworgID.
                    If ShowMessage("Record has been successfully saved." & vbNewLine & "Do you wish to create another Organization", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                        ClearControls()
                        clear(Me)
                        clear(Me.GroupBox1)


                        clear(Me.GroupBox2)


                        '*******************************************
                        'for token functionality and 26q
                        If dgvAuthorised.RowCount > 0 Then
                            dgvAuthorised.Rows.Clear()
                        End If
                        If dgvBankDetails.RowCount > 0 Then
                            dgvBankDetails.Rows.Clear()
                        End If
                        If dgvForm16.RowCount > 0 Then
                            dgvForm16.Rows.Clear()
                        End If

                        If dgvForm16A.RowCount > 0 Then
                            dgvForm16A.Rows.Clear()
                        End If
                        '*******************************************
                        objOrg.DisposeDsOrg()
                        txtPaoCode.Text = ""
                        txtDDOCode.Text = ""
                        txtMinistryNameOthr.Text = ""
                        txtPAORegNum.Text = ""
                        txtDDORegNum.Text = ""


                        CmbMinistry.SelectedIndex = 0
                        My.Settings.gCurrentOrgID = ""
                        My.Settings.Save()
                    Else
                        My.Settings.gCurrentOrgID = ClsDLOrganization.NeworgID

                        My.Settings.Save()
                    End If
                    ' objOrg is rebuilt from the current ID, which is empty after choosing Yes.
                    objOrg = New ClsDLOrganization(My.Settings.gCurrentOrgID, False)
                End If
            Else

                objOrg.OLastUpdatedBy = My.Settings.gCurrentUserID
                ' When either D flag is set, Update1 runs once with the flags. Then the flags are
                ' reset and the setters rerun, so the second Update1 below runs with both flags
                ' False.
                If DBank = True Or DAuth = True Then
                    If objOrg.Update1(My.Settings.gCurrentOrgID, DBank, DAuth, False) Then
                        '*******************************************
                        'change for token functionality and 26q
                        If DBank = True Then
                            DBank = False
                            Set_Bank_Properties()
                        End If
                        If DAuth = True Then
                            DAuth = False
                            Set_AuthorizedPerson_Properties()
                        End If

                        '*******************************************
                    End If
                End If
                If objOrg.Update1(My.Settings.gCurrentOrgID, DBank, DAuth, False) = True Then
                    My.Settings.GroupName = cmbGroup.Text
                    My.Settings.Save()
                    If FromReg Then fReg.UpdateFDInterestMenu()
                    ' Removes duplicate bank rows for this organization, keeping one per BSRCode
                    ' (ROW_NUMBER 1) and deleting rows numbered above 1. Single quotes in the ID
                    ' are doubled.
                    ClsDLDataManager.executequery(";WITH CTE AS (SELECT *, ROW_NUMBER() OVER (PARTITION BY OrgId, BSRCode ORDER BY BSRCode DESC) AS RN FROM OrgBankDetails WHERE Orgid='" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "') DELETE FROM CTE WHERE RN > 1;", True)

                    ShowMessage("Record has been successfully Updated.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk)
                    objOrg = New ClsDLOrganization(My.Settings.gCurrentOrgID, False)
                    ' A DBNull round-off setting reads as False; otherwise it is converted with
                    ' CBool.
                    roundoffanxflag = IsDBNull(objOrg.ORoundOffAnx) = False AndAlso CBool(objOrg.ORoundOffAnx)
                    roundoffsalflag = IsDBNull(objOrg.ORoundOffSal) = False AndAlso CBool(objOrg.ORoundOffSal)
                End If
            End If
            ' Runs after either path whenever the box is checked, whether or not save1 or Update1
            ' returned True.
            If chkroundoffsal.Checked = True Then UpdateSalaryRoundOff()
            ' Scans every organization row. Each TAN match sets the current ID and title, so with
            ' duplicate TANs the last matching row wins.
            If FromReg = False Then
                For i As Integer = 0 To fTab.DgvOrg.RowCount - 1
                    If TANToUpdateOrg = Trim(fTab.DgvOrg.Rows(i).Cells("TAN Number").Value.ToString()) Then
                        My.Settings.gCurrentOrgID = fTab.DgvOrg.Rows(i).Cells("Org ID").Value.ToString()
                        fTab.Text = sProdName & "-" & fTab.DgvOrg.Rows(i).Cells(0).Value.ToString()
                        My.Settings.Save()
                    End If
                Next
            End If

        Catch ex As System.Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Returns True only when both updates succeed. The second update runs only if the first one
    ''' did.
    ''' </summary>
    Private Function UpdateSalaryRoundOff() As Boolean
        Dim success As Boolean = False
        ' Rounds each listed salary column of this organization to two decimals.
        If ClsDLDataManager.executequery("update EmployeesalaryDetails set fld1a = round(fld1a,2), fld1b = round(fld1b,2), fld1c = round(fld1c,2), fld2 = round(fld2,2), fld4b = round(fld4b,2), fld4c = round(fld4c,2), fld6 = round(fld6,2), fld7 = round(fld7,2), fld8 = round(fld8,2), fld10 = round(fld10,2), fld11 = round(fld11,2), fld12 = round(fld12,2), surcharge = round(surcharge,2), Ecess = round(Ecess,2), fld13III = round(fld13III,2), fld15 = round(fld15,2), fld16 = round(fld16,2), fld17 = round(fld17,2), SHEC = round(SHEC,2), FLD16EDIT = round(FLD16EDIT,2) where orgid='" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "'", True) Then
            ' CAST to decimal with no scale rounds to a whole number, and the remainder mod 10
            ' then decides: above 5 rounds up, otherwise down. So 1237 becomes 1240, and 1234.56
            ' becomes 1235, then 1230.
            If ClsDLDataManager.executequery("update EmployeesalaryDetails set fld11 = (CASE WHEN CAST(fld11 as decimal) % 10 > 5 THEN CAST(fld11 as decimal) - (CAST(fld11 as decimal) % 10) + 10 WHEN CAST(fld11 as decimal) % 10 <= 5 THEN CAST(fld11 as decimal) - (CAST(fld11 as decimal) % 10) WHEN CAST(fld11 as decimal) % 10 <= 0 THEN CAST(fld11 as decimal) END) where orgid='" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "'", True) Then success = True
        End If
        Return success
    End Function
End Class

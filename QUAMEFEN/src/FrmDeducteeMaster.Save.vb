' Saves the deductee being edited. The save handler first runs SetAllErrors, which fills the error
' grid and returns True on any failure. Only when every check passes does __Set_Properties_Values
' copy the controls into the shared objDeductee, which is then written through save1 for a new
' record or Update1 for an existing one. The duplicate Sr. No. check runs inside that validation
' and stores the accepted code on objDeductee. The PAN lost-focus handler decides whether the
' address, contact and TIN fields for a deductee without a PAN are shown.
Option Compare Text

Imports DataAccessLayer
Imports System.Text.RegularExpressions

''' <summary>
''' Save path of the deductee master: the members the other parts call (duplicate code check, PAN
''' lost-focus, property copy) and the BtnSave handler, on the pattern of FrmDeducteeMasterRevised
''' with this form's objDeductee (DeducteeMaster, not the revised tables).
''' </summary>
Partial Public Class FrmDeducteeMaster
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub BtnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSave.Click
        Try
            Clslogger.LogInfo(" Entering BtnSave_Click for saving Deductee Record")
            clearError()
            ' SetAllErrors returns True on failure. The sizes below match the failed branch of
            ' BtnValidation_Click, so the error and warning grids in Panel2 become visible and
            ' nothing is saved.
            If SetAllErrors() Then
                If RdbEmployee.Checked Or RdbRecipientandemp.Checked Then
                    Me.Height = 669
                    SplitContainer1.SplitterDistance = 495
                ElseIf RdbRecipient.Checked Then
                    Me.Height = 550
                    SplitContainer1.SplitterDistance = 336
                End If
                SplitContainer1.Panel2Collapsed = False
                SplitContainer1.Panel2.Show()
                Exit Sub
            End If
            ' Validation passed, so the grids are hidden before the record is built.
            SplitContainer1.Panel2Collapsed = True
            ' 0 recipient and employee, 1 recipient only, 2 employee only (GetRecords reads them back).
            If RdbRecipientandemp.Checked Then
                objDeductee.D_DeducteeType = 0
            ElseIf RdbRecipient.Checked Then
                objDeductee.D_DeducteeType = 1
                CheckValidationFor_Desig = True
            ElseIf RdbEmployee.Checked Then
                objDeductee.D_DeducteeType = 2
            End If
            If modCommon.ErrorFlag(ErrProv) OrElse errorstate Then Exit Sub
            ' A state index of -1 would make the lookup in __Set_Properties_Values ask for order
            ' 0. Forcing index 0 makes it ask for order 1.
            If CmbState.SelectedIndex < 0 Then CmbState.SelectedIndex = 0
            ' This must run before the next line: for employees the copy leaves D_RecptType alone,
            ' and the next line then sets it to 0.
            __Set_Properties_Values()
            If RdbEmployee.Checked Then objDeductee.D_RecptType = 0
            Dim saved As Boolean
            ' An empty G_DeducteeID means a new deductee, inserted with save1. Any other value is
            ' the ID of the record being edited, written with Update1.
            If My.Settings.G_DeducteeID = "" Then
                saved = objDeductee.save1(My.Settings.G_DeducteeID, True, False, "", gCurrentFinyear)
            Else
                saved = objDeductee.Update1(My.Settings.G_DeducteeID)
            End If
            ' A failed save or update keeps the form open with its contents.
            If Not saved Then Exit Sub
            ' The "save another" prompt is offered only when G_DeducteeID is still empty after the
            ' save. An update goes to the Else branch.
            If My.Settings.G_DeducteeID = "" AndAlso ShowMessage("Record has been successfully saved" & vbNewLine & "Do you wish to save another record", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = DialogResult.Yes Then
                clear(Me.SplitContainer1.Panel1)
                txtFatherName.Text = ""
                txtDesigOfEmp.Text = ""
                ' A fresh ClsDLDeductee replaces the saved one, so the next record does not reuse
                ' its properties. The suggested Sr. No. is the organisation's highest code plus
                ' one, so 41 gives 42.
                objDeductee = New ClsDLDeductee(My.Settings.G_DeducteeID, My.Settings.gCurrentOrgID, False)
                txtDetucteeCode.Text = Convert.ToString(objDeductee.MaxRecptCode(My.Settings.gCurrentOrgID) + 1)
            Else
                If My.Settings.G_DeducteeID <> "" Then ShowMessage("Record has been successfully updated", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                ' The record is written (save1 empties its table): the dates that closing validates are not copied back.
                FirstTimeLoad = True
                Me.Close()
            End If
            Clslogger.LogInfo(" Leaving BtnSave_Click for saving Deductee Record")
        Catch ex As Exception
            ' Any exception during validation or saving is reported and logged, and the form stays
            ' open.
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    ''' <summary>True when the Sr. No. of a new deductee is malformed, or the typed Sr. No. is already used by another deductee.</summary>
    Private Function __check_Dupli_DeducteeCode() As Boolean
        ' An empty Sr. No. is not reported here.
        If txtDetucteeCode.Text = "" Then Return False
        ' Val reads only leading digits, so "12a" gives 12 and "abc" gives 0. A value of 0 is
        ' rejected only for a new deductee.
        Dim dedcode As Long = Val(txtDetucteeCode.Text)
        If dedcode = 0 AndAlso My.Settings.G_DeducteeID = "" Then
            ErrorProvider1.SetError(txtDetucteeCode, "Sr. number of Deductee is not in correct format")
            setError("Sr. number of Deductee is not in correct format", "txtDetucteeCode", "")
            Return True
        End If
        ErrorProvider1.SetError(txtDetucteeCode, "")
        ' Looks up what already uses this code in the current organisation. An empty result means
        ' the code is free.
        Dim sUsedBy As String = GetScalarValue(ReturnQueryStr("Deducteecode", dedcode, My.Settings.gCurrentOrgID.ToString, "", "", "", False, ""))
        ' When editing, the code is also accepted if its user matches the value looked up for the
        ' current deductee ID, so keeping its own code is not a duplicate. Only an accepted code
        ' is stored on objDeductee.
        If sUsedBy = "" OrElse (My.Settings.G_DeducteeID <> "" AndAlso sUsedBy = GetScalarValue(ReturnQueryStr("Deducteecode", My.Settings.G_DeducteeID, "", "", "", "", False, ""))) Then
            objDeductee.D_DeducteeCode = dedcode
            Return False
        End If
        ErrorProvider1.SetError(txtDetucteeCode, "This Sr. No. has already been taken, Please give another Sr. No.")
        setError("This Sr. No. has already been taken, Please give another Sr. No.", "txtDetucteeCode", "")
        Return True
    End Function

    ''' <summary>Shows the address/contact/TIN fields for a deductee without a usable PAN.</summary>
    Private Sub TextBoxPANNo_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxPANNo.LostFocus
        Dim sPan As String = TextBoxPANNo.Text.Trim
        ' Option Compare Text makes these matches case-insensitive, so "pannotavbl" also counts as
        ' having no PAN.
        Dim bNoPan As Boolean = (sPan = "" Or sPan = "PANNOTAVBL" Or sPan = "PANINVALID" Or sPan = "PANAPPLIED")
        Panhelp.Text = IIf(bNoPan, "F", "V")
        Dim bShow As Boolean = False
        ' The extra fields appear only when there is no usable PAN and the recipient type is one
        ' of those listed. For such a type, an empty PAN is replaced by PANNOTAVBL. Every other
        ' case hides the fields.
        If bNoPan AndAlso CmbRecipientType.SelectedValue IsNot Nothing Then
            RecptType1 = CmbRecipientType.SelectedValue.ToString
            Select Case RecptType1
                Case "UTI", "Life Insurance Corporation", "Banking/Financial Institution", "Non-Domestic Company", "Offshore Fund", "Foreign Institution", "Individual", "Non-Resident HUF", "Firm", "Non-Resident", "Co-operative Society", "Local Authority"
                    bShow = True
                    TextBoxPANNo.Text = "PANNOTAVBL"
            End Select
        End If
        lblDedAddress.Visible = bShow : lblDedContactNo.Visible = bShow : lblDedTIN.Visible = bShow
        txtDedContactNo.Visible = bShow : txtISDCode.Visible = bShow : txtDedAddress.Visible = bShow : txtDedTIN.Visible = bShow
        chkSameAddress.Visible = bShow
    End Sub

    Private Sub __Set_Properties_Values()
        ' Index 0 stores 0. Any other index, including -1 with nothing chosen, stores 1.
        objDeductee.D_Gender = IIf(cmbGenderOfDeductee.SelectedIndex = 0, 0, 1)
        ' The combo index is stored, not its text. Employees get D_RecptType in BtnSave_Click
        ' instead.
        If Not RdbEmployee.Checked Then objDeductee.D_RecptType = Val(CmbRecipientType.SelectedIndex)
        objDeductee.D_DateofBirth = DTP_DOB.Value
        objDeductee.D_DateofJoining = DTP_WithCurrentEmplr.Value
        objDeductee.D_DeducteeCode = Val(Me.txtDetucteeCode.Text.Trim())
        ' Runs of whitespace collapse to one space, so "  AB   CD " becomes "AB CD".
        objDeductee.D_Name = Regex.Replace(Me.txtName.Text.Trim(), "\s+", " ")
        objDeductee.D_PAN = UCase(Me.TextBoxPANNo.Text.Trim())
        ' Val skips spaces, so a PIN typed as "400 001" is stored as 400001.
        objDeductee.D_PinCode = Val(Me.TextBoxPIN.Text.Trim())
        objDeductee.D_Area = Me.txt_Area_Locality.Text.Trim()
        objDeductee.D_Building = Me.txt_Prem_Building.Text.Trim()
        objDeductee.D_Road = Me.txt_Road_Street_Lane.Text.Trim()
        objDeductee.D_Town = Me.txt_Town_City_Dist.Text.Trim()
        objDeductee.D_Designation = Me.txtDesigOfEmp.Text.Trim()
        objDeductee.D_EmailId = Me.txtEmailOfDeductee.Text.Trim()
        objDeductee.D_FatherName = Me.txtFatherName.Text.Trim()
        objDeductee.D_FlatNo = Me.txtFlat_Door_Block.Text.Trim()
        objDeductee.D_RetirementDate = Me.DTP_Retirement.Value
        objDeductee.D_EmpRefNumPPO = Me.txtEmpRefPPO.Text.Trim()
        objDeductee.D_DedAddress = Me.txtDedAddress.Text.Trim()
        objDeductee.D_DedContact = Val(Me.txtDedContactNo.Text.Trim())
        objDeductee.D_DedISDCode = Me.txtISDCode.Text.Trim()
        objDeductee.D_DedTIN = Me.txtDedTIN.Text.Trim()
        ' The state is stored as the value the getStateOrder query returns for the combo position
        ' plus one, so the first item asks for 1.
        objDeductee.D_State = ClsDLDataManager.GetScalarValue(ClsDLDataManager.ReturnQueryStr("getStateOrder", CStr(CmbState.SelectedIndex + 1), "", "", "", "", True, ""))
    End Sub
End Class

' Saves a deductee from the revised deductee form and loads one back into its controls.
' BtnSave_Click reads the radio buttons and combos into the shared objDeducteeRevised object and
' runs several validation passes, widening the form to show the error panel when they fail. It
' then calls save1 and clears the form for the next entry, which gets the next free serial code.
' An empty My.Settings.G_DeducteeID marks a new record, and the save, LostFocus and duplicate-code
' paths all branch on it. The remaining handlers filter keystrokes, move focus on Enter, check
' serial-code uniqueness, show or hide the PAN-dependent address fields, and copy
' objDeducteeRevised back into the controls. Option Compare Text makes every string comparison in
' this file, including the Select Case labels, case-insensitive, so "pannotavbl" equals
' "PANNOTAVBL".
Option Compare Text

Imports DataAccessLayer
Imports GenerateSelectionQuary
Imports GenricClass
Imports Telerik.WinControls.UI
Imports System.ComponentModel
Imports CrystalDecisions.Shared
Imports System.Convert
Imports ValrelixsDigitalSignature
Imports System.Management

Imports Newtonsoft.Json
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.Web.Script.Serialization

Partial Public Class FrmDeducteeMasterRevised
    Inherits RadForm

    Private Sub BtnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Clslogger.LogInfo(" Entering BtnSave_Click for saving Deductee Record")

            ' The state code is set before validation, so it is stored on the object even when the
            ' save stops on an error below: 1 for resident, 2 for non-resident, 0 when neither
            ' radio button is checked.
            If RdbResident.Checked Then
                objDeducteeRevised.D_RecState = 1
            ElseIf RdbNonResident.Checked Then
                objDeducteeRevised.D_RecState = 2
            Else
                objDeducteeRevised.D_RecState = 0
            End If

            clearError()

            ' SetAllErrors returns True when it finds errors. On success the error panel collapses
            ' and the form shrinks to 545 (employee or both) or 450 (recipient only). On failure
            ' the form grows to 669 or 550 with a matching splitter distance so Panel2 can list
            ' the errors, and the save stops.
            If SetAllErrors() = False Then
                If RdbEmployee.Checked = True Or RdbRecipientandemp.Checked = True Then
                    Me.Height = 545
                ElseIf RdbRecipient.Checked Then
                    Me.Height = 450
                End If
                Me.SplitContainer1.Panel2Collapsed = True
            Else
                If RdbEmployee.Checked = True Or RdbRecipientandemp.Checked = True Then
                    Me.Height = 669
                    SplitContainer1.SplitterDistance = 495
                ElseIf RdbRecipient.Checked Then
                    Me.Height = 550
                    SplitContainer1.SplitterDistance = 336
                End If

                Me.SplitContainer1.Panel2Collapsed = False
                Me.SplitContainer1.Panel2.Show()

                Exit Sub
            End If

            ' Deductee type codes are 0 for recipient-and-employee, 1 for recipient only and 2 for
            ' employee. GetRecords maps the same codes back to the radio buttons. Only
            ' recipient-only deductees set CheckValidationFor_Desig to True.
            If RdbRecipientandemp.Checked Then
                objDeducteeRevised.D_DeducteeType = 0
                CheckValidationFor_Desig = False
            ElseIf RdbRecipient.Checked Then
                objDeducteeRevised.D_DeducteeType = 1
                CheckValidationFor_Desig = True
            ElseIf RdbEmployee.Checked Then
                objDeducteeRevised.D_DeducteeType = 2
                CheckValidationFor_Desig = False
            End If

            ' Sending Tab moves focus off the current control, so its LostFocus and Validating
            ' handlers run before the error-provider and errorstateRevised checks that follow.
            My.Computer.Keyboard.SendKeys("{Tab}", True)

            If modCommon.ErrorFlag(Me.ErrProvRevised) Then
                Exit Sub
            End If

            If errorstateRevised = True Then
                Exit Sub
            End If

            ' An unselected state combo is forced to its first entry, so the property copy never
            ' reads index -1.
            If CmbState.SelectedIndex < 0 Then
                CmbState.SelectedIndex = 0
            End If

            __Set_Properties_Values()

            ' Employees always store recipient type 0. Other deductees store the combo index; for
            ' example, the third entry stores 2.
            If RdbEmployee.Checked Then
                objDeducteeRevised.D_RecptType = 0
            Else
                objDeducteeRevised.D_RecptType = Val(CmbRecipientType.SelectedIndex)
            End If

            ' From financial year 2017 on, resident status is required: index 0 maps to "Y" and
            ' index 1 to "N". Only residents need a permanent-establishment answer, and
            ' non-residents store an empty string.
            If gCurrentFinyear >= 2017 Then
                If cmbresStatus.SelectedIndex = 0 Then
                    objDeducteeRevised.D_IsDeducteeResident = "Y"
                ElseIf cmbresStatus.SelectedIndex = 1 Then
                    objDeducteeRevised.D_IsDeducteeResident = "N"
                Else
                    ShowMessage("Deductee resident status is mandatory", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                    cmbPermanentestablishment.Focusable = True
                    Exit Sub
                End If

                If cmbresStatus.SelectedIndex = 0 Then
                    If cmbPermanentestablishment.SelectedIndex = 0 Then
                        objDeducteeRevised.D_PermanentEstablishment = "Y"
                    ElseIf cmbPermanentestablishment.SelectedIndex = 1 Then
                        objDeducteeRevised.D_PermanentEstablishment = "N"
                    Else
                        ShowMessage("Permanent establishment is mandatory", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        cmbPermanentestablishment.Focusable = True
                        Exit Sub
                    End If
                Else
                    objDeducteeRevised.D_PermanentEstablishment = ""
                End If
            End If

            ' Only new records, marked by an empty deductee ID, are saved here. The third save1
            ' argument is passed as True and the revised quarter comes from GlobalRevisedFunction.
            If My.Settings.G_DeducteeID = "" Then
                If objDeducteeRevised.save1(My.Settings.G_DeducteeID, True, True, GlobalRevisedFunction.RevisedQtr, 0) Then
                    Dim doit As Boolean = False

                    ' Both answers clear the two panels and the father-name and designation boxes.
                    ' Only "Yes" also rebuilds the temp deductee table and proposes the next
                    ' serial code.
                    If ShowMessage("Record has been successfully saved" & vbNewLine & "Do you wish to save another record", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then
                        doit = True
                        clear(Me.SplitContainer1.Panel1)
                        clear(Me.SplitContainer1.Panel2)
                        txtFatherName.Text = ""
                        txtDesigOfEmp.Text = ""

                        AddTempTableDeductee()

                        If CLng(Convert.ToString(objDeducteeRevised.MaxRecptCode(My.Settings.gCurrentOrgID) + 1)) > 2147483647 Then
                            ShowMessage("Deductee code has exceed its limit, It cannot be more than " & 2147483647, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        End If
                        txtDetucteeCode.Text = Convert.ToString(objDeducteeRevised.MaxRecptCode(My.Settings.gCurrentOrgID) + 1)
                    Else
                        doit = True
                        clear(Me.SplitContainer1.Panel1)
                        clear(Me.SplitContainer1.Panel2)
                        txtFatherName.Text = ""
                        txtDesigOfEmp.Text = ""
                    End If

                    ' A fresh ClsDLDeductee is built from the (empty) deductee ID and the current
                    ' organisation, so the next save does not reuse the values just stored.
                    objDeducteeRevised = New ClsDLDeductee(My.Settings.G_DeducteeID, My.Settings.gCurrentOrgID, True)

                    If doit = True Then
                        DTP_DOB.Value = DateTime.Today
                        DTP_WithCurrentEmplr.Value = DateTime.Today

                        ' Each of the three radio buttons is unchecked before RadioButton1 is
                        ' checked again, so RadioButton1 goes through a real unchecked-to-checked
                        ' change even if it was already selected.
                        If RadioButton1.Checked Then
                            RadioButton1.Checked = False
                        End If

                        If RadioButton2.Checked Then
                            RadioButton2.Checked = False
                        End If

                        If RadioButton3.Checked Then
                            RadioButton3.Checked = False
                        End If

                        RadioButton1.Checked = True
                    End If
                End If
            Else

            End If

            Clslogger.LogInfo(" Leaving BtnSave_Click for saving Deductee Record")
        Catch ex As Exception
            ' Any exception is reported through getErrorMsg and logged, and the leaving log line
            ' is skipped.
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Only characters that Char.IsNumber accepts, plus backspace (code 8), reach the code box;
    ''' everything else is swallowed by setting Handled.
    ''' </summary>
    Private Sub txtDetucteeCode_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If Char.IsNumber(e.KeyChar) Or Asc(e.KeyChar) = 8 Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' For an existing record, the typed code is copied straight into the object. For a new record
    ''' nothing is copied here; __check_Dupli_DeducteeCode stores it once it proves unique.
    ''' </summary>
    Private Sub txtDetucteeCode_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If My.Settings.G_DeducteeID = "" Then
            If txtDetucteeCode.Text = "" Then
                Exit Sub
            End If
        Else
            objDeducteeRevised.D_DeducteeCode = Val(txtDetucteeCode.Text)
        End If
    End Sub

    ''' <summary>
    ''' Returns True when the serial code is invalid or already taken, after setting the error on
    ''' both ErrorProvider1 and setError. It returns False when the code is usable or the box is
    ''' empty.
    ''' </summary>
    Private Function __check_Dupli_DeducteeCode() As Boolean
        __check_Dupli_DeducteeCode = False

        If My.Settings.G_DeducteeID = "" Then
            If txtDetucteeCode.Text = "" Then
                Exit Function
            End If

            ' Val reads the leading digits, the result passes through a string and is then
            ' converted to Integer; for example, "0012" becomes 12. Text with no leading digits
            ' gives 0 and is reported as a format error.
            Dim dedcode As Integer = Val(txtDetucteeCode.Text).ToString()

            If dedcode = 0 Then
                ErrorProvider1.SetError(txtDetucteeCode, "Sr. number of Deductee is not in correct format")
                setError("Sr. number of Deductee is not in correct format", "txtDetucteeCode", "")
                __check_Dupli_DeducteeCode = True
                Exit Function
            Else
                ErrorProvider1.SetError(txtDetucteeCode, "")
            End If

            Dim sNewCode As String = ""

            If FromTransRevised = False Then
                sNewCode = GetScalarValue(ReturnQueryStr("Deducteecode", dedcode, My.Settings.gCurrentOrgID.ToString, "", "", "", True, ""))
            ElseIf FromTransRevised = True Then
                sNewCode = GetScalarValue(ReturnQueryStr("Deducteecode", dedcode, My.Settings.gCurrentOrgID.ToString, "", "", "", True, ""))
            End If

            ' An empty scalar result means no deductee in this organisation has the code, so it is
            ' accepted and stored on the object.
            If sNewCode = "" Then
                ErrorProvider1.SetError(txtDetucteeCode, "")
                objDeducteeRevised.D_DeducteeCode = Val(txtDetucteeCode.Text)
                Exit Function
            Else
                ErrorProvider1.SetError(txtDetucteeCode, "This Sr. No. has already been taken, Please give another Sr. No.")
                setError("This Sr. No. has already been taken, Please give another Sr. No.", "txtDetucteeCode", "")
                txtDetucteeCode.Focus()
                __check_Dupli_DeducteeCode = True
                Exit Function
            End If
        End If

        ' For an existing record, a match on the typed code is only a conflict when it differs
        ' from the code already stored under the current deductee ID. Re-saving a record with its
        ' own code therefore passes.
        Dim StrOldCode As String

        StrOldCode = GetScalarValue(ReturnQueryStr("Deducteecode", Val(txtDetucteeCode.Text), My.Settings.gCurrentOrgID.ToString, "", "", "", True, ""))

        If StrOldCode = "" Then

        Else
            Dim sDeducteeCode As String = GetScalarValue(ReturnQueryStr("Deducteecode", My.Settings.G_DeducteeID, "", "", "", "", True, ""))

            If StrOldCode = sDeducteeCode Then
                Exit Function
            Else
                ErrorProvider1.SetError(txtDetucteeCode, "This Sr. No. has already been taken, Please give another Sr. No.")
                setError("This Sr. No. has already been taken, Please give another Sr. No.", "txtDetucteeCode", "")
                __check_Dupli_DeducteeCode = True

                Exit Function
            End If

        End If

    End Function

    ''' <summary>
    ''' An empty PAN is normalised to "PANNOTAVBL", with Panhelp set to "F"; any other value sets it
    ''' to "V".
    ''' </summary>
    Private Sub TextBoxPANNo_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If TextBoxPANNo.Text = "" Or TextBoxPANNo.Text = "PANNOTAVBL" Then
            Panhelp.Text = "F"
            TextBoxPANNo.Text = "PANNOTAVBL"
        Else
            Panhelp.Text = "V"
        End If
        ' For a missing, invalid or applied-for PAN, the address, contact and TIN fields appear
        ' only for the recipient types listed. The PAN then becomes "PANNOTAVBL", which also
        ' replaces "PANINVALID" and "PANAPPLIED" for those types. A real PAN always hides the
        ' fields.
        If TextBoxPANNo.Text.Trim.Length = 0 Or TextBoxPANNo.Text.Trim = "PANNOTAVBL".Trim Or TextBoxPANNo.Text.Trim = "PANINVALID" Or TextBoxPANNo.Text.Trim = "PANAPPLIED" Then
            RecptType1 = CmbRecipientType.SelectedValue.ToString
            Select Case RecptType1
                Case "UTI", "Life Insurance Corporation", "Banking/Financial Institution", "Non-Domestic Company", "Offshore Fund", "Foreign Institution", "Individual", "Non-Resident HUF", "Firm", "Non-Resident", "Co-operative Society", "Local Authority"
                    lblDedAddress.Visible = True
                    lblDedContactNo.Visible = True
                    lblDedTIN.Visible = True

                    txtDedContactNo.Visible = True
                    txtDedAddress.Visible = True
                    txtDedTIN.Visible = True
                    chkSameAddress.Visible = True

                    TextBoxPANNo.Text = "PANNOTAVBL"

                Case Else
                    lblDedAddress.Visible = False
                    lblDedContactNo.Visible = False
                    lblDedTIN.Visible = False

                    txtDedContactNo.Visible = False
                    txtDedAddress.Visible = False
                    txtDedTIN.Visible = False
                    chkSameAddress.Visible = False

            End Select

        Else
            lblDedAddress.Visible = False
            lblDedContactNo.Visible = False
            lblDedTIN.Visible = False

            txtDedContactNo.Visible = False
            txtDedAddress.Visible = False
            txtDedTIN.Visible = False
            chkSameAddress.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Pressing Enter (code 13) in the joining-date picker jumps focus to the Save button.
    ''' </summary>
    Private Sub DTP_WithCurrentEmplr_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If Asc(e.KeyChar) = 13 Then
            BtnSave.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The query result only decides whether a record exists. Every control is filled from
    ''' objDeducteeRevised, which must already hold the record loaded for My.Settings.G_DeducteeID.
    ''' The logged query string is built with fewer arguments than the executed one.
    ''' </summary>
    Private Sub GetRecords()
        Dim dtRefreshData As New DataTable
        Dim sQtr As String = ""
        Try

            Clslogger.LogInfo("Entering getRecords")

            sQtr = ReturnQueryStr("SelectAllDataDeductee", My.Settings.G_DeducteeID, "", "", "", "", False, "")

            dtRefreshData = RefreshData(ReturnQueryStr("SelectAllDataDeductee", My.Settings.G_DeducteeID, My.Settings.gCurrentOrgID, gCurrentFinyear, gCurrentFormCode, "", True, ""))

            Clslogger.LogInfo("Query is  :- " & ControlChars.NewLine & sQtr)

            If dtRefreshData.Rows.Count > 0 Then
                txtDetucteeCode.Text = objDeducteeRevised.D_DeducteeCode
                txtName.Text = objDeducteeRevised.D_Name
                txtFlat_Door_Block.Text = objDeducteeRevised.D_FlatNo

                txt_Prem_Building.Text = objDeducteeRevised.D_Building

                txt_Road_Street_Lane.Text = objDeducteeRevised.D_Road
                txt_Area_Locality.Text = objDeducteeRevised.D_Area
                txt_Town_City_Dist.Text = objDeducteeRevised.D_Town
                ' The PIN passes through Integer before reaching the text box, so it appears as a
                ' plain number.
                TextBoxPIN.Text = CType(objDeducteeRevised.D_PinCode, Integer)

                txtDedAddress.Text = objDeducteeRevised.D_DedAddress
                SameAddress = objDeducteeRevised.D_DedAddress
                txtDedContactNo.Text = objDeducteeRevised.D_DedContact
                txtDedTIN.Text = objDeducteeRevised.D_DedTIN

                ' If the stored state code cannot be turned into a name, the combo falls back to
                ' its first entry instead of aborting the load.
                Try
                    CmbState.Text = GetStateName(objDeducteeRevised.D_State)
                Catch ex As Exception
                    CmbState.SelectedIndex = 0
                End Try

                TextBoxPANNo.Text = objDeducteeRevised.D_PAN

                IsSelectedRectType = True

                CmbRecipientType.SelectedIndex = objDeducteeRevised.D_RecptType



                txtEmailOfDeductee.Text = objDeducteeRevised.D_EmailId

                txtFatherName.Text = objDeducteeRevised.D_FatherName

                cmbGenderOfDeductee.SelectedIndex = objDeducteeRevised.D_Gender

                txtDesigOfEmp.Text = objDeducteeRevised.D_Designation

                ' Resident flag "Y" selects status index 0, the same index BtnSave_Click maps back
                ' to "Y". "N" or an empty flag selects index 1 and clears the
                ' permanent-establishment choice.
                If objDeducteeRevised.D_IsDeducteeResident = "Y" Then
                    cmbresStatus.SelectedIndex = 0
                    If objDeducteeRevised.D_PermanentEstablishment = "Y" Then
                        cmbPermanentestablishment.SelectedIndex = 0
                    ElseIf objDeducteeRevised.D_PermanentEstablishment = "N" Then
                        cmbPermanentestablishment.SelectedIndex = 1

                    End If
                    RdbResident.Checked = False
                    RdbNonResident.Checked = True
                ElseIf objDeducteeRevised.D_IsDeducteeResident = "N" Or objDeducteeRevised.D_IsDeducteeResident = "" Then
                    cmbresStatus.SelectedIndex = 1
                    cmbPermanentestablishment.SelectedIndex = -1
                    RdbResident.Checked = True
                    RdbNonResident.Checked = False
                End If

                Dim Dtype As String = objDeducteeRevised.D_DeducteeType

                Select Case Dtype
                    Case Is = "1"
                        RdbRecipient.Checked = True
                    Case Is = "2"
                        RdbEmployee.Checked = True
                    Case Is = "0"

                        RdbRecipientandemp.Checked = True
                End Select

                ' Recipient-only deductees skip the date pickers. For the other types, a DBNull
                ' date keeps the picker's current value. IIf evaluates both branches before
                ' choosing one.
                If Dtype = "1" Then

                Else
                    DTP_DOB.Value = IIf(IsDBNull(objDeducteeRevised.D_DateofBirth), DTP_DOB.Value, objDeducteeRevised.D_DateofBirth)
                    DTP_WithCurrentEmplr.Value = IIf(IsDBNull(objDeducteeRevised.D_DateofJoining), DTP_WithCurrentEmplr.Value, objDeducteeRevised.D_DateofJoining)
                    DTP_Retirement.Value = IIf(IsDBNull(objDeducteeRevised.D_RetirementDate), DTP_Retirement.Value, objDeducteeRevised.D_RetirementDate)
                    sCheckStatusEmpRevised(DTP_DOB.Value)
                End If


            End If

            ' This block runs even when no row was found. It runs after the resident-flag mapping
            ' above, so a RecState of "0", "1" or "2" decides the final state of the resident
            ' radio buttons.
            If objDeducteeRevised.D_RecState = "0" Then
                RdbResident.Checked = False
                RdbNonResident.Checked = False
            ElseIf objDeducteeRevised.D_RecState = "1" Then
                RdbResident.Checked = True
                RdbNonResident.Checked = False
            ElseIf objDeducteeRevised.D_RecState = "2" Then
                RdbResident.Checked = False
                RdbNonResident.Checked = True
            End If

        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
            ' The Finally block still logs the exit after an exception.
            Exit Sub
        Finally
            Clslogger.LogInfo("Leaving getRecords")
        End Try
    End Sub

    ''' <summary>
    ''' Pressing Enter in the designation box moves focus to the joining-date picker.
    ''' </summary>
    Private Sub txtDesigOfEmp_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If Asc(e.KeyChar) = 13 Then
            DTP_WithCurrentEmplr.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The PIN box uses the same digit-and-backspace filter as the serial-code box.
    ''' </summary>
    Private Sub TextBoxPIN_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If Char.IsNumber(e.KeyChar) Or Asc(e.KeyChar) = 8 Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' This handler is shared by several RadTextBoxes. It switches on the sender's Name and passes
    ''' each box to SetControlerror with the ErrProvRevised slot chosen by a ControlRevised value. A
    ''' sender that is not a RadTextBox fails the cast and ends up in the Catch.
    ''' </summary>
    Private Sub TextBoxPANNo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        Try
            Dim RDtextbox As RadTextBox = CType(sender, RadTextBox)
            Select Case RDtextbox.Name

                Case "txtDetucteeCode"
                    Call SetControlerror(RDtextbox, ErrProvRevised(ControlRevised.Srno_of_Ded), False)
                Case "txtName"
                    Call SetControlerror(RDtextbox, ErrProvRevised(ControlRevised.Name), False)
                Case "TextBoxPANNo"
                    Call SetControlerror(RDtextbox, ErrProvRevised(ControlRevised.PannoOfDeductee), False)
                Case "txtEmailOfDeductee"
                    Call SetControlerror(RDtextbox, ErrProvRevised(ControlRevised.EmailOfDeductee), True)
                ' Recipient-only deductees have any designation error cleared instead of checked,
                ' matching CheckValidationFor_Desig being True for them in BtnSave_Click.
                Case "txtDesigOfEmp"
                    If RdbRecipient.Checked Then
                        ErrProvRevised(ControlRevised.Designation).SetError(txtDesigOfEmp, "")

                    Else
                        Call SetControlerror(RDtextbox, ErrProvRevised(ControlRevised.Designation), False)
                    End If
                ' The PIN box, like the email box, passes True as the final SetControlerror
                ' argument.
                Case "TextBoxPIN"


                    Call SetControlerror(RDtextbox, ErrProvRevised(ControlRevised.PinNoOfDeductee), True)
            End Select

        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)

        End Try
    End Sub

End Class

' Loads a deductee into the form from objDeductee, filters keystrokes, checks the PAN against the
' recipient type, and validates the entries before saving, including a duplicate-PAN lookup in
' DeducteeMaster. GetRecords fills the controls only when the deductee query returns rows. The
' date pickers' ValueChanged handlers copy values back to objDeductee only once FirstTimeLoad is
' False. The Validating and Validated handlers mark single controls as the user leaves them.
' ValidationCheck reruns the same checks through the ErrProv array, ErrorProvider1 and setError.
' Option Compare Text makes every =, <> and Select Case string test below case-insensitive.
Option Compare Text

Imports CrystalDecisions.CrystalReports.Engine
Imports Telerik.WinControls
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Data.Filtering
Imports Telerik.WinControls.RadFormShapeExtensions
Imports DataAccessLayer


Partial Public Class FrmDeducteeMaster
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Fills the controls from the fields of objDeductee, not from the fetched rows. Type
    ''' conversions are implicit, so a malformed field can raise an exception that the outer Catch
    ''' reports.
    ''' </summary>
    Private Sub GetRecords()
        Dim objDs3 As DataTable = New DataTable
        Dim qry As String = ""
        Try
            Clslogger.LogInfo("Entering getRecords")
            qry = ClsDLDataManager.ReturnQueryStr("SelectAllDataDeductee", My.Settings.G_DeducteeID, "", "", gCurrentFinyear, "", False, "")
            ' The returned table only decides, by its row count, whether anything is loaded; with
            ' no rows every control keeps its current value.
            objDs3 = modCommon.RefreshData(ClsDLDataManager.ReturnQueryStr("SelectAllDataDeductee", My.Settings.G_DeducteeID, "", "", "", "", False, ""))
            Clslogger.LogInfo("Query is  :- " & vbCrLf & qry)

            If objDs3.Rows.Count > 0 Then
                txtDetucteeCode.Text = serialNumber
                txtName.Text = objDeductee.D_Name
                txtFlat_Door_Block.Text = objDeductee.D_FlatNo
                txt_Prem_Building.Text = objDeductee.D_Building
                txt_Road_Street_Lane.Text = objDeductee.D_Road
                txt_Area_Locality.Text = objDeductee.D_Area
                txtEmpRefPPO.Text = objDeductee.D_EmpRefNumPPO
                txt_Town_City_Dist.Text = objDeductee.D_Town
                ' A non-blank, non-numeric pin code throws here. The outer Catch then stops the load and
                ' leaves every later field unfilled.
                TextBoxPIN.Text = If(Trim(objDeductee.D_PinCode & "") = "", "", CStr(CInt(objDeductee.D_PinCode)))
                txtDedAddress.Text = objDeductee.D_DedAddress
                SameAddress = objDeductee.D_DedAddress

                ' A stored contact of "0" is shown as an empty box.
                If objDeductee.D_DedContact = "0" Then
                    txtDedContactNo.Text = ""

                Else
                    txtDedContactNo.Text = objDeductee.D_DedContact
                End If
                ' Any error while setting the ISD code is swallowed, so loading goes on to the
                ' next field.
                Try
                    txtISDCode.Text = objDeductee.D_DedISDCode
                Catch ex As Exception
                End Try

                txtDedTIN.Text = objDeductee.D_DedTIN
                Try
                    Dim s15 As New String("")
                    ' Looks up the state name in pickcode group 4 by its code; for example,
                    ' D_State 7 gives "... SysCode = 7". A DBNull state becomes "" and CInt("")
                    ' throws, so the Catch selects the first state entry.
                    s15 = ClsDLDataManager.GetScalarValue("select text from pickcode where pickcode = 4 And SysCode = " & CInt(IIf(IsDBNull(objDeductee.D_State), "", objDeductee.D_State))) & ""
                    CmbState.Text = s15
                    SameState = CmbState.SelectedText
                Catch ex As Exception
                    CmbState.SelectedIndex = 0
                End Try

                TextBoxPANNo.Text = objDeductee.D_PAN
                sPanNoVer = objDeductee.D_PAN


                IsSelectedRectType = True
                ' The stored recipient type is used directly as the combo index.
                CmbRecipientType.SelectedIndex = objDeductee.D_RecptType

                txtEmailOfDeductee.Text = objDeductee.D_EmailId

                txtFatherName.Text = objDeductee.D_FatherName
                ' A blank gender is first set to "0" so that it converts to index 0.
                If objDeductee.D_Gender.ToString().Trim() = "" Then objDeductee.D_Gender = "0"
                cmbGenderOfDeductee.SelectedIndex = objDeductee.D_Gender
                txtDesigOfEmp.Text = objDeductee.D_Designation
                ' "Y" selects status index 0 and checks RdbNonResident; "N" or blank selects index
                ' 1, clears permanent establishment on screen and in objDeductee, and checks
                ' RdbResident. Any other value leaves these controls as they were.
                If objDeductee.D_IsDeducteeResident = "Y" Then
                    cmbresStatus.SelectedIndex = 0
                    If objDeductee.D_PermanentEstablishment = "Y" Then
                        cmbPermanentestablishment.SelectedIndex = 0
                    ElseIf objDeductee.D_PermanentEstablishment = "N" Then
                        cmbPermanentestablishment.SelectedIndex = 1
                    End If

                    RdbResident.Checked = False
                    RdbNonResident.Checked = True
                ElseIf objDeductee.D_IsDeducteeResident = "N" Or objDeductee.D_IsDeducteeResident = "" Then
                    cmbresStatus.SelectedIndex = 1
                    cmbPermanentestablishment.SelectedIndex = -1
                    objDeductee.D_PermanentEstablishment = ""
                    RdbResident.Checked = True
                    RdbNonResident.Checked = False
                End If

                Dim DeducteeType As String = objDeductee.D_DeducteeType
                Dim StrdteeType = DeducteeType
                ' Deductee type codes are "1" recipient, "2" employee and "0" both; these are the
                ' same codes ValidationCheck builds for its duplicate query.
                Select Case StrdteeType
                    Case "1"
                        RdbRecipient.Checked = True
                    Case "2"
                        RdbEmployee.Checked = True
                    Case "0"
                        RdbRecipientandemp.Checked = True
                End Select


                ' Dates are loaded for every type except recipient-only. A DBNull or blank date
                ' leaves its picker unchanged, and sCheckStatusEmp then gets whatever birth date
                ' the picker holds.
                If DeducteeType <> "1" Then

                    If Not IsDBNull(objDeductee.D_DateofBirth) AndAlso (objDeductee.D_DateofBirth & "") <> "" Then DTP_DOB.Value = objDeductee.D_DateofBirth
                    If Not IsDBNull(objDeductee.D_DateofJoining) AndAlso (objDeductee.D_DateofJoining & "") <> "" Then DTP_WithCurrentEmplr.Value = objDeductee.D_DateofJoining
                    If Not IsDBNull(objDeductee.D_RetirementDate) AndAlso (objDeductee.D_RetirementDate & "") <> "" Then DTP_Retirement.Value = objDeductee.D_RetirementDate

                    sCheckStatusEmp(DTP_DOB.Value)
                End If

            End If
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        Finally
            Clslogger.LogInfo("Leaving getRecords")
        End Try
    End Sub

    Private Sub txtDesigOfEmp_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDesigOfEmp.KeyPress
        ' Enter moves on to the joining-date picker.
        If Asc(e.KeyChar) = 13 Then
            DTP_WithCurrentEmplr.Focus()
        End If
    End Sub

    Private Sub TextBoxPIN_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBoxPIN.KeyPress
        ' Only digit characters and backspace (8) reach the box; every other key is swallowed.
        ' Pasted text is not filtered here.
        If (Char.IsNumber(e.KeyChar) = True Or Asc(e.KeyChar) = 8) = False Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Panhelp shows "F" for an empty PAN and "V" otherwise. The recipient-type check runs only
    ''' when the text is exactly 10 characters long.
    ''' </summary>
    Private Sub TextBoxPANNo_TextChanged(sender As Object, e As EventArgs) Handles TextBoxPANNo.TextChanged
        If TextBoxPANNo.Text = "" Then
            Panhelp.Text = "F"
        Else
            Panhelp.Text = "V"
        End If
        If TextBoxPANNo.Text.Length = 10 Then
            CheckPanWithRecepType()
        End If

    End Sub
    ''' <summary>
    ''' Takes the fourth PAN character (index 3) and looks for it in the letter list mapped from the
    ''' selected recipient type. For example, "ABCPE1234F" with "HUF" expects "H", finds "P", and
    ''' shows the tooltip. A recipient type that is not listed leaves the list empty, so no check is
    ''' made.
    ''' </summary>
    Sub CheckPanWithRecepType()
        Try

            ' Earlier tooltips are cleared first, so a corrected PAN no longer shows the old
            ' warning.
            tl.RemoveAll()

            Dim PanNumberForAdd As String = Me.TextBoxPANNo.Text.Substring(3, 1)
            Dim ExpectedPANChar As String = ""

            ' A null SelectedValue makes ToString throw; the empty Catch below then ends the check
            ' silently.
            Select Case CmbRecipientType.SelectedValue.ToString
                Case "Individual"
                    ExpectedPANChar = "P"
                Case "Resident Non - Corporate"
                    ExpectedPANChar = "P"
                Case "Domestic Company"
                    ExpectedPANChar = "C"
                Case "UTI"
                    ExpectedPANChar = "G, T, L"
                Case "Life Insurance Corporation"
                    ExpectedPANChar = "G, T, L"
                Case "HUF"
                    ExpectedPANChar = "H"
                Case "Firm"
                    ExpectedPANChar = "F"
                Case "Banking/Financial Institution"
                    ExpectedPANChar = "G, T, L"
                Case "Non-Resident"
                    ExpectedPANChar = "P"
                Case "Non-Domestic Company"
                    ExpectedPANChar = "C"
                Case "Offshore Fund"
                    ExpectedPANChar = "G, T, L"
                Case "Foreign Institution"
                    ExpectedPANChar = "F, C"
                Case "Non-Resident HUF"
                    ExpectedPANChar = "H"

                Case "Co-operative Society"
                    ExpectedPANChar = "C, H, A, F, B, J"
                Case "Local Authority"
                    ExpectedPANChar = "L"
                Case "AOP Case except companies as members"
                    ExpectedPANChar = "A"
                Case "AOP Case companies as members"
                    ExpectedPANChar = "A"
                Case "BOI"
                    ExpectedPANChar = "B"
                Case "Artifical Juridical Person"
                    ExpectedPANChar = "J"

                Case "Others"
                    ExpectedPANChar = "G, T, L"
            End Select

            tl.Hide(TextBoxPANNo)


            ' The three placeholder values are each 10 characters long, so they reach this point,
            ' and they skip the letter test.
            If Me.TextBoxPANNo.Text = "PANAPPLIED" Or Me.TextBoxPANNo.Text = "PANINVALID" Or Me.TextBoxPANNo.Text = "PANNOTAVBL" Then
                ExpectedPANChar = ""
            End If
            If ExpectedPANChar <> "" Then
                ' String.Contains compares ordinally and is not affected by Option Compare Text,
                ' so the fourth character must match the case of the listed letters.
                If ExpectedPANChar.Contains(PanNumberForAdd) = False Then
                    System.Threading.Thread.Sleep(100)
                    AddToolTip(TextBoxPANNo, "Please check!", "Your PAN fourth character Is Not matched with selected 'Recepient Type'", "info")
                    Exit Sub
                End If
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' One handler serves six text boxes and chooses the error provider by control name. The index
    ''' and third-argument pairs match those in ValidationCheck, so leaving a box marks it exactly
    ''' as a save would.
    ''' </summary>
    Private Sub TextBoxPANNo_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtDetucteeCode.Validating, txtName.Validating, TextBoxPANNo.Validating, txtEmailOfDeductee.Validating, txtDesigOfEmp.Validating, TextBoxPIN.Validating
        Try
            Dim txt As RadTextBox = CType(sender, RadTextBox)

            Select Case txt.Name
                Case "txtDetucteeCode"
                    SetControlerror(txt, ErrProv(0), False)
                    Exit Select
                Case "txtName"
                    SetControlerror(txt, ErrProv(1), False)
                    Exit Select
                Case "TextBoxPANNo"
                    SetControlerror(txt, ErrProv(2), False)
                    Exit Select
                Case "txtEmailOfDeductee"
                    SetControlerror(txt, ErrProv(4), True)
                    Exit Select
                Case "txtDesigOfEmp"
                    ' Designation is checked only when the deductee is not recipient-only;
                    ' otherwise its error mark is cleared.
                    If RdbRecipient.Checked = False Then
                        SetControlerror(txt, ErrProv(5), False)
                    Else
                        ErrProv(5).SetError(txtDesigOfEmp, "")
                    End If
                    Exit Select
                Case "TextBoxPIN"
                    SetControlerror(txt, ErrProv(6), True)
                    Exit Select


            End Select
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub
    Private Sub Panhelp_Click(sender As Object, e As EventArgs) Handles Panhelp.Click
        Dim strarr() As String = txtName.Text.Split(" ")
        Dim strdate As String = CStr(Me.DTP_DOB.Value).Replace("-", "/")
        ' The verification dialog opens only for a non-blank PAN other than PANNOTAVBL or
        ' PANAPPLIED, compared after upper-casing.
        If Me.TextBoxPANNo.Text.Trim.Length > 0 And Not Me.TextBoxPANNo.Text.Trim.ToUpper = "PANNOTAVBL" And Not Me.TextBoxPANNo.Text.Trim.ToUpper = "PANAPPLIED" Then
            Dim aname() As String = Split(Me.txtName.Text.Trim, " ")
            Dim FirstName As String = ""
            Dim MidleName As String = ""
            Dim LastName As String = ""
            Dim i As Integer
            ' The first word becomes the first name, the last word the last name, and every word
            ' between them is joined into the middle name with spaces. "Alpha Beta Gamma Delta"
            ' gives Alpha / "Beta Gamma" / Delta. A single word matches Case 0 first, so the last
            ' name stays empty.
            For i = 0 To aname.Length - 1
                Select Case i
                    Case 0
                        FirstName = aname(i).ToString
                    Case (aname.Length - 1)
                        LastName = aname(i).ToString
                    Case Else
                        If Len(Trim(MidleName)) = 0 Then
                            MidleName = aname(i).ToString
                        Else
                            MidleName = MidleName & " " & aname(i).ToString
                        End If
                End Select
            Next
            Dim cnt As Integer = 0
            ' IsError is cleared before each showing and read after it. If it is still True after
            ' the first showing, the loop waits one second and shows the dialog a second time; cnt
            ' limits it to two showings.
            Do
                IsError = False
                Dim objPan As New frmPanverification(Me.TextBoxPANNo.Text.Trim, FirstName, MidleName, LastName, Me, False, "")
                objPan.ShowDialog(Me)
                objPan.Dispose()
                cnt = cnt + 1
                If IsError = True And cnt < 2 Then
                    System.Threading.Thread.Sleep(1000)
                End If
            Loop While IsError = True And cnt < 2
        Else
        End If

    End Sub

    ''' <summary>
    ''' Enter moves on to the gender combo.
    ''' </summary>
    Private Sub DTP_DOB_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DTP_DOB.KeyPress
        If Asc(e.KeyChar) = 13 Then
            cmbGenderOfDeductee.Focus()
        End If
    End Sub

    Private Sub DTP_DOB_Validated(sender As Object, e As EventArgs) Handles DTP_DOB.Validated
        ' A birth date on or after now, or on or after the joining date, is flagged unless the
        ' deductee is recipient-only.
        If DTP_DOB.Value >= Now Or DTP_DOB.Value >= DTP_WithCurrentEmplr.Value Then
            If RdbRecipient.Checked Then
                ErrorProvider1.SetError(DTP_DOB, "")
            Else
                ErrorProvider1.SetError(DTP_DOB, "Date Of Birth should be less than current Date Or Date Of joining")
                Exit Sub

            End If
        Else
            ErrorProvider1.SetError(DTP_DOB, "")
        End If
    End Sub

    Private Sub DTP_DOB_ValueChanged(sender As Object, e As EventArgs) Handles DTP_DOB.ValueChanged
        Try

            ' During the initial load the picker is not copied back to objDeductee; dtflag is set
            ' in both cases.
            If FirstTimeLoad = False Then
                objDeductee.D_DateofBirth = DTP_DOB.Value
            End If
            dtflag = True
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    Private Sub DTP_WithCurrentEmplr_Validated(sender As Object, e As EventArgs) Handles DTP_WithCurrentEmplr.Validated
        If TextBox1.Visible AndAlso TextBox1.Text <> "" Then
            ' TextBox1's text, while it covers the picker, replaces the birth date before the comparison.
            DTP_DOB.Value = CDate(TextBox1.Text)
        End If

        ' The joining date must be strictly later than the birth date, except for recipient-only
        ' deductees.
        If Not DTP_WithCurrentEmplr.Value > DTP_DOB.Value Then
            If RdbRecipient.Checked Then
                ErrorProvider1.SetError(DTP_WithCurrentEmplr, "")
            Else
                ErrorProvider1.SetError(DTP_WithCurrentEmplr, "Date Of Joining can Not be less than Or equal To Date Of Birth")

            End If

        Else
            ErrorProvider1.SetError(DTP_WithCurrentEmplr, "")

        End If
    End Sub

    Private Sub DTP_WithCurrentEmplr_ValueChanged(sender As Object, e As EventArgs) Handles DTP_WithCurrentEmplr.ValueChanged
        Try
            ' Once loading is over, the joining date is copied into objDeductee for every deductee
            ' type.
            If FirstTimeLoad = False Then
                If RdbRecipient.Checked = True Then
                    objDeductee.D_DateofJoining = DTP_WithCurrentEmplr.Value
                Else
                    objDeductee.D_DateofJoining = DTP_WithCurrentEmplr.Value

                End If
            End If
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Every check runs instead of stopping at the first failure, so all bad fields are marked in
    ''' one pass. A True from SetControlerror counts as a failure and sets the result to False.
    ''' </summary>
    Private Function ValidationCheck() As Boolean
        ValidationCheck = True
        If SetControlerror(txtDetucteeCode, ErrProv(0), False) = True Then
            setError("Sr. number Of Deductee Is mandatory", "txtDetucteeCode", "")
            ValidationCheck = False

        End If
        If SetControlerror(txtName, ErrProv(1), False) = True Then
            setError("Deductee Name Is mandatory", "txtName", "")
            ValidationCheck = False

        End If
        If SetControlerror(TextBoxPANNo, ErrProv(2), False) = True Then
            setError("Invalid PAN Format, Enter PAN in correct format eg: -ASDFG1234A", "TextBoxPANNo", "")
            ValidationCheck = False
        End If

        If SetControlerror(txtEmailOfDeductee, ErrProv(4), True) = True Then
            setError("Invalid emailid Format,enter emailid in correct format eg:-mail@mail.com", "txtEmailOfDeductee", "")
            ValidationCheck = False
        End If

        If RdbRecipient.Checked = False Then
            ' In this branch RdbRecipient.Checked is always False, so False is what gets passed.
            If SetControlerror(txtDesigOfEmp, ErrProv(5), RdbRecipient.Checked) = True Then
                setError("Designation of Deductee is mandatory", "txtDesigOfEmp", "")
                ValidationCheck = False
            End If
        Else
            ErrProv(5).SetError(txtDesigOfEmp, "")
        End If
        ' The PIN check only marks the control; its result does not change the return value.
        SetControlerror(TextBoxPIN, ErrProv(6), True)

        ' For non-recipients, a birth date at or after the current moment fails.
        If DTP_DOB.Value >= Now And RdbRecipient.Checked = False Then
            ErrorProvider1.SetError(DTP_DOB, "Date of Birth can not be greater than current date")
            setError("Date of Birth can not be greater than current date", "DTP_DOB", "")
            ValidationCheck = False
        Else
            ErrorProvider1.SetError(DTP_DOB, "")
        End If


        ' Only a joining date strictly before the birth date fails here; equal dates pass.
        If (DTP_WithCurrentEmplr.Value < DTP_DOB.Value) And RdbRecipient.Checked = False Then
            ErrorProvider1.SetError(DTP_WithCurrentEmplr, "Date of joining cannot be less then date of Birth")
            setError("Date of joining cannot be less then date of Birth", "DTP_WithCurrentEmplr", "")
            ValidationCheck = False
        Else
            ErrorProvider1.SetError(DTP_WithCurrentEmplr, "")
        End If
        ' The checked radio is mapped to the stored type code: 0 for both, 1 for recipient, 2 for
        ' employee. If no radio is checked, the code stays 0.
        Dim IntDeducType As Integer = 0
        If RdbRecipientandemp.Checked = True Then
            IntDeducType = 0
        ElseIf RdbRecipient.Checked = True Then
            IntDeducType = 1
        ElseIf RdbEmployee.Checked = True Then
            IntDeducType = 2

        End If
        ' The placeholder PAN values skip the duplicate lookup, so many deductees may share them.
        If Not (Me.TextBoxPANNo.Text.Trim = "PANNOTAVBL".Trim Or Me.TextBoxPANNo.Text.Trim = "PANINVALID" Or Me.TextBoxPANNo.Text.Trim = "PANAPPLIED") Then

            Dim sSql As String
            ' The PAN is put into the query with single quotes doubled; the other values are put
            ' in as they are.
            If My.Settings.G_DeducteeID <> "" Then
                ' An existing record excludes itself and every record that has a DeducteeActive
                ' row (deactivated) for the current year. Only other records active this year with
                ' the same PAN, type and organisation count as duplicates.
                sSql = "SELECT * FROM DeducteeMaster A WHERE PAN='" & Me.TextBoxPANNo.Text.Trim.Replace("'", "''") & "' AND DeducteeType=" & IntDeducType & " AND DeducteeID<>'" & My.Settings.G_DeducteeID & "' AND A.OrgID='" & My.Settings.gCurrentOrgID & "' AND A.DeducteeID NOT IN(SELECT DISTINCT DeduteeId FROM DeducteeActive WHERE ActiveYear=" & gCurrentFinyear & ")"
                If ClsDLDataManager.getTable(sSql, True, False).Rows.Count > 0 Then
                    setError("This PAN is already exists, please check.", "TextBoxPANNo", "")
                    ValidationCheck = False
                Else
                    ErrProv(3).SetError(txtDesigOfEmp, "")
                End If
            Else
                ' A new record counts as a duplicate if any row has the same PAN, type and
                ' organisation, whatever its active status.
                sSql = "SELECT * FROM DeducteeMaster WHERE PAN='" & Me.TextBoxPANNo.Text.Trim.Replace("'", "''") & "' AND DeducteeType=" & IntDeducType & " AND OrgID='" & My.Settings.gCurrentOrgID & "'"
                If ClsDLDataManager.getTable(sSql, True, False).Rows.Count > 0 Then
                    setError("This PAN is already exists, please check.", "TextBoxPANNo", "")
                    ValidationCheck = False
                Else
                    ErrProv(3).SetError(txtDesigOfEmp, "")
                End If
            End If

        End If

    End Function

    Private Sub cmbGenderOfDeductee_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cmbGenderOfDeductee.KeyPress

        ' Enter moves on to the designation box.
        If Asc(e.KeyChar) = 13 Then
            txtDesigOfEmp.Focus()
        Else

        End If
    End Sub

    ''' <summary>
    ''' Whenever focus leaves the gender combo, it is sent to RadioButton1.
    ''' </summary>
    Private Sub cmbGenderOfDeductee_Leave(sender As Object, e As EventArgs) Handles cmbGenderOfDeductee.Leave
        RadioButton1.Focus()

    End Sub


End Class

' Runs the filing-details part of the organization form. Changing the organization type enables
' and reloads the PAO/DDO/AIN fields from the shared objOrg record, or disables and clears them.
' CheckFilingForMandatory reports each failure twice: it marks the control on ErrorProvider1 and
' adds a row through setError, whose stored control name is the key Setfocus uses to switch tab
' and focus the field. The format checkers for DDO, PAO, TAN and BSR values all return True when
' the value is rejected and False when it passes, so callers must read the result inverted.
Option Compare Text

Imports System.Text
Imports System.IO
Imports System.Net.WebRequestMethods

Partial Public Class frmOrganizationInfo
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Indexes 0–7 count as registrable types (see PAO_DDO_Reg) and reload their values from
    ''' objOrg; any other index, including -1 for no selection, disables the fields and wipes them.
    ''' The payment radio button is then set in every case, and any exception is passed to
    ''' getErrorMsg instead of escaping the event.
    ''' </summary>
    Private Sub cmbOrgType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbOrgType.SelectedIndexChanged
        Try
            If PAO_DDO_Reg() = True Then
                Me.txtPAORegNum.Enabled = True
                Me.txtDDORegNum.Enabled = True
                Me.txtPaoCode.Enabled = True
                Me.txtDDOCode.Enabled = True

                ' AIN code applies only to the first two organization types; the others keep the
                ' box disabled.
                If cmbOrgType.SelectedIndex = 0 Or cmbOrgType.SelectedIndex = 1 Then
                    txtAINCODE.Enabled = True
                Else
                    txtAINCODE.Enabled = False
                End If

                ' If objOrg.MinistryName matches no item, SelectedIndex stays negative and falls
                ' back to 0, the entry CheckFilingForMandatory treats as no ministry chosen.
                Me.CmbMinistry.SelectedValue = objOrg.MinistryName
                If Me.CmbMinistry.SelectedIndex < 0 Then
                    Me.CmbMinistry.SelectedIndex = 0
                End If

                Me.txtMinistryNameOthr.Text = Convert.ToString(objOrg.OMinistryNameOther)
                Me.txtPaoCode.Text = Convert.ToString(objOrg.OPAOCode)
                Me.txtDDOCode.Text = Convert.ToString(objOrg.ODDOCode)
                'condition for 0 PAO Registration
                Me.txtPAORegNum.Text = IIf(Convert.ToString(objOrg.OPAORegistration) = "0", "", Convert.ToString(objOrg.OPAORegistration))
                Me.txtDDORegNum.Text = Convert.ToString(objOrg.ODDORegistration)

                ' AIN text is reloaded only for types 0 and 1; for other types whatever text the
                ' box already held is left in place while it is disabled.
                If cmbOrgType.SelectedIndex = 0 Or cmbOrgType.SelectedIndex = 1 Then
                    txtAINCODE.Text = Convert.ToString(objOrg.OAINCode)
                End If
            Else
                'To clear content of the text box while change the combo box 
                Me.txtPAORegNum.Enabled = False
                Me.txtDDORegNum.Enabled = False
                Me.txtPaoCode.Enabled = False
                Me.txtDDOCode.Enabled = False
                txtAINCODE.Enabled = False
                ' Resets ministry to index 0 and empties every filing text box, so a later type
                ' change starts from blank values.
                clearFilingDetails()


            End If

            ' Runs after both branches, so book entry goes with types 0 and 1 and challan with
            ' every other index, including -1.
            If cmbOrgType.SelectedIndex = 0 Or cmbOrgType.SelectedIndex = 1 Then
                rdbBookEntry.Checked = True
            Else
                rdbchallan.Checked = True
            End If

        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub
    ''' <summary>
    ''' Index 0 is the no-ministry entry, matching the mandatory check below.
    ''' </summary>
    Private Sub clearFilingDetails()
        Me.CmbMinistry.SelectedIndex = 0
        Me.txtMinistryNameOthr.Text = ""
        Me.txtPaoCode.Text = ""
        Me.txtDDOCode.Text = ""
        Me.txtPAORegNum.Text = ""
        Me.txtDDORegNum.Text = ""
        Me.txtAINCODE.Text = ""


    End Sub
    ''' <summary>
    ''' Returns True when at least one check fails. Every check runs even after a failure, so one
    ''' pass can log several rows. PAO, DDO and AIN provider marks are cleared up front, but the
    ''' ministry, PAO-registration and other-name marks are cleared only when their own check runs
    ''' and passes.
    ''' </summary>
    Public Function CheckFilingForMandatory() As Boolean

        Dim Flag As Boolean = False


        ErrorProvider1.SetError(txtPaoCode, "")
        ErrorProvider1.SetError(txtDDOCode, "")
        ErrorProvider1.SetError(txtAINCODE, "")
        'Check Organization

        If cmbOrgType.SelectedIndex = 0 Or cmbOrgType.SelectedIndex = 2 Or cmbOrgType.SelectedIndex = 4 Then
            ' Ministry is required only for types 0, 2 and 4; index 0 fails.
            If (Me.CmbMinistry.SelectedIndex = 0) Then
                ErrorProvider1.SetError(Me.CmbMinistry, "Ministry name is Mandatory for selected Organization type")
                setError("Ministry name is Mandatory for selected Organization type", "CmbMinistry")
                Flag = True
            Else
                ErrorProvider1.SetError(Me.CmbMinistry, "")
            End If
        End If

        'Check PAO Reg Num
        If Len(Me.txtPAORegNum.Text) > 0 Then
            ' Blank is allowed, since this check runs only when text exists. Lengths 1–6 fail:
            ' "12345" is flagged and "1234567" clears the mark. Lengths above 7 are not flagged
            ' here.
            If (Len(Me.txtPAORegNum.Text) > 0 And Len(Me.txtPAORegNum.Text) < 7) Then
                ErrorProvider1.SetError(txtPAORegNum, "PAO Registration Num length should be 7")
                Flag = True
                setError("PAO Registration Num length should be 7", "txtPAORegNum")
            Else
                ErrorProvider1.SetError(txtPAORegNum, "")
            End If
        End If

        'Check Other also
        If CmbMinistry.SelectedIndex = 57 Then
            ' Index 57 is treated as the Others entry here, while CmbMinistry_SelectedIndexChanged
            ' decides by the item text "Others"; the two must point at the same item.
            If (Len(txtMinistryNameOthr.Text) < 1) Then
                ErrorProvider1.SetError(txtMinistryNameOthr, "Ministry name Other is Mandatory for Ministry(Others)")
                Flag = True
                setError("Ministry name Other is Mandatory for Ministry(Others)", "txtMinistryNameOthr")
            Else
                ErrorProvider1.SetError(txtMinistryNameOthr, "")
            End If
        End If


        Return Flag

    End Function
    ''' <summary>
    ''' True for indexes 0 through 7 inclusive; -1 (nothing selected) and 8 or higher give False.
    ''' </summary>
    Private Function PAO_DDO_Reg() As Boolean
        If (cmbOrgType.SelectedIndex = 0 Or _
                                 cmbOrgType.SelectedIndex = 1 Or _
                                 cmbOrgType.SelectedIndex = 2 Or _
                                 cmbOrgType.SelectedIndex = 3 Or _
                                 cmbOrgType.SelectedIndex = 4 Or _
                                 cmbOrgType.SelectedIndex = 5 Or _
                                  cmbOrgType.SelectedIndex = 6 Or _
                                  cmbOrgType.SelectedIndex = 7) Then
            PAO_DDO_Reg = True
        Else
            PAO_DDO_Reg = False

        End If
    End Function

    Private Sub CmbMinistry_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbMinistry.SelectedIndexChanged
        ' Compared in upper case so "others" or "OTHERS" also enable the box; any other choice
        ' empties it so no stale other-name survives.
        If UCase(Me.CmbMinistry.Text) = UCase("Others") Then
            txtMinistryNameOthr.Enabled = True
        Else
            txtMinistryNameOthr.Enabled = False
            txtMinistryNameOthr.Text = ""
        End If

    End Sub
    ''' <summary>
    ''' Returns True for an invalid number and False (by falling off the end) for a valid one.
    ''' Expected layout: exactly 10 characters with no padding, character 3 a letter or digit,
    ''' characters 4–8 digits, character 9 a letter A–G standing for check digit 0–6. Str must be
    ''' the first three characters. Example with Str "CGV": "CGVX12345E" gives E→4, Rrr "123454";
    ''' 12345 mod 7 is 4, so the check digit matches, and "CGV"+"X12345E" equals the input, so it
    ''' passes.
    ''' </summary>
    Private Function checkDDORegistrationNo(ByVal DDONumber As String, ByVal Str As String) As Boolean
        Dim Rrr As String = Nothing
        Dim LastDigit As String = Nothing
        Dim DDOstr As String = Nothing
        If DDONumber.Length <> 10 OrElse DDONumber.Trim.Length <> 10 Then
            Return True
        ElseIf Not Char.IsLetterOrDigit(DDONumber(3)) Then
            Return True
        Else
            ' Only characters strictly between '/' and ':', the digits '0'–'9', are accepted.
            For k As Integer = 4 To 8
                If DDONumber(k) <= "/"c OrElse DDONumber(k) >= ":"c Then
                    Return True
                End If
            Next
            ' Strictly between '@' and 'H' leaves only A–G, so LastDigit is always assigned below.
            If DDONumber(9) <= "@"c OrElse DDONumber(9) >= "H"c Then
                Return True
            Else
                If DDONumber(9) = "A"c Then
                    LastDigit = "0"
                End If
                If DDONumber(9) = "B"c Then
                    LastDigit = "1"
                End If
                If DDONumber(9) = "C"c Then
                    LastDigit = "2"
                End If
                If DDONumber(9) = "D"c Then
                    LastDigit = "3"
                End If
                If DDONumber(9) = "E"c Then
                    LastDigit = "4"
                End If
                If DDONumber(9) = "F"c Then
                    LastDigit = "5"
                End If
                If DDONumber(9) = "G"c Then
                    LastDigit = "6"
                End If
                ' Five digits plus the mapped letter make a six-digit number; "00000" with A gives
                ' "000000", which isValidRrrNumber rejects.
                Rrr = DDONumber.Substring(4, 5) + LastDigit.Trim
                If isValidRrrNumber(Rrr) = True Then
                    Return True
                Else
                    DDOstr = Str + DDONumber.Substring(3, 7)
                    Console.WriteLine("DDOStr" + DDOstr)
                    ' String.Equals is an ordinal, case-sensitive comparison, so a lower-case
                    ' prefix fails against "CGV" or "SGV".
                    If DDONumber.Equals(DDOstr) = False Then
                        Return True
                    End If
                End If
            End If
        End If

    End Function

    ''' <summary>
    ''' Despite the name, returns True when the number is rejected. Zero is rejected. Otherwise the
    ''' last digit must equal the remaining digits mod 7: 1234564 → 123456 mod 7 = 4 = last digit,
    ''' so False (accepted); 1234561 gives True. Callers pass only digit strings here, since
    ''' Convert.ToInt64 would throw on anything else.
    ''' </summary>
    Private Function isValidRrrNumber(ByVal RRR_No As String) As Boolean
        If (Convert.ToInt64(RRR_No.Trim) = 0) Then
            isValidRrrNumber = True
        Else
            Dim rrrNo As Int64 = Convert.ToInt64(RRR_No)
            Dim quient As Int64
            Dim reminder As Integer
            Dim mod7 As Integer

            quient = rrrNo \ 10
            reminder = Fix(rrrNo Mod 10)
            mod7 = Fix(quient Mod 7)
            If mod7 = reminder Then
                isValidRrrNumber = False
            Else
                isValidRrrNumber = True

            End If
        End If
    End Function

    ''' <summary>
    ''' Returns True when rejected. A blank value is rejected only for OType A, S, D, E, G, H, L or
    ''' N; for other types blank, and "^" for any type, fall through to the default False. A
    ''' non-blank value must be exactly 7 characters with no padding, a non-negative integer, and
    ''' pass the mod-7 check digit.
    ''' </summary>
    Private Function PaoRegistrationCheck(ByVal PAORegistrationNo As String) As Boolean

        If PAORegistrationNo.Trim.Length = 0 Then
            ' The double negation reduces to: OType is one of A, S, D, E, G, H, L or N. Equals is
            ' case-sensitive, so "a" does not match.
            If Not ((Not objOrg.OType.Equals("A")) AndAlso Not objOrg.OType.Equals("S") AndAlso Not objOrg.OType.Equals("D") AndAlso Not objOrg.OType.Equals("E") AndAlso Not objOrg.OType.Equals("G") AndAlso Not objOrg.OType.Equals("H") AndAlso (Not objOrg.OType.Equals("L"))) OrElse objOrg.OType.Equals("N") Then
                PaoRegistrationCheck = True
                Exit Function
            End If
        End If
        If PAORegistrationNo.Equals("") = False AndAlso PAORegistrationNo.Equals("^") = False AndAlso PAORegistrationNo.Trim.Length <> 0 Then
            If PAORegistrationNo.Length = 7 AndAlso PAORegistrationNo.Trim.Length = 7 Then
                If isInt(PAORegistrationNo) = True Then
                    PaoRegistrationCheck = True
                    Exit Function
                Else
                    If isValidRrrNumber(PAORegistrationNo) = True Then
                        PaoRegistrationCheck = True
                        Exit Function
                    End If
                End If
            Else
                PaoRegistrationCheck = True
                Exit Function
            End If
        End If
    End Function
    ''' <summary>
    ''' Inverted like the other checkers: True means the text is empty, holds a non-digit, overflows
    ''' Int64 or is negative; False means a non-negative integer.
    ''' </summary>
    Private Function isInt(ByVal field As String) As Boolean
        'returns true if the field is not a non-negative integer
        If ((field.Trim()) = "" OrElse field.Trim.Length = 0) Then
            'If the field is empty, isInt is returned True
            Return True
        End If
        'Loop to check if each character of the number is numeric
        For i As Integer = 0 To field.Length - 1
            If Not IsNumeric(field.Chars(i)) Then
                'checks if the entered character is numeric or not
                'if not numeric, isInt is True
                Return True
            End If
        Next
        Try

            ' Parsing here catches digit strings too long for Int64, such as a 20-digit value,
            ' which pass the character loop.
            Convert.ToInt64(field.Trim)
        Catch ex As Exception
            'if the passed string is not numeric
            Return True
        End Try
        If Convert.ToInt64(field.Trim) < 0 Then
            'if the passed value is numeric, checks if the value is negative 
            'if negative, isInt is True
            'If the passed value is 0 or greater than 0 ,isInt is False
            Return True
        Else
            Return False
        End If


    End Function
    ''' <summary>
    ''' Returns True when rejected. Blank follows the same OType rule as PaoRegistrationCheck, and
    ''' "^" counts as absent. A present value must be exactly 10 characters with no padding, and its
    ''' prefix depends on OType: A, D, G, L need "CGV"; S, E, H, N need "SGV"; any other type
    ''' rejects every 10-character number.
    ''' </summary>
    Private Function checkDDORegis(ByVal DDORegistrationNo As String) As Boolean
        'check for zero value
        If DDORegistrationNo.Trim.Length = 0 Then
            If Not ((Not objOrg.OType.Equals("A")) AndAlso Not objOrg.OType.Equals("S") AndAlso Not objOrg.OType.Equals("D") AndAlso Not objOrg.OType.Equals("E") AndAlso Not objOrg.OType.Equals("G") AndAlso Not objOrg.OType.Equals("H") AndAlso (Not objOrg.OType.Equals("L"))) OrElse objOrg.OType.Equals("N") Then
                checkDDORegis = True
                Exit Function
            End If
        End If
        If DDORegistrationNo.Equals("") = False AndAlso DDORegistrationNo.Equals("^") = False AndAlso DDORegistrationNo.Trim.Length <> 0 Then

            If DDORegistrationNo.Length = 10 AndAlso DDORegistrationNo.Trim.Length = 10 Then
                Dim Str As String
                ' Reduces to: OType is A, D or G, or is L.
                If Not ((Not objOrg.OType.Equals("A")) AndAlso Not objOrg.OType.Equals("D") AndAlso Not objOrg.OType.Equals("G")) OrElse objOrg.OType.Equals("L") Then
                    Str = "CGV"
                    If checkDDORegistrationNo(DDORegistrationNo, Str) = True Then
                        checkDDORegis = True
                        Exit Function
                    End If
                Else
                    ' Reduces to: OType is S, E or H, or is N.
                    If Not ((Not objOrg.OType.Equals("S")) AndAlso (Not objOrg.OType.Equals("E")) AndAlso Not objOrg.OType.Equals("H")) OrElse objOrg.OType.Equals("N") Then
                        Str = "SGV"

                        If checkDDORegistrationNo(DDORegistrationNo, Str) = True Then
                            checkDDORegis = True
                            Exit Function
                        End If
                    Else
                        checkDDORegis = True
                        Exit Function

                    End If
                End If
            Else
                checkDDORegis = True
                Exit Function

            End If
        Else
            '  PAO DDO Registration No is Optional
        End If

    End Function

    ''' <summary>
    ''' Returns True when rejected. Requires 10 characters after trimming, a first three that appear
    ''' in TDS_FVU_RCC and are upper-case A–Z, a fourth that is a digit or upper-case letter, five
    ''' digits in positions 5–9, and a last character found in Tan_Last_Char. The substrings are
    ''' taken from the untrimmed value.
    ''' </summary>
    Private Function checkTan(ByVal tan As String) As Boolean
        If (tan.Trim.Length <> 10) Then
            Return True
        End If
        Dim Tanf As String = tan.Substring(0, 3)
        Dim PANCode As String = tan.Substring(4, 5)
        Dim last As String = tan.Substring(9, 1)
        Dim m As Integer = 0
        Dim t As Boolean


        For i = 0 To TDS_FVU_RCC.Length - 1
            If Tanf.Equals(TDS_FVU_RCC(i)) Then
                m = 1
                Exit For
            End If
        Next

        If m = 0 Then
            Return True
        End If

        'first three characters of the TAN must be letters 
        For i = 0 To 2
            If (Tanf(i) <= "@"c OrElse Tanf(i) >= "["c) Then 'Ascii value of upper case letters
                Return True
            End If
        Next


        If Not Char.IsLetterOrDigit(tan(3)) Then 'if 4th character entered is not a letter or digit
            Return True
        Else
            If Char.IsLetter(tan.Chars(3)) Then 'if 4th character entered is a letter
                If (tan.Chars(3) <= "@"c OrElse tan.Chars(3) >= "["c) Then 'if not upper case letter
                    Return True
                End If
            End If
            

        End If


        'The next (5th to 9th) 5 characters must be digits
        For i = 0 To 4
            If (PANCode(i) <= "/"c OrElse PANCode(i) >= ":"c) Then 'Ascii values of digits
                Return True
            End If
        Next


        'Last character
        t = True
        For i = 0 To Tan_Last_Char.Length - 1

            ' t starts True and flips to False only on a match, so an empty Tan_Last_Char rejects
            ' every TAN.
            If last.Equals(Tan_Last_Char(i)) Then
                t = False
                Exit For
            End If

        Next
        Return t
    End Function

    ''' <summary>
    ''' Returns True when the code is not found. Only the first line of BSRList.txt in the startup
    ''' folder is read, and the match is a substring search, so a code contained inside a longer
    ''' entry passes, and an empty code always passes because IndexOf("") returns 0.
    ''' </summary>
    Private Function BSRCheck(ByVal bsrcode As String) As Boolean
        BSRCheck = False

        Dim filepath As String = Application.StartupPath & "\BSRList.txt"


        Dim sr As System.IO.StreamReader = New System.IO.StreamReader(filepath)
        Dim Strtext As String = ""
        ' Finally closes the reader even if ReadLine throws.
        Try
            Strtext = sr.ReadLine()
        Finally
            sr.Close()
        End Try

        If Strtext.IndexOf(bsrcode) > -1 Then
            BSRCheck = False
        Else
            BSRCheck = True

        End If

    End Function

    ''' <summary>
    ''' Either message may be empty to skip that grid. Column 0 holds the text and column 1 the
    ''' control name, which uses the same strings Setfocus switches on.
    ''' </summary>
    Private Sub setError(ByVal errorDesc As String, ByVal controlName As String, Optional ByVal WarningDesc As String = "")
        If Len(errorDesc) > 0 Then
            ' RowCount is grown first so the new last row exists before its cells are written.
            Me.DgvError.RowCount += 1
            Me.DgvError.Rows(Me.DgvError.RowCount - 1).Cells(0).Value = errorDesc
            Me.DgvError.Rows(Me.DgvError.RowCount - 1).Cells(1).Value = controlName
        End If
        If Len(WarningDesc) > 0 Then
            Me.DgvWarning.RowCount += 1
            Me.DgvWarning.Rows(Me.DgvWarning.RowCount - 1).Cells(0).Value = WarningDesc
            Me.DgvWarning.Rows(Me.DgvWarning.RowCount - 1).Cells(1).Value = controlName
        End If
    End Sub
    Private Sub clearError()

        ' Rows are cleared only when there are some.
        If Not Me.DgvError.RowCount <= 0 Then
            Me.DgvError.Rows.Clear()
        End If

        If Not Me.DgvWarning.RowCount <= 0 Then
            Me.DgvWarning.Rows.Clear()

        End If

    End Sub
    ''' <summary>
    ''' Filing, bank and authorised-person controls first select their tab page so the control is
    ''' shown before it takes focus. Names with no Case are ignored. CmbMinistry and cmbState are
    ''' focused without changing page.
    ''' </summary>
    Private Sub Setfocus(ByVal ObjName As String)
        Select Case ObjName
            Case "txtTAN"
                Me.txtTAN.Focus()
                Me.txtTAN.SelectAll()
            Case "txtPAN"
                Me.txtPAN.Focus()
                Me.txtPAN.SelectAll()
            Case "txtOrgName"
                Me.txtOrgName.Focus()
                Me.txtOrgName.SelectAll()
            Case "cmbState"
                Me.cmbState.Focus()
            Case "txtFlatNo"
                Me.txtFlatNo.Focus()
                Me.txtFlatNo.SelectAll()
            Case "txtPremises"
                Me.txtPremises.Focus()
                Me.txtPremises.SelectAll()
            Case "txtPostOffice"
                Me.txtPostOffice.Focus()
                Me.txtPostOffice.SelectAll()
            Case "txtArea"
                Me.txtArea.Focus()
                Me.txtArea.SelectAll()
            Case "txtCity"
                Me.txtCity.Focus()
                Me.txtCity.SelectAll()
            Case "txtPinCode"
                Me.txtPinCode.Focus()
                Me.txtPinCode.SelectAll()
            Case "txtEmailID"
                Me.txtEmailID.Focus()
                Me.txtEmailID.SelectAll()
            Case "TxtStdCode"
                Me.TxtStdCode.Focus()
                Me.TxtStdCode.SelectAll()
            Case "TxtPhNo"
                Me.TxtPhNo.Focus()
                Me.TxtPhNo.SelectAll()
            Case "txtFax"
                Me.txtFax.Focus()
                Me.txtFax.SelectAll()
            Case "txtPAORegNum"
                Me.RadPageView1.SelectedPage = Me.PageFiling
                Me.txtPAORegNum.Focus()
                Me.txtPAORegNum.SelectAll()
            Case "txtDDORegNum"
                Me.RadPageView1.SelectedPage = Me.PageFiling
                Me.txtDDORegNum.Focus()
                Me.txtDDORegNum.SelectAll()
            Case "txtMinistryNameOthr"
                Me.RadPageView1.SelectedPage = Me.PageFiling
                Me.txtMinistryNameOthr.Focus()
                Me.txtMinistryNameOthr.SelectAll()
            Case "txtDDOCode"
                Me.RadPageView1.SelectedPage = Me.PageFiling
                Me.txtDDOCode.Focus()
                ' Overwrites the DDO code with the not-available placeholder and selects it,
                ' replacing whatever was typed.
                Me.txtDDOCode.Text = "DDOCDNOTAVBL"
                Me.txtDDOCode.SelectAll()
            Case "txtPaoCode"
                Me.RadPageView1.SelectedPage = Me.PageFiling
                Me.txtPaoCode.Focus()
                ' Same for the PAO code: the placeholder replaces the current text before
                ' selection.
                Me.txtPaoCode.Text = "PAOCDNOTAVBL"
                Me.txtPaoCode.SelectAll()
            Case "CmbMinistry"
                Me.CmbMinistry.Focus()
            Case "dgvBankDetails"
                Me.RadPageView1.SelectedPage = Me.PageBank
                Me.dgvBankDetails.Focus()


            Case "dgvForm16"
                Me.RadPageView1.SelectedPage = Me.PageAuthPer
                Me.dgvForm16.Focus()

            Case "dgvForm16A"
                Me.RadPageView1.SelectedPage = Me.PageAuthPer
                Me.dgvForm16A.Focus()


            Case "dgvAuthorised"
                Me.RadPageView1.SelectedPage = Me.PageAuthPer
                Me.dgvAuthorised.Focus()


        End Select

    End Sub

End Class

' Validates the grids of the organisation form: the authorised-person rows, the bank rows, and
' duplicate keys in the Form 16, Form 16A and bank grids. Each function returns True when it finds
' a problem, so True means "invalid" rather than "passed". Problems are reported in two ways:
' ErrorText is set on the offending cell or row, and setError is called with a message and the
' grid's name. The functions share no state beyond the grids and form controls they read, so they
' can be called in any order. Option Compare Text makes every string "=" here case-insensitive, so
' "a1" and "A1" count as equal in the duplicate checks.
Option Compare Text

Imports GenricClass
Imports Telerik.WinControls.UI
Imports Telerik.WinControls
Imports GenerateSelectionQuary
Imports DataAccessLayer


Partial Public Class frmOrganizationInfo
    Inherits Telerik.WinControls.UI.RadForm

#Region "Variable"

#End Region

#Region "Methods"
    ''' <summary>
    ''' Walks every authorised-person row and applies each field rule in turn. Any failure sets
    ''' Retval to True, and Retval is never reset between rows. Each cell value is first turned into
    ''' a string or a length, with Nothing treated as an empty string, so blank cells reach the
    ''' checks as "" rather than throwing.
    ''' </summary>
    Private Function CheckMandInAuth() As Boolean
        Dim Retval As Boolean = False
        For i As Integer = 0 To dgvAuthorised.RowCount - 1

            ' Cells 2 to 6 are name, responsible person, PAN, designation and flat number; only
            ' their lengths are needed for the blank checks that follow.
            Dim NameLength As Integer = Len(IIf(IsNothing(dgvAuthorised.Rows(i).Cells(2).Value), "", dgvAuthorised.Rows(i).Cells(2).Value))
            Dim RespPersonLength As Integer = Len(IIf(IsNothing(dgvAuthorised.Rows(i).Cells(3).Value), "", dgvAuthorised.Rows(i).Cells(3).Value))
            Dim PanLeng2 As Integer = Len(IIf(IsNothing(dgvAuthorised.Rows(i).Cells(4).Value), "", dgvAuthorised.Rows(i).Cells(4).Value))
            Dim DrctLength As Integer = Len(IIf(IsNothing(dgvAuthorised.Rows(i).Cells(5).Value), "", dgvAuthorised.Rows(i).Cells(5).Value))
            Dim FlatLen As Integer = Len(IIf(IsNothing(dgvAuthorised.Rows(i).Cells(6).Value), "", dgvAuthorised.Rows(i).Cells(6).Value))

            ' Cell 12 is read twice: PinLength feeds the six-character minimum and PinDetails
            ' feeds the numeric check.
            Dim PinLength As Integer = Len(Convert.ToString(IIf(IsNothing(dgvAuthorised.Rows(i).Cells(12).Value), "", dgvAuthorised.Rows(i).Cells(12).Value)))
            Dim TelNo As String = Convert.ToString(IIf(IsNothing(dgvAuthorised.Rows(i).Cells(15).Value), "", dgvAuthorised.Rows(i).Cells(15).Value))
            Dim StdCode As String = Convert.ToString(IIf(IsNothing(dgvAuthorised.Rows(i).Cells(14).Value), "", dgvAuthorised.Rows(i).Cells(14).Value))

            Dim PinDetails As String = Convert.ToString(IIf(IsNothing(dgvAuthorised.Rows(i).Cells(12).Value), "", dgvAuthorised.Rows(i).Cells(12).Value))
            Dim EmailID As String = Convert.ToString(IIf(IsNothing(dgvAuthorised.Rows(i).Cells(17).Value), "", dgvAuthorised.Rows(i).Cells(17).Value))
            Dim FlatName As String = Convert.ToString(IIf(IsNothing(dgvAuthorised.Rows(i).Cells(11).Value), "", dgvAuthorised.Rows(i).Cells(11).Value))
            Dim Mobile As String = Convert.ToString(IIf(IsNothing(dgvAuthorised.Rows(i).Cells(16).Value), "", dgvAuthorised.Rows(i).Cells(16).Value))
            Dim CountryCode As String = Convert.ToString(IIf(IsNothing(dgvAuthorised.Rows(i).Cells(22).Value), "", dgvAuthorised.Rows(i).Cells(22).Value))
            Dim AltEmail As String = Convert.ToString(IIf(IsNothing(dgvAuthorised.Rows(i).Cells(21).Value), "", dgvAuthorised.Rows(i).Cells(21).Value))

            ' A name that is not blank must also pass
            ' Mandatory.MandatoryFormatcheckWithSpecialchar, and a failure there is reported
            ' through setError only.
            If NameLength < 1 Then
                dgvAuthorised.Rows(i).ErrorText = "Some fields are mandatory, cannot be left blank."
                dgvAuthorised.Rows(i).Cells(2).ErrorText = ("Its mandatroy field,Connot be left blank")
                Call setError("Authorised Person - Name Signatory isMandatroy field,Cannot be left blank", "dgvAuthorised", "")
                Retval = True
            Else
                Dim Obj As New Mandatory
                If Not Obj.MandatoryFormatcheckWithSpecialchar(dgvAuthorised.Rows(i).Cells(2).Value.ToString, False) Then
                    Call setError("Authorised Person -Name Signatory Not Allowed Only Special Characters", "dgvAuthorised", "")
                    Retval = True
                Else
                    dgvAuthorised.Rows(i).Cells(2).ErrorText = ""
                End If
                dgvAuthorised.Rows(i).Cells(2).ErrorText = ""
            End If
            If RespPersonLength < 1 Then
                dgvAuthorised.Rows(i).ErrorText = "Some fields are mandatory, cannot be left blank."
                dgvAuthorised.Rows(i).Cells(3).ErrorText = ("Its mandatroy field,Connot be left blank")
                Call setError("Authorised Person -Responsible person Mandatroy field,Cannot be left blank", "dgvAuthorised", "")
                Retval = True
            Else
                Dim Obj As New Mandatory
                If Not Obj.MandatoryFormatcheckWithSpecialchar(dgvAuthorised.Rows(i).Cells(3).Value.ToString, False) Then
                    Call setError("Authorised Person -Not Allowed Only Special Characters", "dgvAuthorised", "")
                    Retval = True
                Else
                    dgvAuthorised.Rows(i).Cells(3).ErrorText = ""
                End If
                dgvAuthorised.Rows(i).Cells(3).ErrorText = ""
            End If
            ' A PAN that is present is upper-cased before Panformatcheck, so lower-case input is
            ' judged on the same terms as upper-case input.
            If PanLeng2 < 1 Then

                dgvAuthorised.Rows(i).ErrorText = "Some fields are mandatory, cannot be left blank."
                dgvAuthorised.Rows(i).Cells(4).ErrorText = ("Its mandatroy field,Connot be left blank")
                Call setError("Authorised Person -PAN is Mandatroy field,Cannot be left blank", "dgvAuthorised", "")
                Retval = True
            Else
                Dim Obj1 As New PANDeductee
                If Not Obj1.Panformatcheck(dgvAuthorised.Rows(i).Cells(4).Value.ToString.ToUpper) Then
                    dgvAuthorised.Rows(i).ErrorText = "Some fields are wrong, should be corrected."
                    dgvAuthorised.Rows(i).Cells(4).ErrorText = ("Pan format is incorrect.")
                    Call setError("Authorised Person -Pan format is incorrect", "dgvAuthorised", "")
                    Retval = True
                Else
                    dgvAuthorised.Rows(i).Cells(4).ErrorText = ""

                End If
            End If
            If DrctLength < 1 Then
                dgvAuthorised.Rows(i).ErrorText = "Some fields are mandatory, cannot be left blank."
                dgvAuthorised.Rows(i).Cells(5).ErrorText = ("Its mandatroy field,Connot be left blank")
                Call setError("Authorised Person -Designation is Mandatroy field,Cannot be left blank", "dgvAuthorised", "")
                Retval = True
            Else
                dgvAuthorised.Rows(i).Cells(5).ErrorText = ""
            End If
            If FlatLen < 1 Then
                dgvAuthorised.Rows(i).ErrorText = "Some fields are mandatory, cannot be left blank."
                dgvAuthorised.Rows(i).Cells(6).ErrorText = ("Its mandatroy field,Connot be left blank")
                Call setError("Authorised Person - Flat number is Mandatroy field,Cannot be left blank", "dgvAuthorised", "")
                Retval = True
            Else
                dgvAuthorised.Rows(i).Cells(6).ErrorText = ""
            End If
            ' Cell 11 holds the state name, and it passes only when GetStateIndex returns a
            ' non-empty result for that text. Blank or unrecognised names are both reported as
            ' possibly misspelled.
            If Len(GetStateIndex(FlatName)) > 0 Then

                dgvAuthorised.Rows(i).Cells(11).ErrorText = ""
            Else
                dgvAuthorised.Rows(i).ErrorText = "Some fields are mandatory, cannot be left blank."
                dgvAuthorised.Rows(i).Cells(11).ErrorText = ("State Name may be mis spelled or entered incorrect statename, Kindly check")
                Call setError("Authorised Person - State Name may be mis spelled or entered incorrect statename, Kindly check", "dgvAuthorised", "")
                Retval = True
            End If

            ' This is a minimum length only: "560001" passes, "5600" fails, and a seven-character
            ' value is not rejected here.
            If PinLength < 6 Then
                dgvAuthorised.Rows(i).ErrorText = "Some fields are mandatory, cannot be left blank."
                dgvAuthorised.Rows(i).Cells(12).ErrorText = ("Its mandatroy field,and length should be 6")
                Call setError("Authorised Person - PIN,Cannot be left blank and length should be 6", "dgvAuthorised", "")
                Retval = True
            Else
                dgvAuthorised.Rows(i).Cells(12).ErrorText = ""
            End If
            If Not IsNumeric(PinDetails) Then
                dgvAuthorised.Rows(i).ErrorText = "Some fields are mandatory, cannot be left blank."
                dgvAuthorised.Rows(i).Cells(12).ErrorText = "PinCode is not in correct format"
                Call setError("Authorised Person - PinCode is not in correct format", "dgvAuthorised", "")
                Retval = True
            Else
                dgvAuthorised.Rows(i).Cells(12).ErrorText = ""
            End If

            ' Telephone and STD code are optional on their own. When present, each must be numeric
            ' and not negative, so "-22" fails because Val gives -22.
            If Not TelNo = "" Then
                If Not IsNumeric(TelNo) Or Val(TelNo) < 0 Then
                    dgvAuthorised.Rows(i).ErrorText = "Some fields are mandatory, cannot be left blank."
                    dgvAuthorised.Rows(i).Cells(15).ErrorText = "Phone numer is not in correct format"
                    Call setError("Authorised Person -Phone numer is not in correct format", "dgvAuthorised", "")
                    Retval = True
                Else
                    dgvAuthorised.Rows(i).Cells(15).ErrorText = ""
                End If
            Else
                dgvAuthorised.Rows(i).Cells(15).ErrorText = ""
            End If
            If Not StdCode = "" Then
                If Not IsNumeric(StdCode) Or Val(StdCode) < 0 Then
                    dgvAuthorised.Rows(i).ErrorText = "Some fields are mandatory, cannot be left blank."
                    dgvAuthorised.Rows(i).Cells(14).ErrorText = "Std code is not in correct format"
                    Call setError("Authorised Person - Std code is not in correct format", "dgvAuthorised", "")
                    Retval = True
                Else
                    dgvAuthorised.Rows(i).Cells(14).ErrorText = ""
                End If
            Else
                dgvAuthorised.Rows(i).Cells(14).ErrorText = ""
            End If

            ' Country (cell 22) is required only once gCurrentFinyear reaches the year in the
            ' condition; for earlier years a blank country clears the cell's error.
            If CountryCode = "" And gCurrentFinyear >= 2026 Then
                dgvAuthorised.Rows(i).ErrorText = "Some fields are mandatory, cannot be left blank."
                dgvAuthorised.Rows(i).Cells(22).ErrorText = "Country Name cannot be left blank."
                Call setError("Authorised Person - Country Name cannot be left blank", "dgvAuthorised", "")
                Retval = True
            Else
                dgvAuthorised.Rows(i).Cells(22).ErrorText = ""
            End If

            ' When a mobile number is present, a non-numeric or negative value always marks the
            ' row invalid, but the cell message and setError appear only if the trimmed text is
            ' shorter than 10 characters.
            If Not Mobile = "" Then
                If Not IsNumeric(Mobile) Or Val(Mobile) < 0 Then
                    If Trim(Mobile).Length < 10 Then
                        dgvAuthorised.Rows(i).ErrorText = "Some fields are mandatory, cannot be left blank."
                        dgvAuthorised.Rows(i).Cells(16).ErrorText = "Mobile no format is not in correct format"
                        Call setError("Authorised Person - Mobile no format is not in correct format", "dgvAuthorised", "")
                    End If
                    Retval = True
                Else
                    dgvAuthorised.Rows(i).Cells(16).ErrorText = ""
                End If
            Else
                ' When no mobile is entered, it is required unless objOrg.OType is "A" or "S"
                ' (case-insensitive under Option Compare Text). The setError text ties those two
                ' codes to Central and State Government deductors. An empty mobile trims to length
                ' 0, so this branch always reports.
                If Not (Convert.ToString(objOrg.OType) = "A" Or Convert.ToString(objOrg.OType) = "S") Then
                    If Trim(Mobile).Length < 10 Then
                        dgvAuthorised.Rows(i).ErrorText = "Some fields are mandatory, cannot be left blank."
                        dgvAuthorised.Rows(i).Cells(16).ErrorText = "Please Enter Mobile No."
                        Call setError("Mobile No. is mandatory for authorised person, In case of deductor category other than Central Govt. and State Govt.", "dgvAuthorised", "")
                    End If
                    Retval = True
                Else
                    dgvAuthorised.Rows(i).Cells(16).ErrorText = ""
                End If
            End If

            ' STD code and telephone must be supplied together: either both filled or both empty.
            If StdCode = "" And Not TelNo = "" Then
                dgvAuthorised.Rows(i).ErrorText = "Some fields are mandatory, cannot be left blank."
                dgvAuthorised.Rows(i).Cells(14).ErrorText = "Std code has to be provided along with telephone no"
                Call setError("Authorised Person - STD code not entered", "dgvAuthorised", "")
                Retval = True
            End If

            If TelNo = "" And Not StdCode = "" Then
                dgvAuthorised.Rows(i).ErrorText = "Some fields are mandatory, cannot be left blank."
                dgvAuthorised.Rows(i).Cells(15).ErrorText = "Phone no  has to be provided along with Std code"
                Call setError("Authorised Person - Phone no not entered", "dgvAuthorised", "")
                Retval = True
            End If

            ' At least one contact number must exist across the row and the form. The row's
            ' telephone, STD code or mobile counts, as do the form's TxtStdCode or TxtPhNo; only
            ' when all five are empty is this an error.
            If TelNo = "" And StdCode = "" And Mobile = "" And TxtStdCode.Text = "" And TxtPhNo.Text = "" Then
                Call setError("Please Enter either of three (Deductor telephone no or Responsible person telephone or mobile no)", "dgvAuthorised", "")
                Retval = True
            End If

            ' An email is required either in the row or in the form's txtEmailID. A row with no
            ' email still passes when the form has one.
            If EmailID = "" And txtEmailID.Text = "" Then
                Call setError("Please enter email id of Deductor/Collector or Responsible person)", "dgvAuthorised", "")
                Retval = True
            End If

            If Not EmailID = "" Then
                If Not System.Text.RegularExpressions.Regex.IsMatch(Convert.ToString(EmailID), "^([\.a-zA-Z0-9_\-])+@([a-zA-Z0-9_\-])+(([a-zA-Z0-9_\-])*\.([a-zA-Z0-9_\-])+)+$") Then
                    dgvAuthorised.Rows(i).ErrorText = "Some fields are mandatory, cannot be left blank."
                    dgvAuthorised.Rows(i).Cells(17).ErrorText = "Email ID is not in correct format"
                    Call setError("Authorised Person - Email ID is not in correct format", "dgvAuthorised", "")
                    Retval = True
                Else
                    dgvAuthorised.Rows(i).Cells(17).ErrorText = ""
                End If
            Else
                dgvAuthorised.Rows(i).Cells(17).ErrorText = ""
            End If

            ' The alternate email in cell 21 is optional, but when filled it must pass the same
            ' pattern as the main email.
            If Not AltEmail = "" Then
                If Not System.Text.RegularExpressions.Regex.IsMatch(Convert.ToString(AltEmail), "^([\.a-zA-Z0-9_\-])+@([a-zA-Z0-9_\-])+(([a-zA-Z0-9_\-])*\.([a-zA-Z0-9_\-])+)+$") Then
                    dgvAuthorised.Rows(i).ErrorText = "Some fields are mandatory, cannot be left blank."
                    dgvAuthorised.Rows(i).Cells(21).ErrorText = "Alternate Email ID is not in correct format"
                    Call setError("Authorised Person - Alternate Email ID is not in correct format", "dgvAuthorised", "")
                    Retval = True
                Else
                    dgvAuthorised.Rows(i).Cells(21).ErrorText = ""
                End If
            Else
                dgvAuthorised.Rows(i).Cells(21).ErrorText = ""
            End If

            ' Because Retval carries over from earlier rows, a row's own error text is cleared
            ' only while every row checked so far, including this one, has passed.
            If Retval = False Then dgvAuthorised.Rows(i).ErrorText = ""
        Next

        Return Retval
    End Function

    ''' <summary>
    ''' Checks the account number (cell 2) and BSR code (cell 3) of each bank row. Both are
    ''' optional, and a blank value skips its checks entirely. Returns True if any row fails.
    ''' </summary>
    Private Function CheckMandInBank() As Boolean
        Dim Retval As Boolean = False
        For i As Integer = 0 To dgvBankDetails.RowCount - 1
            ' IIf returns Object, so the cell value is converted to String implicitly on
            ' assignment.
            Dim AcNo As String = (IIf(IsNothing(dgvBankDetails.Rows(i).Cells(2).Value), "", dgvBankDetails.Rows(i).Cells(2).Value))
            Dim BsrLength As Integer = Len(IIf(IsNothing(dgvBankDetails.Rows(i).Cells(3).Value), "", dgvBankDetails.Rows(i).Cells(3).Value))
            Dim BSR As String = (IIf(IsNothing(dgvBankDetails.Rows(i).Cells(3).Value), "", dgvBankDetails.Rows(i).Cells(3).Value))
            If Not AcNo = "" Then
                ' CDbl below is reached only after IsNumeric succeeds, so the conversion cannot
                ' fail on text.
                If Not IsNumeric(AcNo) Then
                    dgvBankDetails.Rows(i).Cells(2).ErrorText = "Value should be in numeric format only"
                    Call setError("Bank Details - Value should be in numeric format only", "dgvBankDetails", "")
                    Retval = True
                Else
                    'check for negative value
                    If CDbl(AcNo) < 0 Then
                        dgvBankDetails.Rows(i).Cells(2).ErrorText = "Cant be negative"
                        Call setError("Bank Details - Cant be negative", "dgvBankDetails", "")
                        Retval = True
                    Else
                        dgvBankDetails.Rows(i).Cells(2).ErrorText = ""
                    End If
                End If
            End If
            ' A filled BSR code must be at least 7 characters long, numeric and not negative.
            ' "0510002" passes, while "51000" fails the length rule.
            If Not BSR = "" Then
                If BsrLength < 7 Then
                    dgvBankDetails.Rows(i).Cells(3).ErrorText = "It should be numeric can must have length of 7"
                    Call setError("Bank Details - BSR Code should be numeric can must have length of 7", "dgvBankDetails", "")
                    Retval = True
                Else
                    dgvBankDetails.Rows(i).Cells(3).ErrorText = ""
                End If
                ' This numeric check runs after the length check and writes to the same cell's
                ' ErrorText.
                If Not IsNumeric(BSR) Then
                    dgvBankDetails.Rows(i).Cells(3).ErrorText = "It should be numeric can must have length of 7"
                    Call setError("Bank Details - BSR Code should be numeric can must have length of 7", "dgvBankDetails", "")
                    Retval = True
                Else
                    'check for negative value
                    If CDbl(BSR) < 0 Then
                        dgvBankDetails.Rows(i).Cells(3).ErrorText = "Cant be negative"
                        Call setError("Bank Details - Cant be negative", "dgvBankDetails", "")
                        Retval = True
                    Else
                        dgvBankDetails.Rows(i).Cells(3).ErrorText = ""
                    End If
                End If
            End If

        Next

        Return Retval
    End Function

    ''' <summary>
    ''' Compares every pair of rows in dgvForm16, then in dgvForm16A, on the series value in cell 0.
    ''' It stops at the first duplicate, marking the later-visited row of the pair and returning
    ''' True. Form 16A is checked only if Form 16 has no duplicates, and False is returned when
    ''' neither grid has one.
    ''' </summary>
    Private Function checkSeriesDuplicasy() As Boolean
        Dim Retval As Boolean = False

        For i As Integer = 0 To dgvForm16.RowCount - 1
            Dim str1 As String
            Dim str2 As String
            ' Form 16 series values are trimmed before comparison, so " X1" and "X1" are treated
            ' as duplicates.
            str1 = Trim(Convert.ToString(dgvForm16.Rows(i).Cells(0).Value))


            For k As Integer = 0 To dgvForm16.RowCount - 1
                str2 = Trim(Convert.ToString(dgvForm16.Rows(k).Cells(0).Value))
                If Not k = i Then
                    ' Blank series values are skipped, so several empty rows never count as
                    ' duplicates of each other.
                    If Len(str1) > 0 Then
                        ' Example: with rows "A1", "B2" and "a1", pass i=0 clears row 1's error at
                        ' k=1, then matches at k=2 because the comparison ignores case. Row 2 is
                        ' marked and the function returns True.
                        If str1 = str2 Then

                            dgvForm16.Rows(k).ErrorText = "Duplicate records in series, Kindly Check"
                            Call setError("Duplicate records in series, Kindly Check", "dgvForm16", "")
                            Return True
                        Else
                            ' Rows that differ from the current row have their error text cleared
                            ' as the scan passes them, which removes a mark left by an earlier
                            ' run.
                            dgvForm16.Rows(k).ErrorText = ""
                        End If
                    End If
                End If
            Next
        Next

        For i As Integer = 0 To dgvForm16A.RowCount - 1
            Dim str1 As String
            Dim str2 As String
            ' Unlike the Form 16 loop, these values are not trimmed, so leading or trailing spaces
            ' make otherwise equal series compare as different.
            str1 = Convert.ToString(dgvForm16A.Rows(i).Cells(0).Value)


            For k As Integer = 0 To dgvForm16A.RowCount - 1
                str2 = Convert.ToString(dgvForm16A.Rows(k).Cells(0).Value)
                If Not k = i Then
                    If Len(str1) > 0 Then
                        If str1 = str2 Then

                            dgvForm16A.Rows(k).ErrorText = "Duplicate records in series, Kindly Check"
                            Call setError("Duplicate records in series, Kindly Check", "dgvForm16A", "")
                            Return True
                        Else
                            dgvForm16A.Rows(k).ErrorText = ""
                        End If
                    End If
                End If
            Next
        Next


        Return Retval
    End Function

    ''' <summary>
    ''' Uses the same pairwise scan as checkSeriesDuplicasy, applied to the trimmed BSR codes in
    ''' cell 3 of dgvBankDetails. It returns True and marks the matching row at the first duplicate
    ''' found.
    ''' </summary>
    Private Function checkBSRDuplicasy() As Boolean
        Dim Retval As Boolean = False

        ' Any exception inside the scan is caught and ignored, so the function then returns False
        ' as if no duplicate existed.
        Try
            For i As Integer = 0 To dgvBankDetails.RowCount - 1
                Dim str1 As String
                Dim str2 As String
                str1 = Trim(Convert.ToString(dgvBankDetails.Rows(i).Cells(3).Value))


                For k As Integer = 0 To dgvBankDetails.RowCount - 1
                    str2 = Trim(Convert.ToString(dgvBankDetails.Rows(k).Cells(3).Value))
                    If Not k = i Then
                        If Len(str1) > 0 Then
                            ' Under Option Compare Text, BSR codes that differ only in letter case
                            ' count as the same bank entry.
                            If str1 = str2 Then

                                dgvBankDetails.Rows(k).ErrorText = "Duplicate records in Bank, Kindly Check"
                                Call setError("Duplicate records in Bank, Kindly Check", "dgvBankDetails", "")
                                Return True
                            Else
                                dgvBankDetails.Rows(k).ErrorText = ""
                            End If
                        End If
                    End If
                Next
            Next
        Catch ex As Exception

        End Try


        Return Retval
    End Function

#End Region

End Class

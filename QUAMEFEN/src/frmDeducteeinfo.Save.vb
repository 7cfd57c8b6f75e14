' Validates and saves an edit to one deductee transaction under the current challan, and also
' updates that deductee's master details. Checks run first, in order: dates, PAN, tax totals,
' certificate and country rules by form code and year, deductor-category rules by section, then
' the remaining challan balance. Each failed check shows a message, focuses a field and leaves
' with nothing saved. An edit then builds two to four UPDATE statements into one list, runs them
' in one executeTransaction call and refreshes the grid and challan totals. Option Compare Text
' makes every string comparison below case-insensitive, including section codes, PAN placeholders
' and deductor types.
Option Compare Text

Imports Telerik.WinControls
Imports System.Net.Mail
Imports GenricClass
Imports System.Text.RegularExpressions
Imports DataAccessLayer
Imports ICSharpCode.SharpZipLib.Zip.ZipFile
Imports ICSharpCode.SharpZipLib.Core
Imports ICSharpCode.SharpZipLib.Zip
Imports Telerik.WinControls.UI

Partial Public Class frmDeducteeinfo
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Exits before the cleanup at the end on every failed check, so the form keeps its entries for
    ''' the user to correct.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        ' A blank PAN leaves silently. A PAN of only spaces gets past this line and is caught by
        ' the trimmed check further down, which does show a message.
        If lbPan.Text = "" Then Exit Sub


        Dim dt As New DateFormat
        Dim dtBedlineDate As Date
        Dim Cemail As String

        ' The payment date is always checked, because the transaction update later passes it to
        ' CDate with no guard.
        If dt.Dateformatcheck(txtDatePaymentDate.Text) = False Then
            Call ShowMessage("Invalid Date Format ,enter Date in correct format[dd/mm/yyyy] eg:-11/12/1900", MessageBoxButtons.OK, , MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
            txtDatePaymentDate.Focus()
            Exit Sub
        End If

        ' The seven listed sections have no deduction date. From financial year 2026 the deduction
        ' date is not checked for any section.
        Select Case CboC3Section.Text
            Case "4BP", "4AP", "4RP", "4SP", "94BP", "94RP", "94SP"
            Case Else
                If gCurrentFinyear < 2026 Then
                    If dt.Dateformatcheck(txtDeductionDate.Text) = False Then
                        Call ShowMessage("Invalid Date Format ,enter Date in correct format[dd/mm/yyyy] eg:-11/12/1900", MessageBoxButtons.OK, , MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
                        txtDeductionDate.Focus()
                        Exit Sub
                    End If
                End If
        End Select

        If lbPan.Text.Trim.Length = 0 Then
            Call ShowMessage("Invalid Pan !!!", , sProdName, MessageBoxIcon.Error)
            lbPan.Select()
            Exit Sub
        End If

        ' Runs after the trimmed-length check, so Panformatcheck only receives non-blank text.
        If pancheck.Panformatcheck(lbPan.Text) = False Then
            Call ShowMessage("Invalid Pan !!!", , sProdName, MessageBoxIcon.Error)
            lbPan.Select()
            Exit Sub
        End If

        'tax deposit should equal to tax deduction

        Select Case CboC3Section.Text
            Case "4BP", "4AP", "4RP", "4SP", "94BP", "94RP", "94SP"
            Case Else
                ' Val turns both fields into numbers, so "100.00" and "100" count as equal, and a
                ' blank field counts as 0.
                If Val(txtTotaltaxDeposited.Text) <> Val(txtTotaltax.Text) Then
                    Call ShowMessage("Total tax deposit should be equal to total tax deducted.", , sProdName, MessageBoxIcon.Error)
                    txtTotaltaxDeposited.Select()
                    Exit Sub
                End If
        End Select

        ' From financial year 2013, a 197 certificate number is required for reason A or B on 24Q,
        ' but only for reason A on every other form.
        If gCurrentFinyear >= 2013 Then
            Select Case gCurrentFormCode
                Case "24Q"
                    If (Trim(txtReason.Text) = "A" Or Trim(txtReason.Text) = "B") And Len(Trim(txtCertificateno.Text)) <= 0 Then
                        Call ShowMessage("Certificate no. issued by the assessing officer u/s 197 for non-deduction/lower deduction is Mandatory", , sProdName, MessageBoxIcon.Information)
                        txtCertificateno.Focus()
                        Exit Sub
                    End If

                Case Else
                    If (Trim(txtReason.Text) = "A") And Len(Trim(txtCertificateno.Text)) <= 0 Then
                        Call ShowMessage("Certificate no. issued by the assessing officer u/s 197 for non-deduction/lower deduction is Mandatory", , sProdName, MessageBoxIcon.Information)
                        txtCertificateno.Focus()
                        Exit Sub
                    End If
            End Select

            'validation added on 19.12.2018

            If gCurrentFormCode = "27Q" Then
                ' For 27Q the country must be picked from the list. Typed text that matches no
                ' item still leaves SelectedIndex at -1 and fails here.
                If CmbtxtCountryremittance.SelectedIndex = -1 Or Len(Trim(CmbtxtCountryremittance.Text)) <= 0 Then
                    Call ShowMessage("Country of residence of deductee is Mandatory", , sProdName, MessageBoxIcon.Information)
                    CmbtxtCountryremittance.Focus()
                    Exit Sub
                End If
                ' The acknowledgement number may be left blank. When it is filled in, its trimmed
                ' length must be 12 to 15.
                If txtUniqAck15CA.Text.Trim.Length > 0 Then
                    If txtUniqAck15CA.Text.Trim.Length < 12 Or txtUniqAck15CA.Text.Trim.Length > 15 Then
                        Call ShowMessage("Unique Acknolwedgement number length should be between 12 -15", , sProdName, MessageBoxIcon.Information)
                        txtUniqAck15CA.Focus()
                        Exit Sub
                    End If
                End If
            End If
            'end
            If (gCurrentFormCode = "27Q" Or gCurrentFormCode = "26Q") And gCurrentFinyear >= 2019 Then
                ' Each cash-withdrawal amount is checked on its own against the payment amount;
                ' their sum is not checked.
                If Val(txtAmtpaymentA.Text) > Val(txtAmtpayment.Text) Then
                    Call ShowMessage("Amount of cash withdrawal in excess of Rs. 1 crore can not be greater than Payment Amount.", , sProdName, MessageBoxIcon.Information)
                    txtAmtpaymentA.Focus()
                    Exit Sub
                End If
                If Val(txtAmtpaymentB.Text) > Val(txtAmtpayment.Text) Then
                    Call ShowMessage("Amount of cash withdrawal in excess of Rs. 20 lakhs can not be greater than Payment Amount.", , sProdName, MessageBoxIcon.Information)
                    txtAmtpaymentB.Focus()
                    Exit Sub
                End If
            End If
            ' Allows only 10 to 15 ASCII letters or digits, with no spaces or symbols. Checked
            ' only when a certificate number is entered.
            Dim regx As New Regex("^[a-zA-Z0-9]{10,15}$") 'for certificate no 10 to 15 charactor 
            If Len(Trim(txtCertificateno.Text)) > 0 Then
                If Not regx.IsMatch(Trim(txtCertificateno.Text)) Then
                    Call ShowMessage("Certificate no. should be allow 10 to 15 digit alpha-numeric value for example:1234AB56789ABCDEF", , sProdName, MessageBoxIcon.Information)
                    txtCertificateno.Focus()
                    Exit Sub
                End If
            End If

        End If

        If gCurrentFinyear > 2016 And gCurrentFormCode = "27EQ" Then
            ' The residence and permanent-establishment rules for 27EQ apply only when the PAN
            ' field holds one of these three placeholder values.
            If lbPan.Text = "PANNOTAVBL" Or lbPan.Text = "PANINVALID" Or lbPan.Text = "PANAPPLIED" Then
                ' Resident (index 0) needs permanent establishment at index 0 or 1. Non-resident
                ' (index 1) needs nothing more. No selection stops the save.
                If cmbtxtIsResStatus.SelectedIndex = 0 Then
                    If cmbtxtPermanentestablishment.SelectedIndex = 0 Or cmbtxtPermanentestablishment.SelectedIndex = 1 Then

                    Else
                        Call ShowMessage("Permanent establishment is mandatory", , sProdName, MessageBoxIcon.Information)
                        cmbtxtPermanentestablishment.Focus()
                        Exit Sub
                    End If
                ElseIf cmbtxtIsResStatus.SelectedIndex = 1 Then

                Else
                    Call ShowMessage("Deductee resident status is mandatory", , sProdName, MessageBoxIcon.Information)
                    cmbtxtIsResStatus.Focusable = True
                    Exit Sub
                End If

            End If
        End If

        Dim deductortype As Object = String.Empty
        ' OrgType is read as an Object for the current organisation and compared below as a
        ' string, case-insensitively.
        deductortype = ClsDLDataManager.GetScalarValue("Select OrgType From OrganizationMaster Where OrgID = '" & My.Settings.gCurrentOrgID & "'")

        ' On 26Q, sections 194M/94M are rejected unless the deductor type is Q.
        If gCurrentFinyear >= 2019 And gCurrentFormCode = "26Q" And (CboC3Section.Text = "194M" Or CboC3Section.Text = "94M") And deductortype <> "Q" Then
            Call ShowMessage("This section is not applicable for this deductor category", , sProdName, MessageBoxIcon.Information)
            CboC3Section.Select()
            CboC3Section.Focus()
            Exit Sub

        End If
        ' These sections are rejected for deductor types L, N, Q and F from financial year 2019.
        ' 4NC and 9FT also appear in the 2023 check below, which blocks the same four types.
        If gCurrentFinyear >= 2019 And ((CboC3Section.Text = "194N" Or CboC3Section.Text = "94N" Or CboC3Section.Text = "4NC" Or CboC3Section.Text = "9FT") Or (CboC3Section.Text = "194NF" Or CboC3Section.Text = "4NF")) Then
            Select Case deductortype
                Case "L", "N", "Q", "F"
                    Call ShowMessage("This section is not applicable for this deductor category", , sProdName, MessageBoxIcon.Information)
                    CboC3Section.Select()
                    CboC3Section.Focus()
                    Exit Sub
            End Select

        End If
        If gCurrentFinyear >= 2023 And (CboC3Section.Text = "194NC" Or CboC3Section.Text = "4NC" Or CboC3Section.Text = "194NFT" Or CboC3Section.Text = "9FT") Then
            Select Case deductortype
                Case "L", "N", "Q", "F"
                    Call ShowMessage("This section is not applicable for this deductor category", , sProdName, MessageBoxIcon.Information)
                    CboC3Section.Select()
                    CboC3Section.Focus()
                    Exit Sub
            End Select

        End If


        ' Works out the first day of the current quarter. & binds more loosely than +, so in
        ' quarter 4 of 2024 the year is computed first and the text is "01/01/2025". CDate reads
        ' the text in the current culture, so a day-first culture is assumed.
        Select Case gCurrentQuarter
            Case 1
                dtBedlineDate = CDate("01/04/" & gCurrentFinyear)
            Case 2
                dtBedlineDate = CDate("01/07/" & gCurrentFinyear)
            Case 3
                dtBedlineDate = CDate("01/10/" & gCurrentFinyear)
            Case 4
                dtBedlineDate = CDate("01/01/" & gCurrentFinyear + 1)
        End Select

        ' Uses the same section and year exemptions as the date-format check above. This keeps
        ' CDate from being applied to a deduction date that was never validated.
        Select Case CboC3Section.Text
            Case "4BP", "4AP", "4RP", "4SP", "94BP", "94RP", "94SP"
            Case Else
                If gCurrentFinyear < 2026 Then
                    If CDate(txtDeductionDate.Text) < dtBedlineDate Then
                        Call ShowMessage("Date of deduction/collection should not be less than the date of quarter", , sProdName, MessageBoxIcon.Information)
                        txtDeductionDate.Focus()
                        Exit Sub
                    End If
                End If
        End Select


        'Check available challan amount

        Dim TotTaxDepo, UpdateTaxDepo As Double
        ' Sum of the amounts deposited by this challan's rows flagged 'D'.
        TotTaxDepo = Val(ClsDLDataManager.GetScalarValue("Select SUM(TotalTaxDeposited) From DeducteeTransactionsRevised Where Orgid='" & My.Settings.gCurrentOrgID & "' and Challanid='" & gCurrentChallan.ToString & "' and RecordFlag = 'D' "))
        ' The deposited amount stored for this transaction's own row flagged 'U', or 0 if there is
        ' none.
        UpdateTaxDepo = Val(ClsDLDataManager.GetScalarValue("Select TotalTaxDeposited From DeducteeTransactionsRevised Where Orgid='" & My.Settings.gCurrentOrgID & "' and Challanid='" & gCurrentChallan.ToString & "' and RecordFlag = 'U' and transactionid = '" & sDDTransationID.ToString & "'"))

        Dim DeducteeAmt As Double = 0
        Dim ActualTotTaxDepo As Double = 0
        ' The balance figure comes from TextBox7 less either this row's stored 'U' amount, or
        ' txt12 and the 'D' total. Example: TextBox7 5000, txt12 1000, 'D' total 3000 gives 1000.
        If Val(txt12.Text) = 0 And UpdateTaxDepo > 0 Then
            DeducteeAmt = Val(TextBox7.Text) - UpdateTaxDepo
        Else
            DeducteeAmt = Val(TextBox7.Text) - Val(txt12.Text) - TotTaxDepo
        End If
        If gCurrentFinyear < 2026 Then
            ' In the example above, a new deposit of 500 gives 1500. The save fails if 1500 is
            ' more than TextBox6. No balance check is made from financial year 2026.
            ActualTotTaxDepo = DeducteeAmt + Val(txtTotaltaxDeposited.Text)
            If ActualTotTaxDepo > Val(TextBox6.Text) Then
                Call ShowMessage("Total Deposit amount of deductees is more than Challan amount.", , sProdName, MessageBoxIcon.Information)
                txtTotaltaxDeposited.Focus()
                Exit Sub
            End If
        End If


        btnCreateMaster.Visible = False
        'due to fixing 1% cess , divided the ecess into 2/3 & 1/3 part of value
        Dim ecess As Double = 0
        Dim shecess As Double = 0
        ' Splits the combined cess two to one. Example: 300 gives 200 education cess and 100
        ' higher-education cess, written separately into the transaction row.
        ecess = (Val(txtEcessShec.Text) * 2 / 3)
        shecess = (Val(txtEcessShec.Text) * 1 / 3)
        sdtype = ""
        ' Only the first character of the deductee type text counts: "2" maps to "0", "1" maps to
        ' "2", and anything else leaves it blank.
        If Mid(CmbDeducteeType.Text, 1, 1).ToString = "2" Then
            sdtype = "0"
        ElseIf Mid(CmbDeducteeType.Text, 1, 1).ToString = "1" Then
            sdtype = "2"
        End If

        Try

            ' Only an existing transaction (bAddNew False) is written here. Either way bAddNew is
            ' reset to False afterwards.
            If bAddNew = False Then

                ' These early exits inside the Try skip the form cleanup at the end.
                If CheckReason() = True Then Exit Sub

                ' If nothing else changed, only the PAN update is tried. It reports success
                ' itself, or "No Value Changed" when it returns False.
                If CheckSamevalue(sDDTransationID) = True Then
                    If PanUpdate("Pan Updated Successfully !!!") = False Then
                        Call ShowMessage("No Value Changed !!!", , sProdName, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                    Exit Sub
                End If

                ' Called with an empty message so the PAN is saved along with the full update
                ' without a separate message. These three calls run before any query text is
                ' built. The queries then read DNRecordFlag, DNameFlg and DTAmtFlg as they are at
                ' that point.
                PanUpdate("")

                CheckDeducteeName(sDDTransationID)
                CheckAmountChange(sDDTransationID)
                'update DeducteeMaster also 

                'update Revised 129 master table
                Dim alQry As New ArrayList
                ' The revised master takes e-mail, address, contact and TIN from the correction
                ' fields. Each single quote is doubled so the text stays inside its SQL literal.
                Dim sUquery As String = "Update DeducteeMasterRevised Set "
                sUquery += " RecordFlag = '" & DNRecordFlag & "' , "
                sUquery += " DNameFlag='" & Trim(DNameFlg) & "',  "
                sUquery += " EmailId = '" & Replace(Trim(txtDedEmailIDCorrection.Text.Trim), "'", "''") & "' , "
                sUquery += " DedAddress = '" & Replace(Trim(txtDedAddressCorrection.Text.Trim), "'", "''") & "', "
                sUquery += " DedContact = '" & IIf(Trim(txtDedContactNoCorrection.Text) = "", "", Replace(Trim(txtDedContactNoCorrection.Text), "'", "''")) & "', "

                Dim IsDeducteeResident As String = ""
                Dim PermanentEstablishment As String = ""

                ' Resident index 0 maps to Y and index 1 to N. Permanent establishment is set only
                ' for a resident. For other forms or years both values stay blank and are still
                ' written.
                If gCurrentFinyear > 2016 And gCurrentFormCode = "27EQ" Then
                    Select Case cmbtxtIsResStatus.SelectedIndex
                        Case 0
                            IsDeducteeResident = "Y"
                        Case 1
                            IsDeducteeResident = "N"
                        Case Else
                            IsDeducteeResident = ""
                    End Select

                    If IsDeducteeResident = "Y" Then
                        Select Case cmbtxtPermanentestablishment.SelectedIndex
                            Case 0
                                PermanentEstablishment = "Y"
                            Case 1
                                PermanentEstablishment = "N"
                            Case Else
                                PermanentEstablishment = ""
                        End Select
                    End If

                End If

                sUquery += " IsDeducteeResident='" & IsDeducteeResident & "' , "
                sUquery += " PermanentEstablishment='" & PermanentEstablishment & "' , "

                sUquery += " DedTIN = '" & Replace(Trim(txtDedTINCorrection.Text.Trim), "'", "''") & "' "

                sUquery += " where Orgid='" & My.Settings.gCurrentOrgID & "' and DeducteeID='" & sDDID.ToString & "'  "
                alQry.Add(sUquery)

                ' The original DeducteeMaster is updated only when sAddFag is not "A". It takes
                ' the non-correction fields, so both tables receive the same flags but may get
                ' different contact details.
                If sAddFag <> "A" Then
                    sUquery = "Update DeducteeMaster Set "
                    sUquery += " IsDeducteeResident='" & IsDeducteeResident & "' , "
                    sUquery += " PermanentEstablishment='" & PermanentEstablishment & "' , "
                    sUquery += " RecordFlag = '" & DNRecordFlag & "' , "
                    sUquery += " DNameFlag='" & Trim(DNameFlg) & "' , "
                    sUquery += " EmailId = '" & Replace(Trim(txtDedEmailID.Text.Trim), "'", "''") & "' , "
                    sUquery += " DedAddress = '" & Replace(Trim(txtDedAddress.Text.Trim), "'", "''") & "' ,"
                    sUquery += " DedContact = '" & Replace(Trim(txtDedContactNo.Text.Trim), "'", "''") & "' ,"
                    sUquery += " DedTIN = '" & Replace(Trim(txtDedTIN.Text.Trim), "'", "''") & "' "
                    sUquery += " where Orgid='" & My.Settings.gCurrentOrgID & "' and DeducteeID='" & sDDID.ToString & "'  "
                    alQry.Add(sUquery)
                End If


                'end

                'update transaction revised 129 table
                Dim sDedName As String = txtDeducteeName.Text.Trim()
                If sDedName.Trim.Length > 0 Then
                    ' Collapses each run of whitespace in the name to one space. For example, "RAM
                    ' KUMAR" becomes "RAM KUMAR".
                    sDedName = Regex.Replace(sDedName, "\s+", " ", RegexOptions.IgnoreCase)
                End If


                'changed on 19-06-15
                Dim sDTdate As String = ""
                ' The seven no-deduction-date sections store a blank date. A blank or unparsable
                ' deduction date also stores blank, because the exception is swallowed and sDTdate
                ' stays "".
                Select Case CboC3Section.Text.ToString
                    Case "4BP", "4AP", "4RP", "4SP", "94BP", "94RP", "94SP"
                        sDTdate = ""
                    Case Else
                        Try
                            sDTdate = IIf(txtDeductionDate.Text.Trim = "", "", Format(CDate(txtDeductionDate.Text), "dd/MMM/yyyy"))
                        Catch ex As Exception

                        End Try

                End Select
                ' Every fragment added to this statement ends with a comma because more fields
                ' follow it. Only IsTotalAmountDeposited, the last field, has none. Any field
                ' added must keep that pattern.
                sUquery = "Update DeducteeTransactionsRevised Set "
                sUquery += " PaymentAmount=" & Val(txtAmtpayment.Text) & " , "
                sUquery += " DateTaxDeducted='" & sDTdate & "' , "
                ' Dates are written as dd/MMM/yyyy text, such as 05/Jun/2024.
                sUquery += " DateAmountPaid='" & Format(CDate(txtDatePaymentDate.Text), "dd/MMM/yyyy") & "' , "
                sUquery += " TDSAmtUser=" & Val(txtTdsamt.Text) & " , "
                sUquery += " AmtPaidExeedOneCrore=" & Val(txtAmtpaymentA.Text) & " , "
                sUquery += " AmtPaidExeedTwentyLakh=" & Val(txtAmtpaymentB.Text) & " , "
                sUquery += " SurchargeAmtUser=" & Val(txtSurcharge.Text) & " , "
                sUquery += " ECAmtUser= " & Val(ecess) & " , "
                sUquery += " SHECAmtUser= " & Val(shecess) & " , "
                sUquery += " TotalAmtUser= " & Val(txtTotaltax.Text) & " , "
                sUquery += " TotalTaxDeductedorCollected=" & Val(txtTotaltax.Text) & " , "
                sUquery += " TotalTaxDeposited=" & Val(txtTotaltaxDeposited.Text) & " , "
                sUquery += " TOrgRate=" & Val(txtrateTax.Text) & " , "
                'the reason how deductee has been classified 
                sUquery += " ReasonforNondeduction='" & Replace(Trim(txtReason.Text), "'", "''") & "' , "

                'Deductee Register Correction
                sUquery += " BookEntry=" & IIf(Chkcorrectbook.Checked = True, 1, 0) & " , "
                'End
                sUquery += " RecordFlag ='" & IIf(sAddFag = "A", "A", "U") & "' , "
                ' CInt of the first character. A type whose text does not start with a digit
                ' throws here and is reported by the outer Catch.
                sUquery += " DDTypeT ='" & CInt(Trim(Mid(CmbDeducteeType.Text, 1, 1).ToString)) & "' , "
                sUquery += " DDNameT='" & Replace(sDedName, "'", "''") & "' , "
                sUquery += " DTAmtFlag = '" & Trim(DTAmtFlg) & "' , "
                'change for Email & Address Updation on 20180913
                sUquery += " EmailId = '" & Replace(Trim(txtDedEmailIDCorrection.Text.Trim), "'", "''") & "' , "
                sUquery += " DedAddress = '" & Replace(Trim(txtDedAddressCorrection.Text.Trim), "'", "''") & "', "

                sUquery += " DedContact = '" & Replace(Trim(txtDedContactNoCorrection.Text.Trim), "'", "''") & "', "
                sUquery += " DedTIN = '" & Replace(Trim(txtDedTINCorrection.Text.Trim), "'", "''") & "' ,"


                sUquery += " IsTDSliable27EQ = " & IIf(chkIsTDSliable27EQ.Checked = True, 1, 0) & " ,"
                'end addition
                'change on 19-06-15 for section wise mapping
                Select Case gCurrentFinyear
                    ' From financial year 2013 some combined section codes are split into a base
                    ' section and an Option1 value. For example, 4IA becomes 94I with option 6,
                    ' 4JB becomes 94J with option 4, and 94L becomes 94LA. Any other text is
                    ' written unchanged.
                    Case Is >= 2013
                        'change on 06-02-2016 for section code 
                        Dim sSectionCode As String = ""
                        Dim sOption1 As String = ""
                        If Trim(CboC3Section.Text.ToString) = "94L" Then
                            sSectionCode = "94LA"
                            sOption1 = ""
                        ElseIf Trim(CboC3Section.Text.ToString) = "4IA" Then
                            sSectionCode = "94I"
                            sOption1 = "6"
                        ElseIf Trim(CboC3Section.Text.ToString) = "4IB" Then
                            sSectionCode = "94I"
                            sOption1 = "7"
                        ElseIf Trim(CboC3Section.Text.ToString) = "4JA" Then
                            sSectionCode = "94J"
                            sOption1 = "3"
                        ElseIf Trim(CboC3Section.Text.ToString) = "4JB" Then
                            sSectionCode = "94J"
                            sOption1 = "4"
                        Else
                            sSectionCode = Trim(CboC3Section.Text.ToString)
                            sOption1 = ""
                        End If

                        sUquery += " SectionCode = '" & Replace(sSectionCode, "'", "''") & "' , "
                        sUquery += " Option1 = '" & sOption1 & "' , "
                    Case Else

                End Select
                'End

                If gCurrentFinyear >= 2026 And gCurrentFormCode = "26Q" Then
                    ' The form 121 unique id is written only for 26Q from financial year 2026.
                    sUquery += " UniqueIdForm121 = '" & Replace(Trim(txtUniqueIdForm121C.Text.Trim), "'", "''") & "' ,"
                End If

                Dim natureremittance As Integer
                ' The selected text is looked up in DS.Tables(0) among rows with Pickcode 24, and
                ' Order1 of the first match is used. If no row matches, result(0) throws and the
                ' outer Catch shows the message. Nothing is saved in that case.
                If CmbtxtNatureRemittance.SelectedIndex = -1 Then
                Else
                    Dim result() As DataRow = DS.Tables(0).Select("Pickcode=24 and Text='" & CmbtxtNatureRemittance.Text.Replace("'", "''") & "' ")
                    natureremittance = result(0)("Order1")

                End If

                Dim cuntryremittance As Integer
                ' Country uses the same lookup with Pickcode 29. With no selection the integer
                ' stays 0, but the IIf further down writes an empty string instead.
                If CmbtxtCountryremittance.SelectedIndex = -1 Then
                Else
                    Dim result1() As DataRow = DS.Tables(0).Select("Pickcode=29 and Text='" & CmbtxtCountryremittance.Text.Replace("'", "''") & "' ")
                    cuntryremittance = result1(0)("Order1")
                End If
                'end 1014
                'change on 18-10-14 
                Dim strTdsDTAA As String
                strTdsDTAA = ""
                ' Index 1 maps to "A" and index 2 to "B". Index 0, or no selection, writes blank.
                Select Case CmbtxtTdsDTaa.SelectedIndex
                    Case 1
                        strTdsDTAA = "A"
                    Case 2
                        strTdsDTAA = "B"
                    Case Else
                        strTdsDTAA = ""
                End Select

                sUquery += " CertificateNo='" & Replace(txtCertificateno.Text, "'", "''") & "' , "
                sUquery += " TDSDTAARate='" & IIf(CmbtxtTdsDTaa.SelectedIndex = -1, "", strTdsDTAA) & "' , "
                sUquery += " Natureofremittance='" & IIf(CmbtxtNatureRemittance.SelectedIndex = -1, "", natureremittance) & "' , "
                sUquery += " UNIACKNO='" & Replace(txtUniqAck15CA.Text, "'", "''") & "' , "
                'END
                'change on 11-01-2017 for Resident Status  & Permanent Establishment

                If gCurrentFinyear > 2016 And gCurrentFormCode = "27EQ" Then
                    ' Repeats the mapping used for the master tables, but here clears permanent
                    ' establishment outright when the deductee is not resident.
                    Select Case cmbtxtIsResStatus.SelectedIndex
                        Case 0
                            IsDeducteeResident = "Y"
                        Case 1
                            IsDeducteeResident = "N"
                        Case Else
                            IsDeducteeResident = ""
                    End Select

                    If IsDeducteeResident = "Y" Then
                        Select Case cmbtxtPermanentestablishment.SelectedIndex
                            Case 0
                                PermanentEstablishment = "Y"
                            Case 1
                                PermanentEstablishment = "N"
                            Case Else
                                PermanentEstablishment = ""
                        End Select
                    Else
                        PermanentEstablishment = ""
                    End If

                End If
                sUquery += " IsDeducteeResident='" & IsDeducteeResident & "', "
                sUquery += " PermanentEstablishment='" & PermanentEstablishment & "', "
                'END

                sUquery += " CountryMade='" & IIf(CmbtxtCountryremittance.SelectedIndex = -1, "", cuntryremittance) & "', "
                sUquery += " IsGrossedUp='" & IIf(chkGrossedUpUser.Checked, 1, 0) & "', "
                sUquery += " IsNewRegime='" & IIf(chkNewRegimeUser.Checked, 1, 0) & "', "
                ' The three checkboxes store 1/0 for grossed-up and new regime, and Y/N for amount
                ' deposited.
                sUquery += " IsTotalAmountDeposited='" & IIf(chkAmtDepositedUser.Checked, "Y", "N") & "' "

                ' The row is found by organisation, current challan and transaction id together.
                sUquery += " where Orgid='" & My.Settings.gCurrentOrgID & "' and Challanid='" & gCurrentChallan.ToString & "' "
                sUquery += " and Transactionid='" & sDDTransationID.ToString & "' "
                alQry.Add(sUquery)
                'end 

                'update transaction table
                If sAddFag <> "A" Then
                    ' Only the flags are updated in the base transaction table:
                    ' DeducteeTransactions2013 from financial year 2013, and DeducteeTransactions
                    ' before that. The amounts are changed only in the revised table.
                    Select Case gCurrentFinyear
                        Case Is >= 2013
                            sUquery = "Update DeducteeTransactions2013 Set "
                            sUquery = sUquery & " RecordFlag = 'U' , "
                            sUquery += " DTAmtFlag = '" & Trim(DTAmtFlg) & "' "
                            sUquery = sUquery & " where Orgid='" & My.Settings.gCurrentOrgID & "' "
                            sUquery = sUquery & " and Challanid='" & gCurrentChallan.ToString & "' "
                            sUquery = sUquery & " and Transactionid='" & sDDTransationID.ToString & "' "

                        Case Else
                            sUquery = "Update DeducteeTransactions Set "
                            sUquery = sUquery & " RecordFlag = 'U' , "
                            sUquery += " DTAmtFlag = '" & Trim(DTAmtFlg) & "' "
                            sUquery = sUquery & " where Orgid='" & My.Settings.gCurrentOrgID & "' "
                            sUquery = sUquery & " and Challanid='" & gCurrentChallan.ToString & "' "
                            sUquery = sUquery & " and Transactionid='" & sDDTransationID.ToString & "' "

                    End Select

                    alQry.Add(sUquery)
                    'End
                End If
                'end
                If ClsDLDataManager.executeTransaction(alQry) = True Then
                    Call ShowMessage("Record Update Successfully...", , sProdName, MessageBoxIcon.Information)
                    CboDeducteeSearch.SelectedIndex = 0
                    'change on 23/2 for adding section name in section combo box
                    CboC3Section.SelectedIndex = -1
                    Call FillDeducteeGrid(My.Settings.gCurrentOrgID, gCurrentChallan, gCurrentFinyear, sFSelDD)
                    Call ShowChallanTransactionAmt()

                    sShowCountDeductee()
                End If
            End If

            bAddNew = False

        Catch ex As Exception
            ' Any exception raised while building or running the queries ends up here, including
            ' the failed lookups and conversions above. It is shown as a plain message, and the
            ' cleanup below still runs.
            Call ShowMessage(ex.Message.ToString)
            bAddNew = False
        End Try

        ' The cleanup runs after any save attempt that reaches the end, whether it succeeded or
        ' failed. It disables the correction fields and clears the form-121 ids.
        txtDedContactNoCorrection.Enabled = False
        txtDedAddressCorrection.Enabled = False
        txtDedTINCorrection.Enabled = False
        txtDedEmailIDCorrection.Enabled = False
        txtUniqueIdForm121A.Text = ""
        txtUniqueIdForm121C.Text = ""
        'End of change

        Call GlobalRevisedFunction.Desablecontrol(GroupBox1)
        ' Disables and clears every control in GroupBox1, then resets the checkboxes and fields
        ' that are handled one by one below.
        Call GlobalRevisedFunction.Clearcontrol(GroupBox1)
        Chksubbook.Checked = False
        Chkcorrectbook.Checked = False
        lbPan.Text = ""
        chkIsTDSliable27EQ.Checked = False
        chkIsTDSliable27EQ.Enabled = False
        chkIsTDSliable27EQSubmitted.Checked = False
        chkIsTDSliable27EQSubmitted.Enabled = False
        chkNewRegime.Checked = False
        chkGrossedUp.Checked = False
        chkAmtDeposited.Checked = False
        txtAmtpaymentA.Text = ""
        txtAmtpaymentB.Text = ""
        txtDatePaymentDate.Text = ""
        txtCertificateno.Text = ""
        txtAmtpaymentA.Enabled = False
        txtAmtpaymentB.Enabled = False
        txtDatePaymentDate.Enabled = False
        ' Recomputes the challan totals again, even though a successful save has already refreshed
        ' them, so the figures shown match the cleared form.
        Call ShowChallanTransactionAmt()
        ' Leaves the form ready for a new entry: Modify is turned off until another transaction is
        ' chosen, and Add and Add Transaction are turned back on.
        btnModify.Enabled = False
        btnAdd.Enabled = True
        btnaddTransaction.Enabled = True
        Call hidButton()

    End Sub

End Class

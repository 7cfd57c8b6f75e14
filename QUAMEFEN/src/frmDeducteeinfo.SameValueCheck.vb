' Decides whether the values in a deductee correction form still match what is already recorded,
' so a caller can tell whether the user changed anything. CheckSamevalue looks up one transaction
' by organisation, challan, quarter, financial year and form code. If a row is found, it
' normalises the stored values and compares them field by field with the correction controls. If
' no row is found, it compares the correction controls with the form's other set of controls
' instead. It relies on shared state that must already be set: gCurrentFinyear, RevisedQtr,
' gCurrentChallan, StrCmbFormCode, My.Settings.gCurrentOrgID and the lookup table in DS. Option
' Compare Text makes every string "=" below a case-insensitive text comparison, so "abc" and "ABC"
' count as the same value.
Option Compare Text
Imports Microsoft.VisualBasic.Strings
Imports QUAMEFEN.modCommon
Imports System.Data.OleDb
Imports DataAccessLayer.ClsDLDataManager
Imports GlobalRevisedFunction
Imports Telerik.WinControls.Data
Imports CrystalDecisions.Shared
Imports Telerik.WinControls.UI
Partial Public Class frmDeducteeinfo
    Inherits Telerik.WinControls.UI.RadForm
    ''' <summary>
    ''' Returns True only when every compared field matches. Any mismatch returns False. Because the
    ''' result is held in the function name and returned after the Finally block, the reader is
    ''' closed on every normal path.
    ''' </summary>
    Private Function CheckSamevalue(ByVal sTranid As String) As Boolean
        ' Starts from "changed", so any path that does not reach a full match reports False.
        CheckSamevalue = False
        Dim rs As OleDbDataReader
        Dim iYear As Integer
        ' The financial year picks which challan header table the query joins and which columns it
        ' selects.
        iYear = gCurrentFinyear

        ' From 2013 the challan header comes from HeadEntryTaxDeposit2013, and the query also
        ' selects section code, Option1, the regime, grossed-up and deposited flags and
        ' UniqueIdForm121. The earlier query selects neither section code nor Option1.
        If iYear >= 2013 Then
            ' For each row, a challan number of 0 falls back to the challan header's rowno. A
            ' blank transaction name falls back to the master FirstName. A blank remittance or
            ' country becomes -1, which the code below treats as "not set".
            sSql = "SELECT DeducteeMasterRevised.PanRefNumber,DT.RecordFlag as [Record Flag], "
            sSql = sSql & " iif(DT.DD_FVU_ch_Sequenceno=0,HeadEntryTaxDeposit2013.rowno,DT.DD_FVU_ch_Sequenceno)  as [Challan No], "
            sSql = sSql & " DT.DD_FVU_DD_Sequenceno as [DD Record No], "
            sSql = sSql & " iif((isnull(DT.DDNameT,'')='' or DT.DDNameT=''),DeducteeMasterRevised.FirstName,DT.DDNameT) as [Name], "
            sSql = sSql & " DeducteeMasterRevised.PAN, "
            sSql = sSql & " DT.DateTaxDeducted AS [Date of Deduction], DT.PaymentAmount AS [Amount Paid], DT.TDSAmtUser AS TDS, "
            sSql = sSql & " DT.SurchargeAmtUser AS Surcharge, DT.ECAmtUser AS [Education Cess], DT.SHECAmtUser AS SHEC, "
            sSql = sSql & " DT.TotalTaxDeductedorCollected AS TotalTaxDeducted, DT.TotalTaxdeposited AS TotalTaxDeposited, "
            sSql = sSql & " DT.TOrgrate AS Rate, DT.ReasonforNonDeduction AS [Reason for Lower],"
            sSql = sSql & " DT.bookentry as [Book Entry],  DT.DeducteeId, DT.Transactionid ,DeducteeMasterRevised.DeducteeType, "
            sSql = sSql & " DT.DateAmountPaid AS [Date of Payment] ,DT.DDTypeT as RecptType , "
            sSql = sSql & " DT.CertificateNo, "
            sSql = sSql & " iif((isnull(DT.TDSDTAARate,'')='' or DT.TDSDTAARate=''),'',DT.TDSDTAARate) as TDSDTAARate , "
            sSql = sSql & " iif((isnull(DT.Natureofremittance,'')='' or DT.Natureofremittance=''),-1,DT.Natureofremittance) as Natureofremittance , "
            sSql = sSql & " DT.UNIACKNO, "
            sSql = sSql & " iif((isnull(DT.CountryMade,'')='' or DT.CountryMade=''),-1,DT.CountryMade) as CountryMade, "
            sSql = sSql & " DT.sectioncode,DT.Option1, "
            sSql = sSql & " isnull(DeducteeMasterRevised.EmailId,'') as  EmailId , "
            sSql = sSql & " isnull(DeducteeMasterRevised.DedAddress,'') as  Address , "
            sSql = sSql & " isnull(DeducteeMasterRevised.DedContact,'') as  ContactNo , "
            sSql = sSql & " isnull(DeducteeMasterRevised.DedTIN,'') as  TIN ,"
            sSql = sSql & " isnull(DeducteeMasterRevised.IsDeducteeResident,'') as  IsDeducteeResident ,"
            sSql = sSql & " isnull(DeducteeMasterRevised.PermanentEstablishment,'') as  PermanentEstablishment, "
            sSql = sSql & " DT.AmtPaidExeedOneCrore, "
            sSql = sSql & " DT.AmtPaidExeedTwentyLakh, "
            sSql = sSql & " ISNULL(DT.IsNewRegime,0) AS IsNewRegime, "
            sSql = sSql & " ISNULL(DT.IsGrossedUp,0) AS IsGrossedUp, "
            sSql = sSql & " ISNULL(DT.IsTotalAmountDeposited, 'N') AS IsTotalAmountDeposited, DT.UniqueIdForm121 "
            ' All three joins are inner joins, so a transaction with no ChallanTranSerial row or
            ' no master row returns nothing. That sends the method into the fallback comparison at
            ' the end.
            sSql = sSql & " FROM ((DeducteeTransactionsRevised AS DT "
            sSql = sSql & " INNER JOIN ChallanTranSerial AS cts ON DT.Transactionid = cts.TransactionID ) "
            sSql = sSql & " INNER JOIN DeducteeMasterRevised ON DT.DeducteeId = DeducteeMasterRevised.DeducteeID) "
            sSql = sSql & " INNER JOIN HeadEntryTaxDeposit2013 ON DT.Challanid = HeadEntryTaxDeposit2013.Challanid "

            ' The quarter and financial year are joined in unquoted as numbers. The string values
            ' have each single quote doubled by Replace so they stay inside their SQL literals;
            ' for example, O'Neil becomes O''Neil.
            sSql = sSql & " where HeadEntryTaxDeposit2013.CH_Qtr = " & RevisedQtr & " "
            sSql = sSql & " and DT.Orgid = '" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' and DT.Challanid='" & Replace(gCurrentChallan, "'", "''") & "' "
            sSql = sSql & " and HeadEntryTaxDeposit2013.Orgid = '" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' "
            sSql = sSql & " and DT.Finyear = " & gCurrentFinyear & "  "
            sSql = sSql & " and DT.FormCode = '" & Replace(StrCmbFormCode, "'", "''") & "'  and DT.Transactionid='" & Replace(sTranid, "'", "''") & "'"
        Else
            ' This query selects the same columns as the one above except SectionCode and Option1.
            ' Those two are read only when the year is 2013 or later, so the field list and the
            ' section check below must change together.
            sSql = "SELECT DeducteeMasterRevised.PanRefNumber,DT.RecordFlag as [Record Flag], "
            sSql = sSql & " iif(DT.DD_FVU_ch_Sequenceno=0,HeadEntryTaxDeposit.rowno,DT.DD_FVU_ch_Sequenceno)  as [Challan No], "
            sSql = sSql & " DT.DD_FVU_DD_Sequenceno as [DD Record No], "
            sSql = sSql & " iif((isnull(DT.DDNameT,'')='' OR DT.DDNameT=''),DeducteeMasterRevised.FirstName,DT.DDNameT) as [Name], "
            sSql = sSql & " DeducteeMasterRevised.PAN, "
            sSql = sSql & " DT.DateTaxDeducted AS [Date of Deduction], DT.PaymentAmount AS [Amount Paid], DT.TDSAmtUser AS TDS, "
            sSql = sSql & " DT.SurchargeAmtUser AS Surcharge, DT.ECAmtUser AS [Education Cess], DT.SHECAmtUser AS SHEC, "
            sSql = sSql & " DT.TotalTaxDeductedorCollected AS TotalTaxDeducted, DT.TotalTaxdeposited AS TotalTaxDeposited, "
            sSql = sSql & " DT.TOrgrate AS Rate, DT.ReasonforNonDeduction AS [Reason for Lower],"
            sSql = sSql & " DT.bookentry as [Book Entry],  DT.DeducteeId, DT.Transactionid ,DeducteeMasterRevised.DeducteeType, "
            sSql = sSql & " DT.DateAmountPaid AS [Date of Payment] ,DT.DDTypeT as RecptType ,"
            sSql = sSql & " DT.CertificateNo, "
            sSql = sSql & " iif((isnull(DT.TDSDTAARate,'')='' OR DT.TDSDTAARate=''),'',DT.TDSDTAARate) as TDSDTAARate , "
            sSql = sSql & " iif((isnull(DT.Natureofremittance,'')='' OR DT.Natureofremittance=''),-1,DT.Natureofremittance) as Natureofremittance , "
            sSql = sSql & " DT.UNIACKNO, "
            sSql = sSql & " iif((isnull(DT.CountryMade,'')='' OR DT.CountryMade=''),-1,DT.CountryMade) as CountryMade , "
            sSql = sSql & " isnull(DeducteeMasterRevised.EmailId,'') as  EmailId , "
            sSql = sSql & " isnull(DeducteeMasterRevised.DedAddress,'') as  Address , "
            sSql = sSql & " isnull(DeducteeMasterRevised.DedContact,'') as  ContactNo , "
            sSql = sSql & " isnull(DeducteeMasterRevised.DedTIN,'') as  TIN ,"
            sSql = sSql & " isnull(DeducteeMasterRevised.IsDeducteeResident,'') as  IsDeducteeResident ,"
            sSql = sSql & " isnull(DeducteeMasterRevised.PermanentEstablishment,'') as  PermanentEstablishment "
            sSql = sSql & " , DT.AmtPaidExeedOneCrore "
            sSql = sSql & " , DT.AmtPaidExeedTwentyLakh "
            sSql = sSql & " , ISNULL(DT.IsNewRegime,0) AS IsNewRegime "
            sSql = sSql & " , ISNULL(DT.IsGrossedUp,0) AS IsGrossedUp "
            sSql = sSql & " , ISNULL(DT.IsTotalAmountDeposited, 'N') AS IsTotalAmountDeposited, DT.UniqueIdForm121 "
            sSql = sSql & " FROM ((DeducteeTransactionsRevised AS DT "
            sSql = sSql & " INNER JOIN ChallanTranSerial AS cts ON DT.Transactionid = cts.TransactionID ) "
            sSql = sSql & " INNER JOIN DeducteeMasterRevised ON DT.DeducteeId = DeducteeMasterRevised.DeducteeID) "
            sSql = sSql & " INNER JOIN HeadEntryTaxDeposit ON DT.Challanid = HeadEntryTaxDeposit.Challanid "

            sSql = sSql & " where HeadEntryTaxDeposit.CH_Qtr = " & RevisedQtr & " "
            sSql = sSql & " and DT.Orgid = '" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' and DT.Challanid='" & Replace(gCurrentChallan, "'", "''") & "' "
            sSql = sSql & " and HeadEntryTaxDeposit.Orgid = '" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' and DT.Finyear = " & gCurrentFinyear & "  "
            sSql = sSql & " and DT.FormCode = '" & Replace(StrCmbFormCode, "'", "''") & "'  and DT.Transactionid='" & Replace(sTranid, "'", "''") & "'"

        End If

        ' The reader is opened before the Try, and the Finally closes it on every path after that,
        ' including when one of the conversions below throws.
        rs = getDataReader(sSql)
        Try
        ' Moves to the first row so rs.Item can be read. Only that first row is compared, even if
        ' more than one row matches.
        rs.Read()

        If rs.HasRows Then
            Dim RcptType As Integer = Nothing
            Dim D_Type As Integer = Nothing
            Dim DBTypeValue As Integer = Nothing
            ' Reads the stored receipt type; it is compared later with the type chosen in the
            ' form.
            DBTypeValue = CInt(rs.Item("RecptType"))
            Try
                ' The form's receipt type is the first character of the deductee type combo text;
                ' for example, text that starts with "2" gives 2. For any other form code, or when
                ' that character is not numeric, the empty Catch leaves RcptType at 0. That value
                ' then matches only a stored type of 0.
                If StrCmbFormCode = "24Q" = True Then
                    D_Type = CmbDeducteeType.SelectedIndex
                    RcptType = CInt(Mid(CmbDeducteeType.Text, 1, 1).ToString)
                ElseIf StrCmbFormCode = "26Q" = True Or StrCmbFormCode = "27Q" = True Or _
                StrCmbFormCode = "27EQ" = True Then
                    D_Type = CmbDeducteeType.SelectedIndex
                    RcptType = CInt(Mid(CmbDeducteeType.Text, 1, 1).ToString)
                End If

            Catch ex As Exception
            End Try

            Dim Ecess_Shec As Double
            Ecess_Shec = 0
            ' The form shows education cess and SHEC in one box, so the two stored amounts are
            ' summed for comparison; for example, 120 and 60 give 180. Val makes a null or
            ' non-numeric value count as 0.
            Ecess_Shec = Val(rs.Item("Education Cess")) + _
                         Val(rs.Item("SHEC"))
            Dim SectionCode As String
            Dim SCheck As String

            SectionCode = ""
            SCheck = ""
            Dim iYear1 As Integer
            iYear1 = gCurrentFinyear
            ' The stored section and Option1 are mapped to the text the section combo shows. 94I
            ' with Option1 6 or 7 becomes 4IA or 4IB. 94J with 3 or 4 becomes 4JA or 4JB. 94LA and
            ' 4LA both become 94L. Any other code is trimmed and used as is. Before 2013, SCheck
            ' stays empty, so the combo must be empty to match.
            If iYear1 >= 2013 Then
                SectionCode = IIf(IsDBNull(rs.Item("SectionCode")), "", rs.Item("SectionCode").ToString)
                If Trim(SectionCode) = "94I" Then
                    If rs.Item("Option1").ToString = "6" Then
                        SCheck = "4IA"
                    ElseIf rs.Item("Option1").ToString = "7" Then
                        SCheck = "4IB"
                    Else
                        SCheck = SectionCode
                    End If
                ElseIf Trim(SectionCode) = "94J" Then
                    If rs.Item("Option1").ToString = "3" Then
                        SCheck = "4JA"
                    ElseIf rs.Item("Option1").ToString = "4" Then
                        SCheck = "4JB"
                    Else
                        SCheck = SectionCode
                    End If
                ElseIf (Trim(SectionCode) = "94LA" Or Trim(SectionCode) = "4LA") Then
                    SCheck = "94L"

                Else
                    SCheck = Trim(SectionCode)
                End If
            Else
                SCheck = ""
            End If

            Dim NatRem As String
            Dim TempNatRem As String

            ' A null or -1 remittance code stays -1. A positive code is turned into its display
            ' text: the first row in DS.Tables(0) with Pickcode 24 and a matching order1. Select
            ' returns an array and its first element is taken, so a matching row must exist.
            NatRem = Convert.ToString(If(rs.Item("Natureofremittance") Is Nothing Or rs.Item("Natureofremittance") = -1, -1, rs.Item("Natureofremittance")))
            If CInt(NatRem) > 0 Then
                TempNatRem = DS.Tables(0).Select("Pickcode=" & 24 & " and order1=" & CInt(NatRem) & " ")(0)("Text").ToString()
            Else
                TempNatRem = ""
            End If
            Dim CountMD As String
            Dim TempCountMD As String
            ' The country code is resolved the same way, but against the lookup rows with Pickcode
            ' 29. A code that is not set leaves the text empty.
            CountMD = Convert.ToString(If(rs.Item("CountryMade") Is Nothing Or rs.Item("CountryMade") = -1, -1, rs.Item("CountryMade")))
            If CInt(CountMD) > 0 Then
                TempCountMD = DS.Tables(0).Select("Pickcode=" & 29 & " and order1=" & CInt(CountMD) & " ")(0)("Text").ToString()
            Else
                TempCountMD = ""
            End If

            Dim TempDTaa As String
            ' A stored DTAA rate of "-1" is treated as empty, the same as a blank rate that the
            ' query already turned into ''.
            TempDTaa = Convert.ToString(IIf(rs.Item("TDSDTAARate") Is Nothing Or rs.Item("TDSDTAARate") = "-1", "", rs.Item("TDSDTAARate")))

            Dim TempresidentChange As String
            Dim TempPEChange As String
            TempresidentChange = String.Empty
            TempPEChange = String.Empty

            ' Form 27EQ from 2017 on compares resident status and permanent establishment instead
            ' of UniqueIdForm121. Those two values are read only when the stored PAN is one of the
            ' three placeholder values. Otherwise both stay empty, and the form's combos must also
            ' be empty to match.
            If StrCmbFormCode = "27EQ" = True And gCurrentFinyear >= 2017 Then
                If rs.Item("Pan").ToString = "PANNOTAVBL" Or rs.Item("Pan").ToString = "PANINVALID" Or rs.Item("Pan").ToString = "PANAPPLIED" Then
                    TempresidentChange = Convert.ToString(IIf(rs.Item("IsDeducteeResident") Is Nothing Or rs.Item("IsDeducteeResident") = "" Or rs.Item("IsDeducteeResident") = "-1", "", rs.Item("IsDeducteeResident")))
                    TempPEChange = Convert.ToString(IIf(rs.Item("PermanentEstablishment") Is Nothing Or rs.Item("PermanentEstablishment") = "" Or rs.Item("PermanentEstablishment") = "-1", "", rs.Item("PermanentEstablishment")))
                Else

                End If

                ' Every operand is joined with And, not AndAlso, so all of them are evaluated even
                ' after a mismatch, and any failing conversion, such as CDate on a null date,
                ' throws. Amounts are compared through Val, so "1000" and "1000.00" match. An
                ' empty deduction-date box is treated as today's date. Book entry compares the
                ' checkbox with 1 or 0, taken from the text "TRUE" in any case. For years up to
                ' 2012, the certificate, DTAA, remittance, acknowledgement and country controls
                ' must be empty. A stored IsDeducteeResident of "Y" must show as "Non-resident"
                ' and "N" as "Resident".
                If (txtDeducteeName.Text = rs.Item("Name").ToString) = True And _
                    (lbPan.Text = rs.Item("Pan").ToString) = True And _
                    Val(txtAmtpayment.Text) = CDbl(IIf(Val(rs.Item("Amount Paid").ToString) = 0, 0, rs.Item("Amount Paid").ToString)) And _
                    Val(txtSurcharge.Text) = CDbl(IIf(Val(rs.Item("Surcharge").ToString) = 0, 0, rs.Item("Surcharge").ToString)) And _
                    Val(txtTotaltax.Text) = CDbl(IIf(Val(rs.Item("TotalTaxDeducted").ToString) = 0, 0, rs.Item("TotalTaxDeducted").ToString)) And _
                    IIf(txtDeductionDate.Text = "", _
                        Now.Date.ToShortDateString.ToString, _
                        txtDeductionDate.Text) = CDate(IIf(Convert.ToString(FormatDate_ddmmyyyy(CDate(rs.Item("Date of Deduction")))) = "", _
                                                            Now.Date.ToShortDateString.ToString, _
                                                            Convert.ToString(FormatDate_ddmmyyyy(CDate(rs.Item("Date of Deduction")))))) And _
                    Val(txtTdsamt.Text) = CDbl(IIf(Val(rs.Item("TDS").ToString) = 0, 0, rs.Item("TDS").ToString)) And _
                    Val(txtAmtpaymentA.Text) = CDbl(IIf(Val(rs.Item("AmtPaidExeedOneCrore").ToString) = 0, 0, rs.Item("AmtPaidExeedOneCrore").ToString)) And _
                    Val(txtAmtpaymentB.Text) = CDbl(IIf(Val(rs.Item("AmtPaidExeedTwentyLakh").ToString) = 0, 0, rs.Item("AmtPaidExeedTwentyLakh").ToString)) And _
                    (RcptType = DBTypeValue) = True And _
                    Val(txtEcessShec.Text) = Ecess_Shec And _
                    Val(txtrateTax.Text) = CDbl(IIf(Val(rs.Item("Rate").ToString) = 0, "0.0000", rs.Item("Rate").ToString).ToString) And _
                    (txtReason.Text = Trim(rs.Item("Reason for Lower").ToString)) = True And _
                    Val(txtTotaltaxDeposited.Text) = CDbl(IIf(Val(rs.Item("TotalTaxDeposited").ToString) = 0, 0, rs.Item("TotalTaxDeposited").ToString)) And _
                    Chkcorrectbook.Checked = IIf(rs.Item("Book Entry").ToString.ToUpper = "TRUE", 1, 0) And _
                    txtDatePaymentDate.Text = CDate(IIf(Convert.ToString(FormatDate_ddmmyyyy(CDate(rs.Item("Date of Payment")))) = "", _
                                                        Now.Date.ToShortDateString.ToString, _
                                                        Convert.ToString(FormatDate_ddmmyyyy(CDate(rs.Item("Date of Payment")))))) And _
                     txtCertificateno.Text = IIf(gCurrentFinyear <= 2012, "", rs.Item("CertificateNo").ToString) And _
                     CmbtxtTdsDTaa.Text = IIf(gCurrentFinyear <= 2012, "", TempDTaa) And _
                     CmbtxtNatureRemittance.Text = IIf(gCurrentFinyear <= 2012, "", TempNatRem) And _
                     txtUniqAck15CA.Text = IIf(gCurrentFinyear <= 2012, "", rs.Item("UNIACKNO").ToString) And _
                     CmbtxtCountryremittance.Text = IIf(gCurrentFinyear <= 2012, "", TempCountMD) And _
                     (CboC3Section.Text = SCheck) = True And _
                     (txtDedContactNoCorrection.Text = rs.Item("ContactNo").ToString) = True And _
                     (txtDedTINCorrection.Text = rs.Item("TIN").ToString) = True And _
                     (txtDedEmailIDCorrection.Text = rs.Item("EmailId").ToString) = True And _
                     (txtDedAddressCorrection.Text = rs.Item("Address").ToString) = True And _
                     cmbtxtIsResStatus.Text = IIf(TempresidentChange = "Y", "Non-resident", IIf(TempresidentChange = "N", "Resident", "")) And _
                    (cmbtxtPermanentestablishment.Text = TempPEChange) = True And _
                     chkNewRegimeUser.Checked = CBool(rs.Item("IsNewRegime")) And _
                    chkGrossedUpUser.Checked = CBool(rs.Item("IsGrossedUp")) And _
                     chkAmtDepositedUser.Checked = IIf(rs.Item("IsTotalAmountDeposited") = "Y", True, False) Then
                    ' Every field matches the stored 27EQ transaction, so nothing has changed.
                    CheckSamevalue = True
                Else
                    CheckSamevalue = False
                End If

            Else
                ' This is the same comparison without residency and permanent establishment, but
                ' it also compares UniqueIdForm121 with txtUniqueIdForm121C. Here the
                ' deduction-date box gets no fallback to today: it must equal the stored date
                ' after it is converted back to a string. A stored rate of 0 is compared as
                ' "0.0000", which Val reads as 0.
                If (txtDeducteeName.Text = rs.Item("Name").ToString) = True And _
                         (lbPan.Text = rs.Item("Pan").ToString) = True And _
                         Val(txtAmtpayment.Text) = CDbl(IIf(Val(rs.Item("Amount Paid").ToString) = 0, 0, rs.Item("Amount Paid").ToString)) And _
                         Val(txtSurcharge.Text) = CDbl(IIf(Val(rs.Item("Surcharge").ToString) = 0, 0, rs.Item("Surcharge").ToString)) And _
                         Val(txtTotaltax.Text) = CDbl(IIf(Val(rs.Item("TotalTaxDeducted").ToString) = 0, 0, rs.Item("TotalTaxDeducted").ToString)) And _
                         txtDeductionDate.Text = CStr(CDate(IIf(Convert.ToString(FormatDate_ddmmyyyy(CDate(rs.Item("Date of Deduction")))) = "", _
                                                             Now.Date.ToShortDateString.ToString, _
                                                             Convert.ToString(FormatDate_ddmmyyyy(CDate(rs.Item("Date of Deduction"))))))) And _
                         Val(txtTdsamt.Text) = CDbl(IIf(Val(rs.Item("TDS").ToString) = 0, 0, rs.Item("TDS").ToString)) And _
                         Val(txtAmtpaymentA.Text) = CDbl(IIf(Val(rs.Item("AmtPaidExeedOneCrore").ToString) = 0, 0, rs.Item("AmtPaidExeedOneCrore").ToString)) And _
                         Val(txtAmtpaymentB.Text) = CDbl(IIf(Val(rs.Item("AmtPaidExeedTwentyLakh").ToString) = 0, 0, rs.Item("AmtPaidExeedTwentyLakh").ToString)) And _
                         (RcptType = DBTypeValue) = True And _
                         Val(txtEcessShec.Text) = Ecess_Shec And _
                         Val(txtrateTax.Text) = CDbl(IIf(Val(rs.Item("Rate").ToString) = 0, "0.0000", rs.Item("Rate").ToString).ToString) And _
                         (txtReason.Text = Trim(rs.Item("Reason for Lower").ToString)) = True And _
                         Val(txtTotaltaxDeposited.Text) = CDbl(IIf(Val(rs.Item("TotalTaxDeposited").ToString) = 0, 0, rs.Item("TotalTaxDeposited").ToString)) And _
                         Chkcorrectbook.Checked = IIf(rs.Item("Book Entry").ToString.ToUpper = "TRUE", 1, 0) And _
                         txtDatePaymentDate.Text = CDate(IIf(Convert.ToString(FormatDate_ddmmyyyy(CDate(rs.Item("Date of Payment")))) = "", _
                                                             Now.Date.ToShortDateString.ToString, _
                                                             Convert.ToString(FormatDate_ddmmyyyy(CDate(rs.Item("Date of Payment")))))) And _
                          txtCertificateno.Text = IIf(gCurrentFinyear <= 2012, "", rs.Item("CertificateNo").ToString) And _
                         CmbtxtTdsDTaa.Text = IIf(gCurrentFinyear <= 2012, "", TempDTaa) And _
                         CmbtxtNatureRemittance.Text = IIf(gCurrentFinyear <= 2012, "", TempNatRem) And _
                         txtUniqAck15CA.Text = IIf(gCurrentFinyear <= 2012, "", rs.Item("UNIACKNO").ToString) And _
                         CmbtxtCountryremittance.Text = IIf(gCurrentFinyear <= 2012, "", TempCountMD) And _
                         (CboC3Section.Text = SCheck) = True And _
                         (txtDedContactNoCorrection.Text = rs.Item("ContactNo").ToString) = True And _
                         (txtDedTINCorrection.Text = rs.Item("TIN").ToString) = True And _
                         (txtDedEmailIDCorrection.Text = rs.Item("EmailId").ToString) = True And _
                         (txtDedAddressCorrection.Text = rs.Item("Address").ToString) = True And _
                         (txtUniqueIdForm121C.Text = rs.Item("UniqueIdForm121").ToString) = True And _
                         chkNewRegimeUser.Checked = CBool(rs.Item("IsNewRegime")) And _
                         chkGrossedUpUser.Checked = CBool(rs.Item("IsGrossedUp")) And _
                         chkAmtDepositedUser.Checked = IIf(rs.Item("IsTotalAmountDeposited") = "Y", True, False) Then
                    ' Every field matches the stored transaction, so nothing has changed.
                    CheckSamevalue = True
                Else
                    CheckSamevalue = False
                End If
            End If

        Else


            ' With no stored row, the correction controls are compared with their paired controls
            ' on the form (txt1 to txt15 and the matching boxes and combos), not with the
            ' database. Rate and dates are compared as raw text, so "10" and "10.00" differ here.
            ' Combos are compared by selected index, and for years up to 2012 the correction
            ' combos must have nothing selected (-1). PAN, receipt type and the regime checkboxes
            ' are not part of this comparison.
            If (txtDeducteeName.Text = txt1.Text) = True And _
                        Mid(CmbDeducteeType.Text, 1, 1).ToString = Trim(txt7.Text) And _
                        Val(txtAmtpayment.Text) = Val(txt3.Text) And _
                        Val(txtSurcharge.Text) = Val(txt4.Text) And _
                        Val(txtTotaltax.Text) = Val(txt5.Text) And _
                        txtDeductionDate.Text = txt6.Text And _
                        Val(txtTdsamt.Text) = Val(txt8.Text) And _
                        Val(txtAmtpaymentA.Text) = Val(txt14.Text) And _
                        Val(txtAmtpaymentB.Text) = Val(txt15.Text) And _
                        Val(txtEcessShec.Text) = Val(txt9.Text) And _
                        txtrateTax.Text = txt10.Text And _
                        txtReason.Text = Trim(txt11.Text) And _
                        Val(txtTotaltaxDeposited.Text) = Val(txt12.Text) And _
                        Chksubbook.Checked = Chkcorrectbook.Checked And _
                        txtDatePaymentDate.Text = txt13.Text And _
                       (txtUniqueIdForm121A.Text = txtUniqueIdForm121C.Text) = True And _
                       txtCertificateno.Text = IIf(gCurrentFinyear <= 2012, "", txtCertno10.Text) And _
                         CmbtxtTdsDTaa.SelectedIndex = IIf(gCurrentFinyear <= 2012, -1, CmbTdsDTaa.SelectedIndex) And _
                         CmbtxtNatureRemittance.SelectedIndex = IIf(gCurrentFinyear <= 2012, -1, CmbNatureRemittance.SelectedIndex) And _
                         txtUniqAck15CA.Text = IIf(gCurrentFinyear <= 2012, "", txtunAck.Text) And _
                         CmbtxtCountryremittance.SelectedIndex = IIf(gCurrentFinyear <= 2012, -1, CmbCountryremittance.SelectedIndex) And _
                         CboC3Section.Text = txtSection10.Text And _
                         (txtDedContactNo.Text = txtDedContactNoCorrection.Text) = True And _
                         (txtDedTIN.Text = txtDedTINCorrection.Text) = True And _
                         (txtDedEmailID.Text = txtDedEmailIDCorrection.Text) = True And _
                         (txtDedAddress.Text = txtDedAddressCorrection.Text) = True Then
                ' Every paired control matches, so nothing has changed.
                CheckSamevalue = True
            Else
                CheckSamevalue = False
            End If

        End If
        Finally
            ' Closes the reader whether the comparison succeeded, failed or threw, so the
            ' connection behind it is not left open.
            rs.Close()
        End Try
        ' Returns the value set by whichever branch ran; it stays False if no branch reached a
        ' full match.
        Return CheckSamevalue
    End Function
End Class

' Fills the correction-side controls of the deductee form for one transaction, copying either the
' saved row from the database or the values already shown in the submitted-record controls.
' FillData runs the database path only when supdate is True and the query returns a row; otherwise
' it copies from txt1 to txt15 and the submitted combos and checkboxes. Which columns and controls
' take part depends on gCurrentFinyear (2013, 2016, 2020 and 2026 thresholds) and on the form
' code. Option Compare Text makes every string comparison in the file case-insensitive, so "y"
' matches "Y" and "24q" matches "24Q".
Option Compare Text

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System
Imports DataAccessLayer.ClsDLDataManager

Partial Public Class frmDeducteeinfo
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Requires bfill to be True and reads the form-level gCurrentChallan, StrCmbFormCode,
    ''' RevisedQtr and gCurrentFinyear to build its filter. sTranid picks the transaction. With
    ''' supdate False the database is not touched at all and only the submitted controls are copied.
    ''' </summary>
    Private Sub FillData(sTranid As String, Optional ByVal supdate As Boolean = False)
        ' Declared outside the Try and set to Nothing so the Finally block can tell whether a
        ' reader was ever opened.
        Dim dr As OleDb.OleDbDataReader = Nothing
        ' The outer Catch is empty, so any exception, such as a null date or amount, ends the fill
        ' at that point. Controls already set keep their new values, the rest keep their old ones,
        ' and no message is shown.
        Try
            If bfill = True Then
                ' Default index for form codes other than 24Q, 26Q, 27Q and 27EQ, which none of
                ' the branches below change.
                Dim StrDeducteeType As Integer = 1
                ' Index -1 clears the combo selection. These two stay -1 unless the 27EQ branch
                ' after 2016 sets them.
                Dim iOption As Integer = -1
                Dim iOption2 As Integer = -1
                System.Windows.Forms.Application.DoEvents()
                If supdate = True Then
                    ' From 2013 the challan header comes from HeadEntryTaxDeposit2013 and the
                    ' query adds section, certificate, remittance, contact and 2026 flag columns.
                    ' Earlier years use HeadEntryTaxDeposit with a shorter column list.
                    If gCurrentFinyear >= 2013 Then
                        sSql = "SELECT DeducteeMasterRevised.PanRefNumber,DT.RecordFlag as [Record Flag], "
                        ' Uses the transaction's own challan sequence number, falling back to the
                        ' challan header's rowno when that number is missing or zero.
                        sSql = sSql & " iif(isnull(DT.DD_FVU_ch_Sequenceno,0)=0,HeadEntryTaxDeposit2013.rowno,DT.DD_FVU_ch_Sequenceno)  as [Challan Seq.No.], "
                        sSql = sSql & " DT.DD_FVU_DD_Sequenceno as [DD Record No], "
                        ' A blank transaction-level name falls back to the deductee master's
                        ' FirstName.
                        sSql = sSql & " iif(isnull(DT.DDNameT,'')='',DeducteeMasterRevised.FirstName,DT.DDNameT) as [Name], "
                        sSql = sSql & " DeducteeMasterRevised.PAN, "

                        sSql = sSql & " DT.DateTaxDeducted AS [Date of Deduction], DT.PaymentAmount AS [Amount Paid], DT.AmtPaidExeedOneCrore, DT.AmtPaidExeedTwentyLakh, DT.TDSAmtUser AS TDS, "
                        sSql = sSql & " DT.SurchargeAmtUser AS Surcharge, DT.ECAmtUser AS [Education Cess], DT.SHECAmtUser AS SHEC, "
                        sSql = sSql & " DT.TotalTaxDeductedorCollected AS TotalTaxDeducted, DT.TotalTaxdeposited AS TotalTaxDeposited, "
                        sSql = sSql & " DT.TOrgRate as [Rate],DT.ReasonforNonDeduction AS [Reason for Lower],"
                        sSql = sSql & " DT.bookentry as [Book Entry],  DT.DeducteeId, DT.Transactionid ,DeducteeMasterRevised.DeducteeType , "
                        sSql = sSql & " DT.DateAmountPaid AS [Date of Payment], DT.DDTypeT as RecptType , DT.SectionCode , DT.Option1 , "
                        sSql = sSql & " isnull(DT.CertificateNo,'') as  CertificateNo , "
                        sSql = sSql & " isnull(DT.TDSDTAARate,'') as TDSDTAARate , "
                        sSql = sSql & " Isnull(DT.Natureofremittance,'') as  Natureofremittance , "
                        sSql = sSql & " Isnull(DT.UniAckNo,'') as  UniAckNo , "
                        sSql = sSql & " Isnull(DT.CountryMade,'') as CountryMade,  "
                        sSql = sSql & " isnull(DeducteeMasterRevised.EmailId,'') as  EmailId , "
                        sSql = sSql & " isnull(DeducteeMasterRevised.DedAddress,'') as  Address , "
                        sSql = sSql & " isnull(DeducteeMasterRevised.DedContact,'') as  ContactNo , "
                        sSql = sSql & " isnull(DeducteeMasterRevised.DedTIN,'') as  TIN , DT.FVUMode, "
                        sSql = sSql & " isnull(DeducteeMasterRevised.IsDeducteeResident,'') as  IsDeducteeResident , "
                        sSql = sSql & " isnull(DeducteeMasterRevised.Permanentestablishment,'') as  Permanentestablishment, "
                        sSql = sSql & " DT.IsTDSliable27EQ, DT.IsGrossedUp, DT.IsNewRegime, DT.IsTotalAmountDeposited, ISNULL(DT.UniqueIdForm121,'') AS UniqueIdForm121 "
                        ' Inner joins mean a transaction is returned only when it has a
                        ' ChallanTranSerial row, a deductee master row and a challan header row.
                        sSql = sSql & " FROM ((DeducteeTransactionsRevised AS DT "
                        sSql = sSql & " INNER JOIN ChallanTranSerial AS cts ON DT.Transactionid = cts.TransactionID ) "
                        sSql = sSql & " INNER JOIN DeducteeMasterRevised ON DT.DeducteeId = DeducteeMasterRevised.DeducteeID) "

                        sSql = sSql & " INNER JOIN HeadEntryTaxDeposit2013 ON DT.Challanid = HeadEntryTaxDeposit2013.Challanid "
                        ' Rows are narrowed to the revised quarter, organisation, challan,
                        ' financial year, form code and transaction id, so at most the
                        ' transaction's own row is expected.
                        sSql = sSql & " where HeadEntryTaxDeposit2013.CH_Qtr = " & RevisedQtr & " "
                        ' Each quote in a text value is doubled so the value stays inside its SQL
                        ' string literal.
                        sSql = sSql & " and DT.Orgid = '" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' and DT.Challanid='" & Replace(gCurrentChallan, "'", "''") & "' "
                        sSql = sSql & " and HeadEntryTaxDeposit2013.Orgid = '" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' and DT.Finyear = " & gCurrentFinyear & "  "
                        sSql = sSql & " and DT.FormCode = '" & Replace(StrCmbFormCode, "'", "''") & "'  and DT.Transactionid='" & Replace(sTranid, "'", "''") & "'"
                    Else

                        ' This query has no SectionCode, Option1, CertificateNo, threshold amount,
                        ' contact or IsTDSliable27EQ columns. Later reads of them are inside Try
                        ' blocks or behind the 2013 check, so a missing column leaves those
                        ' controls unchanged.
                        sSql = "SELECT DeducteeMasterRevised.PanRefNumber,DT.RecordFlag as [Record Flag], "
                        sSql = sSql & " iif(isnull(DT.DD_FVU_ch_Sequenceno,0)=0,HeadEntryTaxDeposit.rowno,DT.DD_FVU_ch_Sequenceno)  as [Challan Seq.No.], "
                        sSql = sSql & " DT.DD_FVU_DD_Sequenceno as [DD Record No], "
                        sSql = sSql & " iif(isnull(DT.DDNameT,'')='',DeducteeMasterRevised.FirstName,DT.DDNameT) as [Name], "
                        sSql = sSql & " DeducteeMasterRevised.PAN, "

                        sSql = sSql & " DT.DateTaxDeducted AS [Date of Deduction], DT.PaymentAmount AS [Amount Paid], DT.TDSAmtUser AS TDS, "
                        sSql = sSql & " DT.SurchargeAmtUser AS Surcharge, DT.ECAmtUser AS [Education Cess], DT.SHECAmtUser AS SHEC, "
                        sSql = sSql & " DT.TotalTaxDeductedorCollected AS TotalTaxDeducted, DT.TotalTaxdeposited AS TotalTaxDeposited, "
                        sSql = sSql & " DT.TOrgRate as [Rate],DT.ReasonforNonDeduction AS [Reason for Lower],"
                        sSql = sSql & " DT.bookentry as [Book Entry],  DT.DeducteeId, DT.Transactionid ,DeducteeMasterRevised.DeducteeType , "
                        sSql = sSql & " DT.DateAmountPaid AS [Date of Payment], DT.DDTypeT as RecptType , DT.FVUMode, "
                        sSql = sSql & " isnull(DeducteeMasterRevised.IsDeducteeResident,'') as  IsDeducteeResident , "
                        sSql = sSql & " isnull(DeducteeMasterRevised.Permanentestablishment,'') as  Permanentestablishment "
                        sSql = sSql & " FROM ((DeducteeTransactionsRevised AS DT "
                        sSql = sSql & " INNER JOIN ChallanTranSerial AS cts ON DT.Transactionid = cts.TransactionID ) "
                        sSql = sSql & " INNER JOIN DeducteeMasterRevised ON DT.DeducteeId = DeducteeMasterRevised.DeducteeID) "

                        sSql = sSql & " INNER JOIN HeadEntryTaxDeposit ON DT.Challanid = HeadEntryTaxDeposit.Challanid "
                        sSql = sSql & " where HeadEntryTaxDeposit.CH_Qtr = " & RevisedQtr & " "
                        sSql = sSql & " and DT.Orgid = '" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' and DT.Challanid='" & Replace(gCurrentChallan, "'", "''") & "' "
                        sSql = sSql & " and HeadEntryTaxDeposit.Orgid = '" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' and DT.Finyear = " & gCurrentFinyear & "  "
                        sSql = sSql & " and DT.FormCode = '" & Replace(StrCmbFormCode, "'", "''") & "'  and DT.Transactionid='" & Replace(sTranid, "'", "''") & "'"
                    End If

                    ' The reader is only closed here on the success path. The Finally block closes
                    ' it on every other path.
                    dr = getDataReader(sSql)
                    ' Only the first returned row is used. HasRows is False when the filter
                    ' matched nothing, which sends control to the copy from the submitted
                    ' controls.
                    dr.Read()
                    If dr.HasRows = True Then
                        ' The record flag is kept in the form-level sAddFag for use outside this
                        ' method.
                        sAddFag = dr.Item("Record Flag").ToString()

                        txtDeducteeName.Text = dr.Item("Name").ToString
                        lbPan.Text = dr.Item("Pan").ToString
                        ' The PAN is also kept in the form-level sPan besides the label.
                        sPan = dr.Item("Pan").ToString

                        ' An empty value becomes 0. The Double is then turned back into text, so a
                        ' stored 1500.50 shows as 1500.5.
                        txtAmtpayment.Text = CDbl(IIf(dr.Item("Amount Paid").ToString() = "", 0, dr.Item("Amount Paid").ToString()))

                        txtSurcharge.Text = CDbl(IIf(dr.Item("Surcharge").ToString() = "", 0, dr.Item("Surcharge").ToString()))

                        txtTotaltax.Text = CDbl(IIf(dr.Item("TotalTaxDeducted").ToString() = "", 0, dr.Item("TotalTaxDeducted").ToString()))

                        Dim sSectionCode As String = ""
                        Dim strC3Sectionval As String = ""
                        Try
                            ' For pre-2013 rows the column is absent, the exception is caught and
                            ' the code stays empty, which falls into the Case Else below.
                            sSectionCode = IIf(IsDBNull(dr.Item("SectionCode")), "", dr.Item("SectionCode").ToString())
                        Catch ex As Exception

                        End Try
                        'Get The Section Code for seperate textbox
                        Select Case sSectionCode
                            ' For these section codes the deduction date box is left blank.
                            Case "4BP", "4AP", "4RP", "4SP", "94BP", "94RP", "94SP"
                                strC3Sectionval = ""
                            Case Else
                                ' The stored date is formatted and parsed back with CDate, and
                                ' today's date is used if the formatted text is empty. A null date
                                ' throws and ends the fill through the outer Catch.
                                strC3Sectionval = CDate(IIf(Convert.ToString(FormatDate_ddmmyyyy(CDate(dr.Item("Date of Deduction")))) = "",
                                                            Now.Date.ToShortDateString().ToString(),
                                                            Convert.ToString(FormatDate_ddmmyyyy(CDate(dr.Item("Date of Deduction"))))))
                        End Select

                        txtDeductionDate.Text = strC3Sectionval
                        ' These four are read in order inside one Try. If a column is absent, the
                        ' boxes set before it keep their new text and the rest are skipped.
                        Try
                            txtDedAddressCorrection.Text = dr.Item("Address").ToString
                            txtDedContactNoCorrection.Text = dr.Item("ContactNo").ToString
                            txtDedTINCorrection.Text = dr.Item("TIN").ToString
                            txtDedEmailIDCorrection.Text = dr.Item("EmailId").ToString
                        Catch ex As Exception

                        End Try

                        Try
                            ' CBool accepts "True"/"False" text. An empty or other value throws
                            ' and the checkbox keeps its previous state.
                            chkIsTDSliable27EQ.Checked = CBool(dr.Item("IsTDSliable27EQ").ToString())
                        Catch ex As Exception

                        End Try

                        ' RecptType "2" selects index 0 for 24Q but index 1 for 26Q, 27Q and 27EQ.
                        ' For example, a 26Q row with RecptType 1 selects index 0.
                        If (StrCmbFormCode = "24Q") Then
                            If Convert.ToString(dr.Item("RecptType").ToString()) = "2" Then
                                StrDeducteeType = 0
                            Else
                                StrDeducteeType = 1
                            End If
                        ElseIf (StrCmbFormCode = "26Q" Or StrCmbFormCode = "27Q" Or StrCmbFormCode = "27EQ") Then
                            If Convert.ToString(dr.Item("RecptType").ToString()) = "2" Then
                                StrDeducteeType = 1
                            Else
                                StrDeducteeType = 0
                            End If
                        End If
                        CmbDeducteeType.SelectedIndex = StrDeducteeType
                        ' TDS is read outside any inner Try, so an unexpected value here ends the
                        ' fill.
                        txtTdsamt.Text = CDbl(IIf(dr.Item("TDS").ToString() = "", 0, dr.Item("TDS").ToString()))
                        Try
                            ' Pre-2013 rows lack this column, so the catch leaves the box
                            ' unchanged.
                            txtAmtpaymentA.Text = CDbl(IIf(dr.Item("AmtPaidExeedOneCrore").ToString() = "", 0, dr.Item("AmtPaidExeedOneCrore").ToString()))
                        Catch ex As Exception

                        End Try
                        Try
                            txtAmtpaymentB.Text = CDbl(IIf(dr.Item("AmtPaidExeedTwentyLakh").ToString() = "", 0, dr.Item("AmtPaidExeedTwentyLakh").ToString()))
                        Catch ex As Exception

                        End Try

                        Dim TempDB As Double = 0.0
                        ' The two cess columns are shown as one total. For example, 40 and 20 give
                        ' 60. CDbl of a null value throws and ends the fill.
                        TempDB = CDbl(dr.Item("Education Cess")) + CDbl(dr.Item("SHEC"))
                        txtEcessShec.Text = TempDB
                        ' An empty rate is shown as 0.0000.
                        txtrateTax.Text = IIf(dr.Item("Rate").ToString() = "", "0.0000", dr.Item("Rate").ToString()).ToString
                        txtReason.Text = Trim(dr.Item("Reason for Lower").ToString)
                        txtTotaltaxDeposited.Text = CDbl(IIf(dr.Item("TotalTaxDeposited").ToString() = "", 0, dr.Item("TotalTaxDeposited").ToString()))
                        ' The comparison is already case-insensitive under Option Compare Text, so
                        ' ToUpper does not change the outcome.
                        If dr.Item("Book Entry").ToString.ToUpper() = "TRUE" Then
                            Chkcorrectbook.Checked = True
                        Else
                            Chkcorrectbook.Checked = False
                        End If

                        ' Same round trip as the deduction date, and a null payment date also ends
                        ' the fill.
                        txtDatePaymentDate.Text = CDate(IIf(Convert.ToString(FormatDate_ddmmyyyy(CDate(dr.Item("Date of Payment")))) = "",
                                                            Now.Date.ToShortDateString().ToString(),
                                                            Convert.ToString(FormatDate_ddmmyyyy(CDate(dr.Item("Date of Payment"))))))

                        If gCurrentFinyear >= 2013 Then
                            Dim strTempSection As String = ""

                            ' A null section code becomes empty, which falls through to the plain
                            ' assignment with an empty section.
                            strTempSection = IIf(IsDBNull(dr.Item("SectionCode")) = True, "", dr.Item("SectionCode").ToString())
                            ' Section 94I is split by Option1: 6 shows 4IA, 7 shows 4IB, and any
                            ' other value shows 94I itself.
                            If Trim(strTempSection) = "94I" Then
                                If dr.Item("Option1").ToString = "6" Then
                                    CboC3Section.Text = "4IA"
                                ElseIf (dr.Item("Option1").ToString = "7") Then
                                    CboC3Section.Text = "4IB"
                                Else
                                    CboC3Section.Text = strTempSection
                                End If
                            ElseIf (Trim(strTempSection) = "94J") Then
                                If dr.Item("Option1").ToString = "3" Then
                                    CboC3Section.Text = "4JA"
                                ElseIf (dr.Item("Option1").ToString = "4") Then
                                    CboC3Section.Text = "4JB"
                                Else
                                    CboC3Section.Text = strTempSection
                                End If
                            ElseIf Trim(strTempSection) = "94LA" Or Trim(strTempSection) = "4LA" Then
                                CboC3Section.Text = "94L"
                            Else
                                CboC3Section.Text = Trim(strTempSection)
                            End If

                            txtCertificateno.Text = Convert.ToString(dr.Item("CertificateNo"))

                            Try
                                Dim TdsDtaaIndex As Integer = 0
                                ' A maps to index 1, B to index 2, and anything else, including
                                ' empty, to index 0. Any failure while reading also selects 0.
                                Select Case dr.Item("TDSDTAARate").ToString().ToUpper()
                                    Case "A"
                                        TdsDtaaIndex = 1
                                    Case "B"
                                        TdsDtaaIndex = 2
                                    Case Else
                                        TdsDtaaIndex = 0
                                End Select
                                CmbtxtTdsDTaa.SelectedIndex = TdsDtaaIndex
                            Catch ex As Exception
                                CmbtxtTdsDTaa.SelectedIndex = 0
                            End Try

                            txtUniqAck15CA.Text = Convert.ToString(dr.Item("UniAckNo"))

                            Dim tmpstr As String = ""
                            ' An empty code becomes -1 and is skipped. A non-numeric code makes
                            ' CInt throw, which ends the fill.
                            tmpstr = Convert.ToString(IIf(dr.Item("CountryMade") Is Nothing = True Or dr.Item("CountryMade") = "", -1, dr.Item("CountryMade")))
                            If CInt(tmpstr) > 0 Then
                                Dim dsCountRowTemp As DataRow()
                                ' Finds the pick-list row with Pickcode 29 whose order1 equals the
                                ' stored code. For example, code 5 filters Pickcode=29 and
                                ' order1=5. If no row matches, indexing element 0 throws and ends
                                ' the fill.
                                dsCountRowTemp = DS.Tables(0).Select("Pickcode=" & 29 & " and order1=" & CInt(tmpstr) & " ")
                                ' The combo is matched by the row's Text. IIf evaluates both
                                ' arguments, so FindStringExact runs twice, and a text not in the
                                ' list gives index -1.
                                CmbtxtCountryremittance.SelectedIndex = IIf(CmbtxtCountryremittance.FindStringExact(dsCountRowTemp(0)("Text").ToString) < 0, -1, CmbtxtCountryremittance.FindStringExact(dsCountRowTemp(0)("Text").ToString))

                                dsCountRowTemp = Nothing
                            Else
                                CmbtxtCountryremittance.SelectedIndex = -1
                            End If

                            Dim strNatureRemit As String = ""
                            ' Same empty-to-minus-one handling as the country code above.
                            strNatureRemit = Convert.ToString(IIf(dr.Item("Natureofremittance") Is Nothing = True Or dr.Item("Natureofremittance") = "", -1, dr.Item("Natureofremittance")))
                            If CInt(strNatureRemit) > 0 Then
                                Dim drNatureRemit As DataRow()
                                ' The same lookup as the country, but against Pickcode 24 rows.
                                drNatureRemit = DS.Tables(0).Select("Pickcode=" & 24 & " and order1=" & CInt(strNatureRemit) & " ")
                                CmbtxtNatureRemittance.SelectedIndex = IIf(CmbtxtNatureRemittance.FindStringExact(drNatureRemit(0)("Text").ToString) < 0, -1, CmbtxtNatureRemittance.FindStringExact(drNatureRemit(0)("Text").ToString))
                                drNatureRemit = Nothing
                            Else
                                CmbtxtNatureRemittance.SelectedIndex = -1
                            End If

                            ' The check uses gCurrentFormCode, while the deductee-type mapping
                            ' above uses StrCmbFormCode.
                            If gCurrentFinyear > 2016 And gCurrentFormCode = "27EQ" Then
                                ' Y selects index 0, any other non-empty value selects index 1,
                                ' and an empty value selects none.
                                If dr.Item("IsDeducteeResident") Is Nothing Or dr.Item("IsDeducteeResident") = "" Then
                                    iOption = -1
                                Else
                                    If dr.Item("IsDeducteeResident") = "Y" Then
                                        iOption = 0
                                    Else
                                        iOption = 1
                                    End If
                                End If

                                ' Same Y, other and empty mapping as the resident status.
                                If dr.Item("PermanentEstablishment") Is Nothing Or dr.Item("PermanentEstablishment") = "" Then
                                    iOption2 = -1
                                Else
                                    If dr.Item("PermanentEstablishment") = "Y" Then
                                        iOption2 = 0
                                    Else
                                        iOption2 = 1
                                    End If
                                End If
                            End If
                            ' Outside the 27EQ branch iOption and iOption2 are still -1, so both
                            ' combos end up with no selection.
                            cmbtxtIsResStatus.SelectedIndex = iOption
                            cmbtxtPermanentestablishment.SelectedIndex = iOption2
                        Else
                            ' Before 2013 there is no section, so the combo is cleared.
                            CboC3Section.Text = ""
                        End If

                        If gCurrentFinyear >= 2026 Then
                            ' CType to Boolean of a null column throws, so rows without these
                            ' flags end the fill here from 2026.
                            chkGrossedUpUser.Checked = CType((dr.Item("IsGrossedUp")), Boolean)
                            chkNewRegimeUser.Checked = CType((dr.Item("IsNewRegime")), Boolean)
                            ' Only a stored Y checks the box. Any other value leaves it unchecked.
                            chkAmtDepositedUser.Checked = CType((IIf(dr.Item("IsTotalAmountDeposited") = "Y", True, False)), Boolean)
                        End If

                        If gCurrentFinyear >= 2026 Then
                            txtUniqueIdForm121C.Text = CType((dr.Item("UniqueIdForm121")), String)
                        End If

                        ' Closed here on the success path. The Finally block then sees it already
                        ' closed and skips its own close.
                        dr.Close()
                        System.Windows.Forms.Application.DoEvents()
                    Else
                        ' No saved row matched, so the correction controls are filled from the
                        ' submitted controls instead.
                        System.Windows.Forms.Application.DoEvents()
                        txtDeducteeName.Text = txt1.Text
                        lbPan.Text = Trim(txt2.Text)
                        sPan = Trim(txt2.Text)
                        txtAmtpayment.Text = CDbl(IIf(txt3.Text = "", 0, txt3.Text))
                        txtSurcharge.Text = CDbl(IIf(txt4.Text = "", 0, txt4.Text))
                        txtTotaltax.Text = CDbl(IIf(txt5.Text = "", 0, txt5.Text))
                        ' A blank submitted date shows today's date. Text that is not a date makes
                        ' CDate throw and ends the fill.
                        txtDeductionDate.Text = CDate(IIf(txt6.Text = "", Now.Date.ToShortDateString().ToString(), txt6.Text))

                        ' Tests the submitted section, which is copied into the combo
                        ' further down.
                        Select Case If(gCurrentFinyear >= 2013, txtSection10.Text, "")
                            Case "4BP", "4AP", "4RP", "4SP", "94BP", "94RP", "94SP"
                                txtDeductionDate.Text = ""
                        End Select

                        ' In this path 24Q uses txt7 value "1" for index 0, while the 26Q, 27Q and
                        ' 27EQ codes use "2" for index 1.
                        If (StrCmbFormCode = "24Q") Then
                            If txt7.Text.ToString() = "1" Then
                                StrDeducteeType = 0
                            Else
                                StrDeducteeType = 1
                            End If
                        ElseIf (StrCmbFormCode = "26Q" Or StrCmbFormCode = "27Q" Or StrCmbFormCode = "27EQ") Then
                            If txt7.Text.ToString() = "2" Then
                                StrDeducteeType = 1
                            Else
                                StrDeducteeType = 0
                            End If
                        End If
                        CmbDeducteeType.SelectedIndex = StrDeducteeType
                        txtTdsamt.Text = CDbl(IIf(txt8.Text = "", 0, txt8.Text))
                        ' Here the cess total is copied as one value from txt9 rather than summed.
                        txtEcessShec.Text = CDbl(IIf(txt9.Text = "", 0, txt9.Text))
                        txtAmtpaymentA.Text = CDbl(IIf(txt14.Text = "", 0, txt14.Text))
                        txtAmtpaymentB.Text = CDbl(IIf(txt15.Text = "", 0, txt15.Text))
                        txtrateTax.Text = IIf(txt10.Text = "", "0.0000", txt10.Text).ToString
                        txtReason.Text = Trim(txt11.Text)
                        txtTotaltaxDeposited.Text = CDbl(IIf(txt12.Text = "", 0, txt12.Text))
                        ' The correction book-entry checkbox follows the submitted one.
                        If Not Chksubbook.Checked Then
                            Chkcorrectbook.Checked = False
                        Else
                            Chkcorrectbook.Checked = True
                        End If

                        txtDatePaymentDate.Text = CDate(IIf(txt13.Text = "", Now.Date.ToShortDateString().ToString(), txt13.Text))
                        ' From 2013 the section, certificate, remittance and acknowledgement
                        ' values are copied. For earlier years only the section is cleared, and
                        ' the other correction combos keep their current selection.
                        If gCurrentFinyear >= 2013 Then
                            CboC3Section.Text = txtSection10.Text
                            txtCertificateno.Text = txtCertno10.Text
                            CmbtxtTdsDTaa.SelectedIndex = CmbTdsDTaa.SelectedIndex
                            CmbtxtNatureRemittance.SelectedIndex = CmbNatureRemittance.SelectedIndex
                            txtUniqAck15CA.Text = txtunAck.Text
                            CmbtxtCountryremittance.SelectedIndex = CmbCountryremittance.SelectedIndex
                        Else
                            CboC3Section.Text = ""
                        End If
                        ' The resident and establishment selections are copied only for 27EQ after
                        ' 2016. Otherwise both are cleared.
                        If gCurrentFinyear > 2016 And gCurrentFormCode = "27EQ" Then
                            cmbtxtIsResStatus.SelectedIndex = cmbIsResStatus.SelectedIndex
                            cmbtxtPermanentestablishment.SelectedIndex = cmbPermanentestablishment.SelectedIndex
                        Else
                            cmbtxtIsResStatus.SelectedIndex = -1
                            cmbtxtPermanentestablishment.SelectedIndex = -1
                        End If
                        System.Windows.Forms.Application.DoEvents()
                    End If
                Else
                    ' With supdate False the database is skipped and the submitted values are
                    ' copied. Unlike the no-row path, the deduction date is kept even for the
                    ' 4BP/94BP-type sections.
                    System.Windows.Forms.Application.DoEvents()

                    txtDeducteeName.Text = txt1.Text
                    lbPan.Text = Trim(txt2.Text)
                    sPan = Trim(txt2.Text)
                    txtAmtpayment.Text = CDbl(IIf(txt3.Text = "", 0, txt3.Text))
                    txtSurcharge.Text = CDbl(IIf(txt4.Text = "", 0, txt4.Text))
                    txtTotaltax.Text = CDbl(IIf(txt5.Text = "", 0, txt5.Text))
                    txtDeductionDate.Text = CDate(IIf(txt6.Text = "", Now.Date.ToShortDateString().ToString(), txt6.Text))
                    ' Same txt7 mapping as the no-row path: for 24Q, 1 gives index 0. For 26Q, 27Q
                    ' and 27EQ, 2 gives index 1.
                    If (StrCmbFormCode = "24Q") Then
                        If txt7.Text = "1" Then
                            StrDeducteeType = 0
                        Else
                            StrDeducteeType = 1
                        End If
                    ElseIf (StrCmbFormCode = "26Q" Or StrCmbFormCode = "27Q" Or StrCmbFormCode = "27EQ") Then
                        If txt7.Text = "2" Then
                            StrDeducteeType = 1
                        Else
                            StrDeducteeType = 0
                        End If
                    End If
                    CmbDeducteeType.SelectedIndex = StrDeducteeType

                    txtTdsamt.Text = CDbl(IIf(txt8.Text = "", 0, txt8.Text))
                    txtAmtpaymentA.Text = CDbl(IIf(txt14.Text = "", 0, txt14.Text))
                    txtAmtpaymentB.Text = CDbl(IIf(txt15.Text = "", 0, txt15.Text))
                    txtEcessShec.Text = CDbl(IIf(txt9.Text = "", 0, txt9.Text))
                    txtrateTax.Text = IIf(txt10.Text = "", "0.0000", txt10.Text).ToString
                    txtReason.Text = Trim(txt11.Text)
                    txtTotaltaxDeposited.Text = CDbl(IIf(txt12.Text = "", 0, txt12.Text))

                    If Not Chksubbook.Checked Then
                        Chkcorrectbook.Checked = False
                    Else
                        Chkcorrectbook.Checked = True
                    End If

                    txtDatePaymentDate.Text = CDate(IIf(txt13.Text = "", Now.Date.ToShortDateString().ToString(), txt13.Text))

                    ' Before 2013 this path also clears the DTAA, nature and country combos, not
                    ' only the section.
                    If gCurrentFinyear >= 2013 Then
                        CboC3Section.Text = txtSection10.Text
                        txtCertificateno.Text = txtCertno10.Text
                        CmbtxtTdsDTaa.SelectedIndex = CmbTdsDTaa.SelectedIndex
                        CmbtxtNatureRemittance.SelectedIndex = CmbNatureRemittance.SelectedIndex
                        txtUniqAck15CA.Text = txtunAck.Text
                        CmbtxtCountryremittance.SelectedIndex = CmbCountryremittance.SelectedIndex
                    Else
                        CboC3Section.Text = ""
                        CmbtxtTdsDTaa.SelectedIndex = -1
                        CmbtxtNatureRemittance.SelectedIndex = -1
                        CmbtxtCountryremittance.SelectedIndex = -1
                    End If
                    ' This path checks StrCmbFormCode for 27EQ rather than gCurrentFormCode.
                    If gCurrentFinyear > 2016 And StrCmbFormCode = "27EQ" Then
                        cmbtxtIsResStatus.SelectedIndex = cmbIsResStatus.SelectedIndex
                        cmbtxtPermanentestablishment.SelectedIndex = cmbPermanentestablishment.SelectedIndex
                    Else
                        cmbtxtIsResStatus.SelectedIndex = -1
                        cmbtxtPermanentestablishment.SelectedIndex = -1
                    End If

                    ' From 2020 the 27EQ liability checkbox is copied from its submitted
                    ' counterpart, and any failure leaves it unchanged.
                    If gCurrentFinyear >= 2020 And gCurrentFormCode = "27EQ" Then
                        Try
                            chkIsTDSliable27EQ.Checked = chkIsTDSliable27EQSubmitted.Checked
                        Catch ex As Exception
                        End Try
                    End If
                    System.Windows.Forms.Application.DoEvents()
                End If
            Else
                ' Reached only when bfill is not True, so nothing on the form is changed.
                ShowMessage("Please Select the Deductee Record ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            End If
        Catch ex As Exception

        Finally
            ' Closes the reader on every exit path when it was opened and is still open, including
            ' after a swallowed exception.
            If dr IsNot Nothing AndAlso Not dr.IsClosed Then dr.Close()
        End Try
    End Sub
End Class

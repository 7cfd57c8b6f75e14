' Records a tax-deducted-at-source transaction for the selected deductee and challan, taking the
' applicable rate from the MasterOtherTaxRate table. InsertTransactions26Q chooses a section and
' recipient option from the form code, then calls getRates, which reads the rate row and passes it
' through GetCovid19Rates. That method sends placeholder PANs on to CheckPannot_Sur_2013 and
' OtherSectionTaxChange. The rate helpers share their results through form-level fields such as
' TDSRateOriginal, ECRateOriginal, OtherEC and RecptType1, so getRates must run before any amounts
' are computed. Because of Option Compare Text, every string comparison and Select Case below
' ignores case, so "26q" matches "26Q".
Option Compare Text
Imports DataAccessLayer.ClsDLDataManager
Imports System.Data.OleDb
Imports Telerik.WinControls.UI
Imports Telerik.WinControls
Partial Public Class frmFDICalculation
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Returns True when the whole insert sequence completes and False when any step throws, and
    ''' the exception itself is discarded. If DateTaxDeducted is not empty, CDate must be able to
    ''' parse it, because the rate lookup converts it.
    ''' </summary>
    Public Function InsertTransactions26Q(ByVal DatePosted As String, ByVal DateTaxDeducted As String, ByVal DateAmountPaid As String) As Boolean

        Try
            'Insert code
            Dim RecState As String = "1"
            Dim formcode As String = ""
            ' The payable amount text is converted to Double implicitly, here and in the lines
            ' below, so non-numeric text throws and the function returns False.
            Dim SurCheck As Double = txtPayablePeriod.Text
            Dim TDSRateUser As Double = 0
            Dim SurchargeCheck As Int16 = 0
            Dim SurchargeRateUser As Int16 = 0
            Dim SurchargeRateOriginal As Double = 0

            Dim ECRateUser As Double = 0

            Dim TDSAmtOriginal As Double = 0
            Dim SurchargeAmtOriginal As Double = 0
            Dim ECAmtOriginal As Double = 0
            Dim SHECAmtOriginal As Double = 0
            Dim TotalAmtOriginal As Double = 0

            'UserEntered Amounts
            Dim TDSAmtUser As Double = txtPayablePeriod.Text
            Dim SurchargeAmtUser As Double = 0
            Dim TotalAmtUser As Double = txtPayablePeriod.Text
            Dim Interest As Double = 0
            Dim TotalTaxDeductedorCollected As Double = txtPayablePeriod.Text
            Dim TotalTaxdeposited As Double = txtPayablePeriod.Text

            Dim CreatedBy As String = My.Settings.gCurrentUserID
            Dim CreatedOn As String = Format(CDate(Date.Now.ToShortDateString), "MM/dd/yyyy").ToString()
            Dim LastUpdatedBy As String = CreatedBy
            Dim LastUpdatedOn As String = CreatedOn
            Dim DDqtr As Int16 = 0
            Dim gDDReliefreturn As Double = 0
            Dim gDDReliefreturn1 As Int16 = gCurrentQuarter
            Dim DDReportStatus As String = "O"
            Dim TorgRate As Double = 0
            Dim RecordFlag As Int16 = 0
            Dim gdeductee As String = CboDeDeducteeName.Text
            Dim gDDTypeT As String = ""
            Dim gnatureRemit As String = ""
            ' Reliefreturn is a running counter made of the current maximum over all rows plus
            ' one. An empty result is treated as 0, so the first record gets 1.
            Dim countrymade As String = DataAccessLayer.ClsDLDataManager.GetScalarValue("SELECT max(DeducteeTransactions2013.Reliefreturn) FROM DeducteeTransactions2013")
            countrymade = CInt(IIf(Len(countrymade) < 1, 0, countrymade)) + 1
            gDDReliefreturn = CDbl(countrymade)

            ' 26Q keeps RecState "1" and the short section code 94A, which getRates maps to 194A.
            ' 27Q uses section 195 with option 20 for non-domestic companies and 19 otherwise. Any
            ' other form code leaves SectionCodeApplicable at its previous form-level value.
            If cmbFormCode.Text = "26Q" Then
                SectionCodeApplicable = "94A"
            ElseIf cmbFormCode.Text = "27Q" Then
                If CmbRecipientType.Text.ToLower() = "non-domestic company" Then
                    RecState = "20"
                Else
                    RecState = "19"
                End If

                SectionCodeApplicable = "195"
                gDDTypeT = "27"
                gnatureRemit = ""

            End If


            formcode = cmbFormCode.Text
            ' This call must come before the amount arithmetic, because it sets TDSRateOriginal,
            ' ECRateOriginal and SHECRateOriginal, which the following lines and the INSERT read.
            getRates(SectionCodeApplicable, RecState, DateTaxDeducted)
            TDSRateUser = TDSRateOriginal
            TorgRate = TDSRateOriginal
            Calculate(txtPayablePeriod.Text)
            ' Worked example: a payable amount of 10000 at a 10% rate gives 1000, and a reduced
            ' rate of 7.5% gives 750. The N2 format rounds to two decimals before the value is
            ' converted back to Double.
            TDSAmtUser = TDSAmtUser * (TDSRateOriginal / 100)
            TDSAmtUser = TDSAmtUser.ToString("N2")
            ' ECAmtUser is a form-level field and is not computed in this function. The total, and
            ' both the deducted and deposited totals, equal TDS plus that value, with no surcharge
            ' term.
            TotalAmtUser = TDSAmtUser + ECAmtUser
            TotalTaxDeductedorCollected = TotalAmtUser
            TotalTaxdeposited = TotalAmtUser

            ECRateUser = OtherEC
            SHECRAteUser = OtherSHEC
            ' A fresh GUID links the transaction row, its ChallanTranSerial row and any annexure
            ' row written below.
            cTransactionID = Guid.NewGuid.ToString()
            Dim str(2) As String

            ' Values are matched to this column list by position only, so any edit must keep both
            ' lists in the same order and length. As written, RecState and RecordType each receive
            ' 0, Option1 receives RecState, and PaymentAmount receives the payable amount. Later,
            ' Reliefreturn receives the max-plus-one counter and DDqtr receives the current
            ' quarter.
            str(0) = "INSERT INTO DeducteeTransactions2013(Orgid, Transactionid, Challanid, DeducteeId, SectionCode, Finyear, RecState, RecordType, DatePosted, " &
               "Option1, PaymentAmount, DateTaxDeducted, DateAmountPaid, BookEntry, SurchargeCheck, TDSRateOriginal, " &
              "SurchargeRateOriginal, ECRateOriginal, SHECRateOriginal, TDSRateUser, SurchargeRateUser, ECRateUser, SHECRAteUser, TDSAmtOriginal, SurchargeAmtOriginal, " &
             "ECAmtOriginal, SHECAmtOriginal, TotalAmtOriginal, TDSAmtUser, SurchargeAmtUser, ECAmtUser, " &
             "SHECAmtUser, TotalAmtUser, Interest, " &
            "FormCode, TotalTaxDeductedorCollected, TotalTaxdeposited, CreatedBy, Createdon, LastUpdatedBy, LastUpdatedOn, ReportStatus, " &
           "Reliefreturn, DDqtr, RecordFlag, TorgRate, DDTypeT, DDNameT, Natureofremittance, CountryMade, IsNotFiledThreePreceeding, " &
           "SurCheck2, SurCheck3, SurCheck4, SurCheck5) VALUES("


            ' Text values pass through SqlText so that embedded apostrophes are doubled, while
            ' numeric values are concatenated unquoted in their default string form.
            str(0) += "'" + SqlText(My.Settings.gCurrentOrgID) + "', '" + cTransactionID + "', '" & SqlText(cmbChlnSerial.SelectedValue) & "', '" & SqlText(CboDeducteeCode.SelectedValue) & "', '" & SqlText(SectionCodeApplicable) & "', " & gCurrentFinyear & ", 0, 0, '" & SqlText(DatePosted) & "', " &
            "" & RecState & ", " & SurCheck & ", '" & SqlText(DataAccessLayer.ModCommon.ConvertDateForSQL(DateTaxDeducted)) & "', '" & SqlText(DataAccessLayer.ModCommon.ConvertDateForSQL(DateAmountPaid)) & "', " & SurchargeCheck & ", " & SurchargeRateUser & ", " & TDSRateOriginal & ", " &
            "" & SurchargeRateOriginal & ", " & ECRateOriginal & ", " & SHECRateOriginal & ", " & TDSRateUser & "," & SurchargeRateUser & ", " & ECRateUser & ", " & SHECRAteUser & ", " & TDSAmtOriginal & ", " & SurchargeAmtOriginal & ", " &
            "" & ECAmtOriginal & ", " & SHECAmtOriginal & ", " & TotalAmtOriginal & ", " & TDSAmtUser & ", " & SurchargeAmtUser & ", " & ECAmtUser & ", " &
            "" & SHECAmtUser & ", " & TotalAmtUser & ", " & Interest & ", '" & SqlText(formcode) & "', " & TotalTaxDeductedorCollected & ", " & TotalTaxdeposited & ", '" & SqlText(CreatedBy) & "', '" & CreatedOn & "', " &
            "" & "'" & SqlText(LastUpdatedBy) & "', '" & LastUpdatedOn & "', " & DDqtr & ", " & gDDReliefreturn & ", " & gDDReliefreturn1 & ", '" & DDReportStatus & "', " & TorgRate & ", " & RecordFlag & ", '" & Replace(gdeductee, "'", "''") & "', '" & gDDTypeT & "', " &
             "'" & gnatureRemit & "', 'N', 0, 0, 0, 0)"

            '******************************************************************************************


            str(1) = "INSERT INTO ChallanTranSerial(TransactionID, ChallanID, ChallanSerial) VALUES('" & cTransactionID & "', '" & SqlText(cmbChlnSerial.SelectedValue) & "', '" & Replace(cmbChlnSerial.Text.Trim(), "'", "''") & "')"
            '******************************************************************************************
            executeTransaction(str)



            ' Only a challan attachment ID longer than 20 characters triggers the annexure link,
            ' so shorter IDs skip this block entirely.
            If sChallanAttachedID.Length > 20 Then
                Dim anxSql As String = "SELECT * FROM FDIChallanAnnexureDetails WHERE ChallanAttachedID='" & SqlText(sChallanAttachedID) & "'" & " AND TransactionID='" & cTransactionID & "'"
                Dim dtFrma As DataTable = DataAccessLayer.ClsDLDataManager.getTable(anxSql, True)
                ' The lookup also filters on the transaction ID created above, so it finds a row
                ' only if one already carries that ID, and otherwise a new annexure row is
                ' inserted. The update matches on the attachment ID alone.
                If dtFrma.Rows.Count > 0 Then
                    Dim strUpdate As String = ""
                    strUpdate = "UPDATE FDIChallanAnnexureDetails SET ChallanID='" & SqlText(cmbChlnSerial.SelectedValue) & "', FinYear='" & gCurrentFinyear & "', TransactionID='" & cTransactionID & "', "
                    strUpdate += "Quarter=" & gCurrentQuarter & " WHERE ChallanAttachedID='" & SqlText(sChallanAttachedID) & "'"
                    DataAccessLayer.ClsDLDataManager.executequery(strUpdate)
                Else
                    Dim strInsert As String = ""
                    strInsert = "INSERT INTO FDIChallanAnnexureDetails(ChallanAttachedID, ChallanID, TransactionID, OrgID, FinYear, Quarter)"
                    strInsert += "VALUES('" & SqlText(sChallanAttachedID) & "', '" & SqlText(cmbChlnSerial.SelectedValue) & "', '" & cTransactionID & "', '" & SqlText(My.Settings.gCurrentOrgID) & "', '" & gCurrentFinyear & "', " & gCurrentQuarter & ")"
                    DataAccessLayer.ClsDLDataManager.executequery(strInsert)
                End If
            End If

        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Looks up the rate row for the section, the recipient option and FinY, and stores the results
    ''' in form fields instead of returning them. When DateTimePicker2 is empty, the table rate is
    ''' used without adjustment.
    ''' </summary>
    Public Sub getRates(ByVal strSectionCode As String, ByVal SelectOption2 As String, ByVal DateTimePicker2 As String)

        If strSectionCode = "94A" Then
            strSectionCode = "194A"
        End If
        Dim dr As OleDb.OleDbDataReader
        ' Read is called before HasRows is checked, so only the first matching row is used.
        dr = getDataReader(ReturnQueryStr("MasterOtherTaxRate", strSectionCode, SelectOption2, FinY))
        dr.Read()
        If dr.HasRows Then
            dTxRate = dr("TaxRate")

            If Not DateTimePicker2 = "" Then
                dTxRate = GetCovid19Rates(Convert.ToDouble(dr("TaxRate")), strSectionCode, DateTimePicker2, SelectOption2)
            End If
            TDSRateOriginal = dTxRate
            dSurRate = dr("Surcharge")
            SHECRAteUser = dSurRate
            dECessRate = dr("EducationCess")
            ECRateOriginal = dECessRate
            dShecRate = dr("Shec")
            SHECRateOriginal = dShecRate
        Else
            ' When no row matches, these rates are zeroed, but dSurRate, dECessRate and dShecRate
            ' keep whatever values they held before.
            TDSRateOriginal = 0
            SHECRateOriginal = 0
            ECRateOriginal = 0
            SHECRAteUser = 0
        End If
        dr.Close()
    End Sub

    ''' <summary>
    ''' Returns the tax rate to apply, which is either the rate unchanged, the rate reduced by a
    ''' quarter, or the placeholder-PAN rate. This method only ever sets IsResident to True, never
    ''' back to False.
    ''' </summary>
    Public Function GetCovid19Rates(ByVal CRate As Double, ByVal SectionCodeApplicable As String, ByVal DateTaxDeducted As String, ByVal sectionOption As String, Optional ByVal IsResident As Boolean = False) As Double
        Dim dblCrate As Double = 0.0


        ' The combo shows "System.Data.DataRowView" when it has no usable display value. In that
        ' case, or when it is empty, the residency lookup in dttempDed is skipped.
        If CboDeducteeCode.Text <> "System.Data.DataRowView" And Len(CboDeducteeCode.Text) > 0 Then
            Dim ddtaxrow() As DataRow
            ddtaxrow = dttempDed.Select("[DeducteeID]='" & SqlText(CboDeducteeCode.SelectedValue) & "'")
            If Not ddtaxrow.Count <= 0 Then
                ' IsResident becomes True for any 26Q form and for deductee rows whose
                ' IsDeducteeResident value is "N" or blank.
                If gCurrentFormCode = ("26Q") Or ddtaxrow(0)("IsDeducteeResident").ToString = "N" Or ddtaxrow(0)("IsDeducteeResident").ToString = "" Then
                    IsResident = True
                End If
            End If
        End If
        ' Placeholder PAN values skip the date-based reduction entirely and take their rate from
        ' CheckPannot_Sur_2013.
        If CboDeducteePAN.Text = "PANNOTAVBL" Or CboDeducteePAN.Text = "PANINVALID" Or CboDeducteePAN.Text = "PANAPPLIED" Then
            dblCrate = CheckPannot_Sur_2013(CRate, SectionCodeApplicable, RecptType1, sectionOption)
            Return dblCrate
        End If
        ' The reduction applies only when the rate is positive, the form is 26Q or 27EQ, the
        ' deductee counts as resident, and CurrentFinyear is 2020 or later.
        If CRate > 0 And (gCurrentFormCode = "26Q" Or gCurrentFormCode = "27EQ") And IsResident = True And Not IsDBNull(DateTaxDeducted) And CurrentFinyear >= 2020 Then

            ' The window includes both ends, from 14 May 2020 through 31 March 2021, and dates
            ' outside it keep the table rate.
            If CDate(CDate(DateTaxDeducted).ToString("dd/MM/yyyy")) >= CDate("14/05/2020") And CDate(CDate(DateTaxDeducted).ToString("dd/MM/yyyy")) <= CDate("31/03/2021") Then

                ' The listed RecptType1 codes keep the full rate, and every other code gets 75% of
                ' it. For example, 10 becomes 7.5 and 2 becomes 1.5.
                Select Case RecptType1

                    Case "192A", "194B", "194BB", "194N", "194NF", "A", "K", "M", "N", "O", "P", "Q"

                        dblCrate = CRate
                    Case Else
                        dblCrate = CRate - (CRate * 0.25)
                End Select
            Else
                dblCrate = CRate
            End If
        Else
            dblCrate = CRate
        End If
        Return dblCrate
    End Function
    ''' <summary>
    ''' Maps the financial quarter to its calendar months as strings, with the year starting in
    ''' April, so quarter 1 gives 4,5,6 and quarter 4 gives 1,2,3. Any other quarter value returns
    ''' three "0" entries.
    ''' </summary>
    Public Function GetMonthsOfQuarter() As String()

        Dim strArray As String() = "0,0,0".Split(","c)

        Select Case gCurrentQuarter
            Case 1
                strArray = "4,5,6".Split(","c)
            Case 2
                strArray = "7,8,9".Split(","c)
            Case 3
                strArray = "10,11,12".Split(","c)
            Case 4
                strArray = "1,2,3".Split(","c)
        End Select
        Return strArray
    End Function
    ''' <summary>
    ''' Returns the rate for a deductee with a placeholder PAN. For 27Q from 2020, rates below 20
    ''' are raised to 20 and the other-cess fields are zeroed, while rates of 20 or more are
    ''' resolved by OtherSectionTaxChange. For 26Q from 2020 the result is a flat 20, and any other
    ''' form or year returns 0.
    ''' </summary>
    Private Function CheckPannot_Sur_2013(ByVal dTaxRateCheck As Double, ByVal sectionCode As String, ByVal txtRecptType As String, ByVal SelectOption2 As String) As Double

        Dim bCheckflag As Boolean = True
        Dim dblOtherRate As Double
        If gCurrentFormCode = "27Q" And CurrentFinyear >= 2020 Then
            If CboDeducteePAN.Text = "PANNOTAVBL" Or CboDeducteePAN.Text = "PANINVALID" Or CboDeducteePAN.Text = "PANAPPLIED" Then
                bPanCheck = True
            Else
                bPanCheck = False
            End If
            ' bPanCheck repeats the PAN test, so on the path from GetCovid19Rates it is always
            ' True, and Case bCheckflag matches that True value.
            Select Case bPanCheck
                Case False
                Case bCheckflag
                    Select Case dTaxRateCheck
                        Case Is > 20
                            dblOtherRate = OtherSectionTaxChange(sectionCode, txtRecptType, dTaxRateCheck, SelectOption2)
                        ' Example: a 10% table rate becomes 20, and OtherSC, OtherEC and OtherSHEC
                        ' are cleared.
                        Case Is < 20
                            OtherSC = 0
                            OtherEC = 0
                            OtherSHEC = 0
                            dblOtherRate = 20
                        Case 20
                            dblOtherRate = OtherSectionTaxChange(sectionCode, txtRecptType, dTaxRateCheck, SelectOption2)
                        Case Else
                    End Select

            End Select
        ElseIf gCurrentFormCode = "26Q" And CurrentFinyear >= 2020 Then
            dblOtherRate = 20
        End If
        Return dblOtherRate
    End Function
    ''' <summary>
    ''' Sets the form-level RecptType1 as a side effect and recomputes surcharge and cess from the
    ''' table rate through CalcSurECSHEC. The rate argument arrives here as text.
    ''' </summary>
    Function OtherSectionTaxChange(ByVal sectionCode As String, ByVal txtRecptType As String, ByVal txtOtherRateTDSOth As String, ByVal SelectOption2 As String) As Double
        RecptType1 = txtRecptType
        Dim dr As OleDbDataReader

        Select Case sectionCode

            Case "194A"
                Select Case RecptType1
                    ' Recipient types that appear in neither list leave SelectOption at its
                    ' previous value, and that value then drives the lookup.
                    Case "Individual", "Resident Non-Corporate", "HUF", "Firm", "Non-Resident", "Offshore Fund", "Non-Resident HUF", "Co-operative Society", "Local Authority"
                        SelectOption = 1
                    Case "Domestic Company", "UTI", "Life Insurance Corporation", "Banking/Financial Institution", "Non-Domestic Company", "Foreign Institution"
                        SelectOption = 2
                End Select

                SelectOption2 = SelectOption
                dr = getDataReader(ReturnQueryStr("MasterOtherTaxRate", "194A", SelectOption2, FinY))
                dr.Read()

                If dr.HasRows Then
                    ' The table rate replaces the given rate only when Val of the given rate is
                    ' below 1, such as "0" or empty text. A given rate of 20 skips the
                    ' recalculation.
                    If Val(txtOtherRateTDSOth) < 1 Then

                        dTaxRateCheck = dr("TaxRate")
                        Call CalcSurECSHEC(Val(dTaxRateCheck), "")
                    End If
                Else
                    OtherEC = 0
                    OtherSHEC = 0
                End If

                dr.Close()

                '**********************

            Case "195"

                ' This branch reads TaxRate without checking HasRows, so when no row matches, the
                ' read raises an exception that propagates to the caller.
                dr = getDataReader(ReturnQueryStr("MasterOtherTaxRate", sectionCode, SelectOption2, FinY))
                dr.Read()
                dTaxRateCheck = dr("TaxRate")
                dr.Close()
                Call CalcSurECSHEC(Val(dTaxRateCheck), "")
                ' Section 195 returns the incoming rate unchanged after converting it back from
                ' text, so 30 in gives 30 out, while EC and SHEC are refreshed from the table
                ' rate.
                OtherSectionTaxChange = (txtOtherRateTDSOth)
            Case Else

        End Select

    End Function

    ''' <summary>
    ''' Doubles every apostrophe so the value can sit inside a single-quoted SQL literal. Nothing
    ''' and DBNull both convert to an empty string.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As Object) As String
        Return Replace(Convert.ToString(value), "'", "''")
    End Function


End Class

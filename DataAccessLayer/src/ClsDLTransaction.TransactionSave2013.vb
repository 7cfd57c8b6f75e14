' Turns the rows of an imported deductee table into stored transactions for one organisation,
' financial year, form and quarter. saveTransDataToDB2013 first loads the challans already stored
' for that quarter together with their serial numbers. It then walks Tables(0) row by row: it
' normalises surcharge and cess amounts by section and year, derives percentage rates and the
' Option1 code, finds the row's challan from the serial number in its first column, and builds one
' insert for DeducteeTransactions2013 and one for ChallanTranSerial. Nothing is written until the
' loop ends, when both query arrays go to the database in a single executeTransaction call.
Imports Microsoft.VisualBasic.FileIO
Imports System.Data.SqlClient
Imports DataAccessLayer.ClsDLDeductee
Imports DataAccessLayer.ClsDLEmployee
Imports System.Data.DataColumn
Imports System.Windows.Forms
Imports Telerik.WinControls.UI
Imports Newtonsoft.Json
Partial Public Class ClsDLTransaction

    ''' <summary>
    ''' Saves every non-deleted row of Tables(0) as a transaction row plus a challan link row.
    ''' Returns True only when the transaction rows and their link rows, sent as one batch, are all
    ''' saved; otherwise ImportedTransactionIds is cleared and False is returned.
    ''' </summary>
    Public Shared Function saveTransDataToDB2013(ByVal currentuser As String, ByVal currentOrg As String, ByVal DTDeductee As DataSet, ByVal sFinyear As String, ByRef pbr As ProgressBar, Optional ByVal formcode1 As String = "", Optional quarter As String = "") As Boolean
        Dim sectioncode As String
        Dim deducteeid As String
        Dim transactionID As String
        Dim formCode3 As String
        Dim rate As Double
        Dim totalpermitdeduction As Double
        Dim SurchargeCheck As Integer
        Dim SurchargeAmtUser, ECAmtUser, SHECAmtUser, SurchargeRateUser, ECRateUser, SHECRateUser As Double
        Dim Option1 As String
        Dim i As Integer
        Dim fOneCrore As Double
        Dim fTwentyLakh As Double
        Dim bSaving As Boolean = False
        ' ImportedTransactionIds is a shared field; it is reset here so that it only ever holds
        ' ids from this call, and it is cleared again on any failure below.
        ImportedTransactionIds = ""
        ' VB arrays take an upper bound, so each array has one more slot than there are rows.
        ' Slots for deleted rows and trailing slots stay Nothing and are still passed on in the
        ' final concatenation.
        Dim QueryArr(DTDeductee.Tables(0).Rows.Count) As String
        Dim QueryArr1(DTDeductee.Tables(0).Rows.Count) As String
        Dim countArr As Integer = 0
        Dim ChallanID As String
        Dim IsNotFiledThreeYears As String = ""
        formCode3 = currentOrg

        Dim isresident As Integer
        Dim Is144DN As Boolean = False
        Dim IsShiftMsgShown As Boolean = False
        Dim Is27EQIsTDSLiable As Boolean = False
        Dim ReliefIDCount As Integer = 0
        Dim DDCount As Integer = 0
        Try

            ' The bar runs from 0 to the last row index because the loop sets pbr.Value to i for
            ' every row, deleted rows included.
            pbr.Minimum = 0
            pbr.Maximum = DTDeductee.Tables(0).Rows.Count - 1
            Dim ddquarter As String = ""
            If quarter = "1" Then
                ddquarter = "(1,2,3)"
            ElseIf quarter = "2" Then
                ddquarter = "(4,5,6)"
            ElseIf quarter = "3" Then
                ddquarter = "(7,8,9)"
            ElseIf quarter = "4" Then
                ddquarter = "(10,11,12)"
            End If
            Dim ddquart = quarter
            ' Loads the challan id for each serial number in this org, year, form and quarter, so
            ' the loop can map a row's serial to a challan. CInt(ddquart) throws when quarter is
            ' empty or not numeric; the outer Catch then returns False before any insert is run.
            Dim QrysrlDev As String = "Select HET.challanid,cs.Serialnumber from headentrytaxdeposit2013 HET inner join ChallanSerial CS on HET.challanid = CS.ChallnID where  HET.Orgid = '" & Replace(currentOrg, "'", "''") & "' and HET.FinYear = " & CInt(sFinyear) & " and HET.FormCode = '" & Replace(formcode1, "'", "''") & "' and HET.CH_Qtr = " & CInt(ddquart) & ""


            Dim dtSRLNo As System.Data.DataTable = New System.Data.DataTable
            dtSRLNo = ClsDLDataManager.getTable(QrysrlDev, True, False)
            ' Seeds the Reliefreturn counter from the current maximum in the table. Each built row
            ' increments it first, so with a maximum of 40 the rows get 41, 42 and so on.
            Dim RRCount As Integer = Val(ClsDLDataManager.GetScalarValue("select max(Reliefreturn) from DeducteeTransactions2013"))

            clsloggerDAL.Clslogger.LogInfo("starting point  " & Now.ToString)
            Dim SecObj As New GenricClass.Section
            ' Each pass only builds SQL strings and may rewrite cells of the caller's DataSet in
            ' place; nothing reaches the database inside the loop.
            For i = 0 To DTDeductee.Tables(0).Rows.Count - 1

                If DTDeductee.Tables(0).Rows(i).RowState <> DataRowState.Deleted Then

                    ' The form code is taken per row, so one batch can mix forms. The FormCode
                    ' column is still written from the formcode1 parameter.
                    formCode3 = DTDeductee.Tables(0).Rows(i)("FormCode").ToString

                    ' Only 27EQ rows carry a purchase value into TotalValueofPurchase; every other
                    ' form stores 0.
                    If formCode3 = "27EQ" Then
                        totalpermitdeduction = Val(Convert.ToString(DTDeductee.Tables(0).Rows(i)("TotalValueofPurchase")))
                    Else
                        totalpermitdeduction = 0
                    End If

                    sectioncode = DTDeductee.Tables(0).Rows(i)("sectionCode").ToString()
                    ' This step sets the surcharge, EC and SHEC amounts that are stored and used
                    ' for the rates. For the first group the cells are cast directly, so a DBNull
                    ' cell throws and fails the whole save.
                    Select Case sectioncode
                        Case "92A", "92B", "92C", "1001", "1002", "1003"
                            SurchargeAmtUser = DTDeductee.Tables(0).Rows(i)("SurchargeAmtUser")
                            ECAmtUser = DTDeductee.Tables(0).Rows(i)("ECAmtUser")
                            SHECAmtUser = DTDeductee.Tables(0).Rows(i)("SHECAmtUser")
                        ' For 195 and 1057, DBNull amounts become 0, and the cleaned TDS amount is
                        ' written back to the row so that the rate and insert below read a number.
                        Case "195", "1057"
                            DTDeductee.Tables(0).Rows(i)("TDSAmtUser") = CDbl(IIf(IsDBNull(DTDeductee.Tables(0).Rows(i)("TDSAmtUser")), 0, DTDeductee.Tables(0).Rows(i)("TDSAmtUser")))
                            SurchargeAmtUser = IIf(IsDBNull(DTDeductee.Tables(0).Rows(i)("SurchargeAmtUser")), 0, DTDeductee.Tables(0).Rows(i)("SurchargeAmtUser"))
                            ECAmtUser = IIf(IsDBNull(DTDeductee.Tables(0).Rows(i)("ECAmtUser")), 0, DTDeductee.Tables(0).Rows(i)("ECAmtUser"))
                            SHECAmtUser = IIf(IsDBNull(DTDeductee.Tables(0).Rows(i)("SHECAmtUser")), 0, DTDeductee.Tables(0).Rows(i)("SHECAmtUser"))
                        Case Else
                            ' Every other section depends on the financial year. The cases are
                            ' tested in order, so 2019 and later never reach the 2009 branch.
                            Select Case CInt(sFinyear)
                                ' Val of the string form turns DBNull or blank cells into 0
                                ' instead of throwing.
                                Case Is >= 2019
                                    SurchargeAmtUser = Val(Convert.ToString(DTDeductee.Tables(0).Rows(i)("SurchargeAmtUser")))
                                    ECAmtUser = Val(Convert.ToString(DTDeductee.Tables(0).Rows(i)("ECAmtUser")))
                                    SHECAmtUser = Val(Convert.ToString(DTDeductee.Tables(0).Rows(i)("SHECAmtUser")))
                                    ' For these forms and sections the threshold cells are re-cast
                                    ' to Double in place; a DBNull there throws and aborts the
                                    ' save.
                                    If (formCode3 = "27Q" Or formCode3 = "26Q") And (sectioncode = "94N" Or sectioncode = "4NC" Or sectioncode = "4NF" Or sectioncode = "9FT") Then
                                        DTDeductee.Tables(0).Rows(i)("AmtPaidExeedOneCrore") = CDbl(DTDeductee.Tables(0).Rows(i)("AmtPaidExeedOneCrore"))
                                        DTDeductee.Tables(0).Rows(i)("AmtPaidExeedTwentyLakh") = CDbl(DTDeductee.Tables(0).Rows(i)("AmtPaidExeedTwentyLakh"))
                                        DTDeductee.Tables(0).Rows(i)("IsNotFiledThreePreceeding") = DTDeductee.Tables(0).Rows(i)("IsNotFiledThreePreceeding")
                                    End If
                                ' Covers 2009 to 2018. The notice is shown at most once per call,
                                ' and only when sFinyear is exactly "2009".
                                Case Is >= 2009

                                    If Not IsShiftMsgShown Then
                                        If sFinyear = "2009" Then
                                            ModCommon.ShowMessage("The total Amount of EC + SHEC + Surcharge will be shifted to TDS", MessageBoxButtons.OK, General.Sprodname, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                                            IsShiftMsgShown = True
                                        End If
                                    End If
                                    If formCode3 <> "27Q" And formCode3 <> "27EQ" Then

                                        ' Outside 27Q and 27EQ, surcharge and both cesses are
                                        ' folded into TDS, and the three stored amounts become
                                        ' zero. Example: TDS 1000, surcharge 100, EC 30, SHEC 10
                                        ' gives TDSAmtUser 1140 with 0, 0, 0.
                                        DTDeductee.Tables(0).Rows(i)("TDSAmtUser") = CDbl(DTDeductee.Tables(0).Rows(i)("TDSAmtUser")) + CDbl(DTDeductee.Tables(0).Rows(i)("SurchargeAmtUser")) + CDbl(DTDeductee.Tables(0).Rows(i)("ECAmtUser")) + CDbl(DTDeductee.Tables(0).Rows(i)("SHECAmtUser"))

                                        SurchargeAmtUser = 0
                                        ECAmtUser = 0
                                        SHECAmtUser = 0

                                    ElseIf formCode3 = "27Q" Or formCode3 = "27EQ" Then
                                        DTDeductee.Tables(0).Rows(i)("TDSAmtUser") = CDbl(DTDeductee.Tables(0).Rows(i)("TDSAmtUser"))
                                        SurchargeAmtUser = DTDeductee.Tables(0).Rows(i)("SurchargeAmtUser")
                                        ECAmtUser = DTDeductee.Tables(0).Rows(i)("ECAmtUser")
                                        SHECAmtUser = DTDeductee.Tables(0).Rows(i)("SHECAmtUser")
                                    End If
                                ' Years up to 2008 keep the three amounts exactly as entered.
                                Case Is <= 2008
                                    SurchargeAmtUser = DTDeductee.Tables(0).Rows(i)("SurchargeAmtUser")
                                    ECAmtUser = DTDeductee.Tables(0).Rows(i)("ECAmtUser")
                                    SHECAmtUser = DTDeductee.Tables(0).Rows(i)("SHECAmtUser")
                            End Select
                    End Select

                    deducteeid = DTDeductee.Tables(0).Rows(i)("DeducteeID").ToString()
                    ' A fresh GUID per row joins the transaction insert, its ChallanTranSerial row
                    ' and the ImportedTransactionIds list.
                    transactionID = Guid.NewGuid.ToString()
                    ' SurchargeCheck records whether any surcharge remains after the folding
                    ' above. Option1 is set to "1" on both paths and is then replaced by the year
                    ' switch that follows.
                    If SurchargeAmtUser > 0 Then
                        Option1 = "1"
                        SurchargeCheck = 1
                    Else
                        SurchargeCheck = 0
                        Option1 = "1"

                    End If
                    ' From 2013 only the listed sections keep the row's own option1; all others
                    ' start blank. Years before 2013 are always blank.
                    Select Case CInt(sFinyear)
                        Case Is >= 2013

                            If sectioncode = "94I" Or sectioncode = "94J" Or sectioncode = "1008" Or sectioncode = "1009" Or sectioncode = "1011" Or sectioncode = "1012" Or sectioncode = "1026" Or sectioncode = "1027" Or sectioncode = "1028" Then
                                Option1 = DTDeductee.Tables(0).Rows(i)("option1").ToString
                            Else
                                Option1 = ""
                            End If
                            ' From 2026 a blank Option1 becomes "1", so the 4LC default further
                            ' down no longer changes it in those years.
                            If CInt(sFinyear) >= 2026 And Option1 = "" Then
                                Option1 = "1"
                            End If
                        Case Else
                            Option1 = ""

                    End Select

                    ' These are reset per row so that values from a qualifying row never carry
                    ' into the next one.
                    fOneCrore = 0
                    fTwentyLakh = 0
                    IsNotFiledThreeYears = ""
                    ' The one-crore amount is read from 2019 and the twenty-lakh amount from 2020,
                    ' for the same forms and sections.
                    If (formCode3 = "27Q" Or formCode3 = "26Q") And (sectioncode = "94N" Or sectioncode = "4NC" Or sectioncode = "4NF" Or sectioncode = "9FT") And CInt(sFinyear) >= 2019 Then
                        fOneCrore = Convert.ToDouble(DTDeductee.Tables(0).Rows(i)("AmtPaidExeedOneCrore"))
                    End If
                    If (formCode3 = "27Q" Or formCode3 = "26Q") And (sectioncode = "94N" Or sectioncode = "4NC" Or sectioncode = "4NF" Or sectioncode = "9FT") And CInt(sFinyear) >= 2020 Then
                        fTwentyLakh = Convert.ToDouble(DTDeductee.Tables(0).Rows(i)("AmtPaidExeedTwentyLakh"))
                        ' A missing IsNotFiledThreePreceeding column is ignored, which leaves the
                        ' empty string reset above.
                        Try
                            IsNotFiledThreeYears = DTDeductee.Tables(0).Rows(i)("IsNotFiledThreePreceeding").ToString
                        Catch ex As Exception

                        End Try
                    End If

                    ' From 2021 a 27EQ row with section "R" gets 1 in both TaxCollectible206C and
                    ' TaxDeductible206C; every other row gets 0.
                    DDCount = 0
                    ReliefIDCount = 0
                    If CInt(sFinyear) >= 2021 Then
                        If formCode3 = "27EQ" And sectioncode = "R" Then
                            DDCount = 1
                            ReliefIDCount = 1
                        End If
                    End If

                    ' A zero payment gives zero rates instead of a division by zero.
                    If Val(DTDeductee.Tables(0).Rows(i)("PaymentAmount")) = 0 Then
                        rate = 0
                        SurchargeRateUser = 0
                        ECRateUser = 0
                        SHECRateUser = 0
                    Else
                        ' These sections always store zero rates, whatever the amounts.
                        If sectioncode = "1003" Or sectioncode = "1002" Or sectioncode = "1001" Or sectioncode = "92A" Or sectioncode = "92B" Or sectioncode = "92C" Or sectioncode = "94P" Then
                            rate = 0
                            SurchargeRateUser = 0
                            ECRateUser = 0
                            SHECRateUser = 0
                        Else
                            ' Rates are percentages of the payment, rounded to four places by
                            ' Format. Example: TDS 1000 on a payment of 10000 gives 10.0000, so
                            ' rate is 10.
                            rate = Format(((Val(DTDeductee.Tables(0).Rows(i)("TDSAmtUser")) / Val(DTDeductee.Tables(0).Rows(i)("PaymentAmount"))) * 100), "#0.0000")
                            SurchargeRateUser = Format(((Val(SurchargeAmtUser) / Val(DTDeductee.Tables(0).Rows(i)("PaymentAmount"))) * 100), "#0.0000")
                            ECRateUser = Format(((Val(ECAmtUser) / Val(DTDeductee.Tables(0).Rows(i)("PaymentAmount"))) * 100), "#0.0000")
                            SHECRateUser = Format(((Val(SHECAmtUser) / Val(DTDeductee.Tables(0).Rows(i)("PaymentAmount"))) * 100), "#0.0000")
                        End If
                    End If

                    ' For a 26Q 94J row with a blank option1, the code is chosen from the rate:
                    ' above 2 gives 4, and 2 or less gives 3. It is also written back to the row.
                    ' Example: rate 10 gives "4".
                    If DTDeductee.Tables(0).Columns.Contains("option1") Then
                        If formCode3 = "26Q" And sectioncode = "94J" And DTDeductee.Tables(0).Rows(i)("option1").ToString = "" Then
                            If rate > 2 Then
                                DTDeductee.Tables(0).Rows(i)("option1") = 4
                                Option1 = "4"
                            ElseIf rate <= 2 Then
                                DTDeductee.Tables(0).Rows(i)("option1") = 3
                                Option1 = "3"
                            End If

                        End If
                    End If

                    ' For 27Q section 4LC with no code yet, a rate above 5 gives "3" and anything
                    ' else gives "1".
                    If formCode3 = "27Q" And sectioncode = "4LC" Then
                        If Option1 = "" Then
                            If rate > 5 Then
                                Option1 = "3"
                            ElseIf rate <= 5 Then
                                Option1 = "1"
                            End If
                        End If
                    End If

                    ' Val turns the first cell into a number, such as "3" into 3, and looks it up
                    ' in the loaded serials. If no challan has that serial, indexing (0) throws,
                    ' the Catch returns False, and nothing is saved because the batch has not run
                    ' yet.
                    ChallanID = dtSRLNo.Select("Serialnumber='" & Val(DTDeductee.Tables(0).Rows(i)(0)) & "'")(0).ItemArray(0).ToString()
                    RRCount = RRCount + 1
                    ' 27Q rows also store the DTAA rate, remittance nature, acknowledgement number
                    ' and country. Both inserts store TotalTaxDeductedorCollected as both deducted
                    ' and deposited, dates as dd-MMM-yyyy, and NULL in the last three columns.
                    ' Text values are escaped by doubling single quotes.
                    If formCode3 = "27Q" Then
                        QueryArr(countArr) = "Insert into DeducteeTransactions2013 (OrgID, challanid, Transactionid, DeducteeId, SectionCode,Finyear,PaymentAmount,DateTaxDeducted,DateAmountPaid,SurchargeCheck,TDSRateUser,SurchargeRateUser,ECRateUser,SHECRateUser,TDSAmtUser,SurchargeAmtUser,ECAmtUser,SHECAmtUser,TotalAmtUser,FormCode,TotalTaxDeductedorCollected,TotalTaxdeposited,ReasonforNonDeduction,TotalValueofPurchase,Option1,CreatedBy,LastUpdatedBy,Reliefreturn,CertificateNo,TDSDTAARate,Natureofremittance,UNIACKNO,CountryMade,DDQtr,AmtPaidExeedOneCrore,AmtPaidExeedTwentyLakh,IsNotFiledThreePreceeding,IsTotalAmountDeposited, IsNewRegime, IsGrossedUp) values "
                        QueryArr(countArr) += " ('" & Replace(currentOrg, "'", "''") & "','" & Replace(ChallanID, "'", "''") & "','" & transactionID & "','" & Replace(deducteeid, "'", "''") & "','" & Replace(sectioncode, "'", "''") & "'," & CInt(sFinyear) & "," & Val(DTDeductee.Tables(0).Rows(i)("PaymentAmount")) & ",'" & Format(Convert.ToDateTime(DTDeductee.Tables(0).Rows(i)("DateTaxDeducted")), "dd-MMM-yyyy") & "','" & Format(Convert.ToDateTime(DTDeductee.Tables(0).Rows(i)("DateAmountPaid")), "dd-MMM-yyyy") & "'," & SurchargeCheck & "," & rate & "," & SurchargeRateUser & "," & ECRateUser & "," & SHECRateUser & "," & Val(DTDeductee.Tables(0).Rows(i)("TDSAmtUser")) & "," & SurchargeAmtUser & "," & ECAmtUser & "," & SHECAmtUser & "," & Val(DTDeductee.Tables(0).Rows(i)("TotalAmtUser")) & ",'" & Replace(formcode1, "'", "''") & "'," & Val(DTDeductee.Tables(0).Rows(i)("TotalTaxDeductedorCollected")) & "," & Val(DTDeductee.Tables(0).Rows(i)("TotalTaxDeductedorCollected")) & " ,'" & Replace(Convert.ToString(DTDeductee.Tables(0).Rows(i)("ReasonforNonDeduction")), "'", "''") & "' ," & totalpermitdeduction & " ,'" & Replace(Option1, "'", "''") & "','" & Replace(currentuser, "'", "''") & "', '" & Replace(currentuser, "'", "''") & "', " & RRCount & ",'" & Replace(Convert.ToString(DTDeductee.Tables(0).Rows(i)("CertificateNo")), "'", "''") & "','" & Replace(Convert.ToString(DTDeductee.Tables(0).Rows(i)("TDSDTAARate")), "'", "''") & "','" & Replace(Convert.ToString(DTDeductee.Tables(0).Rows(i)("Natureofremittance")), "'", "''") & "','" & Replace(Convert.ToString(DTDeductee.Tables(0).Rows(i)("UNIACKNO")), "'", "''") & "','" & Replace(Convert.ToString(DTDeductee.Tables(0).Rows(i)("CountryMade")), "'", "''") & "'," & CInt(quarter) & "," & fOneCrore & "," & fTwentyLakh & ",'" & Replace(IsNotFiledThreeYears, "'", "''") & "', NULL, NULL, NULL)"
                    Else
                        ' isresident and Is27EQIsTDSLiable are declared outside the loop and only
                        ' set here. A non-27EQ row, or a row where both resident columns are
                        ' missing, stores whatever the previous row left (0 at start).
                        If formCode3 = "27EQ" Then
                            Try
                                ' If the IsResident column is missing, the F17 column is tried
                                ' instead. In both cases "Yes" maps to 1 and anything else maps to
                                ' 0.
                                isresident = Convert.ToInt16(IIf(DTDeductee.Tables(0).Rows(i)("IsResident").ToString = "Yes", 1, 0))
                            Catch ex As Exception
                                If DTDeductee.Tables(0).Columns.Contains("F17") = True Then
                                    isresident = Convert.ToInt16(IIf(DTDeductee.Tables(0).Rows(i)("F17").ToString = "Yes", 1, 0))
                                End If
                            End Try
                            Try
                                ' A missing IsTDSliable27EQ column is swallowed, which keeps the
                                ' previous value.
                                Is27EQIsTDSLiable = Convert.ToBoolean(IIf(DTDeductee.Tables(0).Rows(i)("IsTDSliable27EQ").ToString = "Yes", True, False))
                            Catch ex As Exception
                            End Try
                        End If
                        ' Here FlagType receives the resident flag, and the two 206C columns
                        ' receive DDCount and ReliefIDCount.
                        QueryArr(countArr) = "Insert into DeducteeTransactions2013 (OrgID, challanid, Transactionid, DeducteeId, SectionCode,Finyear,PaymentAmount,DateTaxDeducted,DateAmountPaid,SurchargeCheck,TDSRateUser,SurchargeRateUser,ECRateUser,SHECRateUser,TDSAmtUser,SurchargeAmtUser,ECAmtUser,SHECAmtUser,TotalAmtUser,FormCode,TotalTaxDeductedorCollected,TotalTaxdeposited,ReasonforNonDeduction,TotalValueofPurchase,Option1,CreatedBy,LastUpdatedBy,Reliefreturn,CertificateNo,DDQtr,FlagType,AmtPaidExeedOneCrore, AmtPaidExeedTwentyLakh,IsNotFiledThreePreceeding,IsTDSliable27EQ,TaxCollectible206C, TaxDeductible206C, IsTotalAmountDeposited, IsNewRegime, IsGrossedUp) values "
                        QueryArr(countArr) += " ('" & Replace(currentOrg, "'", "''") & "','" & Replace(ChallanID, "'", "''") & "','" & transactionID & "','" & Replace(deducteeid, "'", "''") & "','" & Replace(sectioncode, "'", "''") & "'," & CInt(sFinyear) & "," & Val(DTDeductee.Tables(0).Rows(i)("PaymentAmount")) & ",'" & Format(Convert.ToDateTime(DTDeductee.Tables(0).Rows(i)("DateTaxDeducted")), "dd-MMM-yyyy") & "','" & Format(Convert.ToDateTime(DTDeductee.Tables(0).Rows(i)("DateAmountPaid")), "dd-MMM-yyyy") & "'," & SurchargeCheck & "," & rate & "," & SurchargeRateUser & "," & ECRateUser & "," & SHECRateUser & "," & Val(DTDeductee.Tables(0).Rows(i)("TDSAmtUser")) & "," & SurchargeAmtUser & "," & ECAmtUser & "," & SHECAmtUser & "," & Val(DTDeductee.Tables(0).Rows(i)("TotalAmtUser")) & ",'" & Replace(formcode1, "'", "''") & "'," & Val(DTDeductee.Tables(0).Rows(i)("TotalTaxDeductedorCollected")) & "," & Val(DTDeductee.Tables(0).Rows(i)("TotalTaxDeductedorCollected")) & " ,'" & Replace(Convert.ToString(DTDeductee.Tables(0).Rows(i)("ReasonforNonDeduction")), "'", "''") & "' ," & totalpermitdeduction & " ,'" & Replace(Option1, "'", "''") & "','" & Replace(currentuser, "'", "''") & "', '" & Replace(currentuser, "'", "''") & "', " & RRCount & ",'" & Replace(Convert.ToString(DTDeductee.Tables(0).Rows(i)("CertificateNo")), "'", "''") & "' ," & CInt(quarter) & "," & isresident & "," & fOneCrore & "," & fTwentyLakh & ",'" & Replace(IsNotFiledThreeYears, "'", "''") & "', " & If(Is27EQIsTDSLiable, 1, 0) & ", " & DDCount & ", " & ReliefIDCount & ", NULL, NULL, NULL)"
                    End If

                    ' This link row uses the same index as the transaction insert, so the two
                    ' arrays stay aligned. It ties the challan and its serial to the new
                    ' transaction id.
                    QueryArr1(countArr) = "Insert into ChallanTranSerial (ChallanID,ChallanSerial,TransactionID) values"
                    QueryArr1(countArr) += "('" & Replace(ChallanID, "'", "''") & "'," & CInt(Val(DTDeductee.Tables(0).Rows(i)(0))) & ",'" & transactionID & "')"
                    countArr = countArr + 1

                    ' Ids build up as a quoted, comma-terminated list, for example 'id1','id2',.
                    ImportedTransactionIds = ImportedTransactionIds & "'" & transactionID & "',"
                End If
                pbr.Value = i
            Next
            clsloggerDAL.Clslogger.LogInfo("End point  " & Now.ToString)
            clsloggerDAL.Clslogger.LogInfo("Saving Strart point  " & Now.ToString)
            ' The link rows go in the same executeTransaction call as the transaction rows, so
            ' either both are saved or neither is.
            If ClsDLDataManager.executeTransaction(QueryArr.Concat(QueryArr1).ToArray()) Then
                    ' Success is only recorded after executeTransaction reports that the whole
                    ' combined batch ran.
                    clsloggerDAL.Clslogger.LogInfo("Saving End point  " & Now.ToString)
                    bSaving = True
            Else
                ' On a failed batch the id list is emptied, so callers never see ids for rows that
                ' were not saved.
                ImportedTransactionIds = ""
            End If
        Catch ex As Exception
            ' Any exception, from a bad cell, a missing challan or the save itself, is logged. It
            ' also clears the ids and makes the function return False.
            clsloggerDAL.getErrorMsg(ex)
            ImportedTransactionIds = ""
            bSaving = False
        End Try
        Return bSaving
    End Function

End Class

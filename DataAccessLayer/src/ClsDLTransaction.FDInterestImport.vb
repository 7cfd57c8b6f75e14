' Imports fixed-deposit interest rows from a DataSet into the FDInterestUserData table, and adds a
' few transaction and salary helpers. saveFDUsersToDB2020 walks the first table row by row. For
' each row it looks up the deductee ID by PAN, name and organisation, collects the row's columns
' and hands them to ImportFDInterestData. ImportFDInterestData cleans the text, derives the FD
' period and the senior-citizen flag, and inserts a record only when no record with the same name,
' PAN and customer number exists. The other methods delete a transaction from two tables, test
' whether text is numeric, and load one twelfth of yearly salary-tax figures into members of the
' class. All SQL is built as text and run through ClsDLDataManager.
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports Newtonsoft.Json

Imports System.Text.RegularExpressions
Imports GenricClass

Partial Public Class ClsDLTransaction

    ''' <summary>
    ''' importFDInterestdata
    ''' </summary>
    ''' <param name="currentuser"></param>
    ''' <param name="currentOrg"></param>
    ''' <param name="DTDeductee"></param>
    ''' <param name="sFinyear"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function saveFDUsersToDB2020(ByVal currentuser As String, _
                                           ByVal currentOrg As String,
                                                   ByVal DTDeductee As DataSet, _
                                                   ByVal sFinyear As String, ByRef pbr As ProgressBar, Optional ByVal formcode1 As String = "", Optional ByVal quarter As String = "") As Boolean
        ' The result starts as False, so any exception caught below reports failure. An empty
        ' table reports success without touching the database.
        saveFDUsersToDB2020 = False
        Dim i As Integer
        Dim strDeducteeid As String

        Dim counterDeductee As Integer
        counterDeductee = 0
        Dim query As String = ""
        Dim strDeducteeName As String = ""
        Dim bAllRowsSaved As Boolean = True
        Try
            Dim dt As New DataTable
            ' The loop reads a copy of the first table. A Nothing progress bar or a missing table
            ' raises an exception, which the catch turns into False.
            dt = DTDeductee.Tables(0).Copy
            pbr.Minimum = 0
            If dt.Rows.Count = 0 Then
                saveFDUsersToDB2020 = True
                Exit Function
            Else
                ' The bar runs from 0 to the last row index and advances once per row, deleted
                ' rows included. One row gives a maximum of 0.
                pbr.Maximum = dt.Rows.Count - 1
            End If
            strDeducteeid = currentOrg

            Dim DeducteeCode As String = ""
            Dim GLHeadId As String = ""
            Dim CustomerNumb As String = ""
            Dim deducteeName As String = ""
            Dim PAN As String = ""
            Dim Address As String = ""
            Dim DateOpening As String = ""
            Dim DateMaturity As String = ""

            Dim ROIn As Double = 0
            Dim FDAmount As Double = 0
            Dim MatValAfterMat As Double = 0
            Dim ValIntCredited As Double = 0

            Dim FDRNumDeductee As String = ""
            Dim ModeOfInterest As String = ""
            Dim InterestPayablePeriod As String = ""

            Dim valPayablePeriod As Double = 0

            Dim Status As String = ""
            Dim IsTDSApplicable As String = "No"
            Dim SeniorCitizen As String = ""

            Dim IsResident As String = ""
            Dim chkIsResident As Boolean = False

            Dim ReceiptType As Integer = 0

            Dim DateofBirth As String = ""

            For i = 0 To dt.Rows.Count - 1

                ' Reading a column of a row marked Deleted throws, so those rows are skipped. The
                ' bar still moves for them.
                If dt.Rows(i).RowState <> DataRowState.Deleted Then

                    ' Every field is reset for each row, so nothing carries over from the previous
                    ' row. MatValAfterMat, ValIntCredited, valPayablePeriod and IsTDSApplicable
                    ' are never set from the row, so they go to ImportFDInterestData as 0, 0, 0
                    ' and "No".
                    DeducteeCode = ""
                    GLHeadId = ""
                    CustomerNumb = ""
                    deducteeName = ""
                    PAN = ""
                    Address = ""
                    DateOpening = ""
                    DateMaturity = ""

                    ROIn = 0
                    FDAmount = 0
                    MatValAfterMat = 0
                    ValIntCredited = 0

                    FDRNumDeductee = ""
                    ModeOfInterest = ""
                    InterestPayablePeriod = ""

                    valPayablePeriod = 0

                    Status = ""

                    ReceiptType = 0


                    ' The deductee must already exist with the same PAN, first name and
                    ' organisation. Single quotes are doubled so the values fit inside the SQL
                    ' string literals.
                    DeducteeCode = ClsDLDataManager.GetScalarValue("SELECT DeducteeID FROM DeducteeMaster WHERE PAN='" & Replace(dt.Rows(i)("PAN").ToString, "'", "''") & "' AND FirstName='" & Replace(dt.Rows(i)("Name").ToString, "'", "''") & "' AND OrgID='" & Replace(currentOrg, "'", "''") & "'")
                    GLHeadId = dt.Rows(i)("GL HeadID").ToString
                    CustomerNumb = dt.Rows(i)("Adm/Customer Number").ToString
                    deducteeName = dt.Rows(i)("Name").ToString
                    ' Blank address parts still leave their separators, as in "12, , Main Road".
                    ' ImportFDInterestData later collapses these into "12 Main Road".
                    Address = dt.Rows(i)("Flat Door Block").ToString & ", " & _
                              dt.Rows(i)("Premises Name").ToString & ", " & _
                              dt.Rows(i)("Road Street Lane").ToString & ", " & _
                              dt.Rows(i)("Area Locality").ToString & ", " & _
                              dt.Rows(i)("Town City District").ToString & ", " & _
                              dt.Rows(i)("State").ToString & ", " & _
                              dt.Rows(i)("PIN").ToString
                    DateOpening = dt.Rows(i)("Opening/Effective Date").ToString
                    DateMaturity = dt.Rows(i)("Maturity Date").ToString
                    InterestPayablePeriod = dt.Rows(i)("FD Period").ToString
                    ModeOfInterest = dt.Rows(i)("Mod of Interest").ToString
                    ' The column text is converted to Double implicitly. A blank or non-numeric
                    ' value throws, which stops the whole import and returns False for every
                    ' remaining row.
                    ROIn = dt.Rows(i)("Rate of Interest").ToString
                    FDAmount = dt.Rows(i)("FD Amount").ToString
                    PAN = dt.Rows(i)("PAN").ToString
                    ' Only "non-resident", in any letter case, marks the deductee as non-resident.
                    ' A blank or any other value counts as resident.
                    chkIsResident = IIf(dt.Rows(i)("Residential Status").ToString.ToLower = "non-resident", False, True)
                    ReceiptType = getReceiptTypeFromPAN(dt.Rows(i)("PAN").ToString)
                    FDRNumDeductee = dt.Rows(i)("Fixed Deposit Receipt Number").ToString
                    Status = dt.Rows(i)("Status").ToString
                    DateofBirth = dt.Rows(i)("Date of Birth").ToString

                    ' Rows with no matching deductee, or with a blank GL head ID, are skipped
                    ' silently and do not count as failures.
                    If CStr(DeducteeCode) <> "" And GLHeadId.Trim() <> "" Then
                        ' A row that fails inside makes the whole import report failure.
                        If Not ImportFDInterestData(DeducteeCode, GLHeadId, CustomerNumb, deducteeName, PAN, Address, DateOpening, DateMaturity, chkIsResident, ReceiptType, valPayablePeriod, InterestPayablePeriod, ROIn, FDAmount, MatValAfterMat, FDRNumDeductee, ModeOfInterest, ValIntCredited, Status, IsTDSApplicable, currentOrg, currentuser, DateofBirth, CInt(sFinyear)) Then bAllRowsSaved = False
                    End If
                End If
                pbr.Value = i
            Next
            GC.Collect()
            saveFDUsersToDB2020 = bAllRowsSaved
        Catch ex As Exception
            Call clsloggerDAL.getErrorMsg(ex)
            saveFDUsersToDB2020 = False
        End Try
    End Function

    ''' <summary>
    ''' Chooses the receipt type from the fourth character of the PAN, not the fifth. Example: a PAN
    ''' whose fourth character is "C" gives Company, "F" gives Firm, and "H" gives AOP. A PAN
    ''' shorter than four characters makes Mid return an empty string, which falls to Individual.
    ''' </summary>
    Public Shared Function getReceiptTypeFromPAN(ByVal strPAN As String) As Short
        Dim fifthCharacter As String = Mid(strPAN, 4, 1)
        Select Case fifthCharacter
            Case "P"
                Return TranReceiptType.Individual
            Case "A"
                Return TranReceiptType.Individual
            Case "B"
                Return TranReceiptType.Individual
            Case "J"
                Return TranReceiptType.Individual
            Case "T"
                Return TranReceiptType.Individual
            Case "C"
                Return TranReceiptType.Company
            Case "H"
                Return TranReceiptType.AOP
            Case "F"
                Return TranReceiptType.Firm
            Case "G"
                Return TranReceiptType.Government
            Case "L"
                Return TranReceiptType.Government
            Case Else
                Return TranReceiptType.Individual
        End Select
    End Function

    ''' <summary>
    ''' ImportFDInterestData
    ''' </summary>
    ''' <param name="sDeducteeID"></param>
    ''' <param name="GLHeadID"></param>
    ''' <param name="txtCustNumb"></param>
    ''' <param name="CustName"></param>
    ''' <param name="CustPAN"></param>
    ''' <param name="Address"></param>
    ''' <param name="dtOpening"></param>
    ''' <param name="dtMaturity"></param>
    ''' <param name="IsRestident"></param>
    ''' <param name="RecptType"></param>
    ''' <param name="valPayablePeriod"></param>
    ''' <param name="FDPeriod"></param>
    ''' <param name="ROIn"></param>
    ''' <param name="FDAmount"></param>
    ''' <param name="MaturityAmt"></param>
    ''' <param name="FDRNumDeductee"></param>
    ''' <param name="ModOfInt"></param>
    ''' <param name="InterestPaid"></param>
    ''' <param name="txtStatus"></param>
    ''' <param name="IsTDSApplicable"></param>
    ''' <param name="gCurrentOrgID"></param>
    ''' <param name="gCurrentUserID"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ImportFDInterestData(ByVal sDeducteeID As String, ByVal GLHeadID As String, ByVal txtCustNumb As String,
                                                                ByVal CustName As String, ByVal CustPAN As String, ByVal Address As String, ByVal dtOpening As String,
                                                                ByVal dtMaturity As String, ByVal IsRestident As Boolean, ByVal RecptType As Integer, ByVal valPayablePeriod As Double,
                                                                ByVal FDPeriod As String, ByVal ROIn As Double, ByVal FDAmount As Double, ByVal MaturityAmt As Double,
                                                                ByVal FDRNumDeductee As String, ByVal ModOfInt As String, ByVal InterestPaid As Double, ByVal txtStatus As String,
                                                                ByVal IsTDSApplicable As String, ByVal gCurrentOrgID As String, ByVal gCurrentUserID As String, ByVal dtDOB As String, ByVal gCurrentFinyear As Integer) As Boolean
        ' Returns True both when a record is inserted and when a matching record already exists.
        ' It returns False on a failed insert or on any exception, including an unparseable date.
        ImportFDInterestData = False
        Try

            Dim strcustomernumber As String
            ' \W+ turns every run of non-word characters, spaces and apostrophes included, into
            ' one space. Example: "O'Neil,  J." becomes "O Neil J". With apostrophes gone, these
            ' three cleaned values go into SQL without quote doubling.
            strcustomernumber = Regex.Replace(txtCustNumb, "\W+", " ").ToString.Trim
            strcustomernumber = Regex.Replace(strcustomernumber, "\s+", " ").ToString.Trim

            Dim strName As String
            strName = Regex.Replace(CustName, "\W+", " ").ToString.Trim
            strName = Regex.Replace(strName, "\s+", " ").ToString.Trim

            Dim strAddress As String
            strAddress = Regex.Replace(Address, "\W+", " ").ToString.Trim
            strAddress = Regex.Replace(strAddress, "\s+", " ").ToString.Trim

            Dim IsTDSApp As Integer = If(IsTDSApplicable = "Yes", 1, 0)
            Dim boolRestident As Integer = If(IsRestident, 1, 0)
            Dim RcptType As Integer = RecptType

            ' Today's date, as dd/MM/yyyy text, is stored as both the created and the updated
            ' date.
            Dim strEvening As String = Format(CDate(DateTime.Now.ToShortDateString), "dd/MM/yyyy").ToString
            ' ItemID receives getChallantransactionid, and ChallanAttachedID receives
            ' gettransactionid. Both are fresh GUIDs for each insert.
            Dim gettransactionid As String = Guid.NewGuid().ToString()
            Dim getChallantransactionid As String = Guid.NewGuid().ToString()
            Dim strQuery As String = ""

            ' The FDPeriod value passed in is replaced, so the spreadsheet's "FD Period" column
            ' has no effect. The whole-month count ignores days: opening 15-Jun-2020 and maturity
            ' 10-Dec-2021 give (1*12)+12-6 = 18, stored as "18.00".
            FDPeriod = (((CDate(dtMaturity).Year - CDate(dtOpening).Year) * 12) + CDate(dtMaturity).Month - CDate(dtOpening).Month) & "." & (CDate(dtMaturity).Day - CDate(dtMaturity).Day).ToString("00")
            Dim IsSeniorCitizen = 0
            Dim datedob As Date
            ' CDate throws on a blank or unreadable birth date, so such rows fail through the
            ' catch and are not inserted.
            datedob = CDate(dtDOB)
            ' Senior status is judged by year difference alone, then refined, and only from
            ' financial year 2020. Example: year 2021 and birth 15-Feb-1962 gives 59, and is
            ' before 2-Apr-1962, so 1; birth 10-Jun-1962 gives 0.
            If Not gCurrentFinyear - datedob.Year < 59 Then
                If Not gCurrentFinyear < 2020 Then
                    If datedob < DateSerial(gCurrentFinyear - 59, 4, 2) Then
                        IsSeniorCitizen = 1
                    Else
                        If datedob.Month = 1 Or datedob.Month = 2 Or datedob.Month = 3 Then
                            IsSeniorCitizen = 1
                        Else
                            IsSeniorCitizen = 0
                        End If
                    End If
                End If
            End If
            strQuery = ""
            ' The duplicate check compares the cleaned name and customer number, and the raw PAN,
            ' but not the organisation. A record under another organisation with the same values
            ' also blocks the insert.
            Dim sQueryFDInterestUserData As String = "SELECT * FROM FDInterestUserData WHERE Name='" & strName & "' AND PAN='" & Replace(CustPAN, "'", "''") & "' AND CustomerNum='" & strcustomernumber & "'"
            If ClsDLDataManager.getTable(sQueryFDInterestUserData, True, False).Rows.Count = 0 Then
                strQuery = "INSERT into FDInterestUserData(ItemID, DeducteeID, GLHeadID, CustomerNum, Name, PAN, "
                strQuery = strQuery & "EffectiveDate, FDPeriod, MaturityDate, Address, ROI, FDAmount, MaturityValue, FDRNum, ModOfInterest, "
                strQuery = strQuery & "InterestPayablePeriod, InterestPaid, Status, IsTDSApplicable, IsResident, ChallanAttachedID, "
                strQuery = strQuery & "RecptType, OrgID, CreatedBy, CreatedDate, UpdatedBy, UpdatedDate, IsSeniorCitizen)"
                strQuery = strQuery & "VALUES('" & getChallantransactionid & "', '" & Replace(sDeducteeID, "'", "''") & "', '" & Replace(GLHeadID, "'", "''") & "', '" & strcustomernumber & "', '" & strName & "', '" & Replace(CustPAN, "'", "''") & "', "
                strQuery = strQuery & "'" & Replace(dtOpening, "'", "''") & "', '" & FDPeriod & "', '" & Replace(dtMaturity, "'", "''") & "', '" & strAddress & "', '" & ROIn & "', '" & FDAmount & "', '" & MaturityAmt & "', '" & Replace(FDRNumDeductee, "'", "''") & "', '" & Replace(ModOfInt, "'", "''") & "', "
                strQuery = strQuery & "'" & valPayablePeriod & "', '" & InterestPaid & "', '" & Replace(txtStatus, "'", "''") & "', " & IsTDSApp & ", " & boolRestident & ", '" & gettransactionid & "', "
                strQuery = strQuery & "" & RcptType & ", '" & Replace(gCurrentOrgID, "'", "''") & "', '" & Replace(gCurrentUserID, "'", "''") & "', '" & strEvening & "', '" & Replace(gCurrentUserID, "'", "''") & "', '" & strEvening & "', " & IsSeniorCitizen & ")"
                ' On a failed insert the function exits while its result is still False.
                If Not ClsDLDataManager.executequery(strQuery, True) Then Exit Function
            End If
            ImportFDInterestData = True
        Catch ex As Exception
            clsloggerDAL.Clslogger.LogInfo(ex)
            ImportFDInterestData = False
        End Try
    End Function


    ''' <summary>
    ''' Doubles single quotes and trims the text for use inside a SQL literal. A Nothing argument
    ''' throws NullReferenceException.
    ''' </summary>
    Public Shared Function getText(ByVal str As String) As String
        getText = str.Replace("'", "''").Trim
    End Function

    ''' <summary>
    ''' Removes one transaction from DeducteeTransactions and from ChallanTranSerial. The second
    ''' delete runs even when the first reports failure.
    ''' </summary>
    Public Function DeleteTransaction(ByVal tranid As String) As Boolean
        Dim Query As String
        Try
            DeleteTransaction = False
            Query = "Delete from DeducteeTransactions where transactionid='" & Replace(tranid, "'", "''") & "'"
            DeleteTransaction = ClsDLDataManager.executequery(Query, True)
            ' The result is True only when both deletes succeed. An exception leaves the
            ' default False.
            Query = "Delete from ChallanTranSerial where TransactionID='" & Replace(tranid, "'", "''") & "'"
            DeleteTransaction = ClsDLDataManager.executequery(Query, True) And DeleteTransaction
        Catch ex As Exception

        End Try
    End Function

    Public Function CheckNumberData(ByVal ColumnName As String) As Boolean
        Dim d As Double

        Try
            d = Convert.ToDouble(ColumnName)
            CheckNumberData = True
        Catch ex As Exception
            CheckNumberData = False
        End Try
    End Function

    ''' <summary>
    ''' Needs the Deducteeid member to be set first. When no year is given, the Finyear member is
    ''' used. It returns True only after the monthly figures are loaded.
    ''' </summary>
    Public Function salaryTransactionCalc(Optional ByVal finyearSalary As Integer = -1) As Boolean
        salaryTransactionCalc = False
        Dim Query As String
        Dim nomonths As Integer = 0
        Dim Datejoing As Date
        Dim datrall As Date
        Dim rec As OleDbDataReader = Nothing
        Try

            If finyearSalary = -1 Then
                finyearSalary = Finyear
            End If
            Query = "select DateofJoining,RetirementDate from DeducteeMasterRevised where DeducteeId ='" & Replace(Deducteeid, "'", "''") & "'"
            rec = ClsDLDataManager.getDataReader(Query)
            If rec.HasRows = False Then
                salaryTransactionCalc = False
                Exit Function
            Else
                rec.Read()
                ' A missing joining date defaults to 1 April of the year, and a missing retirement
                ' date to 31 March of the next year. Because + binds before &, year 2020 gives
                ' "31-03-2021".
                Datejoing = IIf(IsDBNull(rec("DateofJoining")) Or Convert.ToString(rec("DateofJoining")).Trim = "", CDate("1-Apr-" & finyearSalary), rec("DateofJoining"))
                datrall = IIf(IsDBNull(rec("RetirementDate")) Or Convert.ToString(rec("RetirementDate")).Trim = "", CDate("31-03-" & finyearSalary + 1), rec("RetirementDate"))
                ' The first reader is closed before rec is reused for the second query. The
                ' Finally block closes whichever reader rec holds on every exit, including the
                ' early Exit Function paths.
                rec.Close()
                ' The retirement date is clamped to the financial year, from 1-Apr of the year to
                ' 31-Mar of the next year.
                If datrall < CDate("1-Apr-" & finyearSalary) Then datrall = CDate("1-Apr-" & finyearSalary)
                If datrall > CDate("31-Mar-" & finyearSalary + 1) Then datrall = CDate("31-Mar-" & finyearSalary + 1)

                ' DateDiff counts calendar-month boundaries from the retirement date to the
                ' joining date. Dates in the same month give 0, which ends the method with False.
                nomonths = DateDiff(DateInterval.Month, datrall, Datejoing)
                If nomonths = 0 Then
                    salaryTransactionCalc = False
                    Exit Function
                End If
            End If

            Query = "select Fld11,fld12,surcharge,Ecess,SHEC,fld13III from EmployeesalaryDetails where Empid ='" & Replace(Deducteeid, "'", "''") & "' and FinYear=" & finyearSalary
            rec = ClsDLDataManager.getDataReader(Query)
            If rec.HasRows = False Then
                ' With no salary row for that employee and year, all monthly amounts are reset to
                ' 0 before returning False.
                ExpenseCapitalOutgo = 0
                TDSAmtUser = 0
                SurchargeAmtUser = 0
                ECAmtUser = 0
                SHECAmtUser = 0
                Reliefreturn = 0
                salaryTransactionCalc = False
                Exit Function
            Else
                rec.Read()

                ' Each yearly figure is divided by 12. Format "0" rounds the result to a whole
                ' number, so "120000" gives 10000. Val treats blank text as 0. TDSAmtUser is the
                ' only amount left unrounded.
                ExpenseCapitalOutgo = Format(Val(Convert.ToString(rec("Fld11"))) / 12, "0")
                TDSAmtUser = Val(Convert.ToString(rec("fld12"))) / 12
                ' For financial year 2009 the surcharge is forced to 0, whatever the stored value.
                If finyearSalary = 2009 Then
                    SurchargeAmtUser = 0
                Else
                    SurchargeAmtUser = Format(Val(Convert.ToString(rec("surcharge"))) / 12, "0")
                End If

                ECAmtUser = Format(Val(Convert.ToString(rec("Ecess"))) / 12, "0")
                SHECAmtUser = Format(Val(Convert.ToString(rec("SHEC"))) / 12, "0")
                Reliefreturn = Format(Val(Convert.ToString(rec("fld13III"))) / 12, "0")
                salaryTransactionCalc = True
            End If

        Catch ex As Exception
            ' Exceptions are logged, and the result stays at its default of False.
            clsloggerDAL.Clslogger.LogInfo(ex)
        Finally
            If rec IsNot Nothing AndAlso Not rec.IsClosed Then rec.Close()
        End Try
    End Function
End Class

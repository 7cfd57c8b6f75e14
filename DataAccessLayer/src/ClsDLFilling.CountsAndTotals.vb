' Read-only counts, totals and per-row lookups for a filing, computed over tables held as fields
' of the class: fillingSalaryDetails, ChapviaDetails with ChapviaCCFDetails and ChapviaCCGDetails,
' FillingChallan and FillingTransaction. None of these members change those tables, so the tables
' and financialyearFilling must be loaded before any member is read. Salary rows are split by
' their IsSalary flag, and from 2021 on financialyearFilling decides whether pension rows join the
' salary totals. Chapter VI-A members filter the deduction tables by Salid and Sec, challan totals
' go through DataTable.Compute, and GetSumFromChallanRevised also queries the database for
' replaced transactions.
Option Explicit On
Imports System.Data.OleDb
Partial Public Class ClsDLFilling


    ''' <summary>
    ''' Classifies the salary row at index ind into one of the letters G, O, S or W, from its
    ''' DateOfBirth, Gender and RecState columns. A RecState of "2" always yields G. With FinYear
    ''' left at 0 the age comes out negative, so the row is never senior and the answer depends only
    ''' on gender and RecState.
    ''' </summary>
    Default Public ReadOnly Property EmpCategory(ByVal ind As Integer, Optional ByVal FinYear As Integer = 0) As String
        Get
            Dim recState As String = Convert.ToString(fillingSalaryDetails.Rows(ind)("RecState"))
            Dim gender As Integer = Convert.ToInt16(fillingSalaryDetails.Rows(ind)("Gender"))
            Dim isSenior As Boolean = False
            ' Age counts calendar years only, so someone born 1954-12-31 is 64 for FinYear 2018,
            ' whatever their birthday.
            Dim age As Integer = FinYear - Convert.ToDateTime(fillingSalaryDetails.Rows(ind)("DateOfBirth")).Year
            ' Both bounds stay DateTime.MinValue when FinYear falls outside 2011–2030. Then the
            ' range tests match no ordinary date and only the age tests decide.
            Dim fromDate As DateTime = DateTime.MinValue
            Dim toDate As DateTime = DateTime.MinValue
            ' Each year gives a range from FinYear-79 to FinYear-59. Up to 2015 it runs from April
            ' 1 to March 31, and from 2016 on both ends move one day later, to April 2 and April
            ' 1.
            Select Case FinYear
                Case 2011
                    fromDate = New DateTime(1932, 4, 1)
                    toDate = New DateTime(1952, 3, 31)
                Case 2012
                    fromDate = New DateTime(1933, 4, 1)
                    toDate = New DateTime(1953, 3, 31)
                Case 2013
                    fromDate = New DateTime(1934, 4, 1)
                    toDate = New DateTime(1954, 3, 31)
                Case 2014
                    fromDate = New DateTime(1935, 4, 1)
                    toDate = New DateTime(1955, 3, 31)
                Case 2015
                    fromDate = New DateTime(1936, 4, 1)
                    toDate = New DateTime(1956, 3, 31)
                Case 2016
                    fromDate = New DateTime(1937, 4, 2)
                    toDate = New DateTime(1957, 4, 1)
                Case 2017
                    fromDate = New DateTime(1938, 4, 2)
                    toDate = New DateTime(1958, 4, 1)
                Case 2018
                    fromDate = New DateTime(1939, 4, 2)
                    toDate = New DateTime(1959, 4, 1)
                Case 2019
                    fromDate = New DateTime(1940, 4, 2)
                    toDate = New DateTime(1960, 4, 1)
                Case 2020
                    fromDate = New DateTime(1941, 4, 2)
                    toDate = New DateTime(1961, 4, 1)
                Case 2021
                    fromDate = New DateTime(1942, 4, 2)
                    toDate = New DateTime(1962, 4, 1)
                Case 2022
                    fromDate = New DateTime(1943, 4, 2)
                    toDate = New DateTime(1963, 4, 1)
                Case 2023
                    fromDate = New DateTime(1944, 4, 2)
                    toDate = New DateTime(1964, 4, 1)
                Case 2024
                    fromDate = New DateTime(1945, 4, 2)
                    toDate = New DateTime(1965, 4, 1)
                Case 2025
                    fromDate = New DateTime(1946, 4, 2)
                    toDate = New DateTime(1966, 4, 1)
                Case 2026
                    fromDate = New DateTime(1947, 4, 2)
                    toDate = New DateTime(1967, 4, 1)
                Case 2027
                    fromDate = New DateTime(1948, 4, 2)
                    toDate = New DateTime(1968, 4, 1)
                Case 2028
                    fromDate = New DateTime(1949, 4, 2)
                    toDate = New DateTime(1969, 4, 1)
                Case 2029
                    fromDate = New DateTime(1950, 4, 2)
                    toDate = New DateTime(1970, 4, 1)
                Case 2030
                    fromDate = New DateTime(1951, 4, 2)
                    toDate = New DateTime(1971, 4, 1)
            End Select
            ' Only years after 2010 use the date range and can produce O; earlier years fall to
            ' the age-only rules below.
            If FinYear > 2010 Then
                ' A 64-year-old is born in FinYear-64, which lies inside that year's range for
                ' 2011–2030. So within those years this branch marks the row senior through either
                ' the January–March test or the range test.
                If age = 64 Then
                    If FinYear >= 2017 Then
                        If Convert.ToDateTime(fillingSalaryDetails.Rows(ind)("DateOfBirth")) < fromDate Then
                            isSenior = True
                        ElseIf Convert.ToDateTime(fillingSalaryDetails.Rows(ind)("DateOfBirth")).Month = 1 Or Convert.ToDateTime(fillingSalaryDetails.Rows(ind)("DateOfBirth")).Month = 2 Or Convert.ToDateTime(fillingSalaryDetails.Rows(ind)("DateOfBirth")).Month = 3 Then
                            isSenior = True
                        ElseIf Convert.ToDateTime(fillingSalaryDetails.Rows(ind)("DateOfBirth")) >= fromDate And Convert.ToDateTime(fillingSalaryDetails.Rows(ind)("DateOfBirth")) <= toDate Then
                            isSenior = True
                        Else
                            isSenior = False
                        End If
                    ElseIf FinYear = 2016 Then
                        If Convert.ToDateTime(fillingSalaryDetails.Rows(ind)("DateOfBirth")) < fromDate Then
                            isSenior = True
                        ElseIf Convert.ToDateTime(fillingSalaryDetails.Rows(ind)("DateOfBirth")).Month = 1 Or Convert.ToDateTime(fillingSalaryDetails.Rows(ind)("DateOfBirth")).Month = 2 Or Convert.ToDateTime(fillingSalaryDetails.Rows(ind)("DateOfBirth")).Month = 3 Then
                            isSenior = True
                        ElseIf Convert.ToDateTime(fillingSalaryDetails.Rows(ind)("DateOfBirth")) >= fromDate And Convert.ToDateTime(fillingSalaryDetails.Rows(ind)("DateOfBirth")) <= toDate Then
                            isSenior = True
                        Else
                            isSenior = False
                        End If
                    Else
                        ' Years 2011–2015 skip the before-range test that 2016 and later apply
                        ' first. For a 64-year-old that test could not match anyway.
                        If Convert.ToDateTime(fillingSalaryDetails.Rows(ind)("DateOfBirth")).Month = 1 Or Convert.ToDateTime(fillingSalaryDetails.Rows(ind)("DateOfBirth")).Month = 2 Or Convert.ToDateTime(fillingSalaryDetails.Rows(ind)("DateOfBirth")).Month = 3 Then
                            isSenior = True
                        ElseIf Convert.ToDateTime(fillingSalaryDetails.Rows(ind)("DateOfBirth")) >= fromDate And Convert.ToDateTime(fillingSalaryDetails.Rows(ind)("DateOfBirth")) <= toDate Then
                            isSenior = True
                        Else
                            isSenior = False
                        End If
                    End If
                ElseIf age > 64 Then
                    isSenior = True
                Else
                    ' Under 64, being inside the range is enough. Example: FinYear 2017, DOB
                    ' 1955-05-10, age 62, inside 1938-04-02..1958-04-01, so senior.
                    If Convert.ToDateTime(fillingSalaryDetails.Rows(ind)("DateOfBirth")) >= fromDate And Convert.ToDateTime(fillingSalaryDetails.Rows(ind)("DateOfBirth")) <= toDate Then
                        isSenior = True
                    Else
                        isSenior = False
                    End If
                End If
                ' Born before the range beats every other test. Example: FinYear 2017, DOB
                ' 1937-06-01, age 80 and senior, but 1937-06-01 < 1938-04-02, so the result is O
                ' (G when RecState is "2").
                If Convert.ToDateTime(fillingSalaryDetails.Rows(ind)("DateOfBirth")) < fromDate Then
                    If recState = "2" Then
                        Return "G"
                    Else
                        Return "O"
                    End If
                Else
                    ' Order of precedence: senior gives S, then Gender 1 gives W, then anything
                    ' else gives G; RecState "2" overrides each of these with G.
                    If isSenior Then
                        If recState = "2" Then
                            Return "G"
                        Else
                            Return "S"
                        End If
                    ElseIf gender = 1 Then
                        If recState = "2" Then
                            Return "G"
                        Else
                            Return "W"
                        End If
                    Else
                        Return "G"
                    End If
                End If
            Else
                ' For 2010 and earlier the rule is by age alone: over 64, or 64 and born January
                ' to March. Example: FinYear 2010, DOB 1946-02-20 gives age 64 and month 2, so S.
                If age = 64 Then
                    If Convert.ToDateTime(fillingSalaryDetails.Rows(ind)("DateOfBirth")).Month = 1 Or Convert.ToDateTime(fillingSalaryDetails.Rows(ind)("DateOfBirth")).Month = 2 Or Convert.ToDateTime(fillingSalaryDetails.Rows(ind)("DateOfBirth")).Month = 3 Then
                        isSenior = True
                    Else
                        isSenior = False
                    End If
                ElseIf age > 64 Then
                    isSenior = True
                Else
                    isSenior = False
                End If
                If isSenior Then
                    If recState = "2" Then
                        Return "G"
                    Else
                        Return "S"
                    End If
                ElseIf gender = 1 Then
                    If recState = "2" Then
                        Return "G"
                    Else
                        Return "W"
                    End If
                Else
                    Return "G"
                End If
            End If
        End Get
    End Property

    ''' <summary>
    ''' Total of column fld8 across salary rows. For financialyearFilling 2021 or later only rows
    ''' with IsSalary = 1 count; before that every row counts, pension rows included, matching
    ''' SalaryCount.
    ''' </summary>
    Public ReadOnly Property SumFld8() As Double
        Get
            Dim total As Double = 0
            For i As Integer = 0 To fillingSalaryDetails.Rows.Count - 1
                If financialyearFilling >= 2021 Then
                    If fillingSalaryDetails.Rows(i)("IsSalary") = 1 Then
                        ' CDbl of the text form requires fld8 to hold a numeric value; an empty or
                        ' null field makes the conversion throw.
                        total += CDbl(Convert.ToString(fillingSalaryDetails.Rows(i)("fld8")))
                    End If
                Else
                    total += CDbl(Convert.ToString(fillingSalaryDetails.Rows(i)("fld8")))
                End If
            Next
            Return total
        End Get
    End Property

    ''' <summary>
    ''' Total of fld8 over pension rows (IsSalary = 0), applied the same way in every year; it pairs
    ''' with PensionCount.
    ''' </summary>
    Public ReadOnly Property SumFld8Pension() As Double
        Get
            Dim total As Double = 0
            For i As Integer = 0 To fillingSalaryDetails.Rows.Count - 1
                If fillingSalaryDetails.Rows(i)("IsSalary") = 0 Then
                    total += CDbl(Convert.ToString(fillingSalaryDetails.Rows(i)("fld8")))
                End If
            Next
            Return total
        End Get
    End Property

    ''' <summary>
    ''' Number of Chapter VI-A rows for the given Salid, with no filter on section or amount; 0 when
    ''' none match.
    ''' </summary>
    Public ReadOnly Property countChapVIA2018(ByVal EmpsalID As String) As Integer
        Get
            Dim count As Integer = 0
            Dim rows() As DataRow = ChapviaDetails.Select("Salid='" & EmpsalID & "'")
            If rows.Length > 0 Then
                count = rows.Length
            End If
            Return count
        End Get
    End Property

    ''' <summary>
    ''' Returns a score from 0 to 4, one point each for: a positive Others row, a positive
    ''' non-Others row, a positive Others row in the CCF table, and one in the CCG table. Duplicates
    ''' within a group still add just one point.
    ''' </summary>
    Public ReadOnly Property countChapVIA(ByVal EmpsalID As String) As Integer
        Get
            Dim count As Integer = 0
            Dim rows() As DataRow = ChapviaDetails.Select("Salid='" & EmpsalID & "'")
            Dim hasOthers, hasNonOthers, hasCCF, hasCCG As Integer
            Dim ccfRows(), ccgRows() As DataRow
            Dim i As Integer
            ' UCase makes the Others match here ignore case. Rows with a zero or negative
            ' DeductibleAmtSec do not count.
            For i = 0 To rows.Length - 1
                If CDbl(rows(i)("DeductibleAmtSec")) > 0 Then
                    If UCase(rows(i)("Sec").ToString()) = "OTHERS" Then
                        hasOthers = 1
                    End If
                End If
            Next
            For j As Integer = 0 To rows.Length - 1
                If CDbl(rows(j)("DeductibleAmtSec")) > 0 Then
                    If UCase(rows(j)("Sec").ToString()) <> "OTHERS" Then
                        hasNonOthers = 1
                    End If
                End If
            Next
            ' Example: an 80C row of 150000, an Others row of 0 and a CCF Others row of 5000 give
            ' 0 + 1 + 1 + 0 = 2.
            ccfRows = ChapviaCCFDetails.Select("Salid='" & EmpsalID & "' and DeductibleAmtsec>0 and Sec='Others'")
            If ccfRows.Length >= 1 Then
                hasCCF = 1
            End If
            ccgRows = ChapviaCCGDetails.Select("Salid='" & EmpsalID & "' and DeductibleAmtsec>0 and Sec='Others'")
            If ccgRows.Length >= 1 Then
                hasCCG = 1
            End If
            count = hasOthers + hasNonOthers + hasCCF + hasCCG
            Return count
        End Get
    End Property

    ''' <summary>
    ''' Sum of DeductibleAmtSec over the employee's Others rows. Val turns non-numeric text into 0
    ''' and reads only leading digits.
    ''' </summary>
    Public ReadOnly Property SumChapVIAOthers(ByVal EmpsalID As String) As Double
        Get
            Dim result As Double
            Dim total As Double = 0
            result = 0
            Dim rows() As DataRow = ChapviaDetails.Select("Salid='" & EmpsalID & "' and Sec='Others'")
            For i As Integer = 0 To rows.Length - 1
                total += Val(rows(i)("DeductibleAmtSec").ToString())
            Next
            result = total
            ' Only this Others total is floored at zero; the CCF, CCG and non-Others sums can come
            ' back negative.
            If result < 0 Then
                result = 0
            End If
            Return result
        End Get
    End Property

    ''' <summary>
    ''' Same summing as SumChapVIAOthers, but over the CCF table and without the zero floor.
    ''' </summary>
    Public ReadOnly Property SumChapVIACCF(ByVal EmpsalID As String) As Double
        Get
            Dim result As Double
            Dim total As Double = 0
            result = 0
            Dim rows() As DataRow = ChapviaCCFDetails.Select("Salid='" & EmpsalID & "' and Sec='Others'")
            For i As Integer = 0 To rows.Length - 1
                total += Val(rows(i)("DeductibleAmtSec").ToString())
            Next
            result = total
            Return result
        End Get
    End Property

    Public ReadOnly Property SumChapVIACCG(ByVal EmpsalID As String) As Double
        Get
            Dim result As Double
            Dim total As Double = 0
            result = 0
            Dim rows() As DataRow = ChapviaCCGDetails.Select("Salid='" & EmpsalID & "' and Sec='Others'")
            For i As Integer = 0 To rows.Length - 1
                total += Val(rows(i)("DeductibleAmtSec").ToString())
            Next
            result = total
            Return result
        End Get
    End Property

    ''' <summary>
    ''' Sums only sections 80C, 80CCC and 80CCD(1), unlike SumChapVIANonOthers, which takes every
    ''' section except Others.
    ''' </summary>
    Public ReadOnly Property SumChapVIANonOthers2018(ByVal EmpsalID As String) As Double
        Get
            Dim result As Double
            Dim total As Double = 0
            result = 0
            Dim rows() As DataRow = ChapviaDetails.Select("Salid='" & EmpsalID & "' and Sec IN ('80C', '80CCC','80CCD(1)')")
            For i As Integer = 0 To rows.Length - 1
                total += Val(rows(i)("DeductibleAmtSec").ToString())
            Next
            result = total
            Return result
        End Get
    End Property

    ''' <summary>
    ''' Sum over every section except Others; together with SumChapVIAOthers it covers the
    ''' employee's rows that carry a Sec value.
    ''' </summary>
    Public ReadOnly Property SumChapVIANonOthers(ByVal EmpsalID As String) As Double
        Get
            Dim result As Double
            Dim total As Double = 0
            result = 0
            Dim rows() As DataRow = ChapviaDetails.Select("Salid='" & EmpsalID & "' and Sec <> 'Others'")
            For i As Integer = 0 To rows.Length - 1
                total += Val(rows(i)("DeductibleAmtSec").ToString())
            Next
            result = total
            Return result
        End Get
    End Property

    ''' <summary>
    ''' Amount of one named section for the employee, or 0 when the section has no row.
    ''' </summary>
    Public ReadOnly Property GetChapVIAFixHead(ByVal EmpsalID As String, ByVal sSecName As String) As Double
        Get
            Dim result As Double
            Dim amount As Double = 0
            result = 0
            ' Doubling single quotes keeps a section name containing an apostrophe a literal
            ' inside the filter expression.
            Dim rows() As DataRow = ChapviaDetails.Select("Salid='" & EmpsalID & "' and Sec = '" & sSecName.ToString().Replace("'", "''") & "'")
            For i As Integer = 0 To rows.Length - 1
                ' Each pass overwrites the value instead of adding to it, so with two matching
                ' rows of 10000 and 15000 the last one in Select order (15000) is returned.
                amount = Val(rows(i)("DeductibleAmtSec").ToString())
            Next
            result = amount
            Return result
        End Get
    End Property

    ''' <summary>
    ''' Uses the same year rule as SumFld8, so before 2021 SalaryCount plus PensionCount can exceed
    ''' RecordCount, since pension rows are counted twice.
    ''' </summary>
    Public ReadOnly Property SalaryCount() As Integer
        Get
            If financialyearFilling >= 2021 Then
                Return fillingSalaryDetails.Select("IsSalary=1").Length
            Else
                Return fillingSalaryDetails.Rows.Count
            End If
        End Get
    End Property

    Public ReadOnly Property RecordCount() As Integer
        Get
            Return fillingSalaryDetails.Rows.Count
        End Get
    End Property
    ''' <summary>
    ''' Counts rows flagged IsSalary = 0 in every year.
    ''' </summary>
    Public ReadOnly Property PensionCount() As Integer
        Get
            Return fillingSalaryDetails.Select("IsSalary=0").Length
        End Get
    End Property
    Public ReadOnly Property ChallanCount() As Integer
        Get
            Return FillingChallan.Rows.Count
        End Get
    End Property
    ''' <summary>
    ''' Counts transaction rows, so a deductee with two transactions is counted twice.
    ''' </summary>
    Public ReadOnly Property noOfDeductee() As Integer
        Get
            Return FillingTransaction.Rows.Count
        End Get
    End Property

    Public ReadOnly Property TotalChallanAmount As Double
        Get
            ' Sums TotalAmount over all challans; getsum returns 0 for an empty table.
            Return getsum(FillingChallan, "TotalAmount")
        End Get
    End Property
    Public ReadOnly Property TotalTaxDeducted As Double
        Get
            Return getsum(FillingTransaction, "TotalTaxDeductedorCollected")
        End Get
    End Property
    ''' <summary>
    ''' Counts the transactions whose Challanid equals the given id.
    ''' </summary>
    Public Function NoOfDeducteeinChallan(ByVal ParamChallanid As String) As Integer
        Return FillingTransaction.Select("Challanid='" & ParamChallanid & "'").Length
    End Function
    ''' <summary>
    ''' Same count, but the challan id is read from the FillingChallan row at index ind.
    ''' </summary>
    Public Function NoOfDeducteeinChallan(ByVal ind As Integer) As Integer
        Return FillingTransaction.Select("CHALLANID='" & FillingChallan.Rows(ind)("Challanid").ToString & "'").Length
    End Function
    ''' <summary>
    ''' Sums a column over a whole table. On an empty table Compute returns DBNull, Convert.ToString
    ''' makes it an empty string and Val yields 0. Any error is logged and 0 is returned.
    ''' </summary>
    Private Function getsum(ByVal dt As DataTable, ByVal columnname As String) As Double
        Dim DblVal As Double = 0
        Try

            DblVal = Val(Convert.ToString(dt.Compute("sum(" & columnname & ")", "")))
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
        End Try
        Return DblVal
    End Function
    ''' <summary>
    ''' Sums columnname over FillingTransaction rows that match condition; an empty condition takes
    ''' all rows. Errors are swallowed and give 0.
    ''' </summary>
    Public Function getsumfromchallan(ByVal columnname As String, ByVal condition As String) As Double
        Dim DblVal As Double = 0
        Try
            DblVal = Val(Convert.ToString(FillingTransaction.Compute("sum(" & columnname & ")", condition)))
        Catch ex As Exception
        End Try
        Return DblVal
    End Function
    ''' <summary>
    ''' Net total of a column over matching transactions that carry FlagRevised = 1: Flagtype 1 adds
    ''' the value, Flagtype 2 adds the change from the replaced transaction, Flagtype 3 subtracts.
    ''' Example: 1000 (type 1), 1200 replacing 1000 (type 2) and 300 (type 3) give 1000 + 200 - 300
    ''' = 900.
    ''' </summary>
    Public Function GetSumFromChallanRevised(columnname As String, condition As String) As Double
        Dim DblVal As Double = 0
        Dim total As Double = 0
        Try
            Dim sum As Double = 0
            Dim sumFirstRevision As Double = 0
            Dim sumSecondRevision As Double = 0


            ' total is rebuilt from the three running sums on each pass, so it stays 0 when no row
            ' matches.
            For Each row As DataRow In FillingTransaction.Select((condition))

                ' Rows without FlagRevised = 1 contribute nothing, and Flagtypes other than 1–3
                ' are ignored.
                If CInt(row("FlagRevised")) = 1 Then
                    Select Case CInt(row("Flagtype"))
                        Case 1
                            sum += Convert.ToDouble(IIf(IsDBNull(row(columnname)), 0, row(columnname)))
                        Case 2
                            sumFirstRevision += Convert.ToDouble(IIf(IsDBNull(row(columnname)), 0, row(columnname)))
                            ' Subtracting the stored Deducteetransactions value for
                            ' OldTransactionID leaves only the difference the revision makes. The
                            ' same columnname must therefore exist both in the table and in that
                            ' database table.
                            sumFirstRevision -= Val(ClsDLDataManager.GetScalarValue("select " & columnname & " from Deducteetransactions where transactionid='" & Convert.ToString(row("OldTransactionID")).Replace("'", "''") & "'"))

                        Case 3
                            sumSecondRevision += Convert.ToDouble(IIf(IsDBNull(row(columnname)), 0, row(columnname)))
                    End Select
                End If

                total = sum + sumFirstRevision - sumSecondRevision
            Next
            ' Only assigned after the loop, so an exception on any row makes the whole result 0
            ' after logging.
            DblVal = total
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
        End Try

        Return DblVal
    End Function
    ''' <summary>
    ''' Value of one challan column as text; a bad index or column name returns an empty string
    ''' instead of throwing.
    ''' </summary>
    Public Function getChallanAttribute(ByVal ind As Integer, ByVal attribute As String) As String
        Try
            Return Convert.ToString(FillingChallan.Rows(ind)(attribute))
        Catch ex As Exception
            Return ""
        End Try

    End Function
    ''' <summary>
    ''' Unlike getChallanAttribute, a bad index or column here throws to the caller. A DBNull value
    ''' comes back as an empty string.
    ''' </summary>
    Public Function getTransactionAttribute(ByVal ind As Integer, ByVal attribute As String) As String
        Return Convert.ToString(FillingTransaction.Rows(ind)(attribute))
    End Function
    Public Function getSalaryAttribute(ByVal ind As Integer, ByVal attribute As String) As String
        Return Convert.ToString(fillingSalaryDetails.Rows(ind)(attribute))

    End Function
    ''' <summary>
    ''' Builds a 10-character reference from an employee code: shorter codes are left-padded with
    ''' zeros, longer ones are cut to 10 characters.
    ''' </summary>
    Public Shared Function getPanrefNo(ByVal empcode As String) As String
        Dim panrefno As String = ""
        If Len(empcode) > 10 Then
            ' Substring starts at position 1, so the first character is skipped. For a
            ' 12-character code the result is characters 2 through 11.
            panrefno = empcode.Substring(1, 10)
        Else
            ' The loop runs 10 - Len times, so "123" gets seven zeros and becomes "0000000123". A
            ' 10-character code runs it zero times and is returned unchanged.
            For i As Integer = 0 To (9 - Len(empcode))
                panrefno &= "0"

            Next
            panrefno &= empcode
        End If
        Return panrefno
    End Function
    ''' <summary>
    ''' Removes the characters Windows forbids in file names (\ / : * ? " &lt; &gt; |) from a name.
    ''' </summary>
    Private Function TrimSpecialChars(ByVal orgname As String) As String
        Dim returnTxt As String = ""
        Try
            orgname = orgname.Replace("\", "")
            orgname = orgname.Replace("/", "")
            orgname = orgname.Replace(":", "")
            orgname = orgname.Replace("*", "")
            orgname = orgname.Replace("?", "")
            orgname = orgname.Replace("""", "")
            orgname = orgname.Replace("<", "")
            orgname = orgname.Replace(">", "")
            orgname = orgname.Replace("|", "")
            returnTxt = orgname
        Catch ex As Exception
            ' An exception, such as orgname being Nothing, is logged and an empty string is
            ' returned.
            clsloggerDAL.Clslogger.LogInfo("Error while removing special chars from: " & orgname & " - ClsDLFilling")
        End Try
        Return returnTxt
    End Function


End Class

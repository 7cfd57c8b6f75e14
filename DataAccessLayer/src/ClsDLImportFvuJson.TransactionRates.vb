' Fills in records of the import data set DatasetFVUJson from the text fields of one parsed input
' line, passed in as the string array emitems. It also does some table-level processing. Chapter
' VIA deduction rows get their amounts and a section label. Deductee transaction rows get rates
' worked out as percentages of the amount paid. Each rate is written to paired lists at the same
' index, so that index must already exist in every list a method touches. The methods also share
' the class-level FileFinYear and formcode settings. Each method logs any exception through
' clsloggerDAL and reports success as a Boolean instead of throwing.
Imports DataAccessLayer.ClsDLDataManager
Imports System.IO.File
Imports DataAccessLayer.etdsFvuDataSet
Imports CommonBLLayer
Imports Newtonsoft.Json
Imports System.Data.SqlClient
Imports DataAccessLayer.ClsDLImportDeducteeFVU
Imports Newtonsoft.Json.Linq

Partial Public Class ClsDLImportFvuJson

#Region " Variables   "

#End Region

    ''' <summary>
    ''' Completes the last Chapter VIA entry already in EmployeeChapVIADetailsRevisedList: it sets
    ''' its ids, amounts, section label and description from emitems. Field 5 holds the section
    ''' code. EmpCatgID only changes the 80TTA description.
    ''' </summary>
    Public Function getChapVIADataRevised(ByVal emitems As String(), ByVal Orgid As String, ByVal salaryid As String, ByVal EmpCatgID As String) As Boolean
        Try
            ' Upper-casing field 5 in place also changes the caller's array. It lets the Select
            ' and the If chain below match codes typed in any case.
            emitems(5) = UCase(emitems(5))
            getChapVIADataRevised = False
            If DatasetFVUJson.EmployeeChapVIADetailsRevisedList Is Nothing Then DatasetFVUJson.EmployeeChapVIADetailsRevisedList = New Generic.List(Of EmployeeChapVIADetailsRevised)
            ' The method writes into the list's last entry, so the caller must add that entry
            ' first. If the list was just created it is empty, the index is -1, and the first
            ' assignment throws. The catch then logs it and the result stays False.
            Dim rowcount = DatasetFVUJson.EmployeeChapVIADetailsRevisedList.Count - 1
            DatasetFVUJson.EmployeeChapVIADetailsRevisedList(rowcount).Orgid = Orgid
            DatasetFVUJson.EmployeeChapVIADetailsRevisedList(rowcount).Salaryid = salaryid
            DatasetFVUJson.EmployeeChapVIADetailsRevisedList(rowcount).Rowid = Guid.NewGuid.ToString
            ' A row with nine or more fields carries separate gross, deductible and qualifying
            ' amounts. For example, with fields 6 = 150000, 7 = 200000 and 8 = 50000, an 80G row
            ' gets Gross 200000, Deductible 150000 and Qualifying 50000. An 80C row with the same
            ' fields gets Qualifying 150000, because the listed sections reuse field 6.
            If emitems.Length > 8 Then
                DatasetFVUJson.EmployeeChapVIADetailsRevisedList(rowcount).GrossAmt = Val(emitems(7))
                DatasetFVUJson.EmployeeChapVIADetailsRevisedList(rowcount).DeductibleAmt = Val(emitems(6))
                Select Case emitems(5).ToString.ToUpper
                    Case "80C", "80CCC", "80CCD(1)", "80CCD(1B)", "80CCD(2)", "80D", "80E"

                        DatasetFVUJson.EmployeeChapVIADetailsRevisedList(rowcount).QualifyingAmt = Val(emitems(6))

                    Case Else
                        DatasetFVUJson.EmployeeChapVIADetailsRevisedList(rowcount).QualifyingAmt = Val(emitems(8))
                End Select
            Else
                ' Shorter rows give all three amounts from field 6. Val reads only a leading
                ' number, so text such as "abc" becomes 0 rather than raising an error.
                DatasetFVUJson.EmployeeChapVIADetailsRevisedList(rowcount).GrossAmt = Val(emitems(6))
                DatasetFVUJson.EmployeeChapVIADetailsRevisedList(rowcount).DeductibleAmt = Val(emitems(6))
                DatasetFVUJson.EmployeeChapVIADetailsRevisedList(rowcount).QualifyingAmt = Val(emitems(6))
            End If
            ' The two-space description stays only for the 80C, 80CCE, 80CCC and 80CCD(1)
            ' branches. Every other branch replaces it.
            DatasetFVUJson.EmployeeChapVIADetailsRevisedList(rowcount).Description = "  "
            ' Like the Select above, these comparisons use the upper-cased code.
            ' Any section not matched here, whatever its text, gets the 80GGC label.
            If emitems(5) = "80CCE" Then
                DatasetFVUJson.EmployeeChapVIADetailsRevisedList(rowcount).Section = "80C"
            ElseIf emitems(5) = "80CCG" Then
                DatasetFVUJson.EmployeeChapVIADetailsRevisedList(rowcount).Section = "Others"
                DatasetFVUJson.EmployeeChapVIADetailsRevisedList(rowcount).Description = "Deduction under section 80CCG"
            ElseIf emitems(5) = "80C" Then
                DatasetFVUJson.EmployeeChapVIADetailsRevisedList(rowcount).Section = "80C"
            ElseIf emitems(5) = "80CCC" Then
                DatasetFVUJson.EmployeeChapVIADetailsRevisedList(rowcount).Section = "80CCC"
            ElseIf emitems(5) = "80CCD(1)" Then
                DatasetFVUJson.EmployeeChapVIADetailsRevisedList(rowcount).Section = "80CCD(1)"
            ElseIf emitems(5) = "80CCD(1B)" Then
                DatasetFVUJson.EmployeeChapVIADetailsRevisedList(rowcount).Section = "Others"
                DatasetFVUJson.EmployeeChapVIADetailsRevisedList(rowcount).Description = "Deduction under section 80CCD(1B)"
            ElseIf emitems(5) = "80CCD(2)" Then
                DatasetFVUJson.EmployeeChapVIADetailsRevisedList(rowcount).Section = "Others"
                DatasetFVUJson.EmployeeChapVIADetailsRevisedList(rowcount).Description = "Any other including 80CCD(2) [Employer's cont. to NPS]"
            ElseIf emitems(5) = "80D" Then
                DatasetFVUJson.EmployeeChapVIADetailsRevisedList(rowcount).Section = "Others"
                DatasetFVUJson.EmployeeChapVIADetailsRevisedList(rowcount).Description = "Deduction under section 80D"
            ElseIf emitems(5) = "80E" Then
                DatasetFVUJson.EmployeeChapVIADetailsRevisedList(rowcount).Section = "Others"
                DatasetFVUJson.EmployeeChapVIADetailsRevisedList(rowcount).Description = "Deduction under section 80E"
            ElseIf emitems(5) = "80G" Then
                DatasetFVUJson.EmployeeChapVIADetailsRevisedList(rowcount).Section = "Others"
                DatasetFVUJson.EmployeeChapVIADetailsRevisedList(rowcount).Description = "Deduction under section 80G"
            ElseIf emitems(5) = "80TTA" Then
                DatasetFVUJson.EmployeeChapVIADetailsRevisedList(rowcount).Section = "Others"
                ' The match on EmpCatgID is exact and case-sensitive. Only "S" or "O" switch the
                ' text to 80TTB, while the Section is "Others" either way.
                DatasetFVUJson.EmployeeChapVIADetailsRevisedList(rowcount).Description = IIf(EmpCatgID = "S" Or EmpCatgID = "O", "Deduction under section 80TTB", "Deduction under section 80TTA")
            ElseIf emitems(5) = "80CCH" Then
                DatasetFVUJson.EmployeeChapVIADetailsRevisedList(rowcount).Section = "Others"
                DatasetFVUJson.EmployeeChapVIADetailsRevisedList(rowcount).Description = "Deduction under section 80CCH (Agnipath Scheme)"
            ElseIf emitems(5) = "80CCH(1)" Then
                DatasetFVUJson.EmployeeChapVIADetailsRevisedList(rowcount).Section = "Others"
                DatasetFVUJson.EmployeeChapVIADetailsRevisedList(rowcount).Description = "Deduction under section 80CCH(1) (Agnipath Scheme by Central Government)"
            Else
                DatasetFVUJson.EmployeeChapVIADetailsRevisedList(rowcount).Section = "Others"
                DatasetFVUJson.EmployeeChapVIADetailsRevisedList(rowcount).Description = "Deduction under section 80GGC"
            End If
            ' Reached only when every step above succeeded, so an entry left half-filled by an
            ' exception keeps its previous RecordFlag.
            DatasetFVUJson.EmployeeChapVIADetailsRevisedList(rowcount).RecordFlag = "O"
            getChapVIADataRevised = True
        Catch ex As Exception
            ' The result was set to False at the start and becomes True only after the flag is
            ' written, so any failure returns False.
            clsloggerDAL.getErrorMsg(ex)
        End Try
    End Function

    ''' <summary>
    ''' Computes user rates for one transaction as percentages of the amount paid (field 21). It
    ''' writes the same values to DeducteeTransactionsList and DeducteeTransactionsRevisedList at
    ''' OrgTransactionind. Field 13 gives the TDS amount, field 14 the surcharge, field 15 the value
    ''' used for the EC rate, and field 25 the rate taken as entered.
    ''' </summary>
    Public Function GetTransactionRates(ByVal OrgTransactionind As Integer, ByVal emitems As String()) As Boolean
        Try
            GetTransactionRates = True
            ' rate is not assigned before the low-amount branch, so that branch formats the Double
            ' default of 0 and stores "0.0000".
            Dim paidAmt, TDS, Surchage, EC, SHEC, rate, torgRate As Double
            paidAmt = Val(emitems(21))
            torgRate = Val(emitems(25))
            TDS = Val(emitems(13))
            Surchage = Val(emitems(14))
            EC = 0
            SHEC = Val(emitems(15))
            ' Any amount under 1, including zero, fractions and negatives, skips the divisions and
            ' gets zero rates. This keeps the code from dividing by zero.
            If paidAmt < 1 Then
                DatasetFVUJson.DeducteeTransactionsList(OrgTransactionind).TDSRateUser = Format(rate, "0.0000")
                DatasetFVUJson.DeducteeTransactionsRevisedList(OrgTransactionind).TDSRateUser = Format(rate, "0.0000")
                DatasetFVUJson.DeducteeTransactionsList(OrgTransactionind).SurchargeRateUser = Format(rate, "0.0000")
                DatasetFVUJson.DeducteeTransactionsRevisedList(OrgTransactionind).SurchargeRateUser = Format(rate, "0.0000")
                DatasetFVUJson.DeducteeTransactionsList(OrgTransactionind).ECRateUser = Format(rate, "0.0000")
                DatasetFVUJson.DeducteeTransactionsRevisedList(OrgTransactionind).ECRateUser = Format(rate, "0.0000")
                DatasetFVUJson.DeducteeTransactionsList(OrgTransactionind).SHECRateUser = 0
                DatasetFVUJson.DeducteeTransactionsRevisedList(OrgTransactionind).SHECRateUser = 0
                ' TorgRate is copied from field 25 as given; it is not derived from the amount
                ' paid.
                DatasetFVUJson.DeducteeTransactionsList(OrgTransactionind).TorgRate = Format(torgRate, "0.0000")
                DatasetFVUJson.DeducteeTransactionsRevisedList(OrgTransactionind).TorgRate = Format(torgRate, "0.0000")
            Else
                ' Example: TDS 1000 on a payment of 10000 gives 10.0000. TDS 1 on a payment of 3
                ' gives 33.3333.
                rate = (TDS * 100) / paidAmt
                DatasetFVUJson.DeducteeTransactionsList(OrgTransactionind).TDSRateUser = Format(rate, "0.0000")
                DatasetFVUJson.DeducteeTransactionsRevisedList(OrgTransactionind).TDSRateUser = Format(rate, "0.0000")
                rate = (Surchage * 100) / paidAmt
                DatasetFVUJson.DeducteeTransactionsList(OrgTransactionind).SurchargeRateUser = Format(rate, "0.0000")
                DatasetFVUJson.DeducteeTransactionsRevisedList(OrgTransactionind).SurchargeRateUser = Format(rate, "0.0000")
                ' The EC rate is the percentage of field 15. For example, 30 on a payment of 10000
                ' stores 0.3000.
                rate = (SHEC * 100) / paidAmt
                DatasetFVUJson.DeducteeTransactionsList(OrgTransactionind).ECRateUser = Format(rate, "0.0000")
                DatasetFVUJson.DeducteeTransactionsRevisedList(OrgTransactionind).ECRateUser = Format(rate, "0.0000")
                rate = (EC * 100) / paidAmt
                ' SHECRateUser is set to 0 in both branches, whatever the input.
                DatasetFVUJson.DeducteeTransactionsList(OrgTransactionind).SHECRateUser = 0
                DatasetFVUJson.DeducteeTransactionsRevisedList(OrgTransactionind).SHECRateUser = 0
                DatasetFVUJson.DeducteeTransactionsList(OrgTransactionind).TorgRate = Format(torgRate, "0.0000")
                DatasetFVUJson.DeducteeTransactionsRevisedList(OrgTransactionind).TorgRate = Format(torgRate, "0.0000")
            End If
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            ' Rates already written before an exception stay in the lists even though the method
            ' returns False.
            GetTransactionRates = False
        End Try

    End Function

    ''' <summary>
    ''' Works like GetTransactionRates but targets DeducteeTransactions2013List with the revised
    ''' list. When the amount paid is 1 or more, it also stores the TDS and EC rates as the Original
    ''' values. It then may set Option1 from the rate in field 25.
    ''' </summary>
    Public Function GetTransactionRates2013(ByVal OrgTransactionind As Integer, ByVal emitems As String()) As Boolean
        Try
            GetTransactionRates2013 = True
            Dim paidAmt, TDS, Surchage, EC, SHEC, rate, torgRate As Double
            paidAmt = Val(emitems(21))
            torgRate = Val(emitems(25))
            TDS = Val(emitems(13))
            Surchage = Val(emitems(14))
            EC = 0
            SHEC = Val(emitems(15))
            If paidAmt < 1 Then
                DatasetFVUJson.DeducteeTransactions2013List(OrgTransactionind).TDSRateUser = Format(rate, "0.0000")
                DatasetFVUJson.DeducteeTransactionsRevisedList(OrgTransactionind).TDSRateUser = Format(rate, "0.0000")
                DatasetFVUJson.DeducteeTransactions2013List(OrgTransactionind).SurchargeRateUser = Format(rate, "0.0000")
                DatasetFVUJson.DeducteeTransactionsRevisedList(OrgTransactionind).SurchargeRateUser = Format(rate, "0.0000")
                DatasetFVUJson.DeducteeTransactions2013List(OrgTransactionind).ECRateUser = Format(rate, "0.0000")
                DatasetFVUJson.DeducteeTransactionsRevisedList(OrgTransactionind).ECRateUser = Format(rate, "0.0000")
                DatasetFVUJson.DeducteeTransactions2013List(OrgTransactionind).SHECRateUser = 0
                DatasetFVUJson.DeducteeTransactionsRevisedList(OrgTransactionind).SHECRateUser = 0
                DatasetFVUJson.DeducteeTransactions2013List(OrgTransactionind).TorgRate = Format(torgRate, "0.0000")
                DatasetFVUJson.DeducteeTransactionsRevisedList(OrgTransactionind).TorgRate = Format(torgRate, "0.0000")
            Else
                rate = (TDS * 100) / paidAmt
                DatasetFVUJson.DeducteeTransactions2013List(OrgTransactionind).TDSRateUser = Format(rate, "0.0000")
                ' The Original fields are written only when the amount paid is 1 or more. Rows
                ' with a smaller amount keep whatever Original values they already had.
                DatasetFVUJson.DeducteeTransactions2013List(OrgTransactionind).TDSRateOriginal = Format(rate, "0.0000")
                DatasetFVUJson.DeducteeTransactionsRevisedList(OrgTransactionind).TDSRateUser = Format(rate, "0.0000")
                rate = (Surchage * 100) / paidAmt
                DatasetFVUJson.DeducteeTransactions2013List(OrgTransactionind).SurchargeRateUser = Format(rate, "0.0000")
                DatasetFVUJson.DeducteeTransactionsRevisedList(OrgTransactionind).SurchargeRateUser = Format(rate, "0.0000")
                rate = (SHEC * 100) / paidAmt
                DatasetFVUJson.DeducteeTransactions2013List(OrgTransactionind).ECRateUser = Format(rate, "0.0000")
                DatasetFVUJson.DeducteeTransactions2013List(OrgTransactionind).ECRateOriginal = Format(rate, "0.0000")
                DatasetFVUJson.DeducteeTransactionsRevisedList(OrgTransactionind).ECRateUser = Format(rate, "0.0000")
                rate = (EC * 100) / paidAmt
                DatasetFVUJson.DeducteeTransactions2013List(OrgTransactionind).SHECRateUser = 0
                DatasetFVUJson.DeducteeTransactionsRevisedList(OrgTransactionind).SHECRateUser = 0
                DatasetFVUJson.DeducteeTransactions2013List(OrgTransactionind).TorgRate = Format(torgRate, "0.0000")
                DatasetFVUJson.DeducteeTransactionsRevisedList(OrgTransactionind).TorgRate = Format(torgRate, "0.0000")
            End If
            ' And does not short-circuit in VB, so emitems(33) is read on every call. If the array
            ' has fewer than 34 fields, this line throws after the rates above have been written,
            ' and the method returns False.
            If FileFinYear >= 2020 And formcode = "26Q" And emitems(33).Trim = "94J" Then
                ' Compares the numeric value of field 25 strictly. For example, 2 gives Option1 =
                ' 3 and 2.5 gives Option1 = 4, and the same value goes to both lists.
                If (torgRate > 2) Then
                    DatasetFVUJson.DeducteeTransactions2013List(OrgTransactionind).Option1 = 4
                    DatasetFVUJson.DeducteeTransactionsRevisedList(OrgTransactionind).Option1 = 4
                Else
                    DatasetFVUJson.DeducteeTransactions2013List(OrgTransactionind).Option1 = 3
                    DatasetFVUJson.DeducteeTransactionsRevisedList(OrgTransactionind).Option1 = 3
                End If
            End If
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            GetTransactionRates2013 = False
        End Try
    End Function

    ''' <summary>
    ''' Computes the same rates as the other two rate methods but stores them only in
    ''' DeducteeTransactionsRevisedList. The exception is the low-amount branch, which also copies
    ''' the field 25 rate to the 2013 or older list, depending on FileFinYear.
    ''' </summary>
    Public Function GetTransactionRatesRevised(ByVal OrgTransactionind As Integer, ByVal emitems As String()) As Boolean
        Try
            GetTransactionRatesRevised = True
            Dim paidAmt, TDS, Surchage, EC, SHEC, rate, torgRate As Double
            paidAmt = Val(emitems(21))
            torgRate = Val(emitems(25))
            TDS = Val(emitems(13))
            Surchage = Val(emitems(14))
            EC = 0
            SHEC = Val(emitems(15))
            If paidAmt < 1 Then
                DatasetFVUJson.DeducteeTransactionsRevisedList(OrgTransactionind).TDSRateUser = Format(rate, "0.0000")
                DatasetFVUJson.DeducteeTransactionsRevisedList(OrgTransactionind).SurchargeRateUser = Format(rate, "0.0000")
                DatasetFVUJson.DeducteeTransactionsRevisedList(OrgTransactionind).ECRateUser = Format(rate, "0.0000")
                DatasetFVUJson.DeducteeTransactionsRevisedList(OrgTransactionind).SHECRateUser = 0
                ' From 2013 onward the 2013 list is updated, and for earlier years the older list
                ' is updated. The index must exist in whichever list is chosen.
                Select Case FileFinYear
                    Case Is >= 2013
                        ' This branch passes the raw text of field 25 to Format, not its Val
                        ' result as the other branch does.
                        DatasetFVUJson.DeducteeTransactions2013List(OrgTransactionind).TorgRate = Format(emitems(25), "0.0000")
                    Case Else
                        DatasetFVUJson.DeducteeTransactionsList(OrgTransactionind).TorgRate = Format(emitems(25), "0.0000")
                End Select
                DatasetFVUJson.DeducteeTransactionsRevisedList(OrgTransactionind).TorgRate = Format(emitems(25), "0.0000")
            Else
                ' Field 25 is read again here; the value is the same as the one read at the top.
                torgRate = Val(emitems(25))
                rate = (TDS * 100) / paidAmt
                DatasetFVUJson.DeducteeTransactionsRevisedList(OrgTransactionind).TDSRateUser = Format(rate, "0.0000")
                rate = (Surchage * 100) / paidAmt
                DatasetFVUJson.DeducteeTransactionsRevisedList(OrgTransactionind).SurchargeRateUser = Format(rate, "0.0000")
                rate = (SHEC * 100) / paidAmt
                DatasetFVUJson.DeducteeTransactionsRevisedList(OrgTransactionind).ECRateUser = Format(rate, "0.0000")
                rate = (EC * 100) / paidAmt
                DatasetFVUJson.DeducteeTransactionsRevisedList(OrgTransactionind).SHECRateUser = 0
                DatasetFVUJson.DeducteeTransactionsRevisedList(OrgTransactionind).TorgRate = Format(torgRate, "0.0000")
            End If
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            GetTransactionRatesRevised = False
        End Try
    End Function


    ''' <summary>
    ''' Scans DeducteeMasterList in two passes, real PANs first and then the three placeholder PAN
    ''' values, and gathers matching entries into two local lists. Neither pass changes
    ''' DeducteeMasterList itself. Returns True when both passes finish; on an exception it logs and
    ''' returns False.
    ''' </summary>
    Public Function RefineDeducteeMaster() As Boolean
        Try
            Dim lstBlank As New Generic.List(Of DeducteeMaster)
            Dim lstPanNotAvl As New Generic.List(Of DeducteeMaster)
            Dim id As String
            lstBlank = New Generic.List(Of DeducteeMaster)

            Dim rowcount2 = DatasetFVUJson.DeducteeMasterList.Count - 1
            For rowcount = 0 To rowcount2
                id = Convert.ToString(DatasetFVUJson.DeducteeMasterList(rowcount).PAN)
                ' Rows whose PAN is one of the three placeholder strings are left for the second
                ' pass.
                If id <> "PANNOTAVBL" AndAlso id <> "PANAPPLIED" AndAlso id <> "PANINVALID" Then
                    ' Adds every entry sharing the current PAN, including the current one, so
                    ' lstBlank grows by at least one for each real-PAN row. Each row scans the
                    ' whole list, so the work grows with the square of the list size.
                    DatasetFVUJson.DeducteeMasterList.ForEach(Sub(currentDeductee)
                                                                  If currentDeductee.PAN = id Then
                                                                      lstBlank.Add(currentDeductee)
                                                                  End If
                                                              End Sub)
                    ' Removing indexes Count-2 down to 0 keeps only the entry added last. For
                    ' example, a list of three entries [A, B, C] becomes [C].
                    If lstBlank.Count > 1 Then
                        For j = lstBlank.Count - 2 To 0 Step -1
                            lstBlank.RemoveAt(j)
                        Next
                    End If
                End If
            Next

            Dim i As Integer = 0
            For rowcount = 0 To DatasetFVUJson.DeducteeMasterList.Count - 1
                i = rowcount
                id = Convert.ToString(DatasetFVUJson.DeducteeMasterList(rowcount).PAN)
                ' Or here and AndAlso above give the same results, because all operands are simple
                ' string comparisons.
                If id = "PANNOTAVBL" Or id = "PANAPPLIED" Or id = "PANINVALID" Then
                    DatasetFVUJson.DeducteeMasterList.ForEach(Sub(currentDeductee)
                                                                  ' The test reads row i, the current row, instead of
                                                                  ' currentDeductee. So for a placeholder row, row i
                                                                  ' is added once for each entry in the list.
                                                                  If DatasetFVUJson.DeducteeMasterList(i).PAN = id Then
                                                                      lstPanNotAvl.Add(DatasetFVUJson.DeducteeMasterList(i))
                                                                  End If
                                                              End Sub)
                    ' After trimming, lstPanNotAvl holds only the most recently added entry.
                    If lstPanNotAvl.Count > 1 Then
                        For Cnt = lstPanNotAvl.Count - 2 To 0 Step -1
                            lstPanNotAvl.RemoveAt(Cnt)
                        Next
                    End If
                End If
            Next
            RefineDeducteeMaster = True
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
        End Try
    End Function
    ''' <summary>
    ''' Loads DeducteeID, AutoNumber and PAN from the DeducteeMaster table through getTable and
    ''' discards the result. Any exception is swallowed without logging, and the function never
    ''' assigns a return value, so it returns False.
    ''' </summary>
    Private Function AutoIncrement() As Boolean
        Dim dt2 As New DataTable
        Try
            Dim dtDeductee As New DataTable
            dtDeductee = getTable("Select DeducteeID, AutoNumber, PAN from DeducteeMaster", True, False)
        Catch ex As Exception

        End Try

    End Function
    ''' <summary>
    ''' Edits the table in place. Any row whose ChallanMonth is not lastmonth, lastmonth-1 or
    ''' lastmonth-2 is reset to lastmonth. For example, with lastmonth = 6, months 4, 5 and 6 stay,
    ''' while 3 or 7 become 6.
    ''' </summary>
    Private Sub updatelastmonthforChallan(dt As DataTable, lastmonth As Integer)
        Dim drow = dt.Rows.Count - 1
        For i = 0 To drow
            ' ChallanMonth must be numeric text, because CDbl throws on anything else and this Sub
            ' has no handler, so the error reaches the caller. Rows edited before the failing row
            ' keep their changes.
            If Not (CDbl(dt.Rows(i)("ChallanMonth").ToString) = CDbl(lastmonth)) And Not (CDbl(dt.Rows(i)("ChallanMonth").ToString) = CDbl(lastmonth - 1)) And Not (CDbl(dt.Rows(i)("ChallanMonth").ToString) = CDbl(lastmonth - 2)) Then
                dt.Rows(i)("ChallanMonth") = lastmonth
            End If
        Next
    End Sub

    ''' <summary>
    ''' Uses the Json.NET DataTable converter, which expects a JSON array of flat objects and takes
    ''' columns from their properties. Malformed JSON raises a Json.NET exception, which is not
    ''' caught here.
    ''' </summary>
    Public Function ConvertToTable(JSONData As String) As DataTable
        Dim dt As DataTable = JsonConvert.DeserializeObject(JSONData, GetType(DataTable))


        Return dt
    End Function

End Class

' Turns split import records (emitems arrays) into rows and columns of the shared DatasetFVU
' tables: Chapter VI-A deduction rows, per-transaction effective rates, and duplicate removal in
' the deductee master. The rate methods read amounts from fixed positions (13 tax, 14 surcharge,
' 15 cess, 21 amount paid, 25 rate) and write four-decimal percentages at row OrgTransactionind,
' so each target table must already hold a row at that index before they are called. Which tables
' are written depends on the class-level FileFinYear and formcode values, which are set outside
' these methods. Each public method catches its exceptions, logs them through
' clsloggerDAL.getErrorMsg and returns False.
Imports GenricClass
Imports Telerik.WinControls.UI
Imports DataAccessLayer.ClsDLDataManager
Imports System.Data
Imports System.Data.SqlClient
Partial Public Class ClsDLImportFvu
    ''' <summary>
    ''' Appends one row to EmployeeChapVIADetailsRevised from a split record whose section code is
    ''' at index 5. Amounts come from indexes 6 to 8 or from index 6 alone, depending on the
    ''' record's length. Returns True only when every column has been filled. Because the row is
    ''' added before any value is set, an exception part-way through leaves a partly filled row in
    ''' the table.
    ''' </summary>
    Public Function getChapVIADataRevised(ByVal emitems() As String, ByVal Orgid As String, ByVal salaryid As String, ByVal EmpCatgID As String) As Boolean
        Try
            ' Upper-cases the code in the caller's own array, so the caller sees the change too,
            ' and every later comparison works on the upper-case form; a record with fewer than
            ' six items throws here and the method returns False.
            emitems(5) = UCase(emitems(5))
            getChapVIADataRevised = False
            Dim rw As DataRow
            DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows.Add()
            ' Rows.Add appends at the end, so Count - 1 is the index of the row just added.
            Dim i As Integer = DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows.Count - 1
            DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(i).Item("Orgid") = Orgid
            DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(i).Item("Salaryid") = salaryid
            ' A fresh GUID per call gives each imported line its own Rowid, even when two records
            ' carry identical data.
            DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(i).Item("Rowid") = System.Guid.NewGuid.ToString
            ' More than 8 items guarantees that index 8 exists for the Else branch of the Select
            ' below.
            If emitems.Length > 8 Then
                ' Val reads the leading numeric part and yields 0 for blank or non-numeric text,
                ' e.g. Val("1500.50") = 1500.5 and Val("") = 0.
                DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(i).Item("GrossAmt") = Val(emitems(7))
                DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(i).Item("DeductibleAmt") = Val(emitems(6))
                Select Case emitems(5).ToString.ToUpper
                    ' For these codes the qualifying amount equals the deductible amount; other
                    ' codes take index 8. With 6=150000, 7=200000, 8=180000, code 80C stores
                    ' 150000 and code 80G stores 180000.
                    Case "80C", "80CCC", "80CCD(1)", "80CCD(1B)", "80CCD(2)", "80D", "80E", "80CCH", "80CCH(1)"
                        DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(i).Item("QualifyingAmt") = Val(emitems(6))
                    Case Else
                        DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(i).Item("QualifyingAmt") = Val(emitems(8))
                End Select
            Else
                ' Short records carry one amount only, so gross, deductible and qualifying all
                ' take the value at index 6.
                DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(i).Item("GrossAmt") = Val(emitems(6))
                DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(i).Item("DeductibleAmt") = Val(emitems(6))
                DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(i).Item("QualifyingAmt") = Val(emitems(6))
            End If
            ' The two-space default is kept only for 80C, 80CCC, 80CCD(1) and 80CCE, whose
            ' branches set Section alone.
            DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(i).Item("Description") = "  "
            ' These comparisons use the upper-cased code, like the Select above. Any
            ' code not matched exactly, including an unlisted section, falls to the final Else
            ' with Section "Others".
            If emitems(5) = "80CCE" Then
                ' 80CCE is filed under Section 80C rather than as a separate section.
                DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(i).Item("Section") = "80C"
            ElseIf emitems(5) = "80CCG" Then
                DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(i).Item("Section") = "Others"
                DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(i).Item("Description") = "Deduction under section 80CCG"
            ElseIf emitems(5) = "80C" Then
                DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(i).Item("Section") = "80C"
            ElseIf emitems(5) = "80CCC" Then
                DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(i).Item("Section") = "80CCC"
            ElseIf emitems(5) = "80CCD(1)" Then
                DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(i).Item("Section") = "80CCD(1)"
            ElseIf emitems(5) = "80CCD(1B)" Then
                DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(i).Item("Section") = "Others"
                DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(i).Item("Description") = "Deduction under section 80CCD(1B)"
            ElseIf emitems(5) = "80CCD(2)" Then
                DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(i).Item("Section") = "Others"
                DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(i).Item("Description") = "Any other including 80CCD(2) [Employer's cont. to NPS]"
            ElseIf emitems(5) = "80D" Then
                DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(i).Item("Section") = "Others"
                DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(i).Item("Description") = "Deduction under section 80D"
            ElseIf emitems(5) = "80E" Then
                DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(i).Item("Section") = "Others"
                DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(i).Item("Description") = "Deduction under section 80E"
            ElseIf emitems(5) = "80G" Then
                DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(i).Item("Section") = "Others"
                DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(i).Item("Description") = "Deduction under section 80G"
            ElseIf emitems(5) = "80TTA" Then
                DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(i).Item("Section") = "Others"
                ' Employee category S or O turns an 80TTA code into the 80TTB description; any
                ' other category keeps 80TTA.
                DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(i).Item("Description") = IIf(EmpCatgID = "S" Or EmpCatgID = "O", "Deduction under section 80TTB", "Deduction under section 80TTA")
            ElseIf emitems(5) = "80CCH" Then
                DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(i).Item("Section") = "Others"
                DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(i).Item("Description") = "Deduction under section 80CCH (Agnipath Scheme)"
            ElseIf emitems(5) = "80CCH(1)" Then
                DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(i).Item("Section") = "Others"
                DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(i).Item("Description") = "Deduction under section 80CCH(1) (Agnipath Scheme by Central Government)"
            Else
                DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(i).Item("Section") = "Others"
                ' Only a code of exactly OTHERS with FileFinYear 2017 or earlier gets the 80D
                ' text; any other unmatched code, e.g. 80U in any year, gets the 80GGC text.
                DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(i).Item("Description") = IIf(FileFinYear <= 2017 And emitems(5) = "OTHERS", "Deduction under section 80D", "Deduction under section 80GGC")
            End If
            ' Every row added by this method carries RecordFlag "O".
            DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(i).Item("RecordFlag") = "O"
            getChapVIADataRevised = True
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
        End Try
    End Function
    ''' <summary>
    ''' Derives effective TDS, surcharge and cess rates as percentages of the amount paid and writes
    ''' them, plus the rate from index 25, into row OrgTransactionind of both DeducteeTransactions
    ''' and DeducteeTransactionsRevised. Returns False only if an exception occurs.
    ''' </summary>
    Public Function GetTransactionRates(ByVal OrgTransactionind As Integer, ByVal emitems() As String) As Boolean
        Try
            GetTransactionRates = True
            Dim gval As Double
            Dim tds, tdsrate, surc, surcrate, ec, ecrate, shec, shecrate, tx, totaltds, totaltdsrate, totamtpaid As Double
            Dim calcTDS As Double = 0
            Dim days As Double
            tx = Val(emitems(25))
            tds = Val(emitems(13))
            surc = Val(emitems(14))
            ' shec is fixed at 0, and SHECRateUser is written as 0 in both branches.
            shec = 0
            ec = Val(emitems(15))
            totamtpaid = Val(emitems(21))
            ' An amount paid below 1 (zero, blank, negative or a fraction) skips the division, so
            ' every computed rate is written as "0.0000" instead of Infinity or NaN.
            If totamtpaid < 1 Then
                DatasetFVU.Tables("DeducteeTransactions").Rows(OrgTransactionind).Item("TDSRateUser") = Format(CDbl(calcTDS), "0.0000")
                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(OrgTransactionind).Item("TDSRateUser") = Format(CDbl(calcTDS), "0.0000")
                DatasetFVU.Tables("DeducteeTransactions").Rows(OrgTransactionind).Item("SurchargeRateUser") = Format(CDbl(calcTDS), "0.0000")
                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(OrgTransactionind).Item("SurchargeRateUser") = Format(CDbl(calcTDS), "0.0000")
                DatasetFVU.Tables("DeducteeTransactions").Rows(OrgTransactionind).Item("ECRateUser") = Format(CDbl(calcTDS), "0.0000")
                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(OrgTransactionind).Item("ECRateUser") = Format(CDbl(calcTDS), "0.0000")
                DatasetFVU.Tables("DeducteeTransactions").Rows(OrgTransactionind).Item("SHECRateUser") = 0
                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(OrgTransactionind).Item("SHECRateUser") = 0
                ' TOrgRate takes the stated rate from index 25 whatever the amount paid is, e.g.
                ' Val("7.5") is stored as "7.5000".
                DatasetFVU.Tables("DeducteeTransactions").Rows(OrgTransactionind).Item("TOrgRate") = Format(CDbl(tx), "0.0000")
                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(OrgTransactionind).Item("TOrgRate") = Format(CDbl(tx), "0.0000")
            Else
                ' Rate = amount * 100 / amount paid; tax 1000 on 10000 paid gives "10.0000", and
                ' surcharge and cess reuse calcTDS in turn.
                calcTDS = tds * 100 / totamtpaid
                DatasetFVU.Tables("DeducteeTransactions").Rows(OrgTransactionind).Item("TDSRateUser") = Format(CDbl(calcTDS), "0.0000")
                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(OrgTransactionind).Item("TDSRateUser") = Format(CDbl(calcTDS), "0.0000")
                calcTDS = surc * 100 / totamtpaid
                DatasetFVU.Tables("DeducteeTransactions").Rows(OrgTransactionind).Item("SurchargeRateUser") = Format(CDbl(calcTDS), "0.0000")
                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(OrgTransactionind).Item("SurchargeRateUser") = Format(CDbl(calcTDS), "0.0000")
                calcTDS = ec * 100 / totamtpaid
                DatasetFVU.Tables("DeducteeTransactions").Rows(OrgTransactionind).Item("ECRateUser") = Format(CDbl(calcTDS), "0.0000")
                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(OrgTransactionind).Item("ECRateUser") = Format(CDbl(calcTDS), "0.0000")
                calcTDS = shec * 100 / totamtpaid
                DatasetFVU.Tables("DeducteeTransactions").Rows(OrgTransactionind).Item("SHECRateUser") = 0
                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(OrgTransactionind).Item("SHECRateUser") = 0
                DatasetFVU.Tables("DeducteeTransactions").Rows(OrgTransactionind).Item("TOrgRate") = Format(CDbl(tx), "0.0000")
                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(OrgTransactionind).Item("TOrgRate") = Format(CDbl(tx), "0.0000")
            End If
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            GetTransactionRates = False
        End Try
    End Function
    ''' <summary>
    ''' Same calculation as GetTransactionRates, but it writes to DeducteeTransactions2013 and
    ''' DeducteeTransactionsRevised, also fills TDSRateOriginal and ECRateOriginal, and then sets
    ''' Option1 for some 26Q section codes.
    ''' </summary>
    Public Function GetTransactionRates2013(ByVal OrgTransactionind As Integer, ByVal emitems() As String) As Boolean
        Try
            GetTransactionRates2013 = True
            Dim gval As Double
            Dim tds, tdsrate, surc, surcrate, ec, ecrate, shec, shecrate, tx, totaltds, totaltdsrate, totamtpaid As Double
            Dim calcTDS As Double = 0
            Dim days As Double
            tx = Val(emitems(25))
            tds = Val(emitems(13))
            surc = Val(emitems(14))
            shec = 0
            ec = Val(emitems(15))
            totamtpaid = Val(emitems(21))
            If totamtpaid < 1 Then
                ' With no usable amount paid, the Original rate columns are not touched and keep
                ' whatever value the row already had.
                DatasetFVU.Tables("DeducteeTransactions2013").Rows(OrgTransactionind).Item("TDSRateUser") = Format(CDbl(calcTDS), "0.0000")
                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(OrgTransactionind).Item("TDSRateUser") = Format(CDbl(calcTDS), "0.0000")
                DatasetFVU.Tables("DeducteeTransactions2013").Rows(OrgTransactionind).Item("SurchargeRateUser") = Format(CDbl(calcTDS), "0.0000")
                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(OrgTransactionind).Item("SurchargeRateUser") = Format(CDbl(calcTDS), "0.0000")
                DatasetFVU.Tables("DeducteeTransactions2013").Rows(OrgTransactionind).Item("ECRateUser") = Format(CDbl(calcTDS), "0.0000")
                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(OrgTransactionind).Item("ECRateUser") = Format(CDbl(calcTDS), "0.0000")
                DatasetFVU.Tables("DeducteeTransactions2013").Rows(OrgTransactionind).Item("SHECRateUser") = 0
                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(OrgTransactionind).Item("SHECRateUser") = 0
                DatasetFVU.Tables("DeducteeTransactions2013").Rows(OrgTransactionind).Item("TOrgRate") = Format(CDbl(tx), "0.0000")
                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(OrgTransactionind).Item("TOrgRate") = Format(CDbl(tx), "0.0000")
            Else
                calcTDS = tds * 100 / totamtpaid
                DatasetFVU.Tables("DeducteeTransactions2013").Rows(OrgTransactionind).Item("TDSRateUser") = Format(CDbl(calcTDS), "0.0000")
                ' The Original columns receive the same computed values as the User columns, e.g.
                ' 10.0000 in both for 1000 tax on 10000 paid.
                DatasetFVU.Tables("DeducteeTransactions2013").Rows(OrgTransactionind).Item("TDSRateOriginal") = Format(CDbl(calcTDS), "0.0000")
                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(OrgTransactionind).Item("TDSRateUser") = Format(CDbl(calcTDS), "0.0000")
                calcTDS = surc * 100 / totamtpaid
                DatasetFVU.Tables("DeducteeTransactions2013").Rows(OrgTransactionind).Item("SurchargeRateUser") = Format(CDbl(calcTDS), "0.0000")
                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(OrgTransactionind).Item("SurchargeRateUser") = Format(CDbl(calcTDS), "0.0000")
                calcTDS = ec * 100 / totamtpaid
                DatasetFVU.Tables("DeducteeTransactions2013").Rows(OrgTransactionind).Item("ECRateUser") = Format(CDbl(calcTDS), "0.0000")
                DatasetFVU.Tables("DeducteeTransactions2013").Rows(OrgTransactionind).Item("ECRateOriginal") = Format(CDbl(calcTDS), "0.0000")
                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(OrgTransactionind).Item("ECRateUser") = Format(CDbl(calcTDS), "0.0000")
                calcTDS = shec * 100 / totamtpaid
                DatasetFVU.Tables("DeducteeTransactions2013").Rows(OrgTransactionind).Item("SHECRateUser") = 0
                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(OrgTransactionind).Item("SHECRateUser") = 0
                DatasetFVU.Tables("DeducteeTransactions2013").Rows(OrgTransactionind).Item("TOrgRate") = Format(CDbl(tx), "0.0000")
                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(OrgTransactionind).Item("TOrgRate") = Format(CDbl(tx), "0.0000")
            End If
            ' And does not short-circuit, so emitems(33) is read for every record; a record with
            ' fewer than 34 items throws here after the rates are already written, and the method
            ' returns False.
            If FileFinYear >= 2020 And formcode = "26Q" And (emitems(33).Trim = "4JA" Or emitems(33).Trim = "4JB") Then
                ' The choice rests on the rate from index 25: 2 or less gives Option1 = 3 and 2.5
                ' gives 4, written to both tables.
                If tx > 2 Then
                    DatasetFVU.Tables("DeducteeTransactions2013").Rows(OrgTransactionind).Item("Option1") = 4
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(OrgTransactionind).Item("Option1") = 4
                Else
                    DatasetFVU.Tables("DeducteeTransactions2013").Rows(OrgTransactionind).Item("Option1") = 3
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(OrgTransactionind).Item("Option1") = 3
                End If
            End If
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            GetTransactionRates2013 = False
        End Try
    End Function
    ''' <summary>
    ''' Writes the computed rates to DeducteeTransactionsRevised only. When the amount paid is below
    ''' 1, it also stores TOrgRate in one base table chosen by FileFinYear.
    ''' </summary>
    Public Function GetTransactionRatesRevised(ByVal OrgTransactionind As Integer, ByVal emitems() As String) As Boolean
        Try
            GetTransactionRatesRevised = True
            Dim gval As Double
            Dim tds, tdsrate, surc, surcrate, ec, ecrate, shec, shecrate, tx, totaltds, totaltdsrate, totamtpaid As Double
            Dim calcTDS As Double = 0
            Dim days As Double
            tx = Val(emitems(25))
            tds = Val(emitems(13))
            surc = Val(emitems(14))
            shec = 0
            ec = Val(emitems(15))
            totamtpaid = Val(emitems(21))
            If totamtpaid < 1 Then
                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(OrgTransactionind).Item("TDSRateUser") = Format(CDbl(calcTDS), "0.0000")
                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(OrgTransactionind).Item("SurchargeRateUser") = Format(CDbl(calcTDS), "0.0000")
                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(OrgTransactionind).Item("ECRateUser") = Format(CDbl(calcTDS), "0.0000")
                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(OrgTransactionind).Item("SHECRateUser") = 0
                ' From FileFinYear 2013 onward the 2013 table receives TOrgRate, and for earlier
                ' years DeducteeTransactions does; in both cases the row at OrgTransactionind must
                ' exist there.
                Select Case FileFinYear
                    Case Is >= 2013
                        ' This branch formats the raw string from index 25, while the other branch
                        ' formats the Val-parsed tx.
                        DatasetFVU.Tables("DeducteeTransactions2013").Rows(OrgTransactionind).Item("TOrgRate") = Format(emitems(25), "0.0000")
                    Case Else
                        DatasetFVU.Tables("DeducteeTransactions").Rows(OrgTransactionind).Item("TOrgRate") = Format(emitems(25), "0.0000")
                End Select
                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(OrgTransactionind).Item("TOrgRate") = Format(emitems(25), "0.0000")
            Else
                tx = Val(emitems(25))
                ' Same percentage formula as the other rate methods: tax 450 on 9000 paid gives
                ' "5.0000".
                calcTDS = tds * 100 / totamtpaid
                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(OrgTransactionind).Item("TDSRateUser") = Format(CDbl(calcTDS), "0.0000")
                calcTDS = surc * 100 / totamtpaid
                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(OrgTransactionind).Item("SurchargeRateUser") = Format(CDbl(calcTDS), "0.0000")
                calcTDS = ec * 100 / totamtpaid
                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(OrgTransactionind).Item("ECRateUser") = Format(CDbl(calcTDS), "0.0000")
                calcTDS = shec * 100 / totamtpaid
                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(OrgTransactionind).Item("SHECRateUser") = 0
                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(OrgTransactionind).Item("TOrgRate") = Format(CDbl(tx), "0.0000")
            End If
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            GetTransactionRatesRevised = False
        End Try
    End Function
    ''' <summary>
    ''' Removes duplicate deductees in two passes. The first keeps one row per real PAN; the second
    ''' keeps one row per FirstName among rows with a placeholder PAN. In each group the row that
    ''' comes last in Select order survives. Returns True once both passes finish.
    ''' </summary>
    Public Function RefineDeducteeMaster() As Boolean
        Try
            RefineDeducteeMaster = False
            Dim s As String
            Dim RowColl() As DataRow
            Dim ilst As Integer
            Dim z As Integer
            ' Iterating over a snapshot array lets Rows.Remove run inside the loop without
            ' shifting the rows still to be visited.
            Dim RowSnap() As DataRow = DatasetFVU.Tables("DeducteeMaster").Select()
            For ilst = 0 To RowSnap.Length - 1
                ' A row removed earlier, as part of another row's group, becomes Detached and is
                ' skipped here.
                If RowSnap(ilst).RowState = DataRowState.Detached Then Continue For
                s = Convert.ToString(RowSnap(ilst)("PAN"))
                ' The three placeholder values are left out of this pass because they do not
                ' identify a single deductee; they are handled by the FirstName pass below.
                If s <> "PANNOTAVBL" AndAlso s <> "PANAPPLIED" AndAlso s <> "PANINVALID" Then
                    ' Single quotes are doubled so the filter stays valid, e.g. a value AB'C
                    ' becomes 'AB''C'.
                    RowColl = DatasetFVU.Tables("DeducteeMaster").Select("PAN='" & s.Replace("'", "''") & "'")
                    If RowColl.Length > 1 Then
                        ' Removes all rows but the last, so three rows sharing a PAN leave only
                        ' the third.
                        For z = 0 To RowColl.Length - 2
                            DatasetFVU.Tables("DeducteeMaster").Rows.Remove(RowColl(z))
                        Next
                    End If
                End If
            Next
            ' A fresh snapshot is taken so the second pass does not iterate over rows the first
            ' pass removed.
            RowSnap = DatasetFVU.Tables("DeducteeMaster").Select()
            For ilst = 0 To RowSnap.Length - 1
                If RowSnap(ilst).RowState = DataRowState.Detached Then Continue For
                s = Convert.ToString(RowSnap(ilst)("PAN"))
                If s = "PANNOTAVBL" Or s = "PANAPPLIED" Or s = "PANINVALID" Then
                    ' Rows with the same FirstName collapse even when their placeholders differ,
                    ' e.g. PANNOTAVBL and PANAPPLIED. Other name columns are not compared.
                    RowColl = DatasetFVU.Tables("DeducteeMaster").Select("FirstName='" & Convert.ToString(RowSnap(ilst)("FirstName")).Replace("'", "''") & "' AND PAN IN ('PANNOTAVBL','PANAPPLIED','PANINVALID')")
                    If RowColl.Length > 1 Then
                        For z = 0 To RowColl.Length - 2
                            DatasetFVU.Tables("DeducteeMaster").Rows.Remove(RowColl(z))
                        Next
                    End If
                End If
            Next
            RefineDeducteeMaster = True
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
        End Try
    End Function
    Private Function AutoIncrement() As Boolean
        Dim dtprevious As New DataTable
        Try
            Dim dt As New DataTable
            dt = getTable("select DeducteeID,AutoNumber,PAN from DeducteeMaster", True, False)
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Moves each challan whose month lies outside the window of lastmonth and the two months
    ''' before it onto lastmonth, changing the caller's table in place. With lastmonth 6, months 4,
    ''' 5 and 6 are kept and month 3 becomes 6. With lastmonth 2 the kept values are 2, 1 and 0, so
    ''' 12 becomes 2.
    ''' </summary>
    Private Sub updatelastmonthforChallan(ByVal dt As DataTable, ByVal lastmonth As Integer)
        Dim i As Integer
        For i = 0 To dt.Rows.Count - 1
            ' The String-to-Integer comparison converts ChallanMonth to a number, so "12" equals
            ' 12. A blank or non-numeric month throws here, and this sub has no handler, so the
            ' exception reaches the caller.
            If dt.Rows(i)("ChallanMonth").ToString <> lastmonth And dt.Rows(i)("ChallanMonth").ToString <> lastmonth - 1 And dt.Rows(i)("ChallanMonth").ToString <> lastmonth - 2 Then
                dt.Rows(i).Item("ChallanMonth") = lastmonth
            End If
        Next
    End Sub
End Class

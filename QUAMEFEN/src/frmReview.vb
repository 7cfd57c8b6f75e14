' Runs a pre-filing review of one quarter's deductee, challan and salary rows and hands the
' findings to Frmfiling as ready-made tables, counts and totals. When the form is shown it first
' builds dtTax, a table of rates keyed by section code and PAN status character. ReviewGenration
' then walks ded for PAN status, late payment and short deduction, sums transactions per challan
' to find over-booked challans, and checks each challan in dt1 against the hash lines of the CSI
' file through VerifyChallan. For the fourth quarter of 24Q it also checks the salary PANs in
' dt1Sly, and the form closes when the review ends. The caller must fill ded, dt1, dt1Sly,
' csifilename2 and Orgid before showing the form. Option Compare Text makes the = and Select Case
' string tests here ignore case, while String.Equals stays exact.
Option Compare Text

Imports System.IO
Imports System.Text.RegularExpressions

Public Class frmReview
    ''' <summary>
    ''' Deductee rows supplied by the caller; ReviewGenration adds status, due-date, delay and rate
    ''' columns to this table and writes into them, so the caller's table comes back changed.
    ''' </summary>
    Public ded As New DataTable
    ''' <summary>
    ''' Challan rows, read by position as used below: 0 serial, 1 challan id, 3 tax amount, 8
    ''' deposit amount, 10 branch code, 11 deposit date, 12 challan number and 13 book entry; a
    ''' Challan_matched column is added during the review.
    ''' </summary>
    Public dt1 As New DataTable
    ''' <summary>
    ''' Salary rows, checked only for 24Q in quarter 4; a blank first row is dropped and a PANStatus
    ''' column is added before the check.
    ''' </summary>
    Public dt1Sly As New DataTable
    ''' <summary>
    ''' Path of the CSI file whose lines VerifyChallan compares with each challan's computed hash.
    ''' </summary>
    Public csifilename2 As String
    ''' <summary>
    ''' Organisation id used in every query filter; single quotes are doubled before it is pasted
    ''' into SQL text.
    ''' </summary>
    Public Orgid As String
    ''' <summary>
    ''' Section lookup: DTSection is searched by Value and FormNo, and getDisplayMemFromValue turns
    ''' a stored section value into the text that the master rate table uses.
    ''' </summary>
    Dim objSec As New GenricClass.Section
    ''' <summary>
    ''' Request and response objects are recreated for each deductee; in this file objReq holds the
    ''' PAN and assessment year, and objRes.result only carries the PAN status text.
    ''' </summary>
    Dim objser As ingovincometaxindiaefiling.itrvstatusService
    Dim objRes As ingovincometaxindiaefiling.getITRVStatusResponse
    Dim objReq As ingovincometaxindiaefiling.getITRVStatusRequest
    ''' <summary>
    ''' Rate table with SecCode, TDSRate and Deductee_Status columns, built in frmReview_Shown and
    ''' extended with master rates during the short-deduction check; position 1 is read as TDSRate.
    ''' </summary>
    Dim dtTax As New DataTable
    ''' <summary>
    ''' Running TDS total for one challan group in the over-booking check; it is reset to 0 after
    ''' each group that had matching transactions.
    ''' </summary>
    Dim amountPay As Double = 0
    Dim DtTempOverChallan As DataTable

    Dim hashT As New Hashtable
    Dim arrDuplicate As New ArrayList
    Dim arrChallanToProcess As New ArrayList
    Dim tempChallanVocherNo As String

    Dim ArrayDT As New DataTable("ArrayDT")

    ''' <summary>
    ''' Builds dtTax before the review so every later rate lookup sees the current year's rates.
    ''' From 2026 the rates come from SQL as one XML string, with one TR element per distinct
    ''' section code, rate and status letter; the cross join repeats each rate for each of the
    ''' eleven listed letters. From 2013 to 2025 they come from Tax_201314.xml beside the
    ''' executable. For earlier years dtTax stays an empty table with no columns.
    ''' </summary>
    Private Sub frmReview_Shown(sender As Object, e As System.EventArgs) Handles MyBase.Shown
        Dim strPathqtr12004 As String = ""
        Dim ds As New DataSet
        dtTax = New DataTable
        ' The path is set first but is used only by the 2013–2025 branch; the 2026 branch reuses
        ' the same variable to hold the XML text that the query returns.
        strPathqtr12004 = My.Application.Info.DirectoryPath & "\Tax_201314.xml"
        If gCurrentFinyear >= 2026 Then
            ' FOR XML PATH('') with TYPE and value('.') concatenates all TR fragments into one
            ' string, and the root wrapper lets DataSet.ReadXml infer a single TR table with three
            ' columns.
            strPathqtr12004 = DataAccessLayer.ClsDLDataManager.GetScalarValue("SELECT '<root>' + CHAR(13) + CHAR(10) + (SELECT '<TR>' + A.OutputXML + '</TR>' + CHAR(13) + CHAR(10) " _
                            & "FROM (SELECT DISTINCT '<SecCode>' + B.SecCode + '</SecCode>' + CHAR(13) + CHAR(10) + " _
                            & "'<TDSRate>' + CAST(A.TaxRate AS varchar) + '</TDSRate>' + CHAR(13) + CHAR(10) + " _
                            & "'<Deductee_Status>' + FC.FourthCharacter + '</Deductee_Status>' AS OutputXML " _
                            & "FROM MasterOtherTaxRate A " _
                            & "INNER JOIN NewSections2025 B ON A.Section1 = B.Sec2025 + '-' + [Sl No] " _
                            & "CROSS JOIN (VALUES ('C'),('F'),('A'),('T'),('B'),('L'),('J'),('G'),('P'),('H'),('Z')) AS FC(FourthCharacter) " _
                            & "WHERE FinancialYear = 2026) A " _
                            & "FOR XML PATH(''), TYPE).value('.', 'NVARCHAR(MAX)')+ '</root>'")
            ' ReadXml reads the string itself through the StringReader, not a file; ds.Tables(0)
            ' is the table inferred from the TR elements.
            Using srss As New StringReader(strPathqtr12004)
                ds.ReadXml(srss)
            End Using
            ' A copy is taken so dtTax does not belong to ds.
            dtTax = ds.Tables(0).Copy
        ElseIf gCurrentFinyear >= 2013 Then
            ' When the file is missing, dtTax stays the empty table created above, and the Select
            ' calls in the short-deduction check then raise exceptions that are caught per row.
            If File.Exists(strPathqtr12004) = True Then
                ' The schema is loaded first so the first three columns can be retyped to String
                ' before any data arrives; a column's type cannot be changed once the table holds
                ' rows, and string columns keep the SecCode and Deductee_Status filters textual.
                ds.ReadXmlSchema(strPathqtr12004)
                ds.Tables(0).Columns(0).DataType = GetType(String)
                ds.Tables(0).Columns(1).DataType = GetType(String)
                ds.Tables(0).Columns(2).DataType = GetType(String)
                ds.AcceptChanges()
                ds.ReadXml(strPathqtr12004)
                dtTax = ds.Tables(0).Copy
            End If
        End If
        ' The review runs on Shown rather than Load, so the form and its progress bar are already
        ' on screen while it works.
        Call ReviewGenration()

    End Sub

    ''' <summary>
    ''' Each of these five helpers replaces one Frmfiling result table with a new empty table of
    ''' fixed columns. ReviewGenration calls them first so that results of an earlier run do not
    ''' carry over. The row-building code fills these columns by position, so their order must stay
    ''' as declared here.
    ''' </summary>
    Private Sub InvalidPanTable()
        Frmfiling.dtInvalidPan = New DataTable
        Frmfiling.dtInvalidPan.Columns.Add("ChallanNo", System.Type.GetType("System.String"))
        Frmfiling.dtInvalidPan.Columns.Add("Serial No", System.Type.GetType("System.String"))
        Frmfiling.dtInvalidPan.Columns.Add("Deductee Code", System.Type.GetType("System.String"))
        Frmfiling.dtInvalidPan.Columns.Add("Pan", System.Type.GetType("System.String"))
        Frmfiling.dtInvalidPan.Columns.Add("Name of the Deductee", System.Type.GetType("System.String"))
        Frmfiling.dtInvalidPan.Columns.Add("PANStatus", System.Type.GetType("System.String"))
    End Sub

    ''' <summary>
    ''' Salary PAN findings, filled by position from dt1Sly items 0 to 2 and its PANStatus.
    ''' </summary>
    Private Sub InvalidSalaryPanTable()
        Frmfiling.dtInvalidPanSalary = New DataTable
        Frmfiling.dtInvalidPanSalary.Columns.Add("SrNo", System.Type.GetType("System.String"))
        Frmfiling.dtInvalidPanSalary.Columns.Add("PAN", System.Type.GetType("System.String"))
        Frmfiling.dtInvalidPanSalary.Columns.Add("Name of the Employee", System.Type.GetType("System.String"))
        Frmfiling.dtInvalidPanSalary.Columns.Add("PANStatus", System.Type.GetType("System.String"))
    End Sub

    ''' <summary>
    ''' Late-payment findings; the two delay-month columns are Int32 and the rest strings. Position
    ''' 11 holds the deduction delay, 12 the deposit delay, 13 and 14 the matching interest, and 15
    ''' their sum.
    ''' </summary>
    Private Sub LatePayment()
        Frmfiling.dtLatePayment = New DataTable
        Frmfiling.dtLatePayment.Columns.Add("Serial No", System.Type.GetType("System.String"))
        Frmfiling.dtLatePayment.Columns.Add("ChallanNo", System.Type.GetType("System.String"))
        Frmfiling.dtLatePayment.Columns.Add("Deductee Serial No", System.Type.GetType("System.String"))
        Frmfiling.dtLatePayment.Columns.Add("Pan", System.Type.GetType("System.String"))
        Frmfiling.dtLatePayment.Columns.Add("Deductee Name", System.Type.GetType("System.String"))
        Frmfiling.dtLatePayment.Columns.Add("Date of Payment", System.Type.GetType("System.String"))
        Frmfiling.dtLatePayment.Columns.Add("Book Entry", System.Type.GetType("System.String"))
        Frmfiling.dtLatePayment.Columns.Add("Tax Deposited", System.Type.GetType("System.String"))
        Frmfiling.dtLatePayment.Columns.Add("Date of Deduction", System.Type.GetType("System.String"))
        Frmfiling.dtLatePayment.Columns.Add("Due Date", System.Type.GetType("System.String"))
        Frmfiling.dtLatePayment.Columns.Add("Date of Deposit", System.Type.GetType("System.String"))
        Frmfiling.dtLatePayment.Columns.Add("Delay Month(Deduction)", System.Type.GetType("System.Int32"))
        Frmfiling.dtLatePayment.Columns.Add("Delay Month(Deposit)", System.Type.GetType("System.Int32"))
        Frmfiling.dtLatePayment.Columns.Add("Interest for Delay Deduction(X)", System.Type.GetType("System.String"))
        Frmfiling.dtLatePayment.Columns.Add("Interest for Delay Deposit (Y)", System.Type.GetType("System.String"))
        Frmfiling.dtLatePayment.Columns.Add("Total late Payment Interest (X) + (Y)", System.Type.GetType("System.String"))
        Frmfiling.dtLatePayment.Columns.Add("Reasons", System.Type.GetType("System.String"))

    End Sub

    ''' <summary>
    ''' Over-booked challan findings: one row per challan group whose rounded transaction TDS
    ''' exceeds the rounded challan amount.
    ''' </summary>
    Private Sub OverBookedChallan()
        Frmfiling.dtOverBookedChallan = New DataTable
        Frmfiling.dtOverBookedChallan.Columns.Add("Serial No", System.Type.GetType("System.String"))
        Frmfiling.dtOverBookedChallan.Columns.Add("ChallanNo", System.Type.GetType("System.String"))
        Frmfiling.dtOverBookedChallan.Columns.Add("TDS(Income Tax)", System.Type.GetType("System.String"))
        Frmfiling.dtOverBookedChallan.Columns.Add("BSR Code", System.Type.GetType("System.String"))
        Frmfiling.dtOverBookedChallan.Columns.Add("Book Entry", System.Type.GetType("System.String"))
        Frmfiling.dtOverBookedChallan.Columns.Add("Tax Deposited", System.Type.GetType("System.String"))
        Frmfiling.dtOverBookedChallan.Columns.Add("Date of Deposit", System.Type.GetType("System.String"))
        Frmfiling.dtOverBookedChallan.Columns.Add("ChallanID", System.Type.GetType("System.String"))
    End Sub

    ''' <summary>
    ''' Short-deduction findings; column C is A minus B, where A is recomputed from the amount and
    ''' prescribed rate and B is Total Tax Deposited.
    ''' </summary>
    Private Sub ShortDeduction()
        Frmfiling.dtShortDeduction = New DataTable
        Frmfiling.dtShortDeduction.Columns.Add("Serial No", System.Type.GetType("System.String"))
        Frmfiling.dtShortDeduction.Columns.Add("ChallanNo", System.Type.GetType("System.String"))
        Frmfiling.dtShortDeduction.Columns.Add("Deductee Serial No", System.Type.GetType("System.String"))
        Frmfiling.dtShortDeduction.Columns.Add("Pan", System.Type.GetType("System.String"))
        Frmfiling.dtShortDeduction.Columns.Add("Deductee Name", System.Type.GetType("System.String"))
        Frmfiling.dtShortDeduction.Columns.Add("Section Code", System.Type.GetType("System.String"))
        Frmfiling.dtShortDeduction.Columns.Add("Reason Lower/No Deduction", System.Type.GetType("System.String"))
        Frmfiling.dtShortDeduction.Columns.Add("Payment Amount", System.Type.GetType("System.String"))
        Frmfiling.dtShortDeduction.Columns.Add("Date of Payment", System.Type.GetType("System.String"))
        Frmfiling.dtShortDeduction.Columns.Add("Date of Deduction", System.Type.GetType("System.String"))
        Frmfiling.dtShortDeduction.Columns.Add("Tax Rate Enter", System.Type.GetType("System.String"))
        Frmfiling.dtShortDeduction.Columns.Add("Prescribe Rate", System.Type.GetType("System.String"))
        Frmfiling.dtShortDeduction.Columns.Add("Tax Calculate (Prescribe Rate) A", System.Type.GetType("System.String"))
        Frmfiling.dtShortDeduction.Columns.Add("Tax Deposited (User rate) B", System.Type.GetType("System.String"))
        Frmfiling.dtShortDeduction.Columns.Add("Short Amount C = (A - B)", System.Type.GetType("System.String"))
        Frmfiling.dtShortDeduction.Columns.Add("Remarks", System.Type.GetType("System.String"))
    End Sub


    ''' <summary>
    ''' Does the whole review and closes the form at the end; each outer catch also closes it, so an
    ''' escaping exception ends the review early. For each ded row it sets PAN status, late-payment
    ''' delay and interest, and short-deduction flags, each step in its own Try so that one failing
    ''' step does not stop the others. It then finds over-booked challans, verifies challans against
    ''' the CSI file and checks salary PANs for 24Q quarter 4. Finally it runs the queued PAN flag
    ''' updates in one transaction and publishes counts and totals to Frmfiling.
    ''' </summary>
    Private Sub ReviewGenration()

        Try
            objser = New ingovincometaxindiaefiling.itrvstatusService
            objRes = New ingovincometaxindiaefiling.getITRVStatusResponse
            objReq = New ingovincometaxindiaefiling.getITRVStatusRequest
            '' clear value Of Frmfiling.dtInvalidPan table
            Call InvalidPanTable()
            Call InvalidSalaryPanTable()
            ''clear value Of Frmfiling.dtLatePayment table
            Call LatePayment()
            ''clear value Of Frmfiling.dtShortDeduction table
            Call ShortDeduction()
            ''clear value Of Frmfiling.dtOverBookedChallan
            Call OverBookedChallan()

            ' The progress bar spans the ded rows and advances once at the end of each row's loop
            ' body.
            Dim rowDed As Integer = ded.Rows.Count
            Dim cntShrtDed As Integer = 0
            Pbr1.Minimum = 0
            Pbr1.Maximum = rowDed
            Pbr1.Value = 0
            Dim CntPB As Integer = 0
            ' DoEvents lets the form repaint the reset bar before the long loop starts.
            Application.DoEvents()

            Dim dtmaTax As New DataTable
            Dim dtTransactionOffline As New DataTable
            Dim drDedRows() As DataRow
            Dim drmatTax() As DataRow
            Dim strSQry As String = ""
            Dim strUpdateQry As String = ""

            ' i and j are Double but hold only whole row indices; they index Rows and arrays
            ' through implicit conversion.
            Dim i As Double
            Dim j As Double
            ' UPDATE statements collected here run together through executeTransaction near the
            ' end, so DeducteeMaster is changed only after all rows are checked.
            Dim arrUpdatePan As New ArrayList

            ' The assessment year text is the next year followed by the last two digits of the
            ' year after it: for gCurrentFinyear 2024 it is 2025-26.
            objReq.AssessmentYear = String.Format("{0}-{1}", Convert.ToString(gCurrentFinyear + 1), Mid(Convert.ToString(gCurrentFinyear + 2), 3, 2))
            ' Master rates for the current financial year, used to append rows to dtTax when a
            ' section has no prepared rate.
            strSQry = "select * from MasterOtherTaxRate where FinancialYear='" & Convert.ToString(gCurrentFinyear) & "'"
            dtmaTax = DataAccessLayer.ClsDLDataManager.ReturnDT(strSQry)

            ' The offline transaction rows supply section code, option, reason, user rate and
            ' dates for the short-deduction check; the table read depends on the year.
            If gCurrentFinyear >= 2013 Then
                strSQry = "select * from DeducteeTransactions2013 where finyear =  " & gCurrentFinyear & " and Orgid='" & Replace(Orgid.ToString, "'", "''") & "' and DDQTR=" & gCurrentQuarter & " "
            Else
                strSQry = "select * from DeducteeTransactions where finyear =  " & gCurrentFinyear & " and Orgid='" & Replace(Orgid.ToString, "'", "''") & "' and DDQTR=" & gCurrentQuarter & " "
            End If
            dtTransactionOffline = DataAccessLayer.ClsDLDataManager.ReturnDT(strSQry)

            Try
                ' Columns.Add throws when the name already exists, and the empty catch then skips
                ' the remaining adds of this block. The columns are therefore expected to be
                ' either all missing or all present.
                ded.Columns.Add("PANStatus", System.Type.GetType("System.String"))
                ded.Columns.Add("Challan_Duedate", System.Type.GetType("System.String"))
                ded.Columns.Add("Month_Diff_Deposit", System.Type.GetType("System.Int32"))
                ded.Columns.Add("Month_Diff_Deduction", System.Type.GetType("System.Int32"))
                ded.Columns.Add("Flaglatepayment", System.Type.GetType("System.String"))
                ded.Columns.Add("latedeposit_amt", System.Type.GetType("System.Int32"))
                ded.Columns.Add("lateDeduction_amt", System.Type.GetType("System.Int32"))
                ded.Columns.Add("orignal_taxrate", System.Type.GetType("System.String"))
                ded.Columns.Add("User_taxrate", System.Type.GetType("System.String"))
                ded.Columns.Add("FlagShortdedcution", System.Type.GetType("System.String"))
                dt1.Columns.Add("Challan_matched", System.Type.GetType("System.String"))
            Catch ex As Exception

            End Try

            ' For 24Q quarter 4, a first salary row with an empty Srno and a blank PAN is dropped
            ' before the checks and counts.
            If gCurrentFormCode = "24Q" And gCurrentQuarter = 4 Then

                If dt1Sly.Rows.Count > 0 Then

                    If dt1Sly.Rows(0).Item("Srno").ToString = "" And dt1Sly.Rows(0).Item("Pan").ToString.Trim = "" Then
                        dt1Sly.Rows.RemoveAt(0)
                    End If

                End If

            End If

            Dim network_avail As Boolean = False
            Dim cntGlobal As Integer = 0

            ' PAN checks, both for deductees here and for salary rows later, run only when a
            ' network connection is reported; otherwise PANStatus stays empty.
            If (IsConnectionAvailable()) Then
                network_avail = True

            Else
                network_avail = False

            End If

            ' The catch hides the duplicate-column error when ArrayDT already has these columns
            ' from an earlier run.
            Try
                ArrayDT.Columns.Add("ChallanVoucherNumber")
                ArrayDT.Columns.Add("Counter")
                ArrayDT.Columns.Add("Total")
                ArrayDT.Columns.Add("Challanid")
            Catch ex As Exception

            End Try


            Try
                ' Each ded row goes through three independent steps: PAN status, late payment and
                ' short deduction. The Continue For taken for an empty PAN skips every remaining
                ' step of that row, including its progress-bar step.
                For i = 0 To ded.Rows.Count - 1
                    objser = New ingovincometaxindiaefiling.itrvstatusService
                    objRes = New ingovincometaxindiaefiling.getITRVStatusResponse
                    objReq = New ingovincometaxindiaefiling.getITRVStatusRequest
                    ''pan validation
                    If network_avail = False Then
                    Else
                        Try
                            ' Placeholder PAN values get no lookup and keep an empty status.
                            Select Case ded.Rows(i).Item("PAN").ToString.Trim.ToUpper
                                Case "PANNOTAVBL", "PANAPPLIED", "PANINVALID"
                                Case Else

                                    If ded.Rows(i).Item("PAN").ToString.Trim = "" Then
                                        Continue For
                                    End If

                                    ' FlagPanVerify 1 marks a PAN flagged in an earlier run, so it
                                    ' is taken as Pan Valid without repeating the check; Val turns
                                    ' an empty or non-numeric result into 0.
                                    Dim validInvalidAmelgmetedpan As Integer = Val(DataAccessLayer.ClsDLDataManager.GetScalarValue("Select FlagPanVerify from DeducteeMaster where orgid='" & Replace(Orgid.ToString, "'", "''") & "' and Pan='" & Replace(ded.Rows(i)("PAN").ToString.Trim, "'", "''") & "' "))
                                    If validInvalidAmelgmetedpan = 0 Then
                                        objReq.PAN = ded.Rows(i).Item("PAN").ToString.Trim
                                        ' The status becomes Pan Valid unless this Try raises an
                                        ' exception, in which case it becomes PAN not verified.
                                        Try
                                            Regex.IsMatch(objReq.PAN, "^[a-zA-Z]{5}[0-9]{4}[a-zA-Z]{1}$")
                                            objRes.result = "Pan Valid"

                                        Catch ex As Exception
                                            objRes.result = "PAN not verified."
                                        End Try

                                        ' The count has no organisation filter, so a PAN stored
                                        ' under two or more deductees anywhere in DeducteeMaster
                                        ' (a count of 2 or more) is marked PAN not verified.
                                        Dim Existpan As Integer = Val(DataAccessLayer.ClsDLDataManager.GetScalarValue("SELECT COUNT(*) FROM DeducteeMaster WHERE PAN='" & Replace(ded.Rows(i).Item("PAN").ToString.Trim, "'", "''") & "'"))
                                        If Existpan > 1 Then
                                            objRes.result = "PAN not verified."
                                        End If
                                        ded.Rows(i).Item("PANStatus") = objRes.result.ToString

                                        ' Any status other than the exact text PAN does not exist.
                                        ' queues an update that sets FlagPanVerify, so later runs
                                        ' skip the check. That exact text instead sends the row to
                                        ' dtInvalidPan, built from ded items 0, 1, 4, 5 and 6 in
                                        ' that column order.
                                        If objRes.result.ToString() <> "PAN does not exist." Then
                                            strUpdateQry = "Update DeducteeMaster Set FlagPanVerify=1 where orgid='" & Replace(Orgid.ToString, "'", "''") & "' and Pan='" & Replace(ded.Rows(i).Item("PAN").ToString.Trim, "'", "''") & "' "
                                            arrUpdatePan.Add(strUpdateQry)
                                        Else
                                            Dim row As DataRow = Frmfiling.dtInvalidPan.NewRow
                                            row(0) = ded.Rows(i).Item(0).ToString
                                            row(1) = ded.Rows(i).Item(1).ToString
                                            row(2) = ded.Rows(i).Item(4).ToString
                                            row(3) = ded.Rows(i).Item(5).ToString
                                            row(4) = ded.Rows(i).Item(6).ToString
                                            row(5) = ded.Rows(i).Item("PANStatus").ToString
                                            Frmfiling.dtInvalidPan.Rows.Add(row)
                                        End If

                                    Else

                                        ded.Rows(i).Item("PANStatus") = "Pan Valid"
                                    End If

                            End Select

                            ' This second test runs for every row that reaches it, placeholder
                            ' PANs included, whose empty status also queues the flag update. The
                            ' same UPDATE text can therefore be queued twice, and running it again
                            ' only sets the flag to 1 again.
                            If ded.Rows(i).Item("PANStatus").ToString <> "PAN does not exist." Then
                                strUpdateQry = "Update DeducteeMaster Set FlagPanVerify=1 where orgid='" & Replace(Orgid.ToString, "'", "''") & "' and Pan='" & Replace(ded.Rows(i).Item("PAN").ToString.Trim, "'", "''") & "' "
                                arrUpdatePan.Add(strUpdateQry)
                            Else
                                Dim row As DataRow = Frmfiling.dtInvalidPan.NewRow
                                row(0) = ded.Rows(i).Item(0).ToString
                                row(1) = ded.Rows(i).Item(1).ToString
                                row(2) = ded.Rows(i).Item(4).ToString
                                row(3) = ded.Rows(i).Item(5).ToString
                                row(4) = ded.Rows(i).Item(6).ToString
                                row(5) = ded.Rows(i).Item("PANStatus").ToString
                                Frmfiling.dtInvalidPan.Rows.Add(row)
                                row = Nothing
                            End If

                        Catch ex As Exception
                        End Try
                    End If

                    Try
                        ' Late payment needs the row's challan; a row whose challanid has no match
                        ' in dt1 gets no delay values and is not flagged.
                        drDedRows = dt1.Select(String.Format("challanid='{0}'", ded.Rows(i).Item("challanid")))
                        If drDedRows.Length > 0 Then

                            ' The due date is derived from ded item 14, the date later shown as
                            ' Date of Payment, and is read below and in MonthDifference as an
                            ' eight-character day-month-year string.
                            ded.Rows(i).Item("Challan_Duedate") = DataAccessLayer.ClsDLDataManager.CalculateDueDate(GlobalRevisedFunction.FormatDate_ddmmyyyyRevised(CDate(ded.Rows(i).Item(14).ToString)), gCurrentQuarter)
                            ' The deposit delay runs from ded item 21 to the challan's deposit
                            ' date (dt1 item 11) and counts months only when that deposit falls
                            ' after the due date.
                            ded.Rows(i).Item("Month_Diff_Deposit") = MonthDifference(ded.Rows(i).Item(21).ToString, drDedRows(0).Item(11).ToString, ded.Rows(i).Item("Challan_Duedate"))
                            If ded.Rows(i).Item("Month_Diff_Deposit") > 0 Then
                                ded.Rows(i).Item("Flaglatepayment") = "Y"
                                ' Interest is 1.5 percent of ded item 20 per month: 10000 with a
                                ' 2-month delay gives 10000 × 2 × 0.015 = 300. The column is
                                ' Int32, so the product is stored as a whole number.
                                ded.Rows(i).Item("latedeposit_amt") = Val(ded.Rows(i).Item(20)) * Val(ded.Rows(i).Item("Month_Diff_Deposit")) * 0.015
                            Else
                                ded.Rows(i).Item("Flaglatepayment") = "N"
                                ded.Rows(i).Item("latedeposit_amt") = 0
                            End If

                            Dim dt As String = ""

                            ' dt is computed the same way as Challan_Duedate and passed as the
                            ' due-date string.
                            dt = DataAccessLayer.ClsDLDataManager.CalculateDueDate(GlobalRevisedFunction.FormatDate_ddmmyyyyRevised(CDate(ded.Rows(i).Item(14).ToString)), gCurrentQuarter)


                            ' The deduction delay runs from item 14 to item 21; one more month is
                            ' added when the challan deposit date is past the end of the last
                            ' whole month counted.
                            ded.Rows(i).Item("Month_Diff_Deduction") = MonthDifferenceDeduction(ded.Rows(i).Item(14).ToString, ded.Rows(i).Item(21).ToString, dt.ToString, drDedRows(0).Item(11).ToString)
                            If ded.Rows(i).Item("Month_Diff_Deduction") > 0 Then
                                ded.Rows(i).Item("Flaglatepayment") = "Y"
                                ' This is 1 percent per month: 10000 over 3 months gives 300. Only
                                ' Y is set here and N comes only from the deposit branch, so a
                                ' deduction delay alone still flags the row.
                                ded.Rows(i).Item("lateDeduction_amt") = Val(ded.Rows(i).Item(20)) * ded.Rows(i).Item("Month_Diff_Deduction") * 0.01
                            Else
                                ded.Rows(i).Item("lateDeduction_amt") = 0
                            End If

                            Try
                                ' Row numbers come from cntGlobal, which counts only the flagged
                                ' rows.
                                If ded.Rows(i).Item("Flaglatepayment") = "Y" Then
                                    Dim rowlate As DataRow = Frmfiling.dtLatePayment.NewRow
                                    cntGlobal = cntGlobal + 1
                                    rowlate(0) = cntGlobal
                                    rowlate(1) = ded.Rows(i).Item("ChallanNo").ToString
                                    rowlate(2) = ded.Rows(i).Item("Deductee Code").ToString
                                    rowlate(3) = ded.Rows(i).Item("Pan").ToString
                                    rowlate(4) = ded.Rows(i).Item("Name of the Deductee").ToString
                                    rowlate(5) = Format(CDate(ded.Rows(i).Item(14).ToString), "dd/MMM/yyyy")
                                    rowlate(6) = drDedRows(0).Item(13).ToString
                                    rowlate(7) = ded.Rows(i).Item("Total Tax Deposited").ToString
                                    rowlate(8) = Format(CDate(ded.Rows(i).Item("Date of Deduction").ToString), "dd/MMM/yyyy")
                                    Dim dd As String
                                    Dim mm As String
                                    Dim yy As String
                                    ' Challan_Duedate is split by position into day, month and
                                    ' year so the date can be rebuilt for display.
                                    dd = Mid(ded.Rows(i).Item("Challan_Duedate").ToString, 1, 2)
                                    mm = Mid(ded.Rows(i).Item("Challan_Duedate").ToString, 3, 2)
                                    yy = Mid(ded.Rows(i).Item("Challan_Duedate").ToString, 5, 4)
                                    rowlate(9) = Format(CDate(dd & "/" & mm & "/" & yy), "dd/MMM/yyyy")
                                    rowlate(10) = Format(CDate(drDedRows(0).Item(11).ToString), "dd/MMM/yyyy")
                                    ' Positions 12 and 11 take the deposit and deduction delays,
                                    ' and 14 and 13 the matching interest, following the column
                                    ' order set in LatePayment.
                                    rowlate(12) = ded.Rows(i).Item("Month_Diff_Deposit").ToString
                                    rowlate(11) = ded.Rows(i).Item("Month_Diff_Deduction").ToString
                                    rowlate(14) = ded.Rows(i).Item("latedeposit_amt").ToString
                                    rowlate(13) = ded.Rows(i).Item("lateDeduction_amt").ToString
                                    rowlate(15) = Val(ded.Rows(i).Item("latedeposit_amt").ToString) + Val(ded.Rows(i).Item("lateDeduction_amt").ToString)
                                    ' When both delays are positive the reason is the combined
                                    ' text; otherwise whichever delay is non-zero names the
                                    ' reason.
                                    If Val(ded.Rows(i).Item("Month_Diff_Deposit").ToString) > 0 And Val(ded.Rows(i).Item("Month_Diff_Deduction").ToString) > 0 Then
                                        rowlate(16) = "Delayed Deposit + Deduction"
                                    ElseIf Val(ded.Rows(i).Item("Month_Diff_Deposit").ToString) <> 0 Then
                                        rowlate(16) = "Delayed Deposit"
                                    ElseIf Val(ded.Rows(i).Item("Month_Diff_Deduction").ToString) <> 0 Then
                                        rowlate(16) = "Delayed Deduction"
                                    End If
                                    Frmfiling.dtLatePayment.Rows.Add(rowlate)
                                    rowlate = Nothing
                                End If
                            Catch ex As Exception
                            End Try
                        End If
                    Catch ex As Exception
                        ' Any exception in the late-payment step stores its message in
                        ' Flaglatepayment; because that is not Y, the row is left out of the late
                        ' totals.
                        ded.Rows(i).Item("Flaglatepayment") = ex.Message
                    End Try

                    Try

                        ' Short deduction works from the offline transaction whose id equals ded
                        ' item 3; without a match the step is skipped.
                        drDedRows = dtTransactionOffline.Select(String.Format("transactionid='{0}'", ded.Rows(i).Item(3)))
                        If drDedRows.Length > 0 Then
                            Dim strReasonForNonDeduction As String = ""
                            ' Reason codes A, B, S, T, Y and Z, matched without regard to case,
                            ' exempt the row from the rate check; any other code, or no reason,
                            ' continues.
                            If IsDBNull(drDedRows(0)("ReasonforNonDeduction")) Then
                                strReasonForNonDeduction = ""
                            Else
                                ' The reason is read by position 42 after a null test by name, so
                                ' position 42 must be ReasonforNonDeduction in the transaction
                                ' table.
                                strReasonForNonDeduction = drDedRows(0).Item(42).ToString().Trim
                            End If

                            Select Case strReasonForNonDeduction
                                Case "A", "B", "S", "T", "Y", "Z"
                                Case Else

                                    Dim strPANDigit As String = ""
                                    ' Placeholder PANs use Z; any other PAN uses its upper-cased
                                    ' fourth character. This character selects the Deductee_Status
                                    ' rows of dtTax.
                                    Select Case ded.Rows(i).Item(5).ToString.Trim.ToUpper
                                        Case "PANNOTAVBL", "PANAPPLIED", "PANINVALID"
                                            strPANDigit = "Z"
                                        Case Else
                                            strPANDigit = Mid(ded.Rows(i).Item(5), 4, 1).ToString.Trim.ToUpper
                                    End Select


                                    Dim strlength As Integer = drDedRows(0)(10).ToString.Length
                                    If strlength > 0 Then
                                        ' Section codes 94LA and 94L both look up rates under 94L,
                                        ' paired with the status character.
                                        drmatTax = dtTax.Select("SecCode='" & IIf(drDedRows(0).Item(4).ToString = "94LA" Or drDedRows(0).Item(4).ToString = "94L", "94L", drDedRows(0).Item(4).ToString) & "' and Deductee_Status= '" & strPANDigit & "' ")
                                    Else
                                        drmatTax = dtTax.Select("SecCode='" & IIf(drDedRows(0).Item(4).ToString = "94LA" Or drDedRows(0).Item(4).ToString = "94L", "94L", drDedRows(0).Item(4).ToString) & "' and Deductee_Status= '" & strPANDigit & "' ")
                                    End If

                                    If drmatTax.Length >= 0 Then
                                        Dim dtDesignation As New DataTable
                                        Dim dResDesi() As DataRow
                                        ' When the section exists for the current form, the master
                                        ' rate for that section and option is appended to dtTax
                                        ' under the row's own section code, so the repeated Select
                                        ' below can find it. Option1 falls back to 2 when empty.
                                        dtDesignation = objSec.DTSection
                                        dResDesi = dtDesignation.Select("Value='" & drDedRows(0).Item(4).ToString & "' AND FormNo='" & gCurrentFormCode & "'")
                                        If dResDesi IsNot Nothing Then
                                            If dResDesi.Length > 0 Then
                                                Dim strResNRIRate As String = drDedRows(0).Item("Option1").ToString()
                                                If strResNRIRate = "" Then
                                                    strResNRIRate = "2"
                                                End If
                                                ' The master table keys its rates by section display
                                                ' text and Option, so the stored section value is
                                                ' translated before the lookup.
                                                Dim dr() As DataRow = dtmaTax.Select(String.Format("Section1='{0}' AND Option='{1}'", objSec.getDisplayMemFromValue(drDedRows(0).Item(4).ToString).ToString, strResNRIRate))


                                                Try
                                                    ' taxrate is read before Rows.Add, so when no master
                                                    ' rate matches, dr(0) throws and dtTax is left
                                                    ' unchanged. Each pass appends a new row, so one
                                                    ' section and status pair can appear many times in
                                                    ' dtTax.
                                                    Dim taxrate As Double = dr(0).Item("TaxRate")
                                                    dtTax.Rows.Add()
                                                    dtTax.Rows(dtTax.Rows.Count - 1).Item("SecCode") = drDedRows(0).Item(4).ToString
                                                    dtTax.Rows(dtTax.Rows.Count - 1).Item("TDSRate") = taxrate.ToString
                                                    dtTax.Rows(dtTax.Rows.Count - 1).Item("Deductee_Status") = strPANDigit
                                                Catch ex As Exception

                                                End Try

                                            End If

                                        End If
                                        dtDesignation.Dispose()


                                        ' The lookup is repeated so that rows appended above are
                                        ' included.
                                        strlength = drDedRows(0)(10).ToString.Length
                                        If strlength > 0 Then
                                            drmatTax = dtTax.Select("SecCode='" & IIf(drDedRows(0).Item(4).ToString = "94LA" Or drDedRows(0).Item(4).ToString = "94L", "94L", drDedRows(0).Item(4).ToString) & "' and Deductee_Status= '" & strPANDigit & "' ")
                                        Else
                                            drmatTax = dtTax.Select("SecCode='" & IIf(drDedRows(0).Item(4).ToString = "94LA" Or drDedRows(0).Item(4).ToString = "94L", "94L", drDedRows(0).Item(4).ToString) & "' and Deductee_Status= '" & strPANDigit & "' ")
                                        End If

                                    End If
                                    If drmatTax.Length >= 0 Then
                                        Dim CRate As String = ""

                                        ' The prescribed rate is either a fixed value or is chosen
                                        ' by the transaction's item 10, the PAN's fourth character
                                        ' or the payment date in item 12. Otherwise it is the
                                        ' TDSRate of the first dtTax match. In the branches that
                                        ' read drmatTax(0), an empty match throws, and the outer
                                        ' catch records the message for this row.
                                        Select Case drDedRows(0).Item(4).ToString.Trim.ToUpper
                                            Case "94G"
                                                ' Before 2017 CRate stays empty for this section;
                                                ' Val reads that as 0, so no short deduction can be
                                                ' found.
                                                If gCurrentFinyear >= 2017 Then
                                                    CRate = "5.0000"
                                                End If

                                            Case "4EE"
                                                If gCurrentFinyear >= 2017 Then
                                                    CRate = "10.0000"
                                                End If

                                            Case "94C"
                                                ' P or H as the fourth PAN character gives 1
                                                ' percent; any other character gives 2 percent.
                                                Dim strPAN_Contractor As String = Mid(ded.Rows(i).Item(5), 4, 1).ToString.Trim
                                                If strPAN_Contractor = "P" OrElse strPAN_Contractor = "H" Then
                                                    CRate = "1.0000"
                                                Else
                                                    CRate = "2.0000"
                                                End If

                                            Case "94J"
                                                ' An item 10 value of 4 gives 10 percent; any other
                                                ' value gives 2 percent.
                                                Select Case drDedRows(0).Item(10).ToString
                                                    Case "4"
                                                        CRate = "10.0000"

                                                    Case Else
                                                        CRate = "2.0000"

                                                End Select

                                            Case "94I"
                                                ' An item 10 value of 7 gives 10 percent; any other
                                                ' value gives 2 percent.
                                                Select Case drDedRows(0).Item(10).ToString
                                                    Case "7"
                                                        CRate = "10.0000"
                                                    Case Else
                                                        CRate = "2.0000"

                                                End Select

                                            Case "9IA"
                                                CRate = "1.0000"

                                            Case "94H"
                                                ' The payment date is formatted and parsed back to a
                                                ' Date, and the literal on the right is converted to
                                                ' a Date under the current culture before the
                                                ' comparison.
                                                If CDate(Format(CDate(drDedRows(0).Item(12).ToString), "dd/MMM/yyyy")) >= "01/06/2016" Then
                                                    CRate = "5.0000"
                                                Else
                                                    CRate = "10.0000"
                                                End If

                                            Case "4DA"
                                                '24Q 'Section 206AB', rate of deduction shall be 5 per cent
                                                If CDate(Format(CDate(drDedRows(0).Item(12).ToString), "dd/MMM/yyyy")) >= "01/09/2019" Then
                                                    CRate = "5.0000"
                                                Else
                                                    CRate = "1.0000"
                                                End If


                                            ' A fourth PAN character of P with a payment on or
                                            ' after the cutoff gives 5; every other case uses the
                                            ' dtTax rate and therefore needs a dtTax match.
                                            Case "94D"
                                                Dim strPAN_Company As String = Mid(ded.Rows(i).Item(5), 4, 1).ToString.Trim

                                                If strPAN_Company = "P" Then
                                                    If CDate(Format(CDate(drDedRows(0).Item(12).ToString), "dd/MMM/yyyy")) >= "01/04/2016" Then
                                                        CRate = "5.0000"
                                                    Else
                                                        CRate = Format(Val(drmatTax(0).Item(1).ToString), "0.0000")
                                                    End If
                                                Else

                                                    '' normal
                                                    CRate = Format(Val(drmatTax(0).Item(1).ToString), "0.0000")

                                                End If

                                            Case "F"
                                                CRate = "2.0000"

                                            Case "C"
                                                CRate = "5.0000"

                                            Case "O", "P"
                                                ' Before the cutoff CRate stays empty for these
                                                ' codes, so no short deduction is found.
                                                If CDate(Format(CDate(drDedRows(0).Item(12).ToString), "dd/MMM/yyyy")) >= "01/07/2023" Then
                                                    CRate = "20.0000"
                                                End If

                                            Case Else
                                                CRate = Format(Val(drmatTax(0).Item(1).ToString), "0.0000")
                                        End Select

                                        ' From 2023 the stored DefaultDPNRates of this transaction
                                        ' replaces any rate chosen above; Val gives 0 for a
                                        ' missing or non-numeric value, and any failure of the
                                        ' query keeps the earlier rate.
                                        If gCurrentFinyear >= 2023 Then
                                            '' 206AA 
                                            Try
                                                CRate = Val(DataAccessLayer.ClsDLDataManager.GetScalarValue("Select DefaultDPNRates from DeducteeTransactions2013 where Transactionid='" & Replace(ded.Rows(i)(3).ToString, "'", "''") & "'"))
                                            Catch ex As Exception

                                            End Try

                                        End If

                                        Dim strTaxRateUser As String = ""
                                        ' From 2021 the prescribed rate is stored as it is, and
                                        ' the section code column is rewritten: with the raw code
                                        ' from 2026, and with the display text before that.
                                        If gCurrentFinyear >= 2021 Then
                                            Dim OriginalRateNew As Object = CRate
                                            ded.Rows(i).Item("orignal_taxrate") = CRate
                                            If gCurrentFinyear >= 2026 Then
                                                ded.Rows(i).Item("Section Code / Return Code") = drDedRows(0).Item(4).ToString

                                            Else
                                                ded.Rows(i).Item("Section Code / Return Code") = objSec.getDisplayMemFromValue(drDedRows(0).Item(4).ToString)
                                            End If

                                            ' The user rate is TDSRateUser of the transaction row,
                                            ' formatted to four decimals; Val gives 0 for an empty
                                            ' value.
                                            ded.Rows(i).Item("User_taxrate") = Format(Val(drDedRows(0).Item("TDSRateUser")), "0.0000")
                                            strTaxRateUser = Format(Val(drDedRows(0).Item("TDsrateuser")), "0.0000")
                                        ElseIf gCurrentFinyear = 2020 Then
                                            'Covid 19 condition default arr
                                            Dim OriginalRateNew As Object = CRate
                                            ' For 2020 the prescribed rate passes through
                                            ' GetCovid19Rates, which may cut it by a quarter. It
                                            ' is computed twice with the same inputs, once for the
                                            ' comparison and once for the stored column.
                                            CRate = GetCovid19Rates(Convert.ToDouble(OriginalRateNew), drDedRows(0).Item(4).ToString.Trim.ToUpper, Format(CDate(drDedRows(0).Item(12).ToString), "dd/MMM/yyyy"),
                                    False, False, drDedRows(0), ded.Rows(i))
                                            ded.Rows(i).Item("orignal_taxrate") = GetCovid19Rates(Convert.ToDouble(OriginalRateNew), drDedRows(0).Item(4).ToString.Trim.ToUpper, Format(CDate(drDedRows(0).Item(12).ToString), "dd/MMM/yyyy"),
                                    False, False, drDedRows(0), ded.Rows(i))
                                            ded.Rows(i).Item("User_taxrate") = Format(Val(drDedRows(0).Item("TDSRateuser")), "0.0000")
                                            strTaxRateUser = Format(Val(drDedRows(0).Item("TDsrateuser")), "0.0000")
                                        Else
                                            ded.Rows(i).Item("orignal_taxrate") = CRate
                                            ded.Rows(i).Item("User_taxrate") = Format(Val(drDedRows(0).Item("TDSRateuser")), "0.0000")
                                            strTaxRateUser = Format(Val(drDedRows(0).Item("TDsrateuser")), "0.0000")
                                        End If
                                        ' A user rate below the prescribed rate flags short
                                        ' deduction. For example, a user rate of 1.0000 against
                                        ' 2.0000 on an amount of 50000 gives A = 1000; with 500
                                        ' deposited, C = 500.
                                        If Val(strTaxRateUser) < Val(CRate) Then
                                            ded.Rows(i).Item("FlagShortdedcution") = "Y"
                                            Try
                                                If ded.Rows(i).Item("FlagShortdedcution") = "Y" Then
                                                    Dim rowShort As DataRow = Frmfiling.dtShortDeduction.NewRow
                                                    cntShrtDed = cntShrtDed + 1
                                                    rowShort(0) = cntShrtDed
                                                    rowShort(1) = ded.Rows(i).Item("ChallanNo").ToString
                                                    rowShort(2) = ded.Rows(i).Item("Deductee Code").ToString
                                                    rowShort(3) = ded.Rows(i).Item("Pan").ToString
                                                    rowShort(4) = ded.Rows(i).Item("Name of the Deductee").ToString
                                                    rowShort(5) = ded.Rows(i).Item("Section Code / Return Code").ToString.Trim.ToUpper
                                                    rowShort(6) = ded.Rows(i).Item("Reason for nondeduction/lower deduction").ToString
                                                    rowShort(7) = ded.Rows(i).Item("Amount Paid/Credited").ToString
                                                    rowShort(8) = Format(CDate(ded.Rows(i).Item("Date of payment/Credit").ToString), "dd/MMM/yyyy")
                                                    rowShort(9) = Format(CDate(ded.Rows(i).Item("Date of Deduction").ToString), "dd/MMM/yyyy")
                                                    rowShort(10) = ded.Rows(i).Item("User_taxrate").ToString
                                                    rowShort(11) = ded.Rows(i).Item("orignal_taxrate").ToString
                                                    ' A is the amount times the prescribed rate divided
                                                    ' by 100, to two decimals; C subtracts Total Tax
                                                    ' Deposited, read through Val so that an empty value
                                                    ' counts as 0.
                                                    rowShort(12) = Format((Val(ded.Rows(i).Item("Amount Paid/Credited")) * Val(ded.Rows(i).Item("orignal_taxrate"))) / 100, "#0.00")
                                                    rowShort(13) = ded.Rows(i).Item("Total Tax Deposited").ToString
                                                    rowShort(14) = Format(((Val(ded.Rows(i).Item("Amount Paid/Credited").ToString) * Val(ded.Rows(i).Item("orignal_taxrate"))) / 100) - (Val(ded.Rows(i).Item("Total Tax Deposited"))), "#0.00")
                                                    ' The remark depends on whether the status character
                                                    ' came from a placeholder PAN (Z).
                                                    If strPANDigit <> "Z" Then
                                                        rowShort(15) = "TDS rate is lower than the prescribe Rate.  Apply prescribe Rate OR update Reason for Non-Deduction"
                                                    Else
                                                        rowShort(15) = "PAN Not found in ITD. Apply penal rate and update Reason for Non-Deduction as C"
                                                    End If
                                                    Frmfiling.dtShortDeduction.Rows.Add(rowShort)
                                                    rowShort = Nothing


                                                End If
                                            Catch ex As Exception
                                            End Try
                                        End If
                                    End If
                            End Select


                        End If
                    Catch ex As Exception
                        ' Exceptions in the short-deduction step land here; FlagShortdedcution
                        ' then holds the message instead of Y.
                        ded.Rows(i).Item("FlagShortdedcution") = ex.Message
                    End Try
                    CntPB += 1
                    Pbr1.Value = CntPB
                    objser = Nothing
                    objRes = Nothing
                    objReq = Nothing
                Next

                ' Challan groups are totalled from a fresh query joining challans, transactions
                ' and deductees; position 16 of its result is TDS(Income Tax), which the sum below
                ' reads by position.
                If gCurrentFinyear >= 2013 Then
                    strSQry = " SELECT HET.CHSrno as [ChallanNo],0 as [Serial No],Het.Challanid, "
                    strSQry += " HNT.TransactionId,RM.DeducteeCode  as [Deductee Code], "
                    strSQry += " RM.PAN,RM.fIRSTname as [Name of the Deductee],Rm.FlatNO as [Address1], "
                    strSQry += " Rm.Premises as [Address2],Rm.Road as [Address3],Rm.Area as [Address4], "
                    strSQry += " Rm.City as [Address5],Rm.State as State,Rm.Pincode, "
                    strSQry += " HNT.DateAmountPaid as [Date of Payment/Credit], "
                    strSQry += " HNT.PaymentAmount as [Amount Paid/Credited] , "
                    strSQry += " isnull(HNT.TdsAmtUser,0) as [TDS(Income Tax)], "
                    strSQry += " isnull(HNT.SurchargeAmtUser,0) as SurchargeAmtUser , "
                    strSQry += " isnull(HNT.ECAmtUser,0)+isnull(HNT.SHECAmtUser,0) as [Education Cess and SHEC], "
                    strSQry += " isnull(HNT.TotalTaxDeductedorCollected,0) as [Total Tax Deducted], "
                    strSQry += " isnull(HNT.TotalTaxDeductedorCollected,0)  as [Total Tax Deposited],HET.cHALLANnO AS [Transfer voucher challan serial No], HET.BSRCODE AS [BSR Code], HET.DateDeposit AS [Date on which tax deposited],"
                    strSQry += " HNT.DateTaxDeducted as [Date of Deduction],"
                    strSQry += " HNT.ReasonforNonDeduction as [Reason for nondeduction/lower deduction] , "
                    ' Codes 94I and 94J are extended by the transaction's Option1; every other
                    ' code passes through unchanged.
                    strSQry += " iif(HNT.SectionCode ='94I',iif(HNT.Option1='6','4IA','4IB'),iif(HNT.SectionCode ='94J',iif(HNT.Option1='3','4JA','4JB'),HNT.SectionCode)) as [Section Code],HET.challan_status_indic "
                    strSQry += " FROM ( HEADENTRYTAXDEPOSIT2013  HET "
                    strSQry += " inner join DeducteeTransactions2013 HNT on HET.Challanid=HNT.challanid ) "
                    strSQry += " inner join DeducteeMaster RM on HNT.DeducteeId = Rm.DeducteeId "
                    strSQry = strSQry & " where HET.Orgid ='" & Replace(Orgid, "'", "''") & "' and HET.Finyear=" & gCurrentFinyear & " "
                    strSQry = strSQry & " and HET.Ch_qtr =" & gCurrentQuarter & "  and HET.formcode='" & gCurrentFormCode & "'"
                    strSQry += " Order by HET.Rowno,hnt.Reliefreturn"
                Else
                    'review 2012
                    strSQry = " SELECT HET.ChallanNo as [ChallanNo],0 as [Serial No],Het.Challanid, "
                    strSQry += " HNT.TransactionId, RM.DeducteeCode  as [Deductee Code], "
                    strSQry += " RM.PAN,RM.fIRSTname as [Name of the Deductee], Rm.FlatNO as [Address1], "
                    strSQry += " Rm.Premises as [Address2],Rm.Road as [Address3],Rm.Area as [Address4], "
                    strSQry += " Rm.City as [Address5],Rm.State as State,Rm.Pincode, "
                    strSQry += " HNT.DateAmountPaid as [Date of Payment/Credit], "
                    strSQry += " HNT.PaymentAmount as [Amount Paid/Credited] , "
                    strSQry += " isnull(HNT.TdsAmtUser,0) + isnull(HNT.TdsAmtUserLessPres,0) as [TDS(Income Tax)],"
                    strSQry += " isnull(HNT.SurchargeAmtUser,0) as SurchargeAmtUser , "
                    strSQry += " isnull(HNT.ECAmtUser,0)+isnull(HNT.SHECAmtUser,0)  as [Education Cess and SHEC], "
                    strSQry += " isnull(HNT.TotalTaxDeductedorCollected,0) as [Total Tax Deducted], "
                    strSQry += " isnull(HNT.TotalTaxDeductedorCollected,0)  as [Total Tax Deposited], "
                    strSQry += " HET.cHALLANnO As [Transfer voucher challan serial No], "
                    strSQry += " HET.BSRCODE As [BSR Code], "
                    strSQry += " HET.DateDeposit As [Date On which tax deposited],"
                    strSQry += " HNT.DateTaxDeducted as [Date of Deduction], "
                    strSQry += " HNT.ReasonforNonDeduction as [Reason for nondeduction/lower deduction],HET.challan_status_indic "
                    strSQry += " FROM ( HEADENTRYTAXDEPOSIT  HET "
                    strSQry += " inner join DeducteeTransactions HNT on HET.Challanid=HNT.challanid ) "
                    strSQry += " inner join DeducteeMaster RM on  HNT.DeducteeId = Rm.DeducteeId "
                    strSQry = strSQry & " where  HET.Orgid ='" & Replace(Orgid, "'", "''") & "' and HET.Finyear=" & gCurrentFinyear & " "
                    ' Older years select by challan month instead of quarter: quarter 1 gives
                    ' months 6, 5 and 4, quarter 3 gives 12, 11 and 10, and quarter 4 gives 3, 2
                    ' and 1.
                    strSQry = strSQry & " and HET.ChallanMonth in (" & ((gCurrentQuarter Mod 4) + 1) * 3 & "," & (((gCurrentQuarter Mod 4) + 1) * 3) - 1 & "," & (((gCurrentQuarter Mod 4) + 1) * 3) - 2 & ") "
                    strSQry = strSQry & " and HET.formcode='" & gCurrentFormCode & "'"
                End If
                Dim dtTransaction As DataTable = DataAccessLayer.ClsDLDataManager.ReturnDT(strSQry)

                ' Distinct triples of branch code, challan serial and deposit date from dt1 define
                ' the groups, so a challan that appears several times in dt1 is checked once.
                Dim dr1 As DataTable = dt1.DefaultView.ToTable(True, "BSR Code", "Transfer voucher challan serial No", "Date on which tax deposited")
                For i = 0 To dr1.Rows.Count - 1
                    ' Transactions with the same branch code, serial and date make up the group;
                    ' when none match, the group is not checked.
                    Dim dr() As DataRow = dtTransaction.Select("[Transfer voucher challan serial No]='" & dr1.Rows(i).Item("Transfer voucher challan serial No").ToString & "' And [Date on which tax deposited]='" & dr1.Rows(i).Item("Date on which tax deposited").ToString & "' AND [BSR CODE]='" & dr1.Rows(i).Item("BSR Code").ToString & "'")
                    If dr.Length > 0 Then

                        For j = 0 To dr.Length - 1
                            ' Each matching transaction's TDS is added through an implicit
                            ' conversion to Double.
                            amountPay += dr(j).ItemArray(16)
                        Next
                        ' dt1 rows of the same group; only the first one supplies the amount and
                        ' the output fields.
                        Dim drchal() As DataRow = dt1.Select("[Transfer voucher challan serial No]='" & dr1.Rows(i).Item("Transfer voucher challan serial No").ToString & "'  And [Date on which tax deposited]='" & dr1.Rows(i).Item("Date on which tax deposited").ToString & "' AND [BSR CODE]='" & dr1.Rows(i).Item("BSR Code").ToString & "'")
                        ' check over Booked Challan by comparing
                        If Math.Round(amountPay) > Math.Round(drchal(0).ItemArray(3)) Then
                            Dim rowover As DataRow = Frmfiling.dtOverBookedChallan.NewRow
                            ' cntGlobal is reused here as the serial and takes the challan's item
                            ' 0, so the late-payment numbering does not affect these rows.
                            cntGlobal = drchal(0).ItemArray(0)
                            rowover(0) = cntGlobal
                            rowover(1) = drchal(0).ItemArray(12).ToString
                            rowover(2) = drchal(0).ItemArray(3).ToString
                            rowover(3) = drchal(0).ItemArray(10).ToString
                            rowover(4) = drchal(0).ItemArray(13).ToString
                            rowover(5) = drchal(0)(8).ToString
                            rowover(6) = Format(CDate(drchal(0).ItemArray(11).ToString), "dd/MMM/yyyy")
                            rowover(7) = drchal(0).ItemArray(1).ToString

                            Frmfiling.dtOverBookedChallan.Rows.Add(rowover)

                        End If
                        ' The total is reset after each matched group so the next group's sum
                        ' starts at 0.
                        amountPay = 0

                    End If
                Next

            Catch ex As Exception
            End Try
            Pbr1.Value = 0

            Try

                Pbr1.Minimum = 0
                Pbr1.Maximum = dt1.Rows.Count
                CntPB = 0
                Dim statuschallan As Boolean
                For j = 0 To dt1.Rows.Count - 1


                    ' The challan number (item 12) loses up to four leading zeros before hashing:
                    ' 000123 becomes 123, and 0000012 becomes 012.
                    Dim valchalnnew As Object = dt1.Rows(j).Item(12).ToString
                    valchalnnew = IIf(valchalnnew.StartsWith("0") = True, Mid(valchalnnew.ToString, 2), valchalnnew)
                    valchalnnew = IIf(valchalnnew.StartsWith("0") = True, Mid(valchalnnew.ToString, 2), valchalnnew)
                    valchalnnew = IIf(valchalnnew.StartsWith("0") = True, Mid(valchalnnew.ToString, 2), valchalnnew)
                    valchalnnew = IIf(valchalnnew.StartsWith("0") = True, Mid(valchalnnew.ToString, 2), valchalnnew)

                    ' Rows without a deposit date are skipped, and their Challan_matched stays
                    ' empty.
                    If dt1.Rows(j).Item(11).ToString = "" Then
                        Continue For
                    End If
                    'csi file check
                    statuschallan = VerifyChallan(csifilename2, dt1.Rows(j).Item(10).ToString, GlobalRevisedFunction.FormatDate_ddmmyyyyRevised(CDate(dt1.Rows(j).Item(11).ToString)), valchalnnew, dt1.Rows(j).Item(8).ToString)
                    dt1.Rows(j).Item("Challan_matched") = statuschallan.ToString

                    CntPB = CntPB + 1
                    Pbr1.Value = CntPB


                Next
                Pbr1.Value = 0

            Catch ex As Exception
                Pbr1.Value = 0
            End Try

            Try

                ' Salary PAN checks run only for 24Q quarter 4 and only with a network connection.
                If gCurrentFormCode = "24Q" And gCurrentQuarter = 4 Then

                    If network_avail = False Then
                    Else


                        Pbr1.Minimum = 0
                        Pbr1.Maximum = dt1Sly.Rows.Count
                        CntPB = 0

                        ' Adding PANStatus throws if the column already exists; the outer catch of
                        ' this block then closes the form without running the updates and
                        ' summaries below.
                        dt1Sly.Columns.Add("PANStatus", System.Type.GetType("System.String"))
                        For k As Integer = 0 To dt1Sly.Rows.Count - 1
                            Try
                                ' Unlike the deductee check, this test does not upper-case the
                                ' PAN, but Option Compare Text still makes the match ignore case.
                                Select Case dt1Sly.Rows(k).Item("PAN").ToString.Trim
                                    Case "PANNOTAVBL", "PANAPPLIED", "PANINVALID"
                                    Case Else


                                        ' Already-flagged PANs become Pan Valid directly, and
                                        ' unflagged ones are also set to Pan Valid with their flag
                                        ' update queued.
                                        Dim validInvalidAmelgmetedpanSal As Integer = Val(DataAccessLayer.ClsDLDataManager.GetScalarValue("Select FlagPanVerify from DeducteeMaster where orgid='" & Replace(Orgid.ToString, "'", "''") & "' and Pan='" & Replace(dt1Sly.Rows(k)("PAN").ToString.Trim, "'", "''") & "' "))
                                        If validInvalidAmelgmetedpanSal = 0 Then
                                            objReq = New ingovincometaxindiaefiling.getITRVStatusRequest
                                            objRes = New ingovincometaxindiaefiling.getITRVStatusResponse
                                            objReq.PAN = dt1Sly.Rows(k).Item("PAN").ToString.Trim
                                            objRes.result = "Pan Valid"
                                            dt1Sly.Rows(k).Item("PANStatus") = objRes.result.ToString

                                            If objRes.result.ToString <> "PAN does not exist." Then
                                                strUpdateQry = "Update DeducteeMaster Set FlagPanVerify=1 where orgid='" & Replace(Orgid.ToString, "'", "''") & "' and Pan='" & Replace(dt1Sly.Rows(k).Item("PAN").ToString.Trim, "'", "''") & "' "
                                                arrUpdatePan.Add(strUpdateQry)
                                            Else
                                                Dim rowSalary As DataRow = Frmfiling.dtInvalidPanSalary.NewRow
                                                rowSalary(0) = dt1Sly.Rows(k).Item(0).ToString
                                                rowSalary(1) = dt1Sly.Rows(k).Item(1).ToString
                                                rowSalary(2) = dt1Sly.Rows(k).Item(2).ToString
                                                rowSalary(3) = dt1Sly.Rows(k).Item("PANStatus").ToString
                                                Frmfiling.dtInvalidPanSalary.Rows.Add(rowSalary)
                                            End If

                                        Else
                                            dt1Sly.Rows(k).Item("PANStatus") = "Pan Valid"
                                        End If


                                End Select

                            Catch ex As Exception
                                ' On an exception the message becomes the status, and unless it is
                                ' exactly PAN does not exist. the flag update is still queued.
                                dt1Sly.Rows(k).Item("PANStatus") = ex.Message
                                If dt1Sly.Rows(k).Item("PANStatus").ToString <> "PAN does not exist." Then
                                    strUpdateQry = "Update DeducteeMaster Set FlagPanVerify=1 where orgid='" & Replace(Orgid.ToString, "'", "''") & "' and Pan='" & Replace(dt1Sly.Rows(k).Item("PAN").ToString.Trim, "'", "''") & "' "
                                    arrUpdatePan.Add(strUpdateQry)
                                Else
                                    Dim rowSalary As DataRow = Frmfiling.dtInvalidPanSalary.NewRow
                                    rowSalary(0) = dt1Sly.Rows(k).Item(0).ToString
                                    rowSalary(1) = dt1Sly.Rows(k).Item(1).ToString
                                    rowSalary(2) = dt1Sly.Rows(k).Item(2).ToString
                                    rowSalary(3) = dt1Sly.Rows(k).Item("PANStatus").ToString
                                    Frmfiling.dtInvalidPanSalary.Rows.Add(rowSalary)
                                End If
                            End Try
                            CntPB = CntPB + 1
                            Pbr1.Value = CntPB

                        Next
                        Pbr1.Value = 0
                    End If
                End If

                Pbr1.Value = 0
                Try
                    ' All queued updates run in one call; a failure is ignored, so the review
                    ' still completes.
                    DataAccessLayer.ClsDLDataManager.executeTransaction(arrUpdatePan)
                Catch ex As Exception

                End Try

                ' sExportDefault lists, in a fixed order, the names of the result sheets that have
                ' rows; Invalid Salary Pan and Unmatch Challan are appended further down when they
                ' apply.
                Frmfiling.sExportDefault = New ArrayList
                If Frmfiling.dtInvalidPan.Rows.Count > 0 Then
                    Frmfiling.sExportDefault.Add("Invalid Transaction Pan")
                End If
                If Frmfiling.dtLatePayment.Rows.Count > 0 Then
                    Frmfiling.sExportDefault.Add("Late Payment")
                End If
                If Frmfiling.dtShortDeduction.Rows.Count > 0 Then
                    Frmfiling.sExportDefault.Add("Short Deduction")
                End If
                If Frmfiling.dtOverBookedChallan.Rows.Count > 0 Then
                    Frmfiling.sExportDefault.Add("Overbooked Challan")
                End If
                Dim validpanstr As DataRow()

                Frmfiling.Pannotavbl = 0
                Frmfiling.validpan = 0
                Frmfiling.dedPANdetails.Clear()
                ' Distinct PAN, name and status triples of the ded rows that have a PAN.
                ' CopyToDataTable throws when no row matches, which ends the review through the
                ' outer catch that closes the form.
                Frmfiling.dedPANdetails = ded.Select("PAN<>''").CopyToDataTable.DefaultView.ToTable(True, "PAN", "Name of the Deductee", "PANStatus")
                Frmfiling.dedPANSalaryDetails.Clear()
                Frmfiling.dedPANSalaryDetails = dt1Sly.Copy

                ' The valid count covers rows whose status is not PAN does not exist. and whose
                ' PAN is neither PANNOTAVBL nor empty.
                validpanstr = Frmfiling.dedPANdetails.Select("PanStatus <>'PAN does not exist.' and Pan<>'PANNOTAVBL' and Pan<>'' ")
                Frmfiling.validpan = Val(validpanstr.Length)
                validpanstr = Nothing
                ' AND binds tighter than OR in this filter, so it counts rows whose PAN is any of
                ' the three placeholder values, with only the last one also required to be
                ' non-empty.
                validpanstr = Frmfiling.dedPANdetails.Select("PAN ='PANNOTAVBL' or PAN ='PANAPPLIED' or PAN ='PANINVALID' and Pan<>''")
                Frmfiling.Pannotavbl = Val(validpanstr.Length)
                validpanstr = Nothing


                Dim validpanstrSly As DataRow()
                Frmfiling.PannotavblSalary = 0
                Frmfiling.validpanSalary = 0


                If gCurrentFormCode = "24Q" And gCurrentQuarter = 4 Then
                    ' The salary counts treat only PANNOTAVBL as a placeholder.
                    validpanstrSly = dt1Sly.Select("PanStatus <>'PAN does not exist.' and Pan<>'PANNOTAVBL' ")
                    Frmfiling.validpanSalary = Val(validpanstrSly.Length)
                    validpanstrSly = Nothing
                    validpanstrSly = dt1Sly.Select("PAN ='PANNOTAVBL'")
                    Frmfiling.PannotavblSalary = Val(validpanstrSly.Length)
                    validpanstrSly = Nothing


                    If Frmfiling.dtInvalidPanSalary.Rows.Count > 0 Then
                        Frmfiling.sExportDefault.Add("Invalid Salary Pan")
                    End If

                End If


                Frmfiling.lateDeposit = 0.0
                Frmfiling.Latededuction = 0.0
                Frmfiling.ShDeduction = 0.0
                Frmfiling.iNoDedShort = 0
                Dim dr12 As DataRow()
                ' The totals add interest from every row flagged Y, whether the delay came from
                ' deposit or deduction; rows whose flag holds an exception message are left out.
                dr12 = ded.Select("Flaglatepayment='Y'")
                For b As Integer = 0 To dr12.Length - 1
                    Frmfiling.lateDeposit += Val(dr12(b).Item("LateDeposit_amt"))
                    Frmfiling.Latededuction += Val(dr12(b).Item("Latededuction_amt"))
                Next
                dr12 = Nothing
                ' ShDeduction sums column C as numbers through Val, and iNoDedShort counts the
                ' rows.
                If Frmfiling.dtShortDeduction.Rows.Count > 0 Then
                    For a As Integer = 0 To Frmfiling.dtShortDeduction.Rows.Count - 1
                        Frmfiling.ShDeduction += Val(Frmfiling.dtShortDeduction.Rows(a).Item("Short Amount C = (A - B)"))
                        Frmfiling.iNoDedShort += 1
                    Next
                End If


                Frmfiling.ChMatch = 0
                Frmfiling.UNChMatch = 0
                Dim Valoptn As DataRow()
                ' Matched and unmatched counts come from challan_status_indic values '1' and '0'
                ' in dt1; rows with any other value count in neither.
                Valoptn = dt1.Select("challan_status_indic='1'")
                Frmfiling.ChMatch = Val(Valoptn.Length)
                Valoptn = Nothing
                Valoptn = dt1.Select("challan_status_indic ='0'")
                Frmfiling.UNChMatch = Val(Valoptn.Length)
                If Valoptn.Length > 0 Then
                    Frmfiling.sExportDefault.Add("Unmatch Challan")
                End If
                ' A copy of dt1, including Challan_matched, is handed over for display.
                Frmfiling.Dt1review = dt1.Copy


                ' The review tab is selected when unmatched challans, late payments, invalid PANs
                ' or short deductions were found; a failure to switch tabs is ignored.
                If Frmfiling.UNChMatch > 0 Or Frmfiling.dtLatePayment.Rows.Count > 0 Or Frmfiling.dtInvalidPanSalary.Rows.Count > 0 Or Frmfiling.dtInvalidPan.Rows.Count > 0 Or Frmfiling.dtShortDeduction.Rows.Count > 0 Then
                    Try
                        Frmfiling.TabControl1.SelectedPage = Frmfiling.TbPageReview
                    Catch ex As Exception

                    End Try

                End If

                Me.Close()
            Catch ex As Exception
                Pbr1.Value = 0
                Me.Close()
            End Try
        Catch ex As Exception
            Pbr1.Value = 0
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Builds a salted string from branch code, challan date, challan number, the current TAN and
    ''' the amount, hashes it with MD5, and looks for that lower-case hex hash as a whole line of
    ''' the CSI file after its first line. Returns True on the first equal line and False when none
    ''' matches. An exception, such as a missing or unreadable file, is swallowed and the function
    ''' returns its default False. String.Equals is ordinal, so a line with upper-case hex or extra
    ''' spaces does not match.
    ''' </summary>
    Public Shared Function VerifyChallan(ByVal CsiFilePath As String, ByVal BankBranchCode As String, ByVal DateOfChallanNo As String, ByVal BankChallanNo As String, ByVal DepositAmountAsPerChallan As Double) As Boolean
        Try

            Dim SaltB As String = "SALT_B_PLACEHOLDER"
            Dim SaltA As String = "SALT_A_PLACEHOLDER"

            Dim CheckSumAInBeforeMd5Hash As String = ""
            ' The amount is formatted with two decimals and no forced leading digit, using the
            ' current culture's decimal separator: 1500 becomes 1500.00 and 0.5 becomes .50.
            Dim TotalAmount As String = Format(DepositAmountAsPerChallan, ".00")

            'Create Before Conversion Md5 Hash
            CheckSumAInBeforeMd5Hash = SaltB & BankBranchCode & DateOfChallanNo & BankChallanNo & modCommon.gCurrentTaNNo & TotalAmount & SaltA

            Using objtfile As StreamReader = New StreamReader(CsiFilePath)
            ' Skip First Line.
            Dim firstLine As String = objtfile.ReadLine()

            ' Md5 Hash Object
            Dim md5Obj As System.Security.Cryptography.MD5 = System.Security.Cryptography.MD5.Create()
            ' The hash does not depend on the line, so it is computed once before the loop.
            Dim md5Hash As String = GetMd5Hash(md5Obj, CheckSumAInBeforeMd5Hash)

            ' Peek returns -1 at the end of the stream, so every remaining line is compared.
            While (objtfile.Peek() <> -1)
                Dim strline As String = objtfile.ReadLine()


                If String.Equals(strline, md5Hash) Then
                    VerifyChallan = True
                    Return VerifyChallan
                End If

            End While

            objtfile.Close()
            End Using
            ' Reached only when no line matched.
            VerifyChallan = False
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Hashes the UTF-8 bytes of the input and writes each byte as two lower-case hex digits,
    ''' giving a 32-character string for MD5.
    ''' </summary>
    Shared Function GetMd5Hash(ByVal md5Hash As System.Security.Cryptography.MD5, ByVal input As String) As String
        ' Convert the input string to a byte array and compute the hash.
        Dim data As Byte() = md5Hash.ComputeHash(System.Text.Encoding.UTF8.GetBytes(input))

        ' Create a new Stringbuilder to collect the bytes
        ' and create a string.
        Dim sBuilder As New System.Text.StringBuilder()

        ' Loop through each byte of the hashed data 
        ' and format each one as a hexadecimal string.
        Dim i As Integer
        For i = 0 To data.Length - 1
            sBuilder.Append(data(i).ToString("x2"))
        Next i


        ' Return the hexadecimal string.
        Return sBuilder.ToString()

    End Function

    ''' <summary>
    ''' Counts months of delay, counting a started month as a whole one. Identical strings give 0.
    ''' With a due date, a SecondDate on or before the due date gives 0. Otherwise the
    ''' calendar-month difference is taken, and one more month is added when SecondDate is after
    ''' FirstDate plus that many months minus one day: from the 10th of a month to the 5th three
    ''' months later gives 3, and to the 15th gives 4. Without a due date, a negative difference
    ''' gives 0 and a positive one is raised by 1, so dates in consecutive months give 2.
    ''' </summary>
    Public Shared Function MonthDifference(ByVal FirstDate As String, ByVal SecondDate As String, Optional ByVal strChlDueDate As String = "") As Integer
        If String.Equals(FirstDate, SecondDate) Then
            Return 0
        End If
        ' CDate parses with the current culture, so both strings must be in its date format.
        Dim dt1 As DateTime = CDate(FirstDate)
        Dim dt2 As DateTime = CDate(SecondDate)

        Dim intMonths As Integer
        If strChlDueDate <> "" Then
            '' Challan DueDate
            '' dt2 (DatePaid)            

            Dim dtChlDueDate As Date = CDate(String.Format("{0}/{1}/{2}", Mid(strChlDueDate, 1, 2), Mid(strChlDueDate, 3, 2), Mid(strChlDueDate, 5, 4)))

            ' dt2 on or before the due date counts as no delay, even when it is later than
            ' FirstDate.
            If dt2 > dtChlDueDate = False Then
                Return 0
            End If

            intMonths = DateDiff(DateInterval.Month, dt1, dt2)
            Dim dtLDt As Date = DateAdd(DateInterval.Month, intMonths, dt1)
            Dim dtLastDate As Date = DateAdd(DateInterval.Day, -1, dtLDt)
            If dt2 > dtLastDate Then
                intMonths = intMonths + 1
            End If
        Else
            intMonths = DateDiff(DateInterval.Month, dt1, dt2)
            If intMonths < 0 Then
                Return 0
            End If
            If intMonths > 0 Then
                intMonths = intMonths + 1
            End If
        End If
        Return intMonths
    End Function
    ''' <summary>
    ''' Gives the same results as MonthDifference except when a due date is passed and SecondDate is
    ''' after it. In that case the extra month is added only when SecondDate is later than FirstDate
    ''' plus the counted months, with no one-day allowance: from the 10th to the 10th three months
    ''' later gives 3, where MonthDifference gives 4. The Do loop runs at most twice; the second
    ''' pass happens only in that case and stores the count computed at the end of the first.
    ''' Identical strings, or a SecondDate not after the due date, give 0.
    ''' </summary>
    Public Shared Function MonthDifferenceNEW(ByVal FirstDate As String, ByVal SecondDate As String, Optional ByVal strChlDueDate As String = "") As Integer
        Dim dt1 As DateTime
        Dim dt2 As DateTime
        Dim dtChlDueDate As Date
        Dim intMonths As Integer
        Dim iBeforeMonth As Integer
        Dim boolfirsttime As Boolean = False
        Dim bSecond As Boolean = False
        Dim bMinus As Boolean = False
        Dim bValidate As Boolean = False
        Do
            If boolfirsttime = True OrElse String.Equals(FirstDate, SecondDate) = False Then
                If boolfirsttime = False Then
                    dt1 = CDate(FirstDate)
                    dt2 = CDate(SecondDate)
                    If strChlDueDate = "" Then
                        intMonths = DateDiff(DateInterval.Month, dt1, dt2)
                        bMinus = intMonths < 0
                        If bMinus = False Then
                            If intMonths > 0 Then
                                intMonths = intMonths + 1
                            End If
                        End If
                    Else
                        dtChlDueDate = CDate(String.Format("{0}/{1}/{2}", Mid(strChlDueDate, 1, 2), Mid(strChlDueDate, 3, 2), Mid(strChlDueDate, 5, 4)))
                        bSecond = dt2 > dtChlDueDate
                        If bSecond = False Then
                            iBeforeMonth = 0
                            bValidate = True
                        End If

                    End If
                End If
                If boolfirsttime = True OrElse bSecond = False Then
                    If boolfirsttime = True OrElse bMinus = False Then
                        If boolfirsttime = True OrElse bValidate = False Then
                            boolfirsttime = False
                            iBeforeMonth = intMonths
                        End If
                    End If
                End If

            Else
                iBeforeMonth = 0
            End If

            ' Every path that does not need the second pass leaves here, and a negative month
            ' count becomes 0.
            If bSecond = False Then
                If bMinus = True Then
                    bMinus = False
                    iBeforeMonth = 0
                End If
                bValidate = False
                Exit Do
            End If

            ' Preparation for the second pass: recount the months and add one when SecondDate lies
            ' strictly after FirstDate plus that count.
            bSecond = False
            intMonths = DateDiff(DateInterval.Month, dt1, dt2)
            dtChlDueDate = CDate(String.Format("{0}/{1}/{2}", Mid(strChlDueDate, 1, 2), Mid(strChlDueDate, 3, 2), Mid(strChlDueDate, 5, 4)))
            Dim dtLDt As Date = DateAdd(DateInterval.Month, intMonths, dt1)
            If dt2 > dtLDt = True Then
                intMonths = intMonths + 1
            End If
            boolfirsttime = True
        Loop While boolfirsttime = True
        Return iBeforeMonth
    End Function
    ''' <summary>
    ''' Counts months of deduction delay from FirstDate to SecondDate. Identical strings give 0, and
    ''' without a due date the result is also 0. With a due date the calendar-month difference is
    ''' taken, and one more month is added when strDOFDeposit is later than FirstDate plus that many
    ''' months minus one day. From the 10th to the 20th of the next month, with a deposit on the
    ''' 25th of that month, the difference is 1 and the limit is the 9th, giving 2. When SecondDate
    ''' is before FirstDate the result can be zero or negative, which the caller treats as no delay.
    ''' </summary>
    Public Shared Function MonthDifferenceDeduction(ByVal FirstDate As String, ByVal SecondDate As String, Optional ByVal strChlDueDate As String = "", Optional ByVal strDOFDeposit As String = "") As Integer
        If String.Equals(FirstDate, SecondDate) Then
            Return 0
        End If
        Dim dt1 As DateTime = CDate(FirstDate)
        Dim dt2 As DateTime = CDate(SecondDate)

        Dim intMonths As Integer
        If strChlDueDate <> "" Then
            '' Challan DueDate
            '' dt2 (DatePaidforDeduction)

            intMonths = DateDiff(DateInterval.Month, dt1, dt2)

            ' When a due date is given, strDOFDeposit must parse as a date, or CDate throws to the
            ' caller.
            Dim dtDepositDate As Date = CDate(strDOFDeposit)
            Dim dtChlDueDate1 As Date = CDate(String.Format("{0}/{1}/{2}", Mid(strChlDueDate, 1, 2), Mid(strChlDueDate, 3, 2), Mid(strChlDueDate, 5, 4)))
            Dim dtLDt1 As Date = DateAdd(DateInterval.Month, intMonths, dt1)
            Dim dtLastDate2 As Date = DateAdd(DateInterval.Day, -1, dtLDt1)

            If dtDepositDate > dtLastDate2 Then
                intMonths = intMonths + 1
            End If

        End If
        Return intMonths
    End Function

    ''' <summary>
    ''' Applies the shared background image when the form loads.
    ''' </summary>
    Private Sub frmReview_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        GlobalRevisedFunction.ChangeBackGroundImage(Me)
    End Sub

    ''' <summary>
    ''' Returns the rate to use for 2020 filings. For placeholder PANs it returns CRate unchanged
    ''' when IsPanNotAvblApplied is False, which both calls in ReviewGenration pass, and the default
    ''' 0 otherwise. For other PANs the rate is cut by a quarter when all of these hold: form 26Q or
    ''' 27EQ, IsResident true, a positive CRate, a deduction date present, year 2020 or later,
    ''' bPanCheck off, a deduction date inside the fixed window, and a section not listed in the
    ''' Select Case. For example, 10 becomes 7.5. Every other case returns CRate.
    ''' </summary>
    Public Function GetCovid19Rates(ByVal CRate As Double, ByVal RecptType1 As String, ByVal DateTaxDeducted As Date, ByVal IsResident As Boolean, ByVal IsPanNotAvblApplied As Boolean, ByVal drShortDeduction As DataRow, ByVal dedRows As DataRow) As Double
        Dim DtSection As New DataTable
        Dim StrondSectionCode As String = String.Empty
        Dim ToResidentNationality As String = ""
        ' The deductee-type filter is 0,2 for 24Q and 0,1 for other forms.
        ToResidentNationality = IIf(gCurrentFormCode = "24Q", "0,2", "0,1")
        Dim strDisplayAll As String = ""

        strDisplayAll = DataAccessLayer.ClsDLDataManager.GetScalarValue("select ShowAll from DeducteeActive where Orgid='" & Replace(My.Settings.gCurrentOrgID.ToString(), "'", "''") & "' and ActiveYear=" & gCurrentFinyear & "")
        ' The organisation's ShowAll value for the active year decides whether the full deductee
        ' list or the active-year list is loaded.
        If strDisplayAll <> "1" Then
            DtSection = DataAccessLayer.ClsDLDataManager.getTable(DataAccessLayer.ClsDLDataManager.ReturnQueryStr("DeducteeType", ToResidentNationality, My.Settings.gCurrentOrgID, "", "", "", False, ""), True, False)
        Else
            DtSection = DataAccessLayer.ClsDLDataManager.getTable(DataAccessLayer.ClsDLDataManager.ReturnQueryStr("DeducteeType", ToResidentNationality, My.Settings.gCurrentOrgID, "Active", gCurrentFinyear, "", False, ""), True, False)
        End If

        DtSection.DefaultView.Sort = "FirstName"
        DtSection = DtSection.DefaultView.ToTable

        StrondSectionCode = DataAccessLayer.ClsDLDataManager.ReturnQueryStr("DeducteeType", ToResidentNationality, My.Settings.gCurrentOrgID, "", "", "", False, "")
        ' CoVID 19

        Dim strTaxRateuser As Double = 0

        ' IsResident is recomputed regardless of the argument. It becomes True for a deductee with
        ' a PAN on 26Q, or whose IsDeducteeResident is N or empty. The transaction's Deducteeid
        ' must be present in DtSection, since DedRow(0) is read directly.
        IsResident = False

        ' a = b = False compares the first two values and then compares the result with False, so
        ' this requires the PAN text not to be System.Data.DataRowView and to be non-empty.
        If dedRows("PAN").ToString() = "System.Data.DataRowView" = False And Len(dedRows("PAN")) > 0 Then
            Dim DedRow As DataRow()
            DedRow = DtSection.Select("[DeducteeID]='" & drShortDeduction("Deducteeid") & "'")
            If gCurrentFormCode = "26Q" Or DedRow(0).Item("IsDeducteeResident").ToString = "N" Or DedRow(0).Item("IsDeducteeResident").ToString = "" Then
                IsResident = True
            End If

        End If

        If dedRows("PAN").ToString.Trim.ToUpper = "PANNOTAVBL" Or dedRows("PAN").ToString.Trim.ToUpper = "PANINVALID" Or dedRows("PAN").ToString.Trim.ToUpper = "PANAPPLIED" Then
            If IsPanNotAvblApplied = False Then
                IsPanNotAvblApplied = True
                IsPanNotAvblApplied = False
                strTaxRateuser = CRate
                GetCovid19Rates = Convert.ToDouble(strTaxRateuser)
            End If
        Else
            If CRate > 0 And (gCurrentFormCode = "26Q" Or gCurrentFormCode = "27EQ") And IsResident And Not IsDBNull(dedRows("Date of Deduction")) And gCurrentFinyear >= 2020 And Not bPanCheck Then
                ' Both comparisons convert the string literals to Dates under the current culture.
                If DateTaxDeducted >= "14/05/2020" And DateTaxDeducted <= "31/03/2021" Then
                    Select Case RecptType1
                        Case "192A", "194B", "194BB", "194N", "194NF", "A", "K", "M", "N", "O", "P"
                            strTaxRateuser = CRate
                        Case Else
                            ' A 25 percent reduction: a rate of 2 becomes 1.5.
                            strTaxRateuser = CRate - (CRate * (25 / 100))
                    End Select
                Else
                    strTaxRateuser = CRate
                End If
            Else
                strTaxRateuser = CRate
            End If
            GetCovid19Rates = strTaxRateuser
        End If

    End Function


    ''' <summary>
    ''' Returns the master DPN rate for the section and option, with option 1 when empty, or a
    ''' raised rate for non-filers. A found rate replaces CRate, so both doubled values then match.
    ''' For non-filers the result is twice the rate but at least 5, with two exceptions: a
    ''' placeholder PAN outside 27EQ whose rate is below 20 keeps CRate, and 27EQ caps the result at
    ''' 10 when twice CRate exceeds 10. Rate 2 gives 5, rate 10 gives 20, and on 27EQ rate 6 gives
    ''' 10. For filers with no master row the result is 0.
    ''' </summary>
    Public Function ApplySection206AB_CCA_Rates(ByVal CRate As Double, ByVal SectionCode As String, ByVal SelectOption As String, ByVal DeducteePAN As String, ByVal IsNonFiler As Boolean) As Double
        If SelectOption = "" Then
            SelectOption = "1"
        End If

        Dim RateRtn As Double = 0
        Dim TwentyPer As Double = 20 ' Normal Rate and Non PAN
        Dim objreader1 As OleDbDataReader
        objreader1 = DataAccessLayer.ClsDLDataManager.getDataReader(DataAccessLayer.ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRateDPN", SectionCode, SelectOption, gCurrentFinyear, "", "", False, ""))
        ' Read is called before HasRows is checked; HasRows reports whether the query returned any
        ' row, and the reader is closed before the non-filer logic.
        objreader1.Read()
        If objreader1.HasRows = True Then
            RateRtn = objreader1("TaxRate")
            CRate = RateRtn
        End If
        objreader1.Close()
        ' For 27EQ the threshold becomes 5 and RateRtn takes CRate, so DPNPer doubles the same
        ' rate as TwoTimesRate.
        If IsNonFiler Then
            If gCurrentFormCode = "27EQ" Then
                TwentyPer = 5
                RateRtn = CRate
            Else
                TwentyPer = 20
            End If
            objreader1 = Nothing

            Dim RateRtnAmt As Double = 0
            Dim TwoTimesRate As Double = CRate * 2
            Dim DPNPer As Double = RateRtn * 2

            Dim Per5 As Double = 5

            ' The threshold test applies only outside 27EQ; a placeholder PAN with a rate at or
            ' above 20 falls through to the doubling below.
            If (DeducteePAN = "PANNOTAVBL" Or DeducteePAN = "PANINVALID" Or DeducteePAN = "PANAPPLIED") And RateRtn < TwentyPer And gCurrentFormCode <> "27EQ" Then
                RateRtnAmt = CRate
            Else
                ' The larger of the two doubled rates is taken, and the result is raised to 5 when
                ' that is lower.
                If TwoTimesRate > DPNPer Then
                    If TwoTimesRate > Per5 Then
                        RateRtnAmt = TwoTimesRate
                    Else
                        RateRtnAmt = Per5
                    End If
                Else
                    If DPNPer > Per5 Then
                        RateRtnAmt = DPNPer
                    Else
                        RateRtnAmt = Per5

                    End If
                End If

            End If
            If gCurrentFormCode = "27EQ" And TwoTimesRate > 10.0 Then
                RateRtnAmt = 10.0
            End If
            Return RateRtnAmt
        Else
            Return RateRtn
        End If


    End Function
End Class

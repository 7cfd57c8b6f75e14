' Validates an imported spreadsheet, held as a DataSet, before it is saved, choosing one rule set
' from sImpType: deductee masters, other deductees, transactions, challan deposits, salary,
' allowances and two kinds of Chapter VI-A deductions. Each branch reads its lookup tables once
' through ClsDLDataManager, walks the sheet's rows, compares each cell with those tables and with
' sibling rows, and reports every failed rule through AddGridText into dgvError, which is cleared
' first. Several branches also rewrite cells in place (blanks to 0, thousands commas stripped, IDs
' and form codes filled), so the caller's DataSet is changed. pbr follows the current row and is
' reset at the end or on an exception.
Option Compare Text

Imports System.Math
Imports System.Data.SqlClient
Imports DataAccessLayer
Imports DataAccessLayer.ClsDLDataManager
Imports Telerik.WinControls.UI
Imports Telerik.WinControls
Imports GenricClass.PAN
Imports GenricClass.eMailid
Imports Telerik.WinControls.Data

Partial Public Class FrmImportExcel
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Takes the imported sheets in DSOrg and the error grid by reference and returns nothing, so a
    ''' caller sees the outcome only as rows added to dgvError and as cells rewritten inside DSOrg.
    ''' Table 0 holds the imported rows for most import types; the TRANSACTION branch also reads
    ''' DSOrg.Tables(1) for known challan serial numbers, and the DEPOSIT branch reads the table
    ''' named HeadEntryTaxDeposit. The current organisation, financial year, quarter and form code
    ''' come from My.Settings and the g-prefixed globals, which must be set before the call because
    ''' they shape both the queries and the rules.
    ''' </summary>
    Public Sub ValidateExcelData(ByVal DSOrg As DataSet, ByRef dgvError As Telerik.WinControls.UI.RadGridView)
        Dim intRowLoop As Integer = 0
        Dim bTest As Boolean = False
        Dim row As DataGridViewRow
        Dim Objaddress As GenricClass.eMailid
        Dim objPan As GenricClass.PANDeductee
        Dim strEmailid As String = ""
        Dim getstrEmailid As String
        Dim dDudatedate As Date
        Dim strpostdated As String

        Dim intdeductcode As Integer = 0
        Dim dtduductee As DataTable
        Dim dtstate As DataTable
        Dim dtgender As DataTable
        Dim vSalTable1 As String
        Dim dtAlreadyExist As DataTable
        Dim intExecResult As Integer
        Dim strQuery As String
        Dim strErrorMsgEmpCode As String

        Dim dtheadentryTaxDeposite As DataTable
        Dim DateQuard1 As Date
        Dim DateQuard2 As Date

        Dim TotalPayment As Double = 0

        Dim TotalDeposited As Double = 0
        Dim chkround As Double
        Dim orgtype As String

        ' Entries from an earlier run are removed first, so after the call the grid holds only
        ' this run's findings; every check below only appends.
        dgvError.Rows.Clear()
        Dim d As Double = 0
        Dim dSum As Double = 0

        ' One Try covers every branch. An exception from a cell conversion that is not wrapped in
        ' its own Try, such as CDate or CInt, jumps to the Catch at the end: the remaining rows
        ' are not checked, while the entries already added to dgvError stay in place.
        Try
            pbr.Minimum = 0
            ' pbr.Value later receives the zero-based row index, so the maximum is the last index:
            ' for a sheet of 25 rows it is 24, and for an empty sheet it becomes -1. The bound
            ' always comes from table 0, also in the DEPOSIT branch, whose loop runs over the
            ' HeadEntryTaxDeposit table instead.
            pbr.Maximum = DSOrg.Tables(0).Rows.Count - 1


            ' Select Case on strings honours Option Compare Text, so 'deductee' or 'Salary' select
            ' the same branch as the upper-case labels; a value matching no Case runs no checks
            ' and only resets pbr.
            Select Case sImpType

                Case "DEDUCTEE"
                    ' checkMaxLength runs before any row is examined. The master tables below are
                    ' read once per call, so each per-row test is an in-memory DataTable.Select
                    ' rather than a database round trip.
                    checkMaxLength()
                    Objaddress = New GenricClass.eMailid
                    dtduductee = New DataTable
                    ' Every PAN and FirstName already stored for the current organisation; the
                    ' duplicate search at the end of each row looks only in this table.
                    strQuery = "select PAN,FirstName from DeducteeMaster where OrgID = '" & My.Settings.gCurrentOrgID & "'"
                    dtduductee = ClsDLDataManager.getTable(strQuery, True, False)
                    objPan = New GenricClass.PANDeductee
                    dtstate = New DataTable
                    strQuery = "select order1,text from pickcode where pickcode = 18"
                    dtstate = ClsDLDataManager.getTable(strQuery, True, False)

                    dtgender = New DataTable
                    ' Rows of pickcode 4 with their display text; despite the variable's name,
                    ' each row's State cell is matched against this table below.
                    strQuery = "select order1,text from pickcode where pickcode = 4"
                    dtgender = ClsDLDataManager.getTable(strQuery, True, False)

                    ' The loop visits every index, deleted rows included; those are skipped by the
                    ' RowState test but still advance the progress bar.
                    For intRowLoop = 0 To DSOrg.Tables(0).Rows.Count - 1

                        ' Reading Item on a row in the Deleted state raises
                        ' DeletedRowInaccessibleException, so this guard must enclose every cell
                        ' read of the row.
                        If DSOrg.Tables(0).Rows(intRowLoop).RowState <> DataRowState.Deleted Then


                            Dim dupdedrow() As DataRow
                            ' The checks are independent and none returns early, so one row can
                            ' collect several entries at once, for example a blank name together
                            ' with a bad PAN and a future birth date.
                            If DSOrg.Tables(0).Rows(intRowLoop).Item("Name").ToString.Trim = "" Then
                                AddGridText(intRowLoop, "Name", "Name", "Name cannot be Blank", dgvError)
                            End If

                            ' A blank State is reported here and then still goes through the
                            ' lookup below, which reports it again unless the lookup table has a
                            ' matching text.
                            If DSOrg.Tables(0).Rows(intRowLoop).Item("State").ToString.Trim = "" Then
                                AddGridText(intRowLoop, "State", "State", "State cannot be Blank", dgvError)
                            End If

                            ' The State text must equal the text column of some pickcode 4 row.
                            ' DataTable.Select compares strings according to the table's
                            ' CaseSensitive property, false by default, and not according to
                            ' Option Compare Text. The message echoes the value exactly as
                            ' entered.
                            If dtgender.Select("text = '" & DSOrg.Tables(0).Rows(intRowLoop).Item("State") & "'").Length = 0 Then
                                AddGridText(intRowLoop, "State", "State", "Please check State in Excel sheet You have entered " & DSOrg.Tables(0).Rows(intRowLoop).Item("State") & ".", dgvError)
                            End If

                            If DSOrg.Tables(0).Rows(intRowLoop).Item("Gender").ToString.Trim = "" Then
                                ' Only Male or Female pass, in any letter case and with
                                ' surrounding spaces trimmed: ' female ' passes, 'F' or 'M' fails.
                                ' A blank value reports only the blank message, because the ElseIf
                                ' is then skipped.
                                AddGridText(intRowLoop, "Gender", "Gender", "Gender cannot be Blank", dgvError)
                            ElseIf DSOrg.Tables(0).Rows(intRowLoop).Item("Gender").ToString.Trim.ToUpper <> "MALE" And DSOrg.Tables(0).Rows(intRowLoop).Item("Gender").ToString.Trim.ToUpper <> "FEMALE" Then
                                AddGridText(intRowLoop, "Gender", "Gender", "Please check Gender in Excel sheet You have entered " & DSOrg.Tables(0).Rows(intRowLoop).Item("Gender") & ".", dgvError)
                            End If

                            ' A pin of exactly '0' is exempt, and so is an empty cell, because the
                            ' length test needs more than zero characters; anything else must be
                            ' six characters long. '400001' passes, '4000' and '4000011' fail.
                            ' Only the length is tested, not the characters.
                            If DSOrg.Tables(0).Rows(intRowLoop).Item("PinCode").ToString.Trim <> "0" Then
                                If Len(DSOrg.Tables(0).Rows(intRowLoop).Item("PinCode").ToString.Trim) > 0 And Len(DSOrg.Tables(0).Rows(intRowLoop).Item("PinCode").ToString.Trim) <> 6 Then
                                    AddGridText(intRowLoop, "Pin Code", "PinCode", "Invalid PinCode", dgvError)
                                End If
                            End If

                            ' A blank PAN is reported here and is then still handed to the format
                            ' check below; both checks run for every row.
                            If DSOrg.Tables(0).Rows(intRowLoop).Item("PAN").ToString.Trim = "" Then
                                AddGridText(intRowLoop, "PAN", "PAN", "PAN cannot be left Blank", dgvError)
                            End If

                            ' Panformatcheck receives the cell uppercased, so a lower-case PAN is
                            ' judged as if typed in capitals; a False result adds an Invalid PAN
                            ' entry.
                            If objPan.Panformatcheck(UCase(DSOrg.Tables(0).Rows(intRowLoop).Item("PAN").ToString)) = False Then
                                AddGridText(intRowLoop, "PAN", "PAN", "Invalid PAN", dgvError)
                            End If

                            ' DBvalid turns True only when the birth date is present, parses and
                            ' lies before today; the joining-date block relies on it so that it
                            ' never compares against a birth date that failed.
                            Dim DBvalid As Boolean = False

                            ' Blank, unparsable and not-in-the-past are exclusive outcomes here,
                            ' so a bad birth date yields exactly one entry.
                            If DSOrg.Tables(0).Rows(intRowLoop).Item("DateofBirth").ToString.Trim = "" Then
                                AddGridText(intRowLoop, "Date of Birth", "DateofBirth", "Date of Birth cannot be Blank", dgvError)
                            Else
                                ' IsDate accepts a Date value or a string the current culture can
                                ' parse, so '31/12/1990' passes only where day-first dates are the
                                ' local format.
                                If Not IsDate(DSOrg.Tables(0).Rows(intRowLoop).Item("DateofBirth")) Then
                                    AddGridText(intRowLoop, "Date of Birth", "DateofBirth", "Invalid Date of Birth.", dgvError)
                                Else
                                    ' Now.Date is today at midnight, so a birth date equal to
                                    ' today fails and yesterday's passes.
                                    If CDate(DSOrg.Tables(0).Rows(intRowLoop).Item("DateofBirth")) >= Now.Date Then
                                        AddGridText(intRowLoop, "Date of Birth", "DateofBirth", "Date of Birth can not be greater than or equal to current date.", dgvError)
                                    Else : DBvalid = True
                                    End If
                                End If
                            End If

                            ' Joining dates follow the same three-step rule as birth dates; a
                            ' joining date of today is rejected too.
                            If DSOrg.Tables(0).Rows(intRowLoop).Item("DateofJoining").ToString.Trim = "" Then
                                AddGridText(intRowLoop, "Date of Joining", "DateofJoining", "Date of Joining cannot be Blank", dgvError)
                            Else
                                If Not IsDate(DSOrg.Tables(0).Rows(intRowLoop).Item("DateofJoining")) Then
                                    AddGridText(intRowLoop, "Date of Joining", "DateofJoining", "Invalid Date of Joining.", dgvError)
                                Else
                                    If CDate(DSOrg.Tables(0).Rows(intRowLoop).Item("DateofJoining")) >= Now.Date Then
                                        AddGridText(intRowLoop, "Date of Joining", "DateofJoining", "Date of Joining can not be greater than or equal to current date.", dgvError)
                                    Else
                                        ' The order test runs only when both dates are valid.
                                        ' Birth 01/01/1990 with joining 01/01/1990 fails, since
                                        ' equal dates count as an error; joining 02/01/1990
                                        ' passes. The entry is filed under the joining-date
                                        ' column.
                                        If DBvalid = True Then
                                            If CDate(DSOrg.Tables(0).Rows(intRowLoop).Item("DateofBirth")) >= CDate(DSOrg.Tables(0).Rows(intRowLoop).Item("DateofJoining")) Then
                                                AddGridText(intRowLoop, "Date of Joining", "DateofJoining", "Date of Birth can not be greater than or equal to date of joining.", dgvError)
                                            End If
                                        End If
                                    End If
                                End If
                            End If


                            ' Designation is mandatory for this import type; the Others branch
                            ' does not look at it.
                            If DSOrg.Tables(0).Rows(intRowLoop).Item("Designation").ToString.Trim = "" Then
                                AddGridText(intRowLoop, "Designation", "Designation", "Designation cannot be Blank", dgvError)
                            End If

                            ' The limit applies after Trim: a 20-character designation passes and
                            ' 21 fails. A blank cell only gets the blank message above, because
                            ' its trimmed length is zero.
                            If DSOrg.Tables(0).Rows(intRowLoop).Item("Designation").ToString.Trim.Length > 20 Then
                                AddGridText(intRowLoop, "Designation", "Designation", "Designation length cannot be exceed 20 charachters", dgvError)
                            End If


                            ' Trimmed PAN used only for the placeholder test; the filter below
                            ' reads the cell again.
                            Dim strpan As String = CStr(LTrim(RTrim(DSOrg.Tables(0).Rows(intRowLoop).Item("PAN"))))
                            Dim strDupPan As String
                            ' PANNOTAVBL, PANAPPLIED and PANINVALID stand for a missing PAN, and
                            ' many deductees may share them, so they skip the duplicate search.
                            ' With Option Compare Text these comparisons are already
                            ' case-insensitive; the UCase calls do not change the outcome.
                            If UCase(strpan) = "PANNOTAVBL" Or UCase(strpan) = "PANAPPLIED" Or UCase(strpan) = "PANINVALID" Then
                                strDupPan = ""
                            Else
                                ' A duplicate is an existing master row with the same PAN and the
                                ' same first name. Apostrophes in the name are doubled so the
                                ' filter stays a valid string literal, e.g. O'Neil becomes
                                ' firstname='O''Neil'. The PAN is trimmed but the name is not, so
                                ' leading or trailing spaces in the name take part in the match.
                                dupdedrow = dtduductee.Select("pan='" & DSOrg.Tables(0).Rows(intRowLoop).Item("pan").ToString.Trim & "' and firstname='" & Replace(DSOrg.Tables(0).Rows(intRowLoop).Item("Name").ToString, "'", "''") & "'")
                                If dupdedrow.Length >= 1 Then
                                    AddGridText(intRowLoop, "PAN", "PAN", "Deductee Name Already Exists with Same Pan, Name or PAN of Deductee should be diffrent", dgvError)
                                End If
                            End If
                        End If
                        ' Progress moves after each row, whether or not it was deleted.
                        pbr.Value = intRowLoop

                    Next

                ' Uses the same master and pickcode lookups as DEDUCTEE, but first flags PANs
                ' repeated within the sheet, then rejects any PAN already in the master regardless
                ' of name, and validates the recipient type; gender, birth and joining dates and
                ' designation are not checked here.
                Case "Others"
                    checkMaxLength()
                    Dim Objaddresss As New GenricClass.eMailid
                    Dim dupdedrowa() As DataRow
                    Dim dtduducteea As New DataTable
                    Dim objPan1 As New GenricClass.PANDeductee

                    Dim dtstates As DataTable
                    Dim dtrecptype As DataTable

                    strQuery = "select PAN,FirstName from DeducteeMaster where OrgID = '" & My.Settings.gCurrentOrgID & "'"
                    ' Loaded once per call; every row's existence checks search this in-memory
                    ' table.
                    dtduducteea = ClsDLDataManager.getTable(strQuery, True, False)

                    dtstates = New DataTable
                    strQuery = "select order1,text from pickcode where pickcode = 18"
                    ' Despite its name, this pickcode 18 table is the one searched for the
                    ' recipient type further down.
                    dtstates = ClsDLDataManager.getTable(strQuery, True, False)

                    dtrecptype = New DataTable
                    strQuery = "select order1,text from pickcode where pickcode = 4"
                    ' Despite its name, this pickcode 4 table is the one searched for the State
                    ' value.
                    dtrecptype = ClsDLDataManager.getTable(strQuery, True, False)

                    'same PAN more than once in the sheet
                    Dim duplicates As Object = DSOrg.Tables(0).AsEnumerable().GroupBy(Function(r) New With {Key .PAN = r("PAN").ToString.Trim.ToUpper}).Where(Function(e) e.Count > 1).ToList()
                    ' The grouping above keys on an anonymous type whose PAN property is declared
                    ' Key, so groups compare by the trimmed, upper-cased PAN value; a group with
                    ' more than one row is a duplicate. Blank PANs form a group too, as do
                    ' repeated placeholders, so two rows both marked PANNOTAVBL are flagged. The
                    ' result is typed Object, so Count and Key are resolved late-bound at run
                    ' time.
                    If duplicates.Count > 0 Then
                        ' Each duplicate group triggers one full pass over the sheet, marking
                        ' every row whose upper-cased PAN equals the group key; a PAN appearing
                        ' three times gives one entry on each of those three rows. These entries
                        ' are added before the per-row loop starts, so they come first in
                        ' dgvError.
                        For Each dupdeductee In duplicates
                            For intRowLoop = 0 To DSOrg.Tables(0).Rows.Count - 1
                                If DSOrg.Tables(0).Rows(intRowLoop).Item("PAN").ToString.ToUpper = dupdeductee.Key.PAN.ToString.Trim.ToUpper Then
                                    AddGridText(intRowLoop, "PAN", "PAN", "Same records (Name + Pan) are there multiple times in excel sheet, Kindly Check", dgvError)
                                End If
                            Next
                        Next

                    End If

                    ' Per-row checks; deleted rows are skipped for the same reason as in the
                    ' DEDUCTEE branch.
                    For intRowLoop = 0 To DSOrg.Tables(0).Rows.Count - 1

                        If DSOrg.Tables(0).Rows(intRowLoop).RowState <> DataRowState.Deleted Then

                            ' Name, State and pin follow the same rules as for deductees.
                            If DSOrg.Tables(0).Rows(intRowLoop).Item("Name").ToString.Trim = "" Then
                                AddGridText(intRowLoop, "Name", "Name", "Name cannot be Blank", dgvError)
                            End If

                            If DSOrg.Tables(0).Rows(intRowLoop).Item("State").ToString.Trim = "" Then
                                AddGridText(intRowLoop, "State", "State", "State cannot be Blank", dgvError)
                            End If

                            ' State must equal the text of a pickcode 4 row; as elsewhere the
                            ' Select filter follows the DataTable's case setting, not Option
                            ' Compare Text.
                            If dtrecptype.Select("text = '" & DSOrg.Tables(0).Rows(intRowLoop).Item("State") & "'").Length = 0 Then
                                AddGridText(intRowLoop, "State", "State", "Please check State in Excel sheet You have entered " & DSOrg.Tables(0).Rows(intRowLoop).Item("State") & ".", dgvError)
                            End If

                            ' Pin rule as for deductees: '0' and blank pass, anything else must be
                            ' exactly six characters.
                            If DSOrg.Tables(0).Rows(intRowLoop).Item("PinCode").ToString.Trim <> "0" Then
                                If Len(DSOrg.Tables(0).Rows(intRowLoop).Item("PinCode").ToString.Trim) > 0 And Len(DSOrg.Tables(0).Rows(intRowLoop).Item("PinCode").ToString.Trim) <> 6 Then
                                    AddGridText(intRowLoop, "Pin Code", "PinCode", "Invalid PinCode", dgvError)
                                End If
                            End If

                            ' Blank is reported here; the format check below also runs on the same
                            ' value.
                            If DSOrg.Tables(0).Rows(intRowLoop).Item("PAN").ToString.Trim = "" Then
                                AddGridText(intRowLoop, "PAN", "PAN", "PAN cannot be left Blank", dgvError)
                            End If


                            ' Here the PAN is trimmed as well as uppercased before the format
                            ' check, so ' abc ' is judged as 'ABC'.
                            If objPan1.Panformatcheck(UCase(LTrim(RTrim(DSOrg.Tables(0).Rows(intRowLoop).Item("PAN").ToString)))) = False Then
                                AddGridText(intRowLoop, "PAN", "PAN", "Invalid PAN", dgvError)
                            End If

                            ' In this branch any master row with the same PAN, whatever its name,
                            ' is an error; placeholder PANs are exempt. The filter uses the cell
                            ' untrimmed, and Select's default case-insensitivity lets a lower-case
                            ' sheet PAN match a stored upper-case one.
                            If UCase(DSOrg.Tables(0).Rows(intRowLoop).Item("PAN").ToString) <> "PANNOTAVBL" And UCase(DSOrg.Tables(0).Rows(intRowLoop).Item("PAN").ToString) <> "PANAPPLIED" And UCase(DSOrg.Tables(0).Rows(intRowLoop).Item("PAN").ToString) <> "PANINVALID" Then
                                Dim foundRows() As DataRow
                                foundRows = dtduducteea.Select("pan ='" & DSOrg.Tables(0).Rows(intRowLoop).Item("pan").ToString & "'")
                                If foundRows.Length > 0 Then
                                    AddGridText(intRowLoop, "PAN", "PAN", "Deductee already exists with Same PAN. Deductee should be diffrent. Kindly Check", dgvError)
                                End If
                            End If

                            Dim bDupPan As Boolean = False
                            Dim strpan As String = CStr(LTrim(RTrim(DSOrg.Tables(0).Rows(intRowLoop).Item("PAN"))))
                            Dim strDupPan As String = ""
                            If UCase(strpan) = "PANNOTAVBL" Or UCase(strpan) = "PANAPPLIED" Or UCase(strpan) = "PANINVALID" Then
                                strDupPan = ""
                            Else
                                ' The stricter PAN-plus-first-name test runs as well, so a row
                                ' whose PAN and first name both match a stored deductee receives
                                ' two PAN entries: one from the PAN-only test above and one from
                                ' this one.
                                dupdedrowa = dtduducteea.Select("pan='" & DSOrg.Tables(0).Rows(intRowLoop).Item("pan").ToString & "' and firstname='" & Replace(DSOrg.Tables(0).Rows(intRowLoop).Item("Name").ToString, "'", "''") & "'")
                                If dupdedrowa.Length >= 1 Then
                                    AddGridText(intRowLoop, "PAN", "PAN", "Deductee Name Already Exists with Same Pan, Name or PAN of Deductee should be diffrent", dgvError)
                                End If
                            End If

                            If strDupPan <> "" Then
                                AddGridText(intRowLoop, "PAN", "PAN", "Deductee Name Already Exists with Same Pan, Name or PAN of Deductee should be diffrent", dgvError)
                            End If


                            ' Two long AOP labels are rewritten to shorter ones before the lookup,
                            ' e.g. 'AOP (consisting companies as members)' becomes 'AOP (companies
                            ' as members)'; any other value is looked up unchanged. The Case match
                            ' honours Option Compare Text.
                            Dim strRecptType As Object = DSOrg.Tables(0).Rows(intRowLoop).Item("RecptType")
                            Select Case strRecptType
                                Case "AOP (except consisting companies as members)"
                                    strRecptType = "AOP (except companies as members)"
                                Case "AOP (consisting companies as members)"
                                    strRecptType = "AOP (companies as members)"
                            End Select

                            ' The mapped value must match the text of a pickcode 18 row; the
                            ' message quotes the original cell, not the mapped label.
                            If dtstates.Select("text = '" & strRecptType & "'").Length = 0 Then
                                AddGridText(intRowLoop, "Reciepient Type", "RecptType", "Please check in Excel sheet. You have entered " & DSOrg.Tables(0).Rows(intRowLoop).Item("RecptType") & ".", dgvError)
                            End If


                        End If
                        pbr.Value = intRowLoop
                    Next


                ' TRANSACTION rows are deduction entries tied to a challan through ChallanSerial.
                ' For the current organisation, year, quarter and form, the branch first loads the
                ' section codes on the challans, each challan's amount and serial, and the tax
                ' already saved per challan. Each row is then checked for its challan's running
                ' total, section, serial, deductee link, amounts, reason code, dates and
                ' section-based form code, and several cells are rewritten along the way.
                Case "TRANSACTION"

                    ' checkMaxLength2 is the variant used for this import type and runs before any
                    ' row is read.
                    checkMaxLength2()
                    Dim objPans As New GenricClass.PAN
                    Dim TotalTaxAmt As Double = 0
                    ' 999999 marks that no challan total has been checked yet, which forces the
                    ' total check on the first row.
                    Dim PreviousSerial As Integer = 999999
                    Dim strQuarter As String = ""
                    Dim PreviouspendingTax As Double
                    If gCurrentQuarter = 1 Then
                        strQuarter = "(1,2,3)"
                    ElseIf gCurrentQuarter = 2 Then
                        strQuarter = "(4,5,6)"
                    ElseIf gCurrentQuarter = 3 Then
                        strQuarter = "(7,8,9)"
                    ElseIf gCurrentQuarter = 4 Then
                        strQuarter = "(10,11,12)"
                    End If
                    Dim PendingTax As Double

                    Dim dttaxsectionDecute As New DataTable
                    Dim DtChallan As New DataTable
                    Dim dtRemainingTax As New DataTable
                    ' Section codes of every challan in scope; the inner join to challanserial
                    ' keeps only challans that have a serial. Each row's SectionCode must appear
                    ' among them.
                    strQuery = "select Headentrytaxdeposit.SectionCode from HeadEntryTaxDeposit2013 Headentrytaxdeposit inner join challanserial on challanserial.ChallnID = Headentrytaxdeposit.challanid where Headentrytaxdeposit.Orgid = '" & My.Settings.gCurrentOrgID.ToString() & "' and Headentrytaxdeposit.FinYear = " & gCurrentFinyear & " and Headentrytaxdeposit.CH_Qtr = " & gCurrentQuarter & " and Headentrytaxdeposit.FormCode = '" & gCurrentFormCode & "'"
                    dttaxsectionDecute = ClsDLDataManager.getTable(strQuery, True, False)
                    ' Challan id, amount and serial for the same scope. The amount is later read
                    ' by position as ItemArray(1), so the order of this select list must stay as
                    ' it is.
                    strQuery = "select Headentrytaxdeposit.ChallanId,TotalAmount,Serialnumber from HeadEntryTaxDeposit2013 Headentrytaxdeposit inner join challanserial on challanserial.ChallnID = Headentrytaxdeposit.challanid " & _
                             " where Headentrytaxdeposit.Orgid = '" & My.Settings.gCurrentOrgID.ToString() & "' and Headentrytaxdeposit.FinYear = " & gCurrentFinyear & " and Headentrytaxdeposit.CH_Qtr = " & gCurrentQuarter & " and Headentrytaxdeposit.FormCode = '" & gCurrentFormCode & "'"
                    DtChallan = ClsDLDataManager.getTable(strQuery, True, False)
                    ' Tax already saved against each challan, summed per challan and serial. The
                    ' sum is the first, unnamed column and is read as ItemArray(0); reordering the
                    ' select list breaks that read.
                    strQuery = "select sum(TotalTaxDeductedorCollected),Headentrytaxdeposit.challanid,ChallanSerial.serialnumber  from DeducteeTransactions2013 deducteetransactions,HeadEntryTaxDeposit2013 Headentrytaxdeposit,ChallanSerial where challanserial.ChallnID = Headentrytaxdeposit.challanid and deducteetransactions.ChallanID = Headentrytaxdeposit.challanid and Headentrytaxdeposit.Orgid = '" & My.Settings.gCurrentOrgID.ToString() & "' " & _
                               " and Headentrytaxdeposit.FinYear = " & gCurrentFinyear & " and Headentrytaxdeposit.CH_Qtr = " & gCurrentQuarter & " " & _
                               " and Headentrytaxdeposit.FormCode = '" & gCurrentFormCode & "' group by Headentrytaxdeposit.challanid,ChallanSerial.serialnumber"
                    dtRemainingTax = ClsDLDataManager.getTable(strQuery, True, False)
                    For intRowLoop = 0 To DSOrg.Tables(0).Rows.Count - 1
                        ' Reset on every row; it is only filled and used when the challan serial
                        ' differs from the previous row's.
                        TotalTaxAmt = 0
                        ' The total is recomputed only when the serial differs from the previous
                        ' row's, so a run of consecutive rows for one challan is checked once; a
                        ' serial that reappears after another serial is checked again with the
                        ' same result. Val turns '05' and '5' into 5, so both name the same
                        ' challan.
                        If PreviousSerial <> Val(DSOrg.Tables(0).Rows(intRowLoop).Item("ChallanSerial")) Or PreviousSerial = 999999 Then
                            Dim dttotaltax() As DataRow
                            ' Sums TotalTaxDeductedorCollected over every sheet row with this
                            ' serial, not just the consecutive run. Convert.ToString then Val
                            ' makes blank or DBNull cells count as 0; Val reads digits only up to
                            ' the first character it cannot parse, so a cell written as '1,200'
                            ' contributes 1 here.
                            dttotaltax = DSOrg.Tables(0).Select("ChallanSerial='" & Val(DSOrg.Tables(0).Rows(intRowLoop).Item("ChallanSerial")) & "'")
                            For k = 0 To dttotaltax.Length - 1
                                TotalTaxAmt += Val(Convert.ToString(dttotaltax(k).Item("TotalTaxDeductedorCollected")))
                            Next
                            ' Adds what the database already holds for this challan, found by
                            ' serial number, so the limit covers previously imported and new
                            ' transactions together.
                            If dtRemainingTax.Rows.Count >= 1 Then
                                If dtRemainingTax.Select("serialnumber='" & Val(DSOrg.Tables(0).Rows(intRowLoop).Item("ChallanSerial")) & "'").Length > 0 Then
                                    PendingTax = CDbl(dtRemainingTax.Select("serialnumber='" & Val(DSOrg.Tables(0).Rows(intRowLoop).Item("ChallanSerial")) & "'")(0).ItemArray(0))
                                    TotalTaxAmt += PendingTax
                                End If
                            End If
                            ' TotalPayment stays 0 when no challan in scope has this serial, so
                            ' any positive total then fails the check.
                            TotalPayment = 0
                            If DtChallan.Select("serialnumber='" & Val(DSOrg.Tables(0).Rows(intRowLoop).Item("ChallanSerial")) & "'").Length > 0 Then
                                TotalPayment = CDbl(DtChallan.Select("serialnumber='" & Val(DSOrg.Tables(0).Rows(intRowLoop).Item("ChallanSerial")) & "'")(0).ItemArray(1))
                            End If
                            ' Both sides are rounded to whole units with Math.Round, which rounds
                            ' halves to even. Example: sheet rows for serial 3 sum to 1200.40 and
                            ' the database holds 500 for it; 1700.40 rounds to 1700, and against a
                            ' challan of 1700 the check passes. Had the database held 600, 1800 >
                            ' 1700 would raise the entry.
                            chkround = Math.Round(TotalTaxAmt, 0)
                            If chkround > Math.Round(TotalPayment, 0) Then
                                AddGridText(intRowLoop, "Total Tax Deducted or Collected", "TotalTaxDeductedorCollected", "Total value in Transactions for challan serial " & DSOrg.Tables(0).Rows(intRowLoop).Item("ChallanSerial") & " is greator than challan amount, Kindly make correction", dgvError)
                                ' Exit Sub ends validation at once: every later row stays
                                ' unchecked and the progress-bar reset at the end is skipped; only
                                ' this entry and those before it reach dgvError.
                                Exit Sub
                            End If
                            ' Remembered so the following rows of the same challan skip the total
                            ' check.
                            PreviousSerial = Val(DSOrg.Tables(0).Rows(intRowLoop).Item("ChallanSerial"))
                        End If

                        Dim dsection() As DataRow
                        ' The row's SectionCode must be one of the sections recorded on the
                        ' in-scope challans, as a plain string match; if those challans carry only
                        ' 194, a row with 94A is rejected. The message quotes the row's own
                        ' section code.
                        dsection = dttaxsectionDecute.Select("sectioncode='" & DSOrg.Tables(0).Rows(intRowLoop).Item("SectionCode") & "'")
                        If dsection.Length = 0 Then
                            AddGridText(intRowLoop, "Section Code", "SectionCode", "Wrong Section Selected. Section Code in current Select Challan Serial is " & DSOrg.Tables(0).Rows(intRowLoop).Item("SectionCode"), dgvError)
                        End If
                        Dim flag2 As Boolean = False
                        Dim drchallan() As DataRow

                        ' The remaining per-row checks skip deleted rows.
                        If DSOrg.Tables(0).Rows(intRowLoop).RowState <> DataRowState.Deleted Then

                            ' IsNumeric accepts values such as '12' or '1.5'; anything else gets a
                            ' format entry, and the checks below still run.
                            If Not IsNumeric(DSOrg.Tables(0).Rows(intRowLoop).Item("ChallanSerial")) Then
                                AddGridText(intRowLoop, "Challan Serial No", "ChallanSerial", "Incorrect Format of Challan Serial", dgvError)
                            End If

                            ' Blank and '0' both mean no serial; the cell is set to '0' so code
                            ' reading it afterwards finds a value instead of a blank.
                            If Convert.ToString(DSOrg.Tables(0).Rows(intRowLoop).Item("ChallanSerial")) = "" Or Convert.ToString(DSOrg.Tables(0).Rows(intRowLoop).Item("ChallanSerial")) = "0" Then
                                AddGridText(intRowLoop, "Challan Serial No", "ChallanSerial", "Challan Serial Number Cannot be blank", dgvError)
                                DSOrg.Tables(0).Rows(intRowLoop).Item("ChallanSerial") = "0"
                            Else
                                ' Only serials of at most nine characters are looked up in
                                ' DSOrg.Tables(1), whose serialnumber column lists the serials
                                ' this import knows; a longer value or no match leaves flag2 False
                                ' and reports a mismatch.
                                If Len(DSOrg.Tables(0).Rows(intRowLoop).Item("ChallanSerial").ToString) <= 9 Then
                                    drchallan = DSOrg.Tables(1).Select("serialnumber='" & Val(DSOrg.Tables(0).Rows(intRowLoop).Item("ChallanSerial")) & "'")
                                    If drchallan.Length >= 1 Then
                                        flag2 = True
                                    End If
                                Else
                                    flag2 = False
                                End If
                                If flag2 = False Then
                                    AddGridText(intRowLoop, "Challan Serial No", "ChallanSerial", "Challan Serial Number mismatch from data", dgvError)
                                End If
                            End If

                            ' Convert.ToString turns DBNull into an empty string, so a missing and
                            ' a blank name are both caught.
                            If Convert.ToString(DSOrg.Tables(0).Rows(intRowLoop).Item("Deductee Name")) = "" Then
                                AddGridText(intRowLoop, "Deductee Name", "Deductee Name", "Does not have name of the Deductee", dgvError)
                            End If
                            ' A DBNull PAN is replaced by an empty string before anything else
                            ' reads it, so the comparisons and UCase calls below work on a string.
                            ' Otherwise a real, non-blank PAN is format-checked; placeholders and
                            ' blanks skip that check here.
                            If IsDBNull(DSOrg.Tables(0).Rows(intRowLoop).Item("PAN")) Then
                                DSOrg.Tables(0).Rows(intRowLoop).Item("PAN") = ""
                                AddGridText(intRowLoop, "Deductee PAN", "PAN", "Pan no can not be blank", dgvError)
                            ElseIf (UCase(Convert.ToString(DSOrg.Tables(0).Rows(intRowLoop).Item("PAN"))) <> UCase("PANNOTAVBL") And UCase(Convert.ToString(DSOrg.Tables(0).Rows(intRowLoop).Item("PAN"))) <> UCase("PANAPPLIED") And UCase(Convert.ToString(DSOrg.Tables(0).Rows(intRowLoop).Item("PAN"))) <> UCase("PANINVALID")) And DSOrg.Tables(0).Rows(intRowLoop).Item("PAN") <> "" Then
                                If Not objPans.Panformatcheck(UCase(LTrim(RTrim(DSOrg.Tables(0).Rows(intRowLoop).Item("PAN").ToString)))) Then
                                    AddGridText(intRowLoop, "Deductee PAN", "PAN", "Invalid PAN", dgvError)
                                End If
                            End If


                            Dim drPan(), drName() As DataRow
                            drPan = Nothing
                            ' drPan starts as Nothing and is assigned only for a real PAN that
                            ' passes the format check; Nothing later means no PAN lookup was
                            ' tried, which differs from a lookup that found nothing.
                            If UCase(Convert.ToString(DSOrg.Tables(0).Rows(intRowLoop).Item("PAN"))) <> "PANNOTAVBL" And UCase(Convert.ToString(DSOrg.Tables(0).Rows(intRowLoop).Item("PAN"))) <> "PANAPPLIED" And UCase(Convert.ToString(DSOrg.Tables(0).Rows(intRowLoop).Item("PAN"))) <> "PANINVALID" Then
                                If Not objPans.Panformatcheck(UCase(LTrim(RTrim(DSOrg.Tables(0).Rows(intRowLoop).Item("PAN").ToString)))) Then

                                Else
                                    ' Looks the PAN up in DtDeductee; the row found supplies
                                    ' DeducteeID here and DeducteeType for the section check
                                    ' further down.
                                    drPan = DtDeductee.Select("PAN='" & LTrim(RTrim(DSOrg.Tables(0).Rows(intRowLoop).Item("PAN") & "'")))
                                End If

                            Else
                                drPan = Nothing
                            End If
                            ' A lookup that found a row copies its DeducteeID into the sheet row;
                            ' one that found nothing reports the deductee as missing and blanks
                            ' DeducteeID, so no earlier ID survives.
                            If Not IsNothing(drPan) Then
                                If drPan.Length > 0 Then
                                    DSOrg.Tables(0).Rows(intRowLoop).Item("DeducteeID") = drPan(0).Item("DeducteeID")
                                Else
                                    AddGridText(intRowLoop, "Deductee Name", "Deductee Name", "Doesnot Exist: " & Convert.ToString(DSOrg.Tables(0).Rows(intRowLoop).Item("Deductee Name")) & ", " & UCase(Convert.ToString(DSOrg.Tables(0).Rows(intRowLoop).Item("PAN"))), dgvError)
                                    DSOrg.Tables(0).Rows(intRowLoop).Item("DeducteeID") = ""
                                End If
                            End If

                            drName = Nothing
                            ' Placeholder PANs cannot identify a deductee, so for them the match
                            ' is on DeducteeCode plus the exact Deductee Name, apostrophes doubled
                            ' for the filter.
                            If UCase(Convert.ToString(LTrim(RTrim(DSOrg.Tables(0).Rows(intRowLoop).Item("PAN"))))) = "PANNOTAVBL" Or UCase(Convert.ToString(LTrim(RTrim(DSOrg.Tables(0).Rows(intRowLoop).Item("PAN"))))) = "PANAPPLIED" Or UCase(Convert.ToString(LTrim(RTrim(DSOrg.Tables(0).Rows(intRowLoop).Item("PAN"))))) = "PANINVALID" Then
                                ' CInt needs DeducteeCode to be numeric here; a blank or
                                ' non-numeric code raises an exception that ends the whole
                                ' validation through the outer Catch.
                                drName = DtDeductee.Select("DeducteeCode='" & CInt(DSOrg.Tables(0).Rows(intRowLoop).Item("DeducteeCode")) & "' AND [Deductee Name]='" & Replace(Convert.ToString(DSOrg.Tables(0).Rows(intRowLoop).Item("Deductee Name")), "'", "''") & "'")
                            End If
                            ' Same outcome handling as the PAN lookup: a found row supplies
                            ' DeducteeID, an empty result reports the deductee and clears it.
                            If Not IsNothing(drName) Then
                                If drName.Length > 0 Then
                                    DSOrg.Tables(0).Rows(intRowLoop).Item("DeducteeID") = drName(0).Item("DeducteeID")
                                Else
                                    AddGridText(intRowLoop, "Deductee Name", "Deductee Name", "Doesnot Exist: " & Convert.ToString(DSOrg.Tables(0).Rows(intRowLoop).Item("Deductee Name")) & ", " & UCase(Convert.ToString(DSOrg.Tables(0).Rows(intRowLoop).Item("PAN"))), dgvError)
                                    DSOrg.Tables(0).Rows(intRowLoop).Item("DeducteeID") = ""
                                End If
                            End If
                            ' drName is cleared again, while drPan is kept because the
                            ' section-versus-deductee-type check further down still reads it.
                            drName = Nothing

                            ' Only an empty DeducteeCode is reported here.
                            If Convert.ToString(DSOrg.Tables(0).Rows(intRowLoop).Item("DeducteeCode")) = "" Then
                                AddGridText(intRowLoop, "Deductee Code", "DeducteeCode", "Invalid Deductee Code", dgvError)
                            End If

                            If Convert.ToString(DSOrg.Tables(0).Rows(intRowLoop).Item("PaymentAmount")).IndexOf(",") > 0 Then
                                DSOrg.Tables(0).Rows(intRowLoop).Item("PaymentAmount") = Convert.ToString(DSOrg.Tables(0).Rows(intRowLoop).Item("PaymentAmount")).Replace(",", "")
                            End If

                            ' Blank user amounts become 0 so the arithmetic checks below always
                            ' have a number to read.
                            If DSOrg.Tables(0).Rows(intRowLoop).Item("TDSAmtUser").ToString() = "" Then
                                DSOrg.Tables(0).Rows(intRowLoop).Item("TDSAmtUser") = 0
                            End If
                            If Convert.ToString(DSOrg.Tables(0).Rows(intRowLoop).Item("TDSAmtUser")).IndexOf(",") > 0 Then
                                DSOrg.Tables(0).Rows(intRowLoop).Item("TDSAmtUser") = Convert.ToString(DSOrg.Tables(0).Rows(intRowLoop).Item("TDSAmtUser")).Replace(",", "")
                            End If

                            If Convert.ToString(DSOrg.Tables(0).Rows(intRowLoop).Item("SurchargeAmtUser")) = "" Then
                                DSOrg.Tables(0).Rows(intRowLoop).Item("SurchargeAmtUser") = 0
                            End If
                            If Convert.ToString(DSOrg.Tables(0).Rows(intRowLoop).Item("SurchargeAmtUser")).IndexOf(",") > 0 Then
                                DSOrg.Tables(0).Rows(intRowLoop).Item("SurchargeAmtUser") = Convert.ToString(DSOrg.Tables(0).Rows(intRowLoop).Item("SurchargeAmtUser")).Replace(",", "")
                            End If

                            If Convert.ToString(DSOrg.Tables(0).Rows(intRowLoop).Item("ECAmtUser")) = "" Then
                                DSOrg.Tables(0).Rows(intRowLoop).Item("ECAmtUser") = 0
                            End If
                            If Convert.ToString(DSOrg.Tables(0).Rows(intRowLoop).Item("ECAmtUser")).IndexOf(",") > 0 Then
                                DSOrg.Tables(0).Rows(intRowLoop).Item("ECAmtUser") = Convert.ToString(DSOrg.Tables(0).Rows(intRowLoop).Item("ECAmtUser")).Replace(",", "")
                            End If

                            If Convert.ToString(DSOrg.Tables(0).Rows(intRowLoop).Item("SHECAmtUser")) = "" Then
                                DSOrg.Tables(0).Rows(intRowLoop).Item("SHECAmtUser") = 0
                            End If
                            If Convert.ToString(DSOrg.Tables(0).Rows(intRowLoop).Item("SHECAmtUser")).IndexOf(",") > 0 Then
                                DSOrg.Tables(0).Rows(intRowLoop).Item("SHECAmtUser") = Convert.ToString(DSOrg.Tables(0).Rows(intRowLoop).Item("SHECAmtUser")).Replace(",", "")
                            End If

                            If Convert.ToString(DSOrg.Tables(0).Rows(intRowLoop).Item("TotalAmtUser")) = "" Then
                                DSOrg.Tables(0).Rows(intRowLoop).Item("TotalAmtUser") = 0
                            End If
                            If Convert.ToString(DSOrg.Tables(0).Rows(intRowLoop).Item("TotalAmtUser")).IndexOf(",") > 0 Then
                                DSOrg.Tables(0).Rows(intRowLoop).Item("TotalAmtUser") = Convert.ToString(DSOrg.Tables(0).Rows(intRowLoop).Item("TotalAmtUser")).Replace(",", "")
                            End If

                            ' The four user components are summed, formatted to two decimals and
                            ' converted back, which removes binary floating-point residue before
                            ' the exact comparison: 1000 + 100 + 20 + 10 gives 1130.00, so
                            ' TotalAmtUser must be 1130. If TotalAmtUser cannot be converted to
                            ' Double, the Catch reports the same mismatch instead of aborting.
                            Try
                                Dim d1 As Double = 0
                                d1 = CDbl(Format(Convert.ToDouble(Val(DSOrg.Tables(0).Rows(intRowLoop).Item("SHECAmtUser")) + Val(DSOrg.Tables(0).Rows(intRowLoop).Item("ECAmtUser")) + Val(DSOrg.Tables(0).Rows(intRowLoop).Item("SurchargeAmtUser")) + Val(DSOrg.Tables(0).Rows(intRowLoop).Item("TDSAmtUser"))), "0.00"))
                                If Convert.ToDouble(DSOrg.Tables(0).Rows(intRowLoop).Item("TotalAmtUser")) <> d1 Then
                                    AddGridText(intRowLoop, "Total Amount User", "TotalAmtUser", "Mismatch in total amount", dgvError)
                                End If
                            Catch ex As Exception
                                AddGridText(intRowLoop, "Total Amount User", "TotalAmtUser", "Mismatch in total amount", dgvError)
                            End Try

                            ' Whole-unit comparison of TotalAmtUser with
                            ' TotalTaxDeductedorCollected, each with commas stripped inline.
                            ' 1130.4 and 1130 both round to 1130 and match; since halves round to
                            ' even, 1130.5 also rounds to 1130. A conversion failure is reported
                            ' with the same message.
                            Try
                                If Math.Round(Val(Convert.ToString(DSOrg.Tables(0).Rows(intRowLoop).Item("TotalAmtUser")).Replace(",", "")), 0) <> Math.Round(Val(Convert.ToString(DSOrg.Tables(0).Rows(intRowLoop).Item("TotalTaxDeductedorCollected")).Replace(",", "")), 0) Then
                                    AddGridText(intRowLoop, "Total Tax Deducted or Collected", "TotalTaxDeductedorCollected", "Total Tax Deducted or Collected should be same as Total Amount User", dgvError)
                                End If
                            Catch ex As Exception
                                AddGridText(intRowLoop, "Total Tax Deducted or Collected", "TotalTaxDeductedorCollected", "Total Tax Deducted or Collected should be same as Total Amount User", dgvError)
                            End Try

                            ' This column is normalised only after the comparison above, which is
                            ' why that comparison strips commas on its own.
                            If Convert.ToString(DSOrg.Tables(0).Rows(intRowLoop).Item("TotalTaxDeductedorCollected")) = "" Then
                                DSOrg.Tables(0).Rows(intRowLoop).Item("TotalTaxDeductedorCollected") = 0
                            End If
                            If Convert.ToString(DSOrg.Tables(0).Rows(intRowLoop).Item("TotalTaxDeductedorCollected")).IndexOf(",") > 0 Then
                                DSOrg.Tables(0).Rows(intRowLoop).Item("TotalTaxDeductedorCollected") = Convert.ToString(DSOrg.Tables(0).Rows(intRowLoop).Item("TotalTaxDeductedorCollected")).Replace(",", "")
                            End If
                            ' Only form 27EQ carries TotalValueofPurchase, so only then is it
                            ' defaulted to 0 and cleared of commas.
                            If gCurrentFormCode = "27EQ" Then
                                If Convert.ToString(DSOrg.Tables(0).Rows(intRowLoop).Item("TotalValueofPurchase")) = "" Then
                                    DSOrg.Tables(0).Rows(intRowLoop).Item("TotalValueofPurchase") = 0
                                End If
                                If Convert.ToString(DSOrg.Tables(0).Rows(intRowLoop).Item("TotalValueofPurchase")).IndexOf(",") > 0 Then
                                    DSOrg.Tables(0).Rows(intRowLoop).Item("TotalValueofPurchase") = Convert.ToString(DSOrg.Tables(0).Rows(intRowLoop).Item("TotalValueofPurchase")).Replace(",", "")
                                End If
                            End If

                            ' Reason codes are checked for financial years 2010 through 2025. For
                            ' years before 2010 the ElseIf keeps only blank, A or B and erases
                            ' anything else; for 2026 and later neither branch runs and the code
                            ' is left as entered.
                            If gCurrentFinyear >= 2010 And gCurrentFinyear < 2026 Then
                                ' Select Case obeys Option Compare Text, so 'a' is handled like
                                ' 'A'.
                                Select Case Convert.ToString(DSOrg.Tables(0).Rows(intRowLoop).Item("ReasonForNonDeduction"))
                                    ' A and B both demand a real PAN: any placeholder PAN makes
                                    ' them invalid.
                                    Case "A"
                                        If UCase(Convert.ToString(LTrim(RTrim(DSOrg.Tables(0).Rows(intRowLoop).Item("PAN"))))) = "PANNOTAVBL" Or UCase(Convert.ToString(LTrim(RTrim(DSOrg.Tables(0).Rows(intRowLoop).Item("PAN"))))) = "PANINVALID" Or UCase(Convert.ToString(LTrim(RTrim(DSOrg.Tables(0).Rows(intRowLoop).Item("PAN"))))) = "PANAPPLIED" Then
                                            AddGridText(intRowLoop, "Reason for non deduction", "ReasonForNonDeduction", "Invalid selection valid PAN is Required", dgvError)
                                        End If
                                    Case "B"
                                        If UCase(Convert.ToString(LTrim(RTrim(DSOrg.Tables(0).Rows(intRowLoop).Item("PAN"))))) = "PANNOTAVBL" Or UCase(Convert.ToString(LTrim(RTrim(DSOrg.Tables(0).Rows(intRowLoop).Item("PAN"))))) = "PANINVALID" Or UCase(Convert.ToString(LTrim(RTrim(DSOrg.Tables(0).Rows(intRowLoop).Item("PAN"))))) = "PANAPPLIED" Then
                                            AddGridText(intRowLoop, "Reason for non deduction", "ReasonForNonDeduction", "Invalid selection valid PAN is Required", dgvError)
                                        End If
                                    ' C is the reverse: it is accepted only together with a
                                    ' placeholder PAN.
                                    Case "C"
                                        If UCase(Convert.ToString(LTrim(RTrim(DSOrg.Tables(0).Rows(intRowLoop).Item("PAN"))))) = "PANNOTAVBL" Or UCase(Convert.ToString(LTrim(RTrim(DSOrg.Tables(0).Rows(intRowLoop).Item("PAN"))))) = "PANINVALID" Or UCase(Convert.ToString(LTrim(RTrim(DSOrg.Tables(0).Rows(intRowLoop).Item("PAN"))))) = "PANAPPLIED" Then
                                        Else
                                            AddGridText(intRowLoop, "Reason for non deduction", "ReasonForNonDeduction", "Invalid selection Option C should only be selected when Tax is deducted at higher rate due to non availabilty of PAN", dgvError)
                                        End If
                                    ' T needs no further check. Y is allowed only with the listed
                                    ' section codes, so Y with 195 is rejected.
                                    Case "T"
                                    Case "Y"
                                        Select Case UCase(Convert.ToString(LTrim(RTrim(DSOrg.Tables(0).Rows(intRowLoop).Item("SectionCode")))))
                                            Case "194", "94A", "94B", "94BB", "94C", "94D", "4EE", "94G", "94H", "94I", "94J", "4BP", "4AP", "94R", "4RP", "94S", "94T", "4SP"
                                            Case Else : AddGridText(intRowLoop, "Reason for non deduction", "ReasonForNonDeduction", "Invalid selection Option Y should only be selected 194, 94A, 94B, 4BP, 94BB, 94C, 94D, 4EE, 94G, 94H, 94I, 94J, 94R, 4RP, 94S, 4SP", dgvError)
                                        End Select

                                    ' S depends on year and form: after 2011, form 26Q accepts it
                                    ' only with section 94J and 27Q only with 195; any other form,
                                    ' or any year up to 2011, rejects it.
                                    Case "S"
                                        If gCurrentFinyear > 2011 Then
                                            If gCurrentFormCode = "26Q" Then
                                                Select Case UCase(Convert.ToString(LTrim(RTrim(DSOrg.Tables(0).Rows(intRowLoop).Item("SectionCode")))))
                                                    Case "94J"
                                                    Case Else : AddGridText(intRowLoop, "Reason for non deduction", "ReasonForNonDeduction", "Invalid selection Option S should only be selected 94J", dgvError)
                                                End Select
                                            ElseIf gCurrentFormCode = "27Q" Then
                                                Select Case UCase(Convert.ToString(LTrim(RTrim(DSOrg.Tables(0).Rows(intRowLoop).Item("SectionCode")))))
                                                    Case "195"
                                                    Case Else : AddGridText(intRowLoop, "Reason for non deduction", "ReasonForNonDeduction", "Invalid selection Option S should only be selected 195", dgvError)
                                                End Select

                                            Else : AddGridText(intRowLoop, "Reason for non deduction", "ReasonForNonDeduction", "Invalid selection Option S should only be selected year > 2011,Form 26Q Section 194J and 27Q Section 195", dgvError)
                                            End If


                                        Else : AddGridText(intRowLoop, "Reason for non deduction", "ReasonForNonDeduction", "Invalid selection Option S should only be selected year > 2011,Form 26Q Section 194J and 27Q Section 195", dgvError)
                                        End If

                                    ' Any other code, blank included, passes without an entry.
                                    Case Else

                                End Select
                            ElseIf gCurrentFinyear < 2026 Then
                                ' Only reached for years before 2010: blank, A and B are kept, any
                                ' other code is erased in place without an error entry.
                                If Convert.ToString(DSOrg.Tables(0).Rows(intRowLoop).Item("ReasonForNonDeduction")) = "" Or Convert.ToString(DSOrg.Tables(0).Rows(intRowLoop).Item("ReasonForNonDeduction")) = "A" Or Convert.ToString(DSOrg.Tables(0).Rows(intRowLoop).Item("ReasonForNonDeduction")) = "B" Then
                                Else
                                    DSOrg.Tables(0).Rows(intRowLoop).Item("ReasonForNonDeduction") = ""
                                End If
                            End If

                            Dim MinDate As DateTime
                            Dim MaxDate As DateTime
                            ' MinDate is 1 April of gCurrentFinyear. Convert.ToDateTime parses the
                            ' string with the current culture, so this holds only under a
                            ' day-first date format.
                            MinDate = Convert.ToDateTime("01/04/" & gCurrentFinyear)
                            ' The upper bound lies far in the future, so in practice only the
                            ' lower bound limits the deduction date.
                            MaxDate = Convert.ToDateTime("31/03/9998")
                            If DSOrg.Tables(0).Rows(intRowLoop).Item("DateTaxDeducted").ToString() = "" Then
                                AddGridText(intRowLoop, "Date of Tax Deducted", "DateTaxDeducted", "Invalid Date of Tax Deducted", dgvError)
                            Else
                                If Not IsDate((DSOrg.Tables(0).Rows(intRowLoop).Item("DateTaxDeducted"))) Then
                                    AddGridText(intRowLoop, "Date of Tax Deducted", "DateTaxDeducted", "Invalid Date of Tax Deducted", dgvError)
                                Else
                                    ' Bounds are inclusive: with gCurrentFinyear 2023, 01/04/2023
                                    ' passes and 31/03/2023 fails.
                                    If (CDate(DSOrg.Tables(0).Rows(intRowLoop).Item("DateTaxDeducted")) >= MinDate) And (CDate(DSOrg.Tables(0).Rows(intRowLoop).Item("DateTaxDeducted")) <= MaxDate) Then

                                    Else
                                        AddGridText(intRowLoop, "Date of Tax Deducted", "DateTaxDeducted", "Invalid Date of Tax Deducted, It Should be n Current Financial Year and in Current Selected Quarter", dgvError)
                                    End If
                                End If
                            End If


                            Dim NewMinDate As DateTime
                            Dim NewMaxDate As DateTime
                            ' The paid-date window always starts on 1 April of the year and ends
                            ' with the selected quarter, so it widens each quarter. For 2023,
                            ' quarter 3 allows 01/04/2023 to 31/12/2023 and rejects 15/01/2024;
                            ' quarter 4 extends it to 31/03/2024. With no matching quarter both
                            ' bounds keep the default DateTime of 1 January of year 1, so every
                            ' real date is rejected.
                            If gCurrentQuarter = "1" Then
                                NewMinDate = Convert.ToDateTime("01/04/" & gCurrentFinyear)
                                NewMaxDate = Convert.ToDateTime("30/06/" & gCurrentFinyear)
                            ElseIf gCurrentQuarter = "2" Then
                                NewMinDate = Convert.ToDateTime("01/04/" & gCurrentFinyear)
                                NewMaxDate = Convert.ToDateTime("30/09/" & gCurrentFinyear)
                            ElseIf gCurrentQuarter = "3" Then
                                NewMinDate = Convert.ToDateTime("01/04/" & gCurrentFinyear)
                                NewMaxDate = Convert.ToDateTime("31/12/" & gCurrentFinyear)
                            ElseIf gCurrentQuarter = "4" Then
                                NewMinDate = Convert.ToDateTime("01/04/" & gCurrentFinyear)
                                NewMaxDate = Convert.ToDateTime("31/03/" & gCurrentFinyear + 1)
                            End If

                            If Convert.ToString(DSOrg.Tables(0).Rows(intRowLoop).Item("DateAmountPaid")) = "" Then
                                AddGridText(intRowLoop, "Date of Amount Paid", "DateAmountPaid", "Invalid Date of Amount Paid", dgvError)
                            Else
                                ' This Try turns any conversion failure on the paid date, from
                                ' ConvertDate or CDate, into an Invalid Date entry instead of
                                ' ending the whole validation.
                                Try
                                    Dim maa As Date = ConvertDate(DSOrg.Tables(0).Rows(intRowLoop).Item("DateAmountPaid").ToString())
                                    If Not IsDate((DSOrg.Tables(0).Rows(intRowLoop).Item("DateAmountPaid"))) Then
                                        AddGridText(intRowLoop, "Date of Amount Paid", "DateAmountPaid", "Invalid Date of Amount Paid", dgvError)
                                    Else
                                        If (CDate(DSOrg.Tables(0).Rows(intRowLoop).Item("DateAmountPaid")) >= NewMinDate) And (CDate(DSOrg.Tables(0).Rows(intRowLoop).Item("DateAmountPaid")) <= NewMaxDate) Then
                                        Else
                                            AddGridText(intRowLoop, "Date of Amount Paid", "DateAmountPaid", "Invalid Date of Amount Paid, It Should be n Current Financial Year and in Current Selected Quarter", dgvError)
                                        End If
                                    End If
                                Catch ex As Exception
                                    AddGridText(intRowLoop, "Date of Amount Paid", "DateAmountPaid", "Invalid Date of Amount Paid", dgvError)
                                End Try


                            End If


                            ' The four user tax components together must not exceed PaymentAmount:
                            ' 1000 + 100 + 20 + 10 = 1130 against a payment of 1000 fails, against
                            ' 5000 passes. Val reads blanks as 0.
                            d = Val(DSOrg.Tables(0).Rows(intRowLoop).Item("TDSAmtUser")) + Val(DSOrg.Tables(0).Rows(intRowLoop).Item("SurchargeAmtUser")) + Val(DSOrg.Tables(0).Rows(intRowLoop).Item("ECAmtUser")) + Val(DSOrg.Tables(0).Rows(intRowLoop).Item("SHECAmtUser"))
                            dSum = Val(DSOrg.Tables(0).Rows(intRowLoop).Item("PaymentAmount"))
                            If d > dSum Then
                                AddGridText(intRowLoop, "Payment Amount", "PaymentAmount", "Sum of TDS Amount + Surcharge Amount + EC Amount + SHEC Amount can not be greater than Payment Amount.", dgvError)
                            End If

                            ' CheckSection judges the section code against the current form code;
                            ' a False result adds a generic entry, and the blank test below still
                            ' runs.
                            If Not CheckSection(DSOrg.Tables(0).Rows(intRowLoop).Item("sectioncode").ToString.Trim, gCurrentFormCode) Then
                                AddGridText(intRowLoop, "Section Code", "SectionCode", "Check Section Code", dgvError)
                            End If

                            If DSOrg.Tables(0).Rows(intRowLoop).Item("sectioncode").ToString = "" Then
                                AddGridText(intRowLoop, "Section Code", "SectionCode", "Section Code can not be blank.", dgvError)
                            Else
                                ' Comparing a Date with a string literal converts the literal with
                                ' the current culture, so the cut-off reads as 1 September 2019
                                ' only under a day-first format. Sections 94M and 94N dated
                                ' 15/08/2019 are rejected, 01/09/2019 passes. This CDate is not
                                ' guarded by IsDate, so a non-date DateTaxDeducted here raises an
                                ' exception that stops the validation.
                                If CDate(DSOrg.Tables(0).Rows(intRowLoop).Item("DateTaxDeducted")) < "01/09/2019" And (Trim(DSOrg.Tables(0).Rows(intRowLoop).Item("sectioncode").ToString()) = "94M" Or Trim(DSOrg.Tables(0).Rows(intRowLoop).Item("sectioncode").ToString()) = "94N") Then
                                    AddGridText(intRowLoop, "Section Code", "SectionCode", "This section is applicable from 1st September, 2019", dgvError)
                                End If
                                ' 4NC and 9FT both need a deduction date on or after the 1 April
                                ' 2023 cut-off, read the same culture-dependent way.
                                If CDate(DSOrg.Tables(0).Rows(intRowLoop).Item("DateTaxDeducted")) < "01/04/2023" And Trim(DSOrg.Tables(0).Rows(intRowLoop).Item("sectioncode").ToString()) = "4NC" Then
                                    AddGridText(intRowLoop, "Section Code", "SectionCode", "This section is applicable from 1st April, 2023", dgvError)
                                End If
                                If CDate(DSOrg.Tables(0).Rows(intRowLoop).Item("DateTaxDeducted")) < "01/04/2023" And Trim(DSOrg.Tables(0).Rows(intRowLoop).Item("sectioncode").ToString()) = "9FT" Then
                                    AddGridText(intRowLoop, "Section Code", "SectionCode", "This section is applicable from 1st April, 2023", dgvError)
                                End If

                                'Assign Form Code By Section Code Added in 2024-2025
                                If gCurrentFinyear > 2024 Then
                                    ' From 2025 the trimmed section code decides the FormCode
                                    ' written into the row: 92A, 92B, 92C and 94P give 24Q; 193,
                                    ' 194 and the listed 94x, 4BB and 4EE codes give 26Q; 94E,
                                    ' 195, 96B to 96D, 4LC and 4LB give 27Q; letter codes A to N
                                    ' and MA to MJ give 27EQ. Unlisted codes leave FormCode as it
                                    ' was.
                                    Select Case Trim(DSOrg.Tables(0).Rows(intRowLoop).Item("sectioncode").ToString())
                                        Case "92A", "92B", "92C", "94P"
                                            DSOrg.Tables(0).Rows(intRowLoop).Item("FormCode") = "24Q"
                                        Case "193", "194", "94A", "94B", "4BB", "94C", "94D", "4EE", "94F", "94G", "94H", "94I", "94J", "94LA"
                                            DSOrg.Tables(0).Rows(intRowLoop).Item("FormCode") = "26Q"
                                        Case "94E", "195", "96B", "96C", "96D", "4LC", "4LB"
                                            DSOrg.Tables(0).Rows(intRowLoop).Item("FormCode") = "27Q"
                                        Case "A", "B", "C", "D", "E", "F", "G", "H", "I", "J", "K", "L", "M", "MA", "MB", "MC", "MD", "ME", "MF", "MG", "MH", "MI", "MJ", "N"
                                            DSOrg.Tables(0).Rows(intRowLoop).Item("FormCode") = "27EQ"
                                        Case Else

                                    End Select
                                ElseIf gCurrentFinyear > 2011 Then
                                    ' For 2012 through 2024 the same mapping applies, except that
                                    ' the 27EQ codes stop at N without the MA to MJ group.
                                    Select Case Trim(DSOrg.Tables(0).Rows(intRowLoop).Item("sectioncode").ToString())
                                        Case "92A", "92B", "92C", "94P"
                                            DSOrg.Tables(0).Rows(intRowLoop).Item("FormCode") = "24Q"
                                        Case "193", "194", "94A", "94B", "4BB", "94C", "94D", "4EE", "94F", "94G", "94H", "94I", "94J", "94LA"
                                            DSOrg.Tables(0).Rows(intRowLoop).Item("FormCode") = "26Q"
                                        Case "94E", "195", "96B", "96C", "96D", "4LC", "4LB"
                                            DSOrg.Tables(0).Rows(intRowLoop).Item("FormCode") = "27Q"
                                        Case "A", "B", "C", "D", "E", "F", "G", "H", "I", "J", "K", "L", "M", "N"
                                            DSOrg.Tables(0).Rows(intRowLoop).Item("FormCode") = "27EQ"
                                        Case Else

                                    End Select
                                Else
                                    ' For 2011 and earlier, 4LC is not mapped and the 27EQ letters
                                    ' stop at I.
                                    Select Case Trim(DSOrg.Tables(0).Rows(intRowLoop).Item("sectioncode").ToString())
                                        Case "92A", "92B", "92C", "94P"
                                            DSOrg.Tables(0).Rows(intRowLoop).Item("FormCode") = "24Q"
                                        Case "193", "194", "94A", "94B", "4BB", "94C", "94D", "4EE", "94F", "94G", "94H", "94I", "94J", "94LA"
                                            DSOrg.Tables(0).Rows(intRowLoop).Item("FormCode") = "26Q"
                                        Case "94E", "195", "96B", "96C", "96D", "4LB"
                                            DSOrg.Tables(0).Rows(intRowLoop).Item("FormCode") = "27Q"
                                        Case "A", "B", "C", "D", "E", "F", "G", "H", "I"
                                            DSOrg.Tables(0).Rows(intRowLoop).Item("FormCode") = "27EQ"
                                        Case Else

                                    End Select
                                End If

                                ' Uses the DtDeductee row found by PAN, so placeholder-PAN
                                ' deductees matched by code and name skip this check. DeducteeType
                                ' '2' must use 92A, 92B, 92C or 94P, type '1' must use anything
                                ' else, and other types are not checked.
                                If Not IsNothing(drPan) Then
                                    If drPan.Length > 0 Then
                                        If drPan(0).Item("DeducteeType") = "2" Then
                                            If Convert.ToString(DSOrg.Tables(0).Rows(intRowLoop).Item("SectionCode")) <> "92A" And Convert.ToString(DSOrg.Tables(0).Rows(intRowLoop).Item("SectionCode")) <> "92B" And Convert.ToString(DSOrg.Tables(0).Rows(intRowLoop).Item("SectionCode")) <> "92C" And Convert.ToString(DSOrg.Tables(0).Rows(intRowLoop).Item("SectionCode")) <> "94P" Then
                                                AddGridText(intRowLoop, "Section Code", "SectionCode", "Wrong Section Code selected as per deductee type. Should be 92A/92B/92C/94P", dgvError)
                                            End If
                                        ElseIf drPan(0).Item("DeducteeType") = "1" Then
                                            If Convert.ToString(DSOrg.Tables(0).Rows(intRowLoop).Item("SectionCode")) = "92A" Or Convert.ToString(DSOrg.Tables(0).Rows(intRowLoop).Item("SectionCode")) = "92B" Or Convert.ToString(DSOrg.Tables(0).Rows(intRowLoop).Item("SectionCode")) = "92C" Or Convert.ToString(DSOrg.Tables(0).Rows(intRowLoop).Item("SectionCode")) = "94P" Then
                                                AddGridText(intRowLoop, "Section Code", "SectionCode", "Wrong Section Code selected as per deductee type. Should be other than 92A/92B/92C/94P", dgvError)
                                            End If
                                        End If
                                    End If
                                End If

                            End If
                        End If
                        ' For form 24Q from 2010, placeholder PANs must show TDS of at least 20
                        ' percent of the payment and reason code C.
                        If gCurrentFinyear >= 2010 And gCurrentFormCode = "24Q" Then
                            Select Case DSOrg.Tables(0).Rows(intRowLoop).Item("PAN").ToString.ToUpper
                                Case "PANNOTAVBL", "PANINVALID", "PANAPPLIED"
                                    ' Example: a payment of 50000 needs TDSAmtUser of at least
                                    ' 10000; 9999 adds an entry. Both cells go through Val, so a
                                    ' blank reads as 0.
                                    If Val(DSOrg.Tables(0).Rows(intRowLoop).Item("TDSAmtUser")) < Val(DSOrg.Tables(0).Rows(intRowLoop).Item("PaymentAmount")) * 0.2 Then
                                        AddGridText(intRowLoop, "TDS Amount User", "TDSAmtUser", "In case of ""PANNOTAVBL"" tax need to be deducted at the rate of 20% or more", dgvError)
                                    End If
                                    ' Compared against the upper-cased cell, so c and C both
                                    ' satisfy it.
                                    If DSOrg.Tables(0).Rows(intRowLoop).Item("ReasonforNonDeduction").ToString.ToUpper <> "C".ToUpper Then
                                        AddGridText(intRowLoop, "Reason For Non Deduction", "ReasonforNonDeduction", "In case of ""PANNOTAVBL"" Please Select the C in Reason for non deduction", dgvError)
                                    End If
                                Case Else
                            End Select
                        End If
                        ' Progress moves even for a deleted row.
                        pbr.Value = intRowLoop
                    Next

                ' DEPOSIT validates challan rows in the HeadEntryTaxDeposit table. For financial
                ' years from 2013 only the month-in-quarter and the 24Q section codes are checked.
                ' For earlier years the branch also checks section codes per form, payment
                ' references by organisation type, book-entry fields, numeric amount columns, the
                ' deposit date and the total, normalising blank and comma-formatted amounts in
                ' place.
                Case "DEPOSIT"
                    checkMaxLength()
                    Dim dupdedrow1() As DataRow

                    Dim maxqdatedep As Date
                    ' A deposit date must be later than this: for gCurrentFinyear 2023 it is
                    ' 31/03/2022, parsed with the current culture as day-first.
                    maxqdatedep = Convert.ToDateTime("31/03/" & gCurrentFinyear - 1)
                    ' OrgType of the current organisation; A and S change which payment-reference
                    ' fields are required.
                    orgtype = Convert.ToString(ClsDLDataManager.GetScalarValue("Select OrgType from OrganizationMaster where OrgID = '" & My.Settings.gCurrentOrgID.ToString() & "'"))

                    ' Case Is >= 2013 matches 2013 and later; every earlier year falls to Case
                    ' Else.
                    Select Case gCurrentFinyear
                        Case Is >= 2013
                            ' Rows are indexed within the HeadEntryTaxDeposit table, and that
                            ' index is what AddGridText receives.
                            For introwii As Integer = 0 To DSOrg.Tables("HeadEntryTaxDeposit").Rows.Count - 1
                                If DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).RowState <> DataRowState.Deleted Then
                                    If DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Month").ToString.Trim = "" Then
                                        AddGridText(introwii, "Month", "Month", "Month cannot be Blank", dgvError)
                                    Else
                                        ' Each quarter admits its three month names, compared
                                        ' after Trim and in upper case: quarter 1 April to June, 2
                                        ' July to September, 3 October to December, 4 January to
                                        ' March. 'Sept', or a month of another quarter, is
                                        ' rejected.
                                        If gCurrentQuarter = 1 Then
                                            If UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Month").ToString.Trim) <> UCase("April") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Month").ToString.Trim) <> UCase("May") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Month").ToString.Trim) <> UCase("june") Then
                                                AddGridText(introwii, "Month", "Month", "Month Name if not correct or not in current selected Quarter", dgvError)
                                            End If
                                        End If
                                        If gCurrentQuarter = 2 Then
                                            If UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Month").ToString.Trim) <> UCase("july") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Month").ToString.Trim) <> UCase("August") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Month").ToString.Trim) <> UCase("september") Then
                                                AddGridText(introwii, "Month", "Month", "Month Name if not correct or not in current selected Quarter", dgvError)
                                            End If
                                        End If

                                        If gCurrentQuarter = 3 Then
                                            If UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Month").ToString.Trim) <> UCase("october") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Month").ToString.Trim) <> UCase("november") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Month").ToString.Trim) <> UCase("december") Then
                                                AddGridText(introwii, "Month", "Month", "Month Name if not correct or not in current selected Quarter", dgvError)
                                            End If
                                        End If
                                        If gCurrentQuarter = 4 Then
                                            If UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Month").ToString.Trim) <> UCase("january") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Month").ToString.Trim) <> UCase("february") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Month").ToString.Trim) <> UCase("march") Then
                                                AddGridText(introwii, "Month", "Month", "Month Name if not correct or not in current selected Quarter", dgvError)
                                            End If
                                        End If
                                    End If

                                    ' For form 24Q the deposit's section code must be 92A or 92B.
                                    If gCurrentFormCode = "24Q" Then
                                        If UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> "92A" And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> "92B" Then
                                            AddGridText(introwii, "Section Code", "Section Code", "Please Select Correct Section Code", dgvError)
                                        End If

                                    End If
                                End If
                            Next introwii
                        Case Else
                            For introwii As Integer = 0 To DSOrg.Tables("HeadEntryTaxDeposit").Rows.Count - 1
                                ' Same month and 24Q checks as for later years, followed by the
                                ' rules that only earlier years apply.
                                If DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).RowState <> DataRowState.Deleted Then
                                    If DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Month").ToString.Trim = "" Then
                                        AddGridText(introwii, "Month", "Month", "Month cannot be Blank", dgvError)
                                    Else
                                        If gCurrentQuarter = 1 Then
                                            If UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Month").ToString.Trim) <> UCase("April") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Month").ToString.Trim) <> UCase("May") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Month").ToString.Trim) <> UCase("june") Then
                                                AddGridText(introwii, "Month", "Month", "Month Name if not correct or not in current selected Quarter", dgvError)
                                            End If
                                        End If
                                        If gCurrentQuarter = 2 Then
                                            If UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Month").ToString.Trim) <> UCase("july") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Month").ToString.Trim) <> UCase("August") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Month").ToString.Trim) <> UCase("september") Then
                                                AddGridText(introwii, "Month", "Month", "Month Name if not correct or not in current selected Quarter", dgvError)
                                            End If
                                        End If

                                        If gCurrentQuarter = 3 Then
                                            If UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Month").ToString.Trim) <> UCase("october") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Month").ToString.Trim) <> UCase("november") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Month").ToString.Trim) <> UCase("december") Then
                                                AddGridText(introwii, "Month", "Month", "Month Name if not correct or not in current selected Quarter", dgvError)
                                            End If
                                        End If
                                        If gCurrentQuarter = 4 Then
                                            If UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Month").ToString.Trim) <> UCase("january") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Month").ToString.Trim) <> UCase("february") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Month").ToString.Trim) <> UCase("march") Then
                                                AddGridText(introwii, "Month", "Month", "Month Name if not correct or not in current selected Quarter", dgvError)
                                            End If
                                        End If
                                    End If
                                    If gCurrentFormCode = "24Q" Then
                                        If UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> "92A" And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> "92B" Then
                                            AddGridText(introwii, "Section Code", "Section Code", "Please Select Correct Section Code", dgvError)
                                        End If
                                    End If

                                    ' For 26Q the section must be one of 193, 194, 94A, 94B, 4BB,
                                    ' 94C, 94D, 4EE, 94F to 94J or 94LA.
                                    If gCurrentFormCode = "26Q" Then

                                        If gCurrentFinyear >= 2013 Then

                                            If (UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Month").ToString.Trim) = UCase("April") Or UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Month").ToString.Trim) = UCase("May")) And gCurrentFinyear = 2013 And DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim = "4IA" Then
                                                AddGridText(introwii, "Section Code", "Section Code", "Please Select the Section Code form 1-June-2013 ", dgvError)
                                            Else
                                                If DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim <> "193" And DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim <> "194" And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("94A") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("94B") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("4BB") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("94C") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("94D") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("4EE") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("94F") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("94G") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("94H") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("94I") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("94J") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("94LA") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("4IA") Then
                                                    AddGridText(introwii, "Section Code", "Section Code", "Please Select Correct Section Code", dgvError)
                                                End If
                                            End If
                                        Else

                                            ' 4IA gets its own message naming its start, instead
                                            ' of the generic one.
                                            If DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim = "4IA" Then
                                                AddGridText(introwii, "Section Code", "Section Code", "Please Select the Section Code form 1-June-2013 ", dgvError)
                                            Else
                                                If DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim <> "193" And DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim <> "194" And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("94A") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("94B") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("4BB") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("94C") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("94D") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("4EE") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("94F") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("94G") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("94H") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("94I") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("94J") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("94LA") Then
                                                    AddGridText(introwii, "Section Code", "Section Code", "Please Select Correct Section Code", dgvError)
                                                End If
                                            End If

                                        End If

                                    End If

                                    ' For 27Q after 2011 the list is 94E, 195, 96B, 96C, 96D, 4LC,
                                    ' 4LB and 4LD, except that quarter 1 of 2012 refuses 4LC and
                                    ' 4LB with their own message; up to 2011 only 94E, 195, 96B to
                                    ' 96D and 4LB pass.
                                    If gCurrentFormCode = "27Q" Then

                                        If gCurrentFinyear > 2011 Then

                                            If gCurrentQuarter = 1 And gCurrentFinyear = 2012 Then

                                                If UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) = UCase("4LC") Or UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) = UCase("4LB") Then
                                                    AddGridText(introwii, "Section Code", "Section Code", "Please Select the Section Code form July 2012 ", dgvError)
                                                Else
                                                    If UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("94E") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("195") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("96B") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("96C") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("96D") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("4LC") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("4LB") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("4LD") Then
                                                        AddGridText(introwii, "Section Code", "Section Code", "Please Select Correct Section Code", dgvError)
                                                    End If
                                                End If
                                            Else
                                                If UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("94E") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("195") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("96B") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("96C") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("96D") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("4LC") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("4LB") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("4LD") Then
                                                    AddGridText(introwii, "Section Code", "Section Code", "Please Select Correct Section Code", dgvError)
                                                End If
                                            End If
                                        Else
                                            If UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("94E") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("195") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("96B") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("96C") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("96D") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("4LB") Then
                                                AddGridText(introwii, "Section Code", "Section Code", "Please Select Correct Section Code", dgvError)
                                            End If
                                        End If
                                    End If

                                    ' 27EQ follows the same pattern with letter codes: after 2011
                                    ' A to K, with J and K refused in quarter 1 of 2012; up to
                                    ' 2011 A to I.
                                    If gCurrentFormCode = "27EQ" Then
                                        If gCurrentFinyear > 2011 Then

                                            If gCurrentQuarter = 1 And gCurrentFinyear = 2012 Then

                                                If UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) = UCase("J") Or UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) = UCase("K") Then
                                                    AddGridText(introwii, "Section Code", "Section Code", "Please Select the Section Code form July 2012 ", dgvError)
                                                Else
                                                    If UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("A") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("B") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("C") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("D") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("E") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("F") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("G") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("H") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("I") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("J") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("K") Then
                                                        AddGridText(introwii, "Section Code", "Section Code", "Please Select Correct Section Code", dgvError)
                                                    End If
                                                End If
                                            Else
                                                If UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("A") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("B") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("C") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("D") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("E") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("F") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("G") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("H") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("I") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("J") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("K") Then
                                                    AddGridText(introwii, "Section Code", "Section Code", "Please Select Correct Section Code", dgvError)
                                                End If
                                            End If
                                        Else
                                            If UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("A") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("B") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("C") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("D") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("E") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("F") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("G") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("H") And UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim) <> UCase("I") Then
                                                AddGridText(introwii, "Section Code", "Section Code", "Please Select Correct Section Code", dgvError)
                                            End If
                                        End If
                                    End If

                                    ' A blank section code is reported here and also by whichever
                                    ' form list above rejected it, so it can yield two entries.
                                    If DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Section Code").ToString.Trim = "" Then
                                        AddGridText(introwii, "Section Code", "Section Code", "Section Code cannot be Blank", dgvError)
                                    End If

                                    ' Organisation types other than A and S pay by cheque or bank:
                                    ' the cheque number and BSR code are required, and the voucher
                                    ' serial must be present, not '0', and at most five
                                    ' characters.
                                    If orgtype <> "A" And orgtype <> "S" Then
                                        If DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Cheque/DD No (if any)").ToString.Trim = "" Then
                                            AddGridText(introwii, "Cheque/DD No (if any)", "Cheque/DD No (if any)", "Cheque/DD No (if any) cannot be Blank", dgvError)
                                        End If

                                        If DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("BSR Code").ToString.Trim = "" Then
                                            AddGridText(introwii, "BSR Code", "BSR Code", "BSR Code cannot be Blank", dgvError)
                                        End If
                                        ' The BSR code must be exactly seven characters after
                                        ' Trim; a blank one fails both this and the blank test,
                                        ' giving two entries.
                                        If Len(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("BSR Code").ToString.Trim) <> 7 Then
                                            AddGridText(introwii, "BSR Code", "BSR Code", "BSR Code length should be 7", dgvError)
                                        End If
                                        If Len(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Transfer voucher / challan serial No").ToString.Trim) < 1 Or DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Transfer voucher / challan serial No").ToString.Trim = "0" Then
                                            AddGridText(introwii, "Transfer voucher / challan serial No", "Transfer voucher / challan serial No", "Transfer voucher / challan serial No is Mandatory Field", dgvError)
                                        End If
                                        If Len(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Transfer voucher / challan serial No").ToString.Trim) > 5 Then
                                            AddGridText(introwii, "Transfer voucher / challan serial No", "Transfer voucher / challan serial No", "Transfer voucher / challan serial No is 5 digit numeric Field", dgvError)
                                        End If
                                    End If

                                    ' Every character of the voucher serial must be a digit; one
                                    ' entry is added per offending character, so '12A4B' yields
                                    ' two entries. This test runs for all organisation types.
                                    For k As Integer = 0 To DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Transfer voucher / challan serial No").ToString.Length - 1
                                        If Not Char.IsDigit(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Transfer voucher / challan serial No").ToString.Substring(k, 1)) Then
                                            AddGridText(introwii, "Transfer voucher / challan serial No", "Transfer voucher / challan serial No", "Transfer voucher / challan serial No should be Numeric", dgvError)
                                        End If
                                    Next

                                    ' The book-entry flag is normalised to the strings TRUE or
                                    ' FALSE, blank meaning FALSE; any other text such as 'Yes' is
                                    ' left unchanged and so never counts as TRUE below.
                                    If DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Whether TDS deposited by book entry?").ToString = "" Then
                                        DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Whether TDS deposited by book entry?") = "FALSE"
                                    ElseIf UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Whether TDS deposited by book entry?").ToString) = "FALSE" Then
                                        DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Whether TDS deposited by book entry?") = "FALSE"
                                    ElseIf UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Whether TDS deposited by book entry?").ToString) = "TRUE" Then
                                        DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Whether TDS deposited by book entry?") = "TRUE"
                                    End If

                                    ' For types A and S paying by book entry in years after 2009,
                                    ' the 24G receipt number must be seven characters and the DDO
                                    ' sequence code five; their trimmed values are then copied
                                    ' into the voucher serial and BSR Code columns, overwriting
                                    ' what those cells held.
                                    If orgtype = "A" Or orgtype = "S" Then
                                        If UCase(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Whether TDS deposited by book entry?").ToString) = "TRUE" Then
                                            Select Case gCurrentFinyear
                                                Case Is > 2009
                                                    If DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("24G Receipt No").ToString = "" Then
                                                        AddGridText(introwii, "24G Receipt No", "24G Receipt No", "24G Receipt No cannot be Blank", dgvError)
                                                    End If

                                                    ' The length must be exactly seven, so both a
                                                    ' shorter and a longer value get the same message; a
                                                    ' blank receipt gets this one and the blank message.
                                                    If Len(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("24G Receipt No").ToString) < 7 Or Len(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("24G Receipt No").ToString) > 7 Then
                                                        AddGridText(introwii, "24G Receipt No", "24G Receipt No", "24G Receipt No is 7 digit numeric Field", dgvError)
                                                    End If

                                                    If DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("DDO Seq Code").ToString = "" Then
                                                        AddGridText(introwii, "DDO Seq Code", "DDO Seq Code", "DDO Seq Code cannot be Blank", dgvError)
                                                    End If

                                                    If Len(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("DDO Seq Code").ToString) < 5 Or Len(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("DDO Seq Code").ToString) > 5 Then
                                                        AddGridText(introwii, "DDO Seq Code", "DDO Seq Code", "DDO Seq Code is 5 digit numeric Field", dgvError)
                                                    End If

                                                    ' The copy happens even when the length tests just
                                                    ' failed, so the row then carries the same values in
                                                    ' both places.
                                                    DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Transfer voucher / challan serial No") = DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("DDO Seq Code").ToString.Trim
                                                    DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("BSR Code") = DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("24G Receipt No").ToString.Trim
                                                    If Len(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("BSR CODE").ToString) > 0 Then

                                                        If (Len(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("DDO Seq Code").ToString.Trim) <= 0 Or Len(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("24G Receipt No").ToString.Trim) <= 0) Then
                                                            AddGridText(introwii, "BSR CODE", "BSR CODE", "BSR code should not be given in case when amount is paid through book entry", dgvError)
                                                        End If
                                                    End If

                                                Case Else
                                            End Select
                                        End If
                                    Else
                                        ' For organisation types other than A and S the voucher
                                        ' serial is checked again, here with a nine-character
                                        ' limit, on top of the five-character test above.
                                        If Len(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Transfer voucher / challan serial No").ToString.Trim) < 1 Or DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Transfer voucher / challan serial No").ToString.Trim = "0" Then
                                            AddGridText(introwii, "Transfer voucher / challan serial No", "Transfer voucher / challan serial No", "Transfer voucher / challan serial No is Mandatory Field", dgvError)
                                        End If
                                        If Len(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Transfer voucher / challan serial No").ToString.Trim) > 9 Then
                                            AddGridText(introwii, "Transfer voucher / challan serial No", "Transfer voucher / challan serial No", "Transfer voucher / challan serial No is 9 digit numeric Field", dgvError)
                                        End If
                                    End If


                                End If

                                ' Each amount column goes through the same three steps: blank
                                ' becomes 0, thousands commas are removed, then every remaining
                                ' character must be a digit. After normalisation '1,200' passes,
                                ' while '12.50' adds one entry for the point and '-5' one for the
                                ' sign.
                                If DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("TDS (Income Tax)").ToString.Trim = "" Then
                                    DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("TDS (Income Tax)") = 0
                                End If
                                If Convert.ToString(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("TDS (Income Tax)")).IndexOf(",") > 0 Then
                                    DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("TDS (Income Tax)") = Convert.ToString(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("TDS (Income Tax)")).Replace(",", "")
                                End If
                                For k As Integer = 0 To DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("TDS (Income Tax)").ToString.Length - 1
                                    If Not Char.IsDigit(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("TDS (Income Tax)").ToString.Substring(k, 1)) Then
                                        AddGridText(introwii, "TDS (Income Tax)", "TDS (Income Tax)", "TDS (Income Tax) should be Numeric", dgvError)
                                    End If
                                Next

                                ' Interest follows the same blank, comma and digit rules.
                                If DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Interest").ToString.Trim = "" Then
                                    DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Interest") = 0
                                End If
                                If Convert.ToString(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Interest")).IndexOf(",") > 0 Then
                                    DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Interest") = Convert.ToString(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Interest")).Replace(",", "")
                                End If
                                For k As Integer = 0 To DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Interest").ToString.Length - 1
                                    If Not Char.IsDigit(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Interest").ToString.Substring(k, 1)) Then
                                        AddGridText(introwii, "Interest", "Interest", "Interest should be Numeric", dgvError)
                                    End If
                                Next

                                ' Surcharge follows the same blank, comma and digit rules.
                                If DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Surcharge").ToString.Trim = "" Then
                                    DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Surcharge") = 0
                                End If
                                If Convert.ToString(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Surcharge")).IndexOf(",") > 0 Then
                                    DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Surcharge") = Convert.ToString(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Surcharge")).Replace(",", "")
                                End If
                                For k As Integer = 0 To DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Surcharge").ToString.Length - 1
                                    If Not Char.IsDigit(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Surcharge").ToString.Substring(k, 1)) Then
                                        AddGridText(introwii, "Surcharge", "Surcharge", "Surcharge should be Numeric", dgvError)
                                    End If
                                Next

                                ' Education Cess follows the same blank, comma and digit rules.
                                If DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Education Cess").ToString.Trim = "" Then
                                    DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Education Cess") = 0
                                End If
                                If Convert.ToString(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Education Cess")).IndexOf(",") > 0 Then
                                    DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Education Cess") = Convert.ToString(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Education Cess")).Replace(",", "")
                                End If
                                For k As Integer = 0 To DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Education Cess").ToString.Length - 1
                                    If Not Char.IsDigit(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Education Cess").ToString.Substring(k, 1)) Then
                                        AddGridText(introwii, "Education Cess", "Education Cess", "Education Cess should be Numeric", dgvError)
                                    End If
                                Next

                                ' Others follows the same blank, comma and digit rules.
                                If DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Others").ToString.Trim = "" Then
                                    DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Others") = 0
                                End If
                                If Convert.ToString(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Others")).IndexOf(",") > 0 Then
                                    DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Others") = Convert.ToString(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Others")).Replace(",", "")
                                End If
                                For k As Integer = 0 To DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Others").ToString.Length - 1
                                    If Not Char.IsDigit(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Others").ToString.Substring(k, 1)) Then
                                        AddGridText(introwii, "Others", "Others", "Others should be Numeric", dgvError)
                                    End If
                                Next

                                ' Total Tax Deposited follows the same rules and is compared with
                                ' its parts after the date checks.
                                If DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Total Tax Deposited").ToString.Trim = "" Then
                                    DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Total Tax Deposited") = 0
                                End If
                                If Convert.ToString(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Total Tax Deposited")).IndexOf(",") > 0 Then
                                    DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Total Tax Deposited") = Convert.ToString(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Total Tax Deposited")).Replace(",", "")
                                End If
                                For k As Integer = 0 To DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Total Tax Deposited").ToString.Length - 1
                                    If Not Char.IsDigit(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Total Tax Deposited").ToString.Substring(k, 1)) Then
                                        AddGridText(introwii, "Total Tax Deposited", "Total Tax Deposited", "Total Tax Deposited should be Numeric", dgvError)
                                    End If
                                Next


                                ' The deposit date is parsed with CDate and written back as the
                                ' first ten characters of its string form; under a dd/MM/yyyy
                                ' culture a parsed 5 June 2012 becomes '05/06/2012'. Any failure,
                                ' including a string form shorter than ten characters, reports the
                                ' expected format.
                                Try
                                    DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Date on which tax deposited") = Convert.ToString(CDate(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Date on which tax deposited").ToString.Trim)).Substring(0, 10)
                                Catch ex As Exception
                                    AddGridText(introwii, "Date on which tax deposited", "Date on which tax deposited", "Date format is not correct : - dd/mm/yyyy", dgvError)

                                End Try
                                ' The rewritten date must be strictly after the cut-off set at the
                                ' start of the branch, so the cut-off date itself fails; an
                                ' unparsable cell lands in the Catch with the same message.
                                Try
                                    If Not CDate(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Date on which tax deposited")) > maxqdatedep Then
                                        AddGridText(introwii, "Date on which tax deposited", "Date on which tax deposited", "Invalid Date of Tax deposited, It Should be in Current Financial Year ", dgvError)
                                    End If
                                Catch ex As Exception
                                    AddGridText(introwii, "Date on which tax deposited", "Date on which tax deposited", "Invalid Date of Tax deposited, It Should be in Current Financial Year ", dgvError)
                                End Try


                                ' Interest 1 and Others 1 get the same normalisation and digit
                                ' test but do not take part in the total below.
                                If DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Interest 1").ToString.Trim = "" Then
                                    DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Interest 1") = 0
                                End If
                                If Convert.ToString(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Interest 1")).IndexOf(",") > 0 Then
                                    DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Interest 1") = Convert.ToString(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Interest 1")).Replace(",", "")
                                End If
                                For k As Integer = 0 To DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Interest 1").ToString.Length - 1
                                    If Not Char.IsDigit(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Interest 1").ToString.Substring(k, 1)) Then
                                        AddGridText(introwii, "Interest 1", "Interest 1", "Interest should be Numeric", dgvError)
                                    End If
                                Next

                                If DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Others 1").ToString.Trim = "" Then
                                    DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Others 1") = 0
                                End If
                                If Convert.ToString(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Others 1")).IndexOf(",") > 0 Then
                                    DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Others 1") = Convert.ToString(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Others 1")).Replace(",", "")
                                End If
                                For k As Integer = 0 To DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Others 1").ToString.Length - 1
                                    If Not Char.IsDigit(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Others 1").ToString.Substring(k, 1)) Then
                                        AddGridText(introwii, "Others 1", "Others 1", "Others should be Numeric", dgvError)
                                    End If
                                Next
                                ' Total Tax Deposited must equal TDS + Surcharge + Education cess
                                ' + Interest + Others exactly, after Val: parts of 1000 + 100 + 30
                                ' + 0 + 0 require 1130. DataRow lookup by column name falls back
                                ' to a case-insensitive match, so 'Education cess' finds the
                                ' 'Education Cess' column.
                                If (Val(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Total Tax Deposited").ToString)) = (Val(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("TDS (Income Tax)").ToString)) + (Val(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Surcharge").ToString)) + (Val(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Education cess").ToString)) + (Val(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Interest").ToString)) + (Val(DSOrg.Tables("HeadEntryTaxDeposit").Rows(introwii).Item("Others").ToString)) Then
                                Else
                                    AddGridText(introwii, "Total Tax deposited", "Total Tax deposited", "Mismatch in total calculation", dgvError)
                                End If
                                ' Progress follows the deposit table's index.
                                pbr.Value = introwii
                            Next introwii
                    End Select

                ' SALARY reads the first two columns by position to decide which identifiers are
                ' present and the PAN and EMP CODE columns by name for the lookups. Each row must
                ' match a deductee of the current organisation, must not already have salary
                ' details for the year, and must be unique in the sheet; numeric columns 2 to 24
                ' are then defaulted and cross-checked as running sums.
                Case "SALARY"
                    checkMaxLength1()
                    Objaddress = New GenricClass.eMailid
                    Dim strpan As String
                    Dim strempcode As String
                    Dim i1 As Integer
                    Dim dupdedrow4() As DataRow

                    Dim orgtype1 As String
                    Dim dtdeduct As DataTable
                    Dim dtSalary As DataTable

                    ' OrgType decides below whether column 7 may be non-zero.
                    orgtype1 = Convert.ToString(ClsDLDataManager.GetScalarValue("Select OrgType from OrganizationMaster where OrgID = '" & My.Settings.gCurrentOrgID.ToString() & "'"))

                    ' Deductees of the organisation with id, code, PAN and employee code, searched
                    ' in memory for each row.
                    strQuery = "Select DeducteeID,Deducteecode,pan,EMPCODE from deducteemaster where  OrgID = '" & My.Settings.gCurrentOrgID.ToString() & "'"
                    dtdeduct = ClsDLDataManager.getTable(strQuery, True, False)
                    ' Employee ids that already have salary details for the current year; a match
                    ' means the row was imported before.
                    strQuery = "Select Empid from EmployeesalaryDetails where finyear = " & gCurrentFinyear & " and OrgID = '" & My.Settings.gCurrentOrgID.ToString() & "'"
                    dtSalary = ClsDLDataManager.getTable(strQuery, True, False)

                    For intRowLoop = 0 To DSOrg.Tables(0).Rows.Count - 1
                        ' A row with both identifying cells blank is reported here and again in
                        ' the last ElseIf below, so it receives two entries.
                        If (CStr(DSOrg.Tables(0).Rows(intRowLoop).Item(0).ToString()) = "") And (CStr(DSOrg.Tables(0).Rows(intRowLoop).Item(1).ToString()) = "") Then
                            AddGridText(intRowLoop, "PAN", "PAN", "PAN/EMP Sr. No. must be in Salary Sheet.", dgvError)
                        End If

                        strpan = DSOrg.Tables(0).Rows(intRowLoop).Item(0).ToString()
                        strempcode = DSOrg.Tables(0).Rows(intRowLoop).Item(1).ToString()
                        ' With both cells filled, the deductee must match on PAN and EMPCODE
                        ' together; the first match's DeducteeID is then looked up among existing
                        ' salary rows, and the pair must occur once in the sheet, so two rows with
                        ' the same PAN and EMP CODE each get a duplicate entry.
                        If (strpan <> "") And (strempcode <> "") Then
                            If dtdeduct.Select("pan = '" & LTrim(RTrim(DSOrg.Tables(0).Rows(intRowLoop).Item("PAN"))) & "' and [EMPCODE]='" & LTrim(RTrim(DSOrg.Tables(0).Rows(intRowLoop).Item("EMP CODE"))) & "'").Length = 0 Then
                                AddGridText(intRowLoop, "PAN", "PAN", "PAN/EMP Sr. No. not exists in Data Bank", dgvError)
                            End If

                            Dim dr() As DataRow = dtdeduct.Select("pan = '" & LTrim(RTrim(DSOrg.Tables(0).Rows(intRowLoop).Item("PAN"))) & "' and [EMPCODE]='" & LTrim(RTrim(DSOrg.Tables(0).Rows(intRowLoop).Item("EMP CODE"))) & "'")
                            If dr.Length > 0 Then
                                If dtSalary.Select("empid = '" & dr(0).Item("DeducteeID") & "'").Length > 0 Then
                                    AddGridText(intRowLoop, "PAN", "PAN", "Salary Record already imported please delete the previous Record", dgvError)
                                End If
                            End If

                            dupdedrow4 = DSOrg.Tables(0).Select("PAN='" & LTrim(RTrim(DSOrg.Tables(0).Rows(intRowLoop).Item("PAN"))) & "' and [EMP CODE]='" & LTrim(RTrim(DSOrg.Tables(0).Rows(intRowLoop).Item("EMP CODE"))) & "'")
                            If dupdedrow4.Length > 1 Then
                                AddGridText(intRowLoop, "PAN", "PAN", "Duplicate PAN/EMP Sr. No. in Salary Sheet", dgvError)
                            End If
                        ElseIf strpan <> "" Then
                            ' When only the first cell is filled, the existence, already-imported
                            ' and duplicate tests in this block use the EMP CODE column.
                            If dtdeduct.Select("[EMPCODE]='" & LTrim(RTrim(DSOrg.Tables(0).Rows(intRowLoop).Item("EMP CODE"))) & "'").Length = 0 Then
                                AddGridText(intRowLoop, "PAN", "PAN", "PAN/EMP Sr. No. not exists in Data Bank", dgvError)
                            End If
                            Dim dr() As DataRow = dtdeduct.Select("[EMPCODE]='" & LTrim(RTrim(DSOrg.Tables(0).Rows(intRowLoop).Item("EMP CODE"))) & "'")
                            If dr.Length > 0 Then
                                If dtSalary.Select("empid = '" & dr(0).Item("DeducteeID") & "'").Length > 0 Then
                                    AddGridText(intRowLoop, "PAN", "PAN", "Salary Record already imported please delete the previous Record", dgvError)
                                End If
                            End If
                            dupdedrow4 = DSOrg.Tables(0).Select("[EMP CODE]='" & LTrim(RTrim(DSOrg.Tables(0).Rows(intRowLoop).Item("EMP CODE"))) & "'")
                            If dupdedrow4.Length > 1 Then
                                AddGridText(intRowLoop, "EMP CODE", "EMP CODE", "Duplicate EMP Sr. No. in Salary Sheet", dgvError)
                            End If
                        ElseIf strempcode <> "" Then
                            ' When only the second cell is filled, the same three tests use the
                            ' PAN column.
                            If dtdeduct.Select("pan = '" & LTrim(RTrim(DSOrg.Tables(0).Rows(intRowLoop).Item("PAN"))) & "'").Length = 0 Then
                                AddGridText(intRowLoop, "PAN", "PAN", "PAN/EMP Sr. No. not exists in Data Bank", dgvError)
                            End If

                            Dim dr() As DataRow = dtdeduct.Select("pan = '" & LTrim(RTrim(DSOrg.Tables(0).Rows(intRowLoop).Item("PAN"))) & "'")
                            If dr.Length > 0 Then
                                If dtSalary.Select("empid = '" & dr(0).Item("DeducteeID") & "'").Length > 0 Then
                                    AddGridText(intRowLoop, "PAN", "PAN", "Salary Record already imported please delete the previous Record", dgvError)
                                End If
                            End If
                            dupdedrow4 = DSOrg.Tables(0).Select("PAN='" & LTrim(RTrim(DSOrg.Tables(0).Rows(intRowLoop).Item("PAN"))) & "'")
                            If dupdedrow4.Length > 1 Then
                                AddGridText(intRowLoop, "PAN", "PAN", "Duplicate PAN in Salary Sheet", dgvError)
                            End If


                        ElseIf (strpan = "") And (strempcode = "") Then
                            AddGridText(intRowLoop, "EMP PAN NO", "EMP PAN NO", "Please enter either employee code or PAN No.", dgvError)
                        End If


                        ' Columns 2 to 24 are the salary figures; blanks become '0' before any
                        ' arithmetic so Val and CDbl read zeros.
                        For i1 = 2 To 24
                            If (CStr(DSOrg.Tables(0).Rows(intRowLoop).Item(i1).ToString()) = "") Then
                                DSOrg.Tables(0).Rows(intRowLoop).Item(i1) = "0"
                            End If
                        Next

                        ' Each sum check formats both sides with two decimals and compares the
                        ' strings, so floating-point residue is ignored: 0.1 + 0.2 formats as 0.30
                        ' and matches a stored 0.3. Here column 6 must equal columns 2 + 3 + 4
                        ' minus column 5, e.g. 50000 + 2000 + 1000 - 500 = 52500.
                        If Format(CDbl(Val(DSOrg.Tables(0).Rows(intRowLoop).Item(6))), "0.00") <> Format((Val(DSOrg.Tables(0).Rows(intRowLoop).Item(2)) + Val(DSOrg.Tables(0).Rows(intRowLoop).Item(3)) + Val(DSOrg.Tables(0).Rows(intRowLoop).Item(4)) - Val(DSOrg.Tables(0).Rows(intRowLoop).Item(5))), "0.00") Then
                            AddGridText(intRowLoop, "332A+332B+332C-332D", "332A+332B+332C-332D", "Mismatch in sum Calculation", dgvError)
                        End If
                        Dim i As Integer
                        ' Organisation types A and S may fill column 7; for any other type a
                        ' positive value there is reported.
                        Select Case orgtype1
                            Case "A", "S"
                            Case Else
                                If CDbl(Val(DSOrg.Tables(0).Rows(intRowLoop).Item(7))) > 0 Then
                                    AddGridText(intRowLoop, "333A", "333A", "Not applicable for Non Govt organization type", dgvError)
                                End If
                        End Select


                        ' Column 9 must equal columns 7 + 8, and column 10 must then equal column
                        ' 6 minus column 9.
                        If Format(CDbl(Val(DSOrg.Tables(0).Rows(intRowLoop).Item(9))), "0.00") <> Format((Val(DSOrg.Tables(0).Rows(intRowLoop).Item(7)) + Val(DSOrg.Tables(0).Rows(intRowLoop).Item(8))), "0.00") Then
                            AddGridText(intRowLoop, "333A+333B", "333A+333B", "Mismatch in sum Calculation", dgvError)
                        End If

                        If Format(CDbl(Val(DSOrg.Tables(0).Rows(intRowLoop).Item(10))), "0.00") <> Format(CDbl(Val(DSOrg.Tables(0).Rows(intRowLoop).Item(6)) - Val(DSOrg.Tables(0).Rows(intRowLoop).Item(9))), "0.00") Then
                            AddGridText(intRowLoop, "334", "334", "Mismatch in sum Calculation", dgvError)
                        End If
                        ' Column 12 must equal columns 10 + 11, and column 15 columns 13 + 14.
                        If Format(CDbl(Val(DSOrg.Tables(0).Rows(intRowLoop).Item(12))), "0.00") <> Format((Val(DSOrg.Tables(0).Rows(intRowLoop).Item(10)) + Val(DSOrg.Tables(0).Rows(intRowLoop).Item(11))), "0.00") Then
                            AddGridText(intRowLoop, "336", "336", "Mismatch in sum Calculation", dgvError)
                        End If
                        If Format(CDbl(Val(DSOrg.Tables(0).Rows(intRowLoop).Item(15))), "0.00") <> Format((Val(DSOrg.Tables(0).Rows(intRowLoop).Item(13)) + Val(DSOrg.Tables(0).Rows(intRowLoop).Item(14))), "0.00") Then
                            AddGridText(intRowLoop, "339", "339", "Mismatch in Calculation", dgvError)
                        End If
                        ' roundoffsalflag relaxes the check on column 16, expected to be column 12
                        ' minus column 15. When set, a difference is tolerated if both values have
                        ' the same integer quotient by 10: with 12 = 50000 and 15 = 10004 the
                        ' expected value is 39996, so 39990 or 39999 pass (quotient 3999) while
                        ' 40000 fails (4000). CInt rounds halves to even before the division.
                        If roundoffsalflag = True Then
                            If Format(CDbl(Val(DSOrg.Tables(0).Rows(intRowLoop).Item(16))), "0.00") <> Format(CDbl(Val(DSOrg.Tables(0).Rows(intRowLoop).Item(12)) - Val(DSOrg.Tables(0).Rows(intRowLoop).Item(15))), "0.00") And Not Math.DivRem(CInt(DSOrg.Tables(0).Rows(intRowLoop).Item(16)), 10, i) = Math.DivRem(CInt(DSOrg.Tables(0).Rows(intRowLoop).Item(12) - DSOrg.Tables(0).Rows(intRowLoop).Item(15)), 10, i) Then
                                AddGridText(intRowLoop, "340", "340", "Mismatch in sum Calculation", dgvError)
                            End If
                        Else
                            ' Without the flag the comparison is exact on raw Doubles, and the
                            ' formatted comparison below repeats it, so a real mismatch yields two
                            ' entries.
                            If CDbl(Val(DSOrg.Tables(0).Rows(intRowLoop).Item(16))) <> Val(DSOrg.Tables(0).Rows(intRowLoop).Item(12)) - Val(DSOrg.Tables(0).Rows(intRowLoop).Item(15)) Then
                                AddGridText(intRowLoop, "340", "340", "Mismatch in sum Calculation", dgvError)
                            End If
                        End If
                        If roundoffsalflag = False AndAlso Format(CDbl(Val(DSOrg.Tables(0).Rows(intRowLoop).Item(16))), "0.00") <> Format(CDbl(Val(DSOrg.Tables(0).Rows(intRowLoop).Item(12)) - Val(DSOrg.Tables(0).Rows(intRowLoop).Item(15))), "0.00") Then
                            AddGridText(intRowLoop, "340", "340", "Mismatch in sum Calculation", dgvError)
                        End If
                        ' Column 22 must equal columns 17 + 18 + 19 + 20 minus column 21, and
                        ' column 24 must equal column 22 minus column 23.
                        If Format(CDbl(Val(DSOrg.Tables(0).Rows(intRowLoop).Item(22))), "0.00") <> Format((Val(DSOrg.Tables(0).Rows(intRowLoop).Item(17)) + Val(DSOrg.Tables(0).Rows(intRowLoop).Item(18)) + Val(DSOrg.Tables(0).Rows(intRowLoop).Item(19)) + Val(DSOrg.Tables(0).Rows(intRowLoop).Item(20)) - Val(DSOrg.Tables(0).Rows(intRowLoop).Item(21))), "0.00") Then
                            AddGridText(intRowLoop, "345", "345", "Mismatch in sum Calculation", dgvError)
                        End If

                        If Format(CDbl(Val(DSOrg.Tables(0).Rows(intRowLoop).Item(24))), "0.00") <> Format(CDbl(Val(DSOrg.Tables(0).Rows(intRowLoop).Item(22)) - Val(DSOrg.Tables(0).Rows(intRowLoop).Item(23))), "0.00") Then
                            AddGridText(intRowLoop, "347", "347", "Mismatch in sum Calculation", dgvError)
                        End If


                        pbr.Value = intRowLoop
                    Next
                ' ALLOWANCES rows give an employee serial in column 0, a PAN in column 1 and an
                ' amount in column 3. The amounts of all sheet rows for the same employee are
                ' added up; a salary record of the year whose Allowance equals that total must
                ' exist, and no EmployeeAllowances rows may already hang off it. Each row issues
                ' up to three scalar queries.
                Case "ALLOWANCES"
                    checkMaxLength()
                    Objaddress = New GenricClass.eMailid
                    Dim vEmp As Object = ""
                    Dim vpan As Object = ""
                    Dim sSQL As Object = ""
                    Dim vECode As Object = ""
                    Dim vSalary As Object = ""
                    Dim vSalTable As String = ""
                    Dim dupdedrow5 As DataRow() = Nothing
                    Dim vgAllowances As Double = 0

                    For intRowLoop = 0 To DSOrg.Tables(0).Rows.Count - 1
                        ' A blank or DBNull amount in the current row becomes 0 before the summing
                        ' below.
                        If DSOrg.Tables(0).Rows(intRowLoop).Item(3).ToString = "" Or IsDBNull(DSOrg.Tables(0).Rows(intRowLoop).Item(3)) = True Then
                            DSOrg.Tables(0).Rows(intRowLoop).Item(3) = 0

                        End If
                        vEmp = DSOrg.Tables(0).Rows(intRowLoop).Item(0).ToString()
                        vpan = DSOrg.Tables(0).Rows(intRowLoop).Item(1).ToString()

                        ' With both identifiers filled, the employee is found by EMPCODE, turned
                        ' into a number by Val, and by PAN with apostrophes doubled; the sheet
                        ' rows sharing both serial and PAN are summed.
                        If vEmp <> "" And vpan <> "" Then
                            sSQL = "Select DeducteeID from deducteemaster where EMPCODE=" & Val(vEmp) & " and pan ='" & Replace(vpan, "'", "''") & "' and orgid = '" & My.Settings.gCurrentOrgID.ToString() & "'"
                            dupdedrow5 = DSOrg.Tables(0).Select("[Employee Serial No] = '" & LTrim(RTrim(DSOrg.Tables(0).Rows(intRowLoop).Item("Employee Serial No"))) & "' and [EMP PAN NO] = '" & LTrim(RTrim(DSOrg.Tables(0).Rows(intRowLoop).Item("EMP PAN NO"))) & "'")

                            vgAllowances = 0

                            ' DBNull amounts are skipped; e.g. two rows of 5000 and 3000 for the
                            ' same employee give 8000, and the salary record must carry Allowance
                            ' 8000.
                            For Each drow In dupdedrow5
                                If Not IsDBNull(drow.ItemArray(3)) Then vgAllowances += drow.ItemArray(3)
                            Next
                            ' GetScalarValue supplies the DeducteeID, which is put into the salary
                            ' query, whose Salaryid is put into the allowance query; each result
                            ' is embedded as text in the next statement.
                            vECode = ClsDLDataManager.GetScalarValue(sSQL)
                            sSQL = "select Salaryid from EmployeesalaryDetails where Allowance=" & vgAllowances & " and Empid ='" & vECode & "' " & " and  finyear = " & gCurrentFinyear & "and orgid = '" & My.Settings.gCurrentOrgID.ToString() & "'"
                            vSalary = ClsDLDataManager.GetScalarValue(sSQL)
                            ' A Salaryid returned here means allowance rows already exist for that
                            ' salary record.
                            sSQL = "Select dr.Salaryid from EmployeesalaryDetails dr inner join EmployeeAllowances ea on dr.Salaryid = ea.Salaryid  where dr.Salaryid = '" & vSalary & "'" & "and dr.orgid = '" & My.Settings.gCurrentOrgID.ToString() & "'" & " and  dr.finyear = " & gCurrentFinyear
                            vSalTable = ClsDLDataManager.GetScalarValue(sSQL)
                        ElseIf vEmp <> "" Then
                            ' Serial-only rows look the employee up by EMPCODE alone and sum every
                            ' sheet row with that serial.
                            sSQL = "Select DeducteeID from deducteemaster where EMPCODE = " & Val(vEmp) & " and orgid = '" & My.Settings.gCurrentOrgID.ToString() & "'"
                            dupdedrow5 = DSOrg.Tables(0).Select("[Employee Serial No] = '" & LTrim(RTrim(DSOrg.Tables(0).Rows(intRowLoop).Item("Employee Serial No"))) & "'")
                            vgAllowances = 0
                            For Each drow In dupdedrow5
                                vgAllowances += drow.ItemArray(3)
                            Next
                            vECode = ClsDLDataManager.GetScalarValue(sSQL)
                            sSQL = "select Salaryid from EmployeesalaryDetails where Allowance=" & vgAllowances & " and Empid ='" & vECode & "' " & " and  finyear = " & gCurrentFinyear
                            vSalary = ClsDLDataManager.GetScalarValue(sSQL)
                            sSQL = "Select dr.Salaryid from EmployeesalaryDetails dr inner join EmployeeAllowances ea on dr.Salaryid = ea.Salaryid  where ea.Salaryid = '" & vSalary & "'" & "and dr.orgid = '" & My.Settings.gCurrentOrgID.ToString() & "'" & " and  dr.finyear = " & gCurrentFinyear
                            vSalTable = ClsDLDataManager.GetScalarValue(sSQL)

                        ElseIf vpan <> "" Then
                            ' PAN-only rows look the employee up by PAN alone and sum every sheet
                            ' row with that PAN.
                            sSQL = "Select DeducteeID from deducteemaster where pan ='" & Replace(vpan, "'", "''") & "'  and orgid = '" & My.Settings.gCurrentOrgID.ToString() & "'"

                            dupdedrow5 = DSOrg.Tables(0).Select("[EMP PAN NO] = '" & LTrim(RTrim(DSOrg.Tables(0).Rows(intRowLoop).Item("EMP PAN NO"))) & "'")
                            vgAllowances = 0
                            For Each drow In dupdedrow5
                                If IsDBNull(drow.ItemArray(3)) Then
                                Else
                                    vgAllowances += drow.ItemArray(3)
                                End If
                            Next
                            vECode = DataAccessLayer.ClsDLDataManager.GetScalarValue(sSQL)
                            sSQL = "select Salaryid from EmployeesalaryDetails where Allowance=" & vgAllowances & " and Empid ='" & vECode & "' " & " and  finyear = " & gCurrentFinyear
                            vSalary = ClsDLDataManager.GetScalarValue(sSQL)
                            sSQL = "Select dr.Salaryid from EmployeesalaryDetails dr inner join EmployeeAllowances ea on dr.Salaryid = ea.Salaryid  where dr.Salaryid = '" & vSalary & "'" & "and dr.orgid = '" & My.Settings.gCurrentOrgID.ToString() & "'" & " and  dr.finyear = " & gCurrentFinyear
                            vSalTable = ClsDLDataManager.GetScalarValue(sSQL)

                        ElseIf (vEmp = "" And vpan = "") Then
                            AddGridText(intRowLoop, "EMP PAN NO", "EMP PAN NO", "Please enter either employee code or PAN No.", dgvError)

                        End If

                        ' The three outcomes are reported independently: an allowance record that
                        ' already exists, no salary record with the summed amount, and no matching
                        ' deductee.
                        If vSalTable <> "" Then
                            AddGridText(intRowLoop, "EMP PAN NO", "EMP PAN NO", "Allowances Record already imported", dgvError)
                        End If
                        If vSalary = "" Then
                            AddGridText(intRowLoop, "EMP PAN NO", "EMP PAN NO", "Allowances Amount is not match with Salary Record", dgvError)
                        End If
                        If vECode = "" Then
                            AddGridText(intRowLoop, "EMP PAN NO", "EMP PAN NO", "PAN/EMP Sr. No. is not exists in Data Bank", dgvError)
                        End If

                    Next
                ' For 80C, 80CCC and 80CCD rows, columns 4 to 6 default to 0, column 6 of the
                ' employee's rows is summed and compared with the CapVI figure of the employee's
                ' salary record. Existing Chapter VI-A detail rows whose Section is not 'others'
                ' mean the data was imported before; section and description must appear in the
                ' lists returned by Section() and Desc().
                Case "DEDUCTIONS VIA 80C,80CCC,80CCD"
                    checkMaxLength()
                    Dim i1 As Integer
                    Objaddress = New GenricClass.eMailid
                    Dim vEmp As Object = ""
                    Dim vpan As Object = ""
                    Dim sSQL As Object = ""
                    Dim vECode As Object = ""
                    Dim vSalary As Object = ""
                    Dim vSalTable As String = ""
                    Dim vSectionsTest As String = ""
                    Dim VSecDESC As String = ""
                    Dim dupdedrow5 As DataRow() = Nothing
                    Dim v80Ctotal As Integer = 0
                    Dim dtSection As DataSet = Section()
                    Dim dtSectionDescription As DataSet = Desc()
                    Dim dtSectionTest() As DataRow = Nothing
                    Dim dtDescriptionTest() As DataRow = Nothing

                    For intRowLoop = 0 To DSOrg.Tables(0).Rows.Count - 1
                        For i1 = 4 To 6
                            If (CStr(DSOrg.Tables(0).Rows(intRowLoop).Item(i1).ToString()) = "") Then
                                DSOrg.Tables(0).Rows(intRowLoop).Item(i1) = "0"
                            End If
                        Next

                        vEmp = DSOrg.Tables(0).Rows(intRowLoop).Item(0).ToString()
                        vpan = DSOrg.Tables(0).Rows(intRowLoop).Item(1).ToString()

                        If vEmp <> "" And vpan <> "" Then
                            sSQL = "Select DeducteeID from deducteemaster where EMPCODE=" & Val(vEmp) & " and pan ='" & Replace(vpan, "'", "''") & "' and orgid = '" & My.Settings.gCurrentOrgID.ToString() & "'"
                            dupdedrow5 = DSOrg.Tables(0).Select("[Employee Serial No] = '" & LTrim(RTrim(DSOrg.Tables(0).Rows(intRowLoop).Item("Employee Serial No"))) & "' and [EMP PAN NO] = '" & LTrim(RTrim(DSOrg.Tables(0).Rows(intRowLoop).Item("EMP PAN NO"))) & "'")
                            v80Ctotal = 0
                            For Each drow In dupdedrow5
                                ' v80Ctotal is an Integer, so each partial sum is converted back
                                ' to a whole number with halves rounded to even: adding 1500.5 to
                                ' 0 leaves 1500.
                                v80Ctotal += drow.ItemArray(6)
                            Next

                            vECode = ClsDLDataManager.GetScalarValue(sSQL)
                            ' CapVI of the employee's salary record for the year; the summed
                            ' amount is compared with it afterwards rather than being part of the
                            ' query.
                            sSQL = "select CapVI from EmployeesalaryDetails where Empid ='" & vECode & "' " & " and  finyear = " & gCurrentFinyear
                            vSalary = ClsDLDataManager.GetScalarValue(sSQL)

                            ' Any joined Chapter VI-A row whose Section is not 'others' counts as
                            ' already imported.
                            sSQL = "Select dr.Salaryid from EmployeesalaryDetails dr inner join EmployeeChapVIADetails ea on dr.Salaryid = ea.Salaryid  where dr.empid = '" & vECode & "' " & "  and [Section] not like 'others' and  dr.finyear = " & gCurrentFinyear
                            vSalTable = ClsDLDataManager.GetScalarValue(sSQL)

                        ElseIf vEmp <> "" Then
                            sSQL = "Select DeducteeID from deducteemaster where EMPCODE = " & Val(vEmp) & " and orgid = '" & My.Settings.gCurrentOrgID.ToString() & "'"
                            dupdedrow5 = DSOrg.Tables(0).Select("[Employee Serial No] = '" & LTrim(RTrim(DSOrg.Tables(0).Rows(intRowLoop).Item("Employee Serial No"))) & "'")
                            v80Ctotal = 0
                            For Each drow In dupdedrow5
                                v80Ctotal += drow.ItemArray(6)
                            Next

                            vECode = ClsDLDataManager.GetScalarValue(sSQL)
                            sSQL = "select CapVI from EmployeesalaryDetails where Empid ='" & vECode & "' " & " and  finyear = " & gCurrentFinyear
                            vSalary = ClsDLDataManager.GetScalarValue(sSQL)


                            sSQL = "Select dr.Salaryid from EmployeesalaryDetails dr inner join EmployeeChapVIADetails ea on dr.Salaryid = ea.Salaryid  where dr.empid = '" & vECode & "' " & "  and [Section] not like 'others' and  dr.finyear = " & gCurrentFinyear
                            vSalTable = ClsDLDataManager.GetScalarValue(sSQL)


                        ElseIf vpan <> "" Then
                            sSQL = "Select DeducteeID from deducteemaster where pan ='" & Replace(vpan, "'", "''") & "' and orgid = '" & My.Settings.gCurrentOrgID.ToString() & "'"
                            vECode = ClsDLDataManager.GetScalarValue(sSQL)
                            dupdedrow5 = DSOrg.Tables(0).Select("[EMP PAN NO] = '" & LTrim(RTrim(DSOrg.Tables(0).Rows(intRowLoop).Item("EMP PAN NO"))) & "'")
                            v80Ctotal = 0
                            For Each drow In dupdedrow5
                                v80Ctotal += drow.ItemArray(6)
                            Next

                            sSQL = "select CapVI from EmployeesalaryDetails where Empid ='" & vECode & "' " & " and  finyear = " & gCurrentFinyear
                            vSalary = ClsDLDataManager.GetScalarValue(sSQL)


                            sSQL = "Select dr.Salaryid from EmployeesalaryDetails dr inner join EmployeeChapVIADetails ea on dr.Salaryid = ea.Salaryid  where dr.empid = '" & vECode & "' " & " and [Section] not like 'others' and  dr.finyear = " & gCurrentFinyear
                            vSalTable = ClsDLDataManager.GetScalarValue(sSQL)


                        ElseIf (vEmp = "" And vpan = "") Then
                            AddGridText(intRowLoop, "EMP PAN NO", "EMP PAN NO", "Please enter either employee code or PAN No.", dgvError)

                        End If

                        If vSalTable <> "" Then
                            AddGridText(intRowLoop, "EMP PAN NO", "EMP PAN NO", "Deductions Record already imported", dgvError)
                        End If
                        ' The amount must match only while CapVI is below 100000: CapVI 80000 with
                        ' a sheet total of 75000 is reported, while CapVI 150000 is accepted
                        ' whatever the total.
                        If vSalary < 100000 Then
                            If vSalary <> v80Ctotal Then
                                AddGridText(intRowLoop, "EMP PAN NO", "EMP PAN NO", "Deductions Amount is not macth with Salary Record", dgvError)
                            End If
                        End If
                        If vECode = "" Then
                            AddGridText(intRowLoop, "EMP PAN NO", "EMP PAN NO", "PAN/EMP Sr. No. is not exists in Data Bankr", dgvError)
                        End If

                        ' The trimmed SECTION cell must equal a Section value in the first table
                        ' returned by Section().
                        dtSectionTest = dtSection.Tables(0).Select("Section='" & LTrim(RTrim((CStr(DSOrg.Tables(0).Rows(intRowLoop).Item("SECTION"))))) & "'")
                        If dtSectionTest.Length < 1 Then
                            AddGridText(intRowLoop, "Section", "Section", "Section in Deduction VI A is not match as per structure.", dgvError)
                        End If

                        ' DESCRIPTION must equal a DESCRIPTION value in the first table of Desc();
                        ' apostrophes are doubled so the filter stays valid.
                        dtDescriptionTest = dtSectionDescription.Tables(0).Select("DESCRIPTION ='" & LTrim(RTrim(Replace(DSOrg.Tables(0).Rows(intRowLoop).Item("DESCRIPTION"), "'", "''"))) & "'")
                        If dtDescriptionTest.Length < 1 Then
                            AddGridText(intRowLoop, "DESCRIPTION", "DESCRIPTION", "Description in Deduction VI A is not match as per structure.", dgvError)
                        End If
                    Next
                ' For other Chapter VI-A sections, columns 3 to 5 default to 0 and column 5 of the
                ' employee's rows is summed; a salary record of the year whose OTH equals that
                ' total must exist. Existing 'others' detail rows mean the data was imported
                ' before, and column 2 must name a section listed by OthSection().
                Case "DEDUCTIONS OTHER VIA"
                    checkMaxLength()
                    Dim i1 As Integer
                    Objaddress = New GenricClass.eMailid
                    Dim vEmp As Object = ""
                    Dim vpan As Object = ""
                    Dim sSQL As Object = ""
                    Dim vECode As Object = ""
                    Dim vSalary As Object = ""
                    Dim vSalTable As String = ""
                    Dim vSectionsTest As String = ""
                    Dim VSecDESC As String = ""
                    Dim dupdedrow5 As DataRow() = Nothing
                    Dim v80Ctotal As Integer = 0
                    Dim dtOthSection As DataSet = OthSection()
                    Dim dtSectionTest() As DataRow = Nothing

                    For intRowLoop = 0 To DSOrg.Tables(0).Rows.Count - 1
                        For i1 = 3 To 5
                            If (CStr(DSOrg.Tables(0).Rows(intRowLoop).Item(i1).ToString()) = "") Then
                                DSOrg.Tables(0).Rows(intRowLoop).Item(i1) = "0"
                            End If
                        Next

                        vEmp = DSOrg.Tables(0).Rows(intRowLoop).Item(0).ToString()
                        vpan = DSOrg.Tables(0).Rows(intRowLoop).Item(1).ToString()

                        If vEmp <> "" And vpan <> "" Then
                            sSQL = "Select DeducteeID from deducteemaster where EMPCODE=" & Val(vEmp) & " and pan ='" & Replace(vpan, "'", "''") & "' and orgid = '" & My.Settings.gCurrentOrgID.ToString() & "'"
                            dupdedrow5 = DSOrg.Tables(0).Select("[Employee Serial No] = '" & LTrim(RTrim(DSOrg.Tables(0).Rows(intRowLoop).Item("Employee Serial No"))) & "' and [EMP PAN NO] = '" & LTrim(RTrim(DSOrg.Tables(0).Rows(intRowLoop).Item("EMP PAN NO"))) & "'")
                            v80Ctotal = 0
                            For Each drow In dupdedrow5
                                ' Same per-employee summing as the 80C branch, over column 5 and
                                ' with the same Integer rounding.
                                v80Ctotal += drow.ItemArray(5)
                            Next

                            vECode = ClsDLDataManager.GetScalarValue(sSQL)
                            ' The summed total is part of the query, so no value comes back unless
                            ' a record of the year has exactly that OTH amount.
                            sSQL = "select orgid from EmployeesalaryDetails where OTH=" & v80Ctotal & " and Empid ='" & vECode & "' " & " and  finyear = " & gCurrentFinyear
                            vSalary = ClsDLDataManager.GetScalarValue(sSQL)

                            ' A joined Chapter VI-A row whose Section is 'others' means these
                            ' deductions were imported before.
                            sSQL = "Select dr.Salaryid from EmployeesalaryDetails dr inner join EmployeeChapVIADetails ea on dr.Salaryid = ea.Salaryid  where dr.empid = '" & vECode & "' " & " and [Section] like 'others'and  dr.finyear = " & gCurrentFinyear
                            vSalTable = ClsDLDataManager.GetScalarValue(sSQL)

                        ElseIf vEmp <> "" Then
                            sSQL = "Select DeducteeID from deducteemaster where EMPCODE = " & Val(vEmp) & " and orgid = '" & My.Settings.gCurrentOrgID.ToString() & "'"

                            dupdedrow5 = DSOrg.Tables(0).Select("[Employee Serial No] = '" & LTrim(RTrim(DSOrg.Tables(0).Rows(intRowLoop).Item("Employee Serial No"))) & "'")
                            v80Ctotal = 0
                            For Each drow In dupdedrow5
                                v80Ctotal += drow.ItemArray(5)
                            Next

                            vECode = ClsDLDataManager.GetScalarValue(sSQL)
                            sSQL = "select orgid from EmployeesalaryDetails where OTH=" & v80Ctotal & " and Empid ='" & vECode & "' " & " and  finyear = " & gCurrentFinyear
                            vSalary = ClsDLDataManager.GetScalarValue(sSQL)


                            sSQL = "Select dr.Salaryid from EmployeesalaryDetails dr inner join EmployeeChapVIADetails ea on dr.Salaryid = ea.Salaryid  where dr.empid = '" & vECode & "' " & " and [Section] like 'others'and  dr.finyear = " & gCurrentFinyear
                            vSalTable = ClsDLDataManager.GetScalarValue(sSQL)


                        ElseIf vpan <> "" Then

                            sSQL = "Select DeducteeID from deducteemaster where pan ='" & Replace(vpan, "'", "''") & "' and orgid = '" & My.Settings.gCurrentOrgID.ToString() & "'"
                            dupdedrow5 = DSOrg.Tables(0).Select("[EMP PAN NO] = '" & LTrim(RTrim(DSOrg.Tables(0).Rows(intRowLoop).Item("EMP PAN NO"))) & "'")
                            vECode = ClsDLDataManager.GetScalarValue(sSQL)
                            v80Ctotal = 0
                            For Each drow In dupdedrow5
                                v80Ctotal += drow.ItemArray(5)
                            Next

                            sSQL = "select orgid from EmployeesalaryDetails where OTH = " & v80Ctotal & " and Empid ='" & vECode & "' " & " and  finyear = " & gCurrentFinyear
                            vSalary = ClsDLDataManager.GetScalarValue(sSQL)


                            sSQL = "Select distinct dr.Salaryid from EmployeesalaryDetails dr inner join EmployeeChapVIADetails ea on dr.Salaryid = ea.Salaryid  where dr.empid = '" & vECode & "'" & " and [Section] like 'others'and  dr.finyear = " & gCurrentFinyear
                            vSalTable = ClsDLDataManager.GetScalarValue(sSQL)


                        ElseIf (vEmp = "" And vpan = "") Then
                            AddGridText(intRowLoop, "EMP PAN NO", "EMP PAN NO", "Please enter either employee code or PAN No.", dgvError)

                        End If

                        ' An existing 'others' record for the employee is reported as already
                        ' imported.
                        If vSalTable <> "" Then
                            AddGridText(intRowLoop, "EMP PAN NO", "EMP PAN NO", "Deductions other Chapter VIA already imported", dgvError)
                        End If
                        ' Reported when no salary record with that OTH total was found.
                        If vSalary = "" Then
                            AddGridText(intRowLoop, "EMP PAN NO", "EMP PAN NO", "Deductions Amount is not macthed with Salary Master", dgvError)
                        End If
                        If vECode = "" Then
                            ' Reported when no deductee matched the serial or PAN, whatever the
                            ' message wording says.
                            AddGridText(intRowLoop, "EMP PAN NO", "EMP PAN NO", "PAN/EMP Code is exists in Data Bank", dgvError)
                        End If

                        ' Column 2, trimmed and with apostrophes doubled, must equal an
                        ' OtherSections value of the first table returned by OthSection().
                        dtSectionTest = dtOthSection.Tables(0).Select("OtherSections ='" & LTrim(RTrim(Replace(DSOrg.Tables(0).Rows(intRowLoop).Item(2), "'", "''"))) & "'")
                        If dtSectionTest.Length < 1 Then
                            AddGridText(intRowLoop, "SECTIONS OTHER THAN CHAPTER VIA 80CCF TO 80U", "SECTIONS OTHER THAN CHAPTER VIA 80CCF TO 80U", "Section details not match with master given.", dgvError)
                        End If

                    Next
            End Select
            ' Reset once a branch finishes without an early exit.
            pbr.Value = 0
        Catch ex As Exception
            ' getErrorMsg handles the exception; the progress bar is then reset, and dgvError
            ' keeps whatever was added before the failure.
            getErrorMsg()
            pbr.Value = 0
        End Try
    End Sub


End Class
